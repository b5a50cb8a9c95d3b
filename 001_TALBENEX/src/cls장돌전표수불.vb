''' <summary>
''' Loads the lines of one slip into a spreadsheet and holds the values of one such line: its key
''' (date, slip number, line order, slip kind) plus item, amount, cost, profit and stock figures.
''' Constants map each field to a column of the BSLBUIO table. initAll calls initKey and then
''' initData, and either can also be called alone, for example to clear the line data while keeping
''' the slip key. loadSpread거래상품 queries every line matching the current 거래일자 and 전표번호, ordered by
''' line order, and writes one sheet row per line. The environment object given to the constructor
''' decides whether a query may run and supplies the command and reader.
''' </summary>
Public Class cls장돌전표수불
#Region "DB 테이블 상수 정의"
    Public Const clsName As String = "전표수불"
    Public Const TBLNAME_전표수불 As String = "BSLBUIO"
    '거래일자 날짜	    거래일자
    '전표번호 문자열	거래자료 아이디. 거래일자(년월일)+순차적전표번호(자릿수 필요하면 앞에 0 삽입)
    '자료순서 숫자(1)	거래건별 순서 (1건당 최고 30줄예정)
    '전표종류 숫자(1)	거래종류(대분류)
    Public Const fld거래일자 As String = "FCSLDATE"
    Public Const fld전표번호 As String = "FCSLNUM"
    Public Const fld자료순서 As String = "FCLOCNO"
    Public Const fld전표종류 As String = "FNSLSORT"

    '품번 문자열	품번  (Fk) BSUMJKD테이블 상품번호 참조
    '분류명 문자열	품목 분류명(구매 때의 분류명또는 환경-품목분류코드 참조) CHAR형  따옴표('')로 입력
    '품명 문자열	실제 거래 품명 (상동)
    '단위 문자열	단위(상동)
    Public Const fld품번 As String = "FCDAIDNO"
    Public Const fld분류명 As String = "FCDASORT"
    Public Const fld품명 As String = "FCDANAME"
    Public Const fld단위 As String = "FCDANWEE"

    '수량	실수 10,3	수량
    '단가	숫자(12)	단가
    '공급가액	숫자(12)	공급가액
    '세액	숫자(12)	세액
    '합계금액	숫자(12)	합계금액
    '비고	문자열	비고
    Public Const fld수량 As String = "FNSURYANG"
    Public Const fld단가 As String = "FNDANGA"
    Public Const fld공급가액 As String = "FNGONMNY"
    Public Const fld세액 As String = "FNBUGMNY"
    Public Const fld합계금액 As String = "FNHABMNY"
    Public Const fld비고 As String = "FCDABIGO"

    '매출원가개별	숫자(15)	매출거래건별 매출원가 = 수량 * 도입가
    '매출원가합계	숫자(15)	매출총계 = 이거래순으로전건합계 
    '매출손익개별	숫자(15)	매출거래건별 매출손익 = 매출금액 - 매출원가
    '매출손익합계	숫자(15)	매출손익총계 = 이거래순으로전건합계
    '현재고	숫자	거래후 재고수량 
    '도입가	숫자	        거래품목의 도입가(표준원가)
    Public Const fld매출원가개별 As String = "FNWONGA"
    Public Const fld매출원가합계 As String = "FNALLWONGA"
    Public Const fld매출손익개별 As String = "FNONEPROF"
    Public Const fld매출손익합계 As String = "FNALLPROF"
    Public Const fld현재고 As String = "FNDACUJG"
    Public Const fld도입가 As String = "FNDADOIB1"
#End Region
#Region "코드 정의"
#End Region
#Region "-- member 변수선언 --"
    Public 거래일자 As String
    Public 전표번호 As String
    Public 자료순서 As String
    Public 전표종류 As Integer

    Public 품번 As String
    Public 분류명 As String
    Public 품명 As String
    Public 단위 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 합계금액 As Double
    Public 비고 As String

    Public 매출원가개별 As Double
    Public 매출원가합계 As Double
    Public 매출손익개별 As Double
    Public 매출손익합계 As Double
    Public 현재고 As Double
    Public 도입가 As Double

#End Region
#Region "-- member 변수에 대한 Property--"
#End Region
#Region "-- Methods ----------"
    Protected scrid As String = ""
    Protected m_환경 As cls장돌환경
    Public Sub New(a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    ''' <summary>
    ''' 모든 변수값 클리어
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub initAll()
        initKey()
        initData()
    End Sub
    Public Sub initKey()
        With Me
            .거래일자 = ""
            .전표번호 = ""
            ' Line order is held as a string, so its reset value is "0" rather than an empty
            ' string.
            .자료순서 = "0"
            .전표종류 = 0
        End With
    End Sub
    Public Sub initData()
        With Me
            .품번 = ""
            .분류명 = ""
            .품명 = ""
            .단위 = ""
            .수량 = 0
            .단가 = 0
            .공급가액 = 0
            .세액 = 0
            .합계금액 = 0
            .비고 = ""

            .매출원가개별 = 0
            .매출원가합계 = 0
            .매출손익개별 = 0
            .매출손익합계 = 0
            .현재고 = 0
            .도입가 = 0

        End With
    End Sub
#Region "-- 스프레드 강제로드 --"
    Enum COL_LIST
        자료순서
        품번
        분류명
        품명
        단위
        수량
        단가
        공급가액
        세액
        합계금액
        비고
        매출원가합계
        매출손익합계
        현재고
        도입가

        ''' <summary>
        ''' COUNT comes after the 15 column members, so its value is 15, which bounds the per-row
        ''' column loop in loadSpread거래상품.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Entry n must name the table column for COL_LIST position n, because the loader looks up
    ''' fields by column index; the per-line cost and profit fields are not listed, so they are
    ''' never loaded.
    ''' </summary>
    Public strFieldList() As String = New String() {fld자료순서, _
                                               fld품번, fld분류명, fld품명, fld단위, _
                                               fld수량, fld단가, fld공급가액, fld세액, fld합계금액, fld비고, _
                                               fld매출원가합계, fld매출손익합계, fld현재고, fld도입가}

    Public 조건_시작일자 As String
    Public 조건_종료일자 As String
    Public 조건_전표종류 As Integer
    Public 조건_검색어 As String
    ''' <summary>
    ''' Set to the number of lines found by the most recent successful query.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0
    Public Function loadSpread거래상품(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim retBool As Boolean = False
        Dim AdapterList As New Odbc.OdbcDataAdapter
        Dim i As Integer
        Dim c As Integer
        Dim r As Integer = 0
        Dim sql As String
        Dim SqlCmd As Odbc.OdbcCommand
        Dim Reader As Odbc.OdbcDataReader
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim iRow As Integer
        Dim chk_cnt As Integer
        Dim strwhere As String
        Dim iCols As Integer
        Dim tmpvalue As String

        Try
            With spread.ActiveSheet
                ' The sheet is cleared first, so a refused query or a slip with no lines leaves an
                ' empty sheet.
                .RowCount = 0
            End With
            ' When querying is not allowed, control skips to LastRow and the function returns
            ' False with the sheet empty.
            If m_환경.canDoQuery = False Then
                GoTo LastRow
            End If
            m_환경.setcmd(SqlCmd, Reader)
            sql = "SELECT A.* FROM BSLBUIO A"
            sql = sql & " WHERE A.FCSLDATE=?"
            sql = sql & " AND A.FCSLNUM=?"
            sql = sql & " ORDER BY A.FCLOCNO"
            SqlCmd.CommandText = sql
            SqlCmd.Parameters.Clear()
            ' ODBC binds ? placeholders by position, so parameters must be added in WHERE-clause
            ' order; a key that is Nothing is sent as an empty string.
            SqlCmd.Parameters.AddWithValue("@p1", If(거래일자, ""))
            SqlCmd.Parameters.AddWithValue("@p2", If(전표번호, ""))
            dt.Clear()
            AdapterList.SelectCommand = SqlCmd
            AdapterList.Fill(dt)
            i = 0

            iRow = 0
            chk_cnt = dt.Rows.Count
            strwhere = ""
            결과_자료개수 = chk_cnt
            With spread.ActiveSheet()
                For i = 0 To chk_cnt - 1
                    dr = dt.Rows(i)

                    ' RowCount starts at zero after the reset, so this check adds one row for each
                    ' line read.
                    If iRow >= .RowCount Then
                        .AddRows(iRow, 1)
                    End If
                    For iCols = 0 To COL_LIST.COUNT - 1

                        tmpvalue = ""
                        c = iCols
                        ' Each value is passed through cls공통.checknull with "S" and held in a
                        ' String, so numeric columns are written to the sheet as text.
                        tmpvalue = cls공통.checknull(dr.Item(strFieldList(iCols)), "S")

                        ' Sheet column equals COL_LIST position; for example, column 5 receives
                        ' FNSURYANG (수량).
                        .SetValue(iRow, iCols, tmpvalue)
                    Next

                    iRow += 1
                Next
            End With
            retBool = True
        Catch ex As Exception
            ' On failure the command is released and then a new exception is thrown whose message
            ' is the full text of the original, so Return is not reached.
            retBool = False
            m_환경.resetCmd(SqlCmd, Reader)
            Throw New Exception(ex.ToString)
        End Try

        '취소
LastRow:
        ' Reached after a successful load and after the early exit, and releases the command and
        ' reader in both cases.
        m_환경.resetCmd(SqlCmd, Reader)
        Return retBool
    End Function
#End Region

#End Region
End Class
