' Reads the stock ledger rows of one item within a date range from an ODBC table and writes them
' into a FarPoint spreadsheet, one record per row. The table and column names are Shared fields.
' check버전종류 rewrites them from the environment's version code on every loadSpread call, so the
' switch applies to all instances at once. Callers set the 조건_ fields, call loadSpread, then read
' 결과_자료개수. loadSpread does not use the public record fields or the init methods. The environment
' object supplies the ODBC command before each query and resets it afterwards.
Imports System.Data.Odbc
Imports FarPoint.Win
Imports FarPoint.Win.Spread

'JOB-CONTROL
Public Class cls장돌재고수불부
#Region "변수선언"
    '멤버변수

    Public Const clsName As String = "재고수불부"

    'Common Field
    Public Shared TBLNAME_재고수불부 As String = "BMAEIO"

    ''' <summary>
    ''' check버전종류 overwrites the column names below, and these initial values equal its "W" branch.
    ''' </summary>
    Public Shared fld거래처코드 As String = "FCGEIDNO"
    Public Shared fld거래처명 As String = "FCGENAME"

    Public Shared fld품번 As String = "FCDAIDNO"
    Public Shared fld품명 As String = "FCDANAME"
    Public Shared fld분류명 As String = "FCDASORT"

    Public Shared fld거래일자 As String = "FCSLDATE"
    Public Shared fld전표번호 As String = "FCSLNUM"
    Public Shared fld자료순서 As String = "FCLOCNO"
    Public Shared fld전표종류 As String = "FNSLSORT"
    Public Shared fld적요 As String = "FCBIGO"

    Public Shared fld현금매출액 As String = "FNHYUNMCH"
    Public Shared fld현금매입액 As String = "FNHYUNMIB"
    Public Shared fld외상매출액 As String = "FNWAEMCH"
    Public Shared fld외상매입액 As String = "FNWAEMIB"

    Public Shared fld매출수량 As String = "FNCHSURA"
    Public Shared fld매입수량 As String = "FNIBSURA"
    Public Shared fld현재고 As String = "FNDACUJG"
    Public Shared fld매입단가 As String = "FNIBDANGA"
    Public Shared fld반입단가 As String = "FNBIBDANGA"
    Public Shared fld매입합계금액 As String = "FNIBHABM"
    Public Shared fld매출단가 As String = "FNCHDANGA"
    Public Shared fld반출단가 As String = "FNBCHDANGA"
    Public Shared fld매출합계금액 As String = "FNCHHABM"
    Public Shared fld매출원가개별 As String = "FNWONGA"
    Public Shared fld매출원가합계 As String = "FNALLWONGA"
    Public Shared fld매출손익개별 As String = "FNONEPROF"
    Public Shared fld매출손익합계 As String = "FNALLPROF"


    'SpreadView 출력 항목 리스트
    Public Enum COL_LIST
        거래일자 = 0
        전표번호
        자료순서
        전표종류
        거래처코드
        거래처명
        적요
        매입수량
        매입단가
        매출수량
        매출단가
        현재고
        ''' <summary>
        ''' COUNT must stay last because it equals the number of display columns and bounds the
        ''' column loop in loadSpread. A new column goes before it and needs an entry at the same
        ''' position in strFieldList.
        ''' </summary>
        COUNT
    End Enum


    '프로퍼티(속성)_List


    Public 거래처코드 As String
    Public 거래처명 As String

    Public 품번 As String
    Public 품명 As String
    Public 분류명 As String

    Public 거래일자 As String
    Public 전표번호 As String
    Public 자료순서 As String
    Public 전표종류 As Integer    '0;기초, ...
    Public 적요 As String


    Public 현금매출액 As Double
    Public 현금매입액 As Double
    Public 외상매출액 As Double
    Public 외상매입액 As Double

    Public 매출수량 As Double
    Public 매입수량 As Double
    Public 현재고 As Double
    Public 매입단가 As Double
    Public 반입단가 As Double
    Public 매입합계금액 As Double
    Public 매출단가 As Double
    Public 반출단가 As Double
    Public 매출합계금액 As Double

    Public 매출원가개별 As Double
    Public 매출원가합계 As Double
    Public 매출손익개별 As Double
    Public 매출손익합계 As Double


    '멤버변수
    Protected scrid As String = ""
    ''' <summary>
    ''' The environment object decides whether queries may run and supplies the version code. It
    ''' also hands out and resets the ODBC command.
    ''' </summary>
    Protected m_환경 As cls장돌환경

    '조건
    Public 조건_품번 As String = ""
    ''' <summary>
    ''' Both dates are bound as strings and compared with &gt;= and &lt;=, so both bounds are
    ''' inclusive. A Nothing value is sent as an empty string.
    ''' </summary>
    Public 조건_시작일자 As String
    Public 조건_종료일자 As String
    ''' <summary>
    ''' A value of 0 adds no slip-type filter, and any other value is written into the SQL text as a
    ''' number.
    ''' </summary>
    Public 조건_전표종류 As Integer
    Public 조건_검색어 As String

    '결과
    Public 결과_자료개수 As Integer = 0

    '생성자
    Public Sub New(ByVal a장돌환경 As cls장돌환경, Optional ByVal scr_id As String = "")
        scrid = scr_id
        m_환경 = a장돌환경
    End Sub
