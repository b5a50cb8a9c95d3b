' Holds one trading-partner or customer record, its search conditions and its search totals, and
' moves that data between an ODBC database and FarPoint spread grids. Table and column names live
' in Shared fields that check버전종류 rewrites from m_환경.m_str버전종류, so each query method calls it
' first and the chosen names apply to every instance at once. read레코드 fills the public fields from
' the row whose code equals 거래처코드. loadSpread and loadSpread_선택 build a name-ordered query from
' the 조건_ fields and write each result row into the active sheet. Commands come from m_환경.setcmd
' and are returned through m_환경.resetCmd on both the normal and the error path.
Imports System.Data.Odbc

Public Class cls장돌거래처정보
    Public Const clsName As String = "거래처정보"

    '화면에서 이 클래스에 대해서 관리코드를 할당
    Public m_테이블종류 As ENUM_테이블종류 = ENUM_테이블종류.거래처

    ''' <summary>
    ''' Lookup key for read레코드; initData leaves it alone and only initKey clears it.
    ''' </summary>
    Public 거래처코드 As String
    Public 거래처코드_이전 As String
    Public 거래처식별번호 As String
    Public 거래처명 As String
    Public 전화번호 As String
    Public 휴대전화 As String
    Public 팩스 As String
    Public 사업자번호 As String
    Public 대표자명 As String
    Public 담당자명 As String
    Public 주소 As String
    Public 주소2 As String
    Public 업태 As String
    Public 종목 As String
    Public 기초잔액 As Double
    Public 현외상잔액 As Double
    Public DC율 As Double
    Public 주거래품목 As String
    Public 비고 As String
    Public 등록일 As String
    Public 삭제일 As String
    ''' <summary>
    ''' Filled by read레코드 only when the version code is "D"; otherwise it stays False.
    ''' </summary>
    Public 삭제여부 As Boolean

    Protected scrid As String = ""

    ''' <summary>
    ''' Supplies the version code, the command and reader objects, and the canDoQuery gate used by
    ''' the load methods.
    ''' </summary>
    Protected m_환경 As cls장돌환경

    ''' <summary>
    ''' Compared against ENUM_테이블종류, so only 2 selects the customer table; 0 and 1 both query the
    ''' 거래처 table, but the grid columns that loadSpread fills only for 1 stay blank when this is 0.
    ''' </summary>
    Public 조건_거래처구분 As Integer = 0   '0:전체, 1:거래처, 2:고객
    ''' <summary>
    ''' In loadSpread, 1 keeps balances below zero, 2 keeps balances above zero, and any other
    ''' value, 0 included, keeps non-zero balances, so zero-balance rows are never listed there.
    ''' </summary>
    Public 조건_외상구분 As Integer = 1    '0:전체, 1:외상, 2:비외상
    ''' <summary>
    ''' Matched as %term% with LIKE against several columns; an empty string turns the search off.
    ''' </summary>
    Public 조건_검색어 As String = ""

    ''' <summary>
    ''' loadSpread sets all four result fields, while loadSpread_선택 resets and sets only this count.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0
    Public 결과_외상매출금잔액 As Double = 0
    Public 결과_외상매입금잔액 As Double = 0
    Public 결과_외상잔액합계 As Double = 0

        ''' <summary>
        ''' 거래처 = 1 and 고객 = 2 are the values 조건_거래처구분 is tested against.
        ''' </summary>
        Public Enum ENUM_테이블종류
            거래처 = 1
            고객
        End Enum
    '-------------------------------------------------------------------------------------------------------
    Public Shared TBLNAME_거래처정보 As String = "BGERA"
    ''' <summary>
    ''' These defaults match the "W" branch of check버전종류 except fld삭제여부, which that branch blanks;
    ''' being Shared, a call from any instance changes them for all.
    ''' </summary>
    Public Shared TBLNAME_고객정보 As String = "BGOGAEK"
    Public Shared fld거래처코드 As String = "FCIDNO"
    Public Shared fld거래처코드_이전 As String = "FCOIDNO"
    Public Shared fld거래처식별번호 As String = "FCCODE"
    Public Shared fld거래처명 As String = "FCNAME"
    Public Shared fld전화번호 As String = "FCTEL1"
    Public Shared fld휴대전화 As String = "FCTEL2"
    Public Shared fld팩스 As String = "FCFAX1"
    Public Shared fld사업자번호 As String = "FCSAUPNO"
    Public Shared fld대표자명 As String = "FCDAENAME"
    Public Shared fld담당자명 As String = "FCDAMNAME"
    Public Shared fld주소 As String = "FCADDR1"
    Public Shared fld주소2 As String = "FCADDR2"
    Public Shared fld업태 As String = "FCUPTAE"
    Public Shared fld종목 As String = "FCJONGMOK"
    Public Shared fld기초잔액 As String = "FNBEGJAN"
    Public Shared fld현외상잔액 As String = "FNCURJAN"
    Public Shared fldDC율 As String = "FNDCYUL"
    Public Shared fld주거래품목 As String = "FCBIGO1"
    Public Shared fld비고 As String = "FCBIGO2"
    Public Shared fld등록일 As String = "FCRESDATE"
    Public Shared fld삭제일 As String = "FCDELDATE"
    Public Shared fld삭제여부 As String = "FDEL"

    '------------------------------------------------------------------------------------------------------
    Public Enum COL_LIST
        거래처명
        거래처코드
        고객번호
        긴급전화번호
        전화번호
        담당자명
        비고
        외상잔액

        사업자번호
        대표자명
        주소
        업태
        종목
        DC율
        주거래품목
        등록일
        삭제일

        ''' <summary>
        ''' COUNT is 17, the number of grid columns; loadSpread loops from 0 to COUNT - 1 and
        ''' indexes arr필드 by these values, so a new column needs a matching arr필드 slot.
        ''' </summary>
        COUNT
    End Enum
    Public Enum COL_LIST_선택
        거래처코드
        검색코드
        거래처명
        구분
        비고
        기초외상잔액
        외상잔액

        ''' <summary>
        ''' COUNT is 7 and matches the seven slots of arr필드 in loadSpread_선택.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Stores the environment and screen id only; table and column names are not chosen until a
    ''' query method calls check버전종류.
    ''' </summary>
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        MyBase.New()
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub

    ''' <summary>
    ''' Clears the key first and then every data field, leaving the object as an empty record.
    ''' </summary>
    Public Sub initAll()
        '--내부변수를 초기화해준다.
        initKey()
        initData()

    End Sub
    Public Sub initKey()
        거래처코드 = ""
    End Sub
    ''' <summary>
    ''' Resets every field except 거래처코드, which lets read레코드 clear old values without losing the key
    ''' it is about to look up.
    ''' </summary>
    Public Sub initData()
        거래처코드_이전 = ""
        거래처식별번호 = ""
        거래처명 = ""
        전화번호 = ""
        휴대전화 = ""
        팩스 = ""
        사업자번호 = ""
        대표자명 = ""
        담당자명 = ""
        주소 = ""
        주소2 = ""
        업태 = ""
        종목 = ""
        기초잔액 = 0
        현외상잔액 = 0
        DC율 = 0
        주거래품목 = ""
        비고 = ""
        등록일 = ""
        삭제일 = ""
        삭제여부 = False
    End Sub

    ''' <summary>
    ''' A version code of "W" selects one set of names and any other value selects the other; a
    ''' blank name marks a column that layout lacks, namely 삭제여부 under "W" and 팩스 and 삭제일 otherwise,
    ''' and readers check the version or the blank before touching those.
    ''' </summary>
    Public Sub check버전종류()
        Select Case m_환경.m_str버전종류
            Case "W"
                TBLNAME_거래처정보 = "BGERA"
                TBLNAME_고객정보 = "BGOGAEK"
                fld거래처코드 = "FCIDNO"
                fld거래처코드_이전 = "FCOIDNO"
                fld거래처식별번호 = "FCCODE"
                fld거래처명 = "FCNAME"
                fld전화번호 = "FCTEL1"
                fld휴대전화 = "FCTEL2"
                fld팩스 = "FCFAX1"
                fld사업자번호 = "FCSAUPNO"
                fld대표자명 = "FCDAENAME"
                fld담당자명 = "FCDAMNAME"
                fld주소 = "FCADDR1"
                fld주소2 = "FCADDR2"
                fld업태 = "FCUPTAE"
                fld종목 = "FCJONGMOK"
                fld기초잔액 = "FNBEGJAN"
                fld현외상잔액 = "FNCURJAN"
                fldDC율 = "FNDCYUL"
                fld주거래품목 = "FCBIGO1"
                fld비고 = "FCBIGO2"
                fld등록일 = "FCRESDATE"
                fld삭제일 = "FCDELDATE"
                fld삭제여부 = ""
            Case Else
                TBLNAME_거래처정보 = "AGERA"
                TBLNAME_고객정보 = "ASORA"
                fld거래처코드 = "FACBUN"
                fld거래처코드_이전 = "FOLDBUN"
                fld거래처식별번호 = "FACCODE"
                fld거래처명 = "FACNAME"
                fld전화번호 = "FPHONE"
                fld휴대전화 = "F2PHONE"
                fld팩스 = ""
                fld사업자번호 = "FSANUM"
                fld대표자명 = "FNAME"
                fld담당자명 = "FDAMNA"
                fld주소 = "FGE1ADDR"
                fld주소2 = "FGE2ADDR"
                fld업태 = "FUPTAE"
                fld종목 = "FJONGMOK"
                fld기초잔액 = "FBEGJAN"
                fld현외상잔액 = "FCURJAN"
                fldDC율 = "FDCYUL"
                fld주거래품목 = "FBIGO1"
                fld비고 = "FBIGO2"
                fld등록일 = "FRESDATE"
                fld삭제일 = ""
                fld삭제여부 = "FDEL"
        End Select
    End Sub

    ''' <summary>
    ''' Loads the record whose code equals 거래처코드 into the public fields and returns True; when no
    ''' row matches, the fields stay cleared by initData and True is still returned.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim ret값 As Boolean = False
        '**********************************
        '쿼리문으로 검새해온 데이터로 내부변수를 초기화한다.
        '**********************************
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Dim str쿼리 As String, str테이블 As String

        ' Must run before the query text is built because the table and column names come from the
        ' Shared fields it sets.
        check버전종류()
        str테이블 = TBLNAME_거래처정보
        If 조건_거래처구분 = ENUM_테이블종류.고객 Then
            str테이블 = TBLNAME_고객정보
        End If

        Try
            m_환경.setcmd(cmd, dr)
            Call initData()
            str쿼리 = "SELECT * FROM " & str테이블
            str쿼리 &= " WHERE " & fld거래처코드 & "=?"
            cmd.CommandText = str쿼리
            cmd.Parameters.Clear()
            ' A Nothing key is sent as an empty string, so the parameter value is never null.
            cmd.Parameters.AddWithValue("@p1", If(거래처코드, ""))
            dr = cmd.ExecuteReader()
            ' Only the first matching row is read even if the code matches several.
            If dr.HasRows Then
                dr.Read()
                With Me
                    .거래처코드_이전 = cls공통.checknull(dr(fld거래처코드_이전), "S")
                    .거래처식별번호 = cls공통.checknull(dr(fld거래처식별번호), "S")
                    .거래처명 = cls공통.checknull(dr(fld거래처명), "S")
                    .전화번호 = cls공통.checknull(dr(fld전화번호), "S")
                    .휴대전화 = cls공통.checknull(dr(fld휴대전화), "S")
                    .팩스 = ""
                    ' Only the "W" layout has a fax column; for any other version fld팩스 is blank
                    ' and reading it would fail.
                    If m_환경.m_str버전종류 = "W" Then
                        .팩스 = cls공통.checknull(dr(fld팩스), "S")
                    End If
                    .사업자번호 = cls공통.checknull(dr(fld사업자번호), "S")
                    .대표자명 = cls공통.checknull(dr(fld대표자명), "S")
                    ' The customer table is not read for 담당자명 or DC율; they are set to empty and
                    ' zero instead.
                    If 조건_거래처구분 = ENUM_테이블종류.고객 Then
                        .담당자명 = ""
                    Else
                        .담당자명 = cls공통.checknull(dr(fld담당자명), "S")

                    End If
                    .주소 = cls공통.checknull(dr(fld주소), "S")
                    .주소2 = cls공통.checknull(dr(fld주소2), "S")
                    .업태 = cls공통.checknull(dr(fld업태), "S")
                    .종목 = cls공통.checknull(dr(fld종목), "S")
                    ' checknull with "D" is applied before CDbl so a database null does not reach
                    ' the conversion.
                    .기초잔액 = CDbl(cls공통.checknull(dr(fld기초잔액), "D"))
                    .현외상잔액 = CDbl(cls공통.checknull(dr(fld현외상잔액), "D"))
                    If 조건_거래처구분 = ENUM_테이블종류.고객 Then
                        .DC율 = 0
                    Else
                        .DC율 = CDbl(cls공통.checknull(dr(fldDC율), "D"))
                    End If
                    .주거래품목 = cls공통.checknull(dr(fld주거래품목), "S")
                    .비고 = cls공통.checknull(dr(fld비고), "S")
                    .등록일 = cls공통.checknull(dr(fld등록일), "S")
                    .삭제일 = ""
                    If m_환경.m_str버전종류 = "W" Then
                        .삭제일 = cls공통.checknull(dr(fld삭제일), "S")
                    End If
                    .삭제여부 = False
                    ' Read only when the version code is exactly "D" and the value is not DBNull;
                    ' every other case keeps False.
                    If m_환경.m_str버전종류 = "D" AndAlso Not IsDBNull(dr(fld삭제여부)) Then
                        .삭제여부 = CBool(dr(fld삭제여부))
                    End If
                End With
            End If
            dr.Close()
            cmd.Parameters.Clear()
            ret값 = True
        Catch ex As Exception
            ret값 = False
            ' The command and reader are handed back before the error is rethrown, so a failure
            ' does not leave them held.
            m_환경.resetCmd(cmd, dr)
            ' The caller receives a new Exception carrying the full text of the original one
            ' instead of a False result.
            Throw New Exception(ex.ToString)
        End Try

        m_환경.resetCmd(cmd, dr)
        Return ret값
    End Function


    ''' <summary>
    ''' Zeroes the count and the three balance totals that loadSpread accumulates row by row.
    ''' </summary>
    Public Sub init검색결과()
        결과_자료개수 = 0
        결과_외상매출금잔액 = 0
        결과_외상매입금잔액 = 0
        결과_외상잔액합계 = 0
    End Sub

    ''' <summary>
    ''' Runs a filtered search on the 거래처 or customer table, writes one grid row per result with one
    ''' cell per COL_LIST column, and accumulates the count and balance totals; returns False
    ''' without querying when canDoQuery is false.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        '**************************************************
        '쿼리문을 실행후 결과Set을 spread에 Load시켜준다.
        '**************************************************
        Dim ret값 As Boolean = False, dt As New DataTable, da As New OdbcDataAdapter
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Dim dRow As DataRow
        Dim rowcount As Integer
        Dim str쿼리 As String
        ' Seventeen slots, one per COL_LIST column, each holding the database column name shown in
        ' that grid column.
        Dim arr필드(16) As String
        Dim str_tblnm As String = ""
        Dim i As Integer = 0, j As Integer = 0
        rowcount = 0
        j = 0
        check버전종류()
        arr필드(0) = fld거래처명
        ' Columns 1 and 2 both take the code; the loop fills column 1 only for the 거래처 table and
        ' column 2 only for the customer table.
        arr필드(1) = fld거래처코드
        arr필드(2) = fld거래처코드
        ' Grid column 3 shows the phone field and column 4 the mobile field.
        arr필드(3) = fld전화번호
        arr필드(4) = fld휴대전화
        arr필드(5) = fld담당자명

        arr필드(6) = fld비고
        arr필드(7) = fld현외상잔액

        arr필드(8) = fld사업자번호
        arr필드(9) = fld대표자명
        arr필드(10) = fld주소
        arr필드(11) = fld업태
        arr필드(12) = fld종목
        arr필드(13) = fldDC율
        arr필드(14) = fld주거래품목
        arr필드(15) = fld등록일
        arr필드(16) = fld삭제일

        Try
            init검색결과()
            ' The grid is emptied before the canDoQuery check, so a refused query still leaves a
            ' blank sheet.
            With spread.ActiveSheet
                .RowCount = 0
            End With
            If m_환경.canDoQuery() Then
                Dim i_row As Integer, i_col As Integer
                Dim str값 As String = ""
                Dim d_외상잔액 As Double = 0
                m_환경.setcmd(cmd, dr)

                str_tblnm = TBLNAME_거래처정보
                If 조건_거래처구분 = ENUM_테이블종류.고객 Then
                    str_tblnm = TBLNAME_고객정보
                End If
                str쿼리 = "SELECT A.* FROM " & str_tblnm & " A"
                ' Filters on the current balance sign as described at 조건_외상구분; every later
                ' condition is appended with AND.
                Select Case 조건_외상구분
                    Case 1 '외상
                        str쿼리 &= " WHERE A." & fld현외상잔액 & " < 0"
                    Case 2 '비외상
                        str쿼리 &= " WHERE A." & fld현외상잔액 & " > 0"
                    Case Else
                        str쿼리 &= " WHERE A." & fld현외상잔액 & " <> 0"
                End Select
                If 조건_검색어 <> "" Then
                    str쿼리 &= " AND ("
                    str쿼리 &= " A." & fld거래처코드 & " LIKE ?"
                    str쿼리 &= " OR A." & fld거래처명 & " LIKE ?"
                    str쿼리 &= " OR A." & fld전화번호 & " LIKE ?"
                    str쿼리 &= " OR A." & fld휴대전화 & " LIKE ?"
                    ' Business number, representative, contact, business type and item are
                    ' searched only in the "W" layout.
                    If m_환경.m_str버전종류 = "W" Then
                        str쿼리 &= " OR A." & fld사업자번호 & " LIKE ?"
                        str쿼리 &= " OR A." & fld대표자명 & " LIKE ?"
                        str쿼리 &= " OR A." & fld담당자명 & " LIKE ?"
                    End If
                    str쿼리 &= " OR A." & fld주소 & " LIKE ?"
                    If m_환경.m_str버전종류 = "W" Then
                        str쿼리 &= " OR A." & fld업태 & " LIKE ?"
                        str쿼리 &= " OR A." & fld종목 & " LIKE ?"
                    End If
                    str쿼리 &= " OR A." & fld비고 & " LIKE ?"
                    str쿼리 &= ")"
                End If

                str쿼리 &= " ORDER BY A." & fld거래처명
                cmd.CommandText = str쿼리
                cmd.Parameters.Clear()
                If 조건_검색어 <> "" Then
                    ' The parameter count equals the number of '?' marks: with "W" the split
                    ' yields 12 pieces, so @p1 to @p11 are added, and otherwise 7 pieces give six;
                    ' ODBC binds them by position, so every one gets the same %term% value.
                    For i = 1 To str쿼리.Split("?"c).Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, "%" & 조건_검색어 & "%")
                    Next
                End If
                dt.Clear()
                da.SelectCommand = cmd
                da.Fill(dt)
                cmd.Parameters.Clear()

                i_row = 0
                i_col = 0
                str값 = ""
                i = 0
                d_외상잔액 = 0

                결과_자료개수 = dt.Rows.Count
                rowcount = 0

                With spread.ActiveSheet
                    For i_row = 0 To dt.Rows.Count - 1
                        dRow = dt.Rows(i_row)
                        ' The sheet starts at zero rows, so one row is added for each data row
                        ' before its cells are written.
                        If rowcount >= .RowCount Then
                            .AddRows(rowcount, 1)
                        End If

                        i_col = 0
                        Do
                            str값 = ""
                            Select Case i_col
                                ' Column 1 shows the code only for the 거래처 table; when 조건_거래처구분 is
                                ' 0 neither column 1 nor column 2 is filled.
                                Case 1
                                    If 조건_거래처구분 = ENUM_테이블종류.거래처 Then
                                        str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                    End If
                                Case 2
                                    If 조건_거래처구분 = ENUM_테이블종류.고객 Then
                                        str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                    End If
                                ' For the 거래처 table both address lines are joined with a space;
                                ' otherwise only the first line is shown.
                                Case 10 '주소
                                    If 조건_거래처구분 = ENUM_테이블종류.거래처 Then
                                        str값 = cls공통.checknull(dRow(fld주소), "S") & " " & cls공통.checknull(dRow(fld주소2), "S")
                                    Else
                                        str값 = cls공통.checknull(dRow(fld주소), "S")
                                    End If
                                ' Each balance is added to the overall total, positives also to
                                ' 결과_외상매출금잔액 and negatives to 결과_외상매입금잔액; rows of 5000 and -3000
                                ' give a total of 2000, 5000 and -3000, and the negative cell is
                                ' shown in blue.
                                Case 7 '외상잔액
                                    d_외상잔액 = CDbl(cls공통.checknull(dRow(arr필드(i_col)), "S"))
                                    str값 = cls작업환경.format_internal(d_외상잔액)
                                    If d_외상잔액 < 0 Then
                                        .Cells(rowcount, i_col).ForeColor = Color.Blue
                                    End If
                                    결과_외상잔액합계 += d_외상잔액
                                    If d_외상잔액 > 0 Then
                                        결과_외상매출금잔액 += d_외상잔액
                                    End If
                                    If d_외상잔액 < 0 Then
                                        결과_외상매입금잔액 += d_외상잔액
                                    End If
                                ' These columns are filled only for the 거래처 table, and a blank
                                ' column name for the current layout leaves the cell empty.
                                Case 5, 8, 9, 11, 12 '담당자명, 사업자번호, 대표자명, 업태, 종목
                                    If 조건_거래처구분 = ENUM_테이블종류.거래처 Then
                                        If arr필드(i_col) <> "" Then
                                            str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                        End If
                                    End If
                                Case 13 'DC율
                                    If 조건_거래처구분 = ENUM_테이블종류.거래처 Then
                                        str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                    End If


                                ' The blank-name check covers 삭제일, which has no column outside the
                                ' "W" layout.
                                Case Else
                                    If arr필드(i_col) <> "" Then
                                        str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                    End If
                            End Select
                            ' Every column gets a value, empty strings included, so cells left
                            ' over from earlier contents are overwritten.
                            .SetValue(rowcount, i_col, str값)
                            i_col += 1
                        Loop While i_col <= COL_LIST.COUNT - 1
                        rowcount = rowcount + 1
                    Next
                End With
                ret값 = True
            End If
        Catch ex As Exception
            ret값 = False
            m_환경.resetCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        m_환경.resetCmd(cmd, dr)
        Return ret값
    End Function

    ''' <summary>
    ''' Fills a selection grid with the code, identifier, name, remarks and both balances of every
    ''' row in the chosen table, narrowed only by the search term; returns False without querying
    ''' when canDoQuery is false.
    ''' </summary>
    Public Function loadSpread_선택(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        '**************************************************
        '쿼리문을 실행후 결과Set을 spread에 Load시켜준다.
        '**************************************************

        Dim ret값 As Boolean = False, dt As New DataTable, da As New OdbcDataAdapter
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Dim dRow As DataRow
        Dim rowcount As Integer
        Dim str쿼리 As String, arr필드(6) As String
        Dim i As Integer = 0, j As Integer = 0
        Dim str_tblnm As String = ""
        rowcount = 0
        j = 0

        check버전종류()
        arr필드(0) = fld거래처코드
        arr필드(1) = fld거래처식별번호
        arr필드(2) = fld거래처명
        ' The 구분 column has no source field, so that grid column is always empty.
        arr필드(3) = ""
        arr필드(4) = fld비고
        arr필드(5) = fld기초잔액
        arr필드(6) = fld현외상잔액

        ' Only 결과_자료개수 is reset here; the balance totals keep whatever values an earlier
        ' loadSpread left.
        Try
            결과_자료개수 = 0
            With spread.ActiveSheet
                .RowCount = 0
            End With
            If m_환경.canDoQuery() Then
                Dim i_row As Integer, i_col As Integer
                Dim str값 As String = ""
                Dim d_값 As Double = 0
                m_환경.setcmd(cmd, dr)

                str_tblnm = TBLNAME_거래처정보
                If 조건_거래처구분 = ENUM_테이블종류.고객 Then
                    str_tblnm = TBLNAME_고객정보
                End If
                str쿼리 = "SELECT A.* FROM " & str_tblnm & " A"
                ' Unlike loadSpread, no balance filter is applied, so without a search term every
                ' row of the table is listed.
                If 조건_검색어 <> "" Then
                    str쿼리 &= " WHERE "
                    str쿼리 &= "("
                    str쿼리 &= " A." & fld거래처코드 & " LIKE ?"
                    str쿼리 &= " OR A." & fld거래처명 & " LIKE ?"
                    str쿼리 &= " OR A." & fld전화번호 & " LIKE ?"
                    str쿼리 &= " OR A." & fld휴대전화 & " LIKE ?"
                    If m_환경.m_str버전종류 = "W" Then
                        str쿼리 &= " OR A." & fld사업자번호 & " LIKE ?"
                        str쿼리 &= " OR A." & fld대표자명 & " LIKE ?"
                        str쿼리 &= " OR A." & fld담당자명 & " LIKE ?"
                    End If
                    str쿼리 &= " OR A." & fld주소 & " LIKE ?"
                    If m_환경.m_str버전종류 = "W" Then
                        str쿼리 &= " OR A." & fld업태 & " LIKE ?"
                        str쿼리 &= " OR A." & fld종목 & " LIKE ?"
                    End If
                    str쿼리 &= " OR A." & fld비고 & " LIKE ?"
                    str쿼리 &= ")"
                End If
                str쿼리 &= " ORDER BY A." & fld거래처명
                cmd.CommandText = str쿼리
                cmd.Parameters.Clear()
                If 조건_검색어 <> "" Then
                    For i = 1 To str쿼리.Split("?"c).Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, "%" & 조건_검색어 & "%")
                    Next
                End If
                dt.Clear()
                da.SelectCommand = cmd
                da.Fill(dt)
                cmd.Parameters.Clear()

                i_row = 0
                i_col = 0
                str값 = ""
                i = 0
                d_값 = 0
                결과_자료개수 = dt.Rows.Count
                rowcount = 0

                With spread.ActiveSheet
                    For i_row = 0 To dt.Rows.Count - 1
                        dRow = dt.Rows(i_row)
                        If rowcount >= .RowCount Then
                            .AddRows(rowcount, 1)
                        End If

                        i_col = 0
                        Do
                            str값 = ""
                            Select Case i_col
                                ' Opening and current balances are converted to numbers and
                                ' formatted, and negative values are shown in blue.
                                Case 5, 6
                                    If arr필드(i_col) <> "" Then
                                        d_값 = CDbl(cls공통.checknull(dRow(arr필드(i_col)), "S"))
                                        str값 = cls작업환경.format_internal(d_값)
                                        If d_값 < 0 Then
                                            .Cells(rowcount, i_col).ForeColor = Color.Blue
                                        End If
                                    End If
                                Case Else
                                    If arr필드(i_col) <> "" Then
                                        str값 = cls공통.checknull(dRow(arr필드(i_col)), "S")
                                    End If
                            End Select
                            .SetValue(rowcount, i_col, str값)
                            i_col += 1
                        Loop While i_col <= COL_LIST_선택.COUNT - 1
                        rowcount = rowcount + 1
                    Next
                End With
                ret값 = True
            End If
        Catch ex As Exception
            ret값 = False
            m_환경.resetCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        m_환경.resetCmd(cmd, dr)
        Return ret값

    End Function

End Class