#End Region

#Region "공통"

    ''' <summary>
    ''' Resets the key fields first and then the data fields, and leaves the 조건_ fields untouched.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' 자료순서 resets to "0", not to an empty string.
    ''' </summary>
    Public Sub initKey()
        거래일자 = ""
        전표번호 = ""
        자료순서 = "0"
    End Sub

    Public Sub initData()
        전표종류 = 0
        거래처코드 = ""
        거래처명 = ""
        품번 = ""
        품명 = ""
        분류명 = ""
        적요 = ""
        현금매출액 = 0
        현금매입액 = 0
        외상매출액 = 0
        외상매입액 = 0
        매출수량 = 0
        매입수량 = 0
        현재고 = 0
        매입단가 = 0
        반입단가 = 0
        매입합계금액 = 0
        매출단가 = 0
        반출단가 = 0
        매출합계금액 = 0
        매출원가개별 = 0
        매출원가합계 = 0
        매출손익개별 = 0
        매출손익합계 = 0
    End Sub

    ''' <summary>
    ''' loadSpread calls this at its start. "W" selects table BMAEIO with the same names as the
    ''' declarations. Any other code selects AMAEIO, where several columns get empty names. Because
    ''' the fields are Shared, the switch affects every instance.
    ''' </summary>
    Public Sub check버전종류()
        Select Case m_환경.m_str버전종류
            Case "W"

                'Common Field
                TBLNAME_재고수불부 = "BMAEIO"

                fld거래처코드 = "FCGEIDNO"
                fld거래처명 = "FCGENAME"

                fld품번 = "FCDAIDNO"
                fld품명 = "FCDANAME"
                fld분류명 = "FCDASORT"

                fld거래일자 = "FCSLDATE"
                fld전표번호 = "FCSLNUM"
                fld자료순서 = "FCLOCNO"
                fld전표종류 = "FNSLSORT"
                fld적요 = "FCBIGO"

                fld현금매출액 = "FNHYUNMCH"
                fld현금매입액 = "FNHYUNMIB"
                fld외상매출액 = "FNWAEMCH"
                fld외상매입액 = "FNWAEMIB"

                fld매출수량 = "FNCHSURA"
                fld매입수량 = "FNIBSURA"
                fld현재고 = "FNDACUJG"
                fld매입단가 = "FNIBDANGA"
                fld반입단가 = "FNBIBDANGA"
                fld매입합계금액 = "FNIBHABM"
                fld매출단가 = "FNCHDANGA"
                fld반출단가 = "FNBCHDANGA"
                fld매출합계금액 = "FNCHHABM"
                fld매출원가개별 = "FNWONGA"
                fld매출원가합계 = "FNALLWONGA"
                fld매출손익개별 = "FNONEPROF"
                fld매출손익합계 = "FNALLPROF"

            Case Else

                'Common Field
                TBLNAME_재고수불부 = "AMAEIO"

                ' In this layout loadSpread skips empty names in its default column case, and it
                ' reads or sorts by 자료순서 only under "W".
                fld거래처코드 = "FGERBUN"
                fld거래처명 = "FGERNAME"

                fld품번 = "FACBUN"
                fld품명 = "FACNAME"
                fld분류명 = ""

                fld거래일자 = "FSLDATE"
                fld전표번호 = "FSLNUM"
                fld자료순서 = ""
                fld전표종류 = "FSLSORT"
                fld적요 = "FBIGO"

                fld현금매출액 = "FSUIB"
                fld현금매입액 = "FJICHUL"
                fld외상매출액 = "FWAEMCH"
                fld외상매입액 = "FWAEMIB"

                fld매출수량 = "FCHSURA"
                fld매입수량 = "FIBSURA"
                fld현재고 = "FCJAEGO"
                ' Purchase and sales unit price both map to FDANGA here. The two price columns
                ' therefore show the same stored value and differ only in which quantity must be
                ' non-zero.
                fld매입단가 = "FDANGA"
                fld반입단가 = ""
                fld매입합계금액 = ""
                fld매출단가 = "FDANGA"
                fld반출단가 = ""
                fld매출합계금액 = ""
                fld매출원가개별 = "FIWONGA"
                fld매출원가합계 = ""
                fld매출손익개별 = ""
                fld매출손익합계 = ""

        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Clears the active sheet, builds a parameterised SELECT from the 조건_ fields, fills a
    ''' DataTable and copies every row into the sheet as display strings. Returns False without
    ''' querying when the environment refuses queries. Returns True after any successful query,
    ''' including one with no rows, so the row count comes from 결과_자료개수. Any error is rethrown as a
    ''' plain Exception carrying the original text.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim b자료있음 As Boolean = False
        Dim objAdapter As OdbcDataAdapter = New OdbcDataAdapter()

        Dim read레코드개수 As Integer
        Dim row As DataRow
        Dim dt As DataTable = New DataTable()

        Dim i행 As Integer = 0
        Dim j열 As Integer = 0

        Dim cmd As OdbcCommand = Nothing
        Dim reader As OdbcDataReader = Nothing

        ' Must run before the field names below are read, so that the SQL and strFieldList use the
        ' current layout.
        check버전종류()

        Try
            ' The sheet is emptied before the permission check, so a refused query leaves an empty
            ' sheet.
            spread.ActiveSheet.RowCount = 0

            If m_환경.canDoQuery() = False Then
                GoTo quit
            End If

            ' cmd is Nothing until setcmd assigns it.
            m_환경.setcmd(cmd, reader)
            cmd.Parameters.Clear()

            'SpreadView 출력 항목 리스트
            Dim strFieldList As String() = New String() {fld거래일자,
                                                   fld전표번호,
                                                   fld자료순서,
                                                   fld전표종류,
                                                   fld거래처코드,
                                                   fld거래처명,
                                                   fld적요,
                                                   fld매입수량,
                                                   fld매입단가,
                                                   fld매출수량,
                                                   fld매출단가,
                                                   fld현재고}


            ' Each ? is an ODBC positional marker, so values bind in the order they are added, not
            ' by their @ names. The AddWithValue calls must follow the order of the markers in the
            ' text.
            Dim strSQL As String = "SELECT A.* FROM " + TBLNAME_재고수불부 + " A"

            strSQL += " WHERE A." + fld품번 + "=?"
            ' If(..., "") sends an empty string in place of Nothing.
            cmd.Parameters.AddWithValue("@품번", If(조건_품번, ""))
            strSQL += " AND A." + fld거래일자 + " >= ?"
            cmd.Parameters.AddWithValue("@시작일자", If(조건_시작일자, ""))
            strSQL += " AND A." + fld거래일자 + " <= ?"
            cmd.Parameters.AddWithValue("@종료일자", If(조건_종료일자, ""))

            If 조건_전표종류 <> 0 Then
                ' For example, 조건_전표종류 = 3 under "W" appends " AND A.FNSLSORT=3". No parameter is
                ' added, so the marker order is unchanged.
                strSQL += " AND A." + fld전표종류 + "=" & 조건_전표종류
            End If

            ' VB's string <> treats Nothing as equal to "", so a Nothing keyword also skips the
            ' filter. The keyword is wrapped in % for a contains match, e.g. "AB" becomes "%AB%".
            ' It is bound three times because each LIKE has its own marker.
            If 조건_검색어 <> "" Then
                strSQL += " AND ("
                strSQL += " A." + fld거래처코드 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어1", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld거래처명 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어2", "%" + 조건_검색어 + "%")
                strSQL += " OR A." + fld적요 + " LIKE ?"
                cmd.Parameters.AddWithValue("@검색어3", "%" + 조건_검색어 + "%")
                strSQL += ")"
            End If

            strSQL += " ORDER BY A." + fld거래일자 + ", A." + fld전표번호

            ' The other layout gives 자료순서 an empty name, so appending it there would leave "A."
            ' with no column.
            If m_환경.m_str버전종류 = "W" Then
                strSQL += ", A." + fld자료순서
            End If


            cmd.CommandText = strSQL

            dt.Clear()
            objAdapter.SelectCommand = cmd
            ' Fill loads all matching rows into dt at once, and the rows are formatted from dt,
            ' not from reader.
            objAdapter.Fill(dt)

            read레코드개수 = 0
            Dim readCnt As Integer = dt.Rows.Count
            Dim str As String = ""
            Dim dvalue As Double = 0.0

            결과_자료개수 = readCnt

            i행 = 0
            For read레코드개수 = 0 To readCnt - 1
                row = dt.Rows(read레코드개수)

                ' RowCount was set to 0 above, so this adds exactly one sheet row per record.
                If i행 >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(i행, 1)
                End If

                ' j열 indexes both COL_LIST and strFieldList, so the two must list columns in the
                ' same order.
                For j열 = 0 To COL_LIST.COUNT - 1
                    str = ""

                    Select Case j열
                        Case COL_LIST.전표번호
                            str = cls공통.checknull2(row(strFieldList(j열)), "S")

                        Case COL_LIST.자료순서

                            '버전에 따른 출력
                            If m_환경.m_str버전종류 = "W" Then
                                str = cls공통.checknull2(row(strFieldList(j열)), "S")
                            End If

                        Case COL_LIST.전표종류
                            ' The slip type is stored as a number, and get전표종류명 turns it into its
                            ' display name.
                            str = cls장돌전표.get전표종류명(CInt(cls공통.checknull(row(strFieldList(j열)), "N")))

                        Case COL_LIST.매입수량, COL_LIST.매출수량   '소수점 제거

                            ' A zero quantity leaves the cell blank instead of showing 0.
                            dvalue = CDbl(cls공통.checknull(row(strFieldList(j열)), "D"))

                            '소수점 제거 --> 정수 표시
                            If dvalue <> 0 Then
                                str = cls작업환경.format_internal_qty(dvalue)
                            End If

                        Case COL_LIST.매입단가

                            ' The price is shown only when the same row's purchase quantity is
                            ' non-zero. A row with quantity 0 and price 1200 shows a blank price,
                            ' while quantity 5 shows the formatted 1200.
                            If CDbl(cls공통.checknull(row(fld매입수량), "D")) <> 0 Then
                                str = cls작업환경.format_internal_price(CDbl(cls공통.checknull(row(strFieldList(j열)), "D")))
                            End If

                        Case COL_LIST.매출단가

                            ' Follows the same rule as the purchase price, but keyed on the sales
                            ' quantity.
                            If CDbl(cls공통.checknull(row(fld매출수량), "D")) <> 0 Then
                                str = cls작업환경.format_internal_price(CDbl(cls공통.checknull(row(strFieldList(j열)), "D")))
                            End If

                        Case Else

                            ' Empty names come from check버전종류, and skipping them avoids indexing
                            ' the row by an empty column name.
                            If strFieldList(j열) <> "" Then
                                str = cls공통.checknull(row(strFieldList(j열)), "S")
                            End If

                    End Select

                    ' Every cell is written as a string, blank ones included.
                    spread.ActiveSheet.SetValue(i행, j열, str)
                Next

                i행 += 1
            Next

            ' True means the query ran, not that rows were found.
            b자료있음 = True
        Catch excp As Exception
            b자료있음 = False
            m_환경.resetCmd(cmd, reader)
            ' Callers see System.Exception with the original text instead of the ODBC exception
            ' type. The quit block is not reached on this path, which is why the command is reset
            ' just above.
            Throw New System.Exception(excp.ToString())
        End Try

quit:
        ' Reached after a normal load and through GoTo quit when queries are refused.
        m_환경.resetCmd(cmd, reader)
        Return b자료있음
    End Function

End Class
