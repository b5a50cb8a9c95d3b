' Works out a product's price for one customer's price grade and maps the grade's base-item codes
' to display names and back. get등급가격 reads the customer's grade, the grade's rule for this product
' and up to ten sales prices in a single query. It copies the row into 가격등급 and the 매출가격/세액포함여부
' members, then derives 등급매출가격. It picks the base price named by the grade's 기준항목 code, applies
' the percentage, and then adds the fixed amount. cls상품가격등급기준항목 holds the codes that the Select
' Case in get등급가격 relies on.
Imports System.Data.Odbc
Partial Public Class cls상품마스터

    ''' <summary>
    ''' Returns True when the query runs, whether or not a row matched; when no row matches, 가격등급
    ''' and 등급매출가격 are not assigned here. Any failure is rethrown rather than returned as False.
    ''' </summary>
    Public Function get등급가격(ByVal str상품코드 As String, ByVal str거래처코드 As String) As Boolean
        Dim b_return As Boolean = False

        Dim myodbcDA As New OdbcDataAdapter

        Dim myCmd As OdbcCommand
        Dim myTable As New DataTable
        Dim myDataReader As OdbcDataReader

        Try
            ' Called before the query so the sales-price members are set by it even when no grade
            ' row is found.
            Call init매출가격()
            ' Prepares the shared command and reader; every exit path below hands both back
            ' through resetodbcCmd.
            Call DatabaseManager.setodbcCmd(myCmd, myDataReader)
            Dim strSQL As String = ""
            strSQL = "SELECT B.*"
            strSQL += ",C1.매출가격 AS 매출가격1, C1.세액포함여부 AS 세액포함여부1"
            strSQL += ",C2.매출가격 AS 매출가격2, C2.세액포함여부 AS 세액포함여부2"
            strSQL += ",C3.매출가격 AS 매출가격3, C3.세액포함여부 AS 세액포함여부3"
            strSQL += ",C4.매출가격 AS 매출가격4, C4.세액포함여부 AS 세액포함여부4"
            strSQL += ",C5.매출가격 AS 매출가격5, C5.세액포함여부 AS 세액포함여부5"
            strSQL += ",C6.매출가격 AS 매출가격6, C6.세액포함여부 AS 세액포함여부6"
            strSQL += ",C7.매출가격 AS 매출가격7, C7.세액포함여부 AS 세액포함여부7"
            strSQL += ",C8.매출가격 AS 매출가격8, C8.세액포함여부 AS 세액포함여부8"
            strSQL += ",C9.매출가격 AS 매출가격9, C9.세액포함여부 AS 세액포함여부9"
            strSQL += ",C10.매출가격 AS 매출가격10, C10.세액포함여부 AS 세액포함여부10"
            ' Table A ties the customer to a price grade code, and B gives that grade's rule for
            ' the product, so a customer without a grade yields no row.
            strSQL += " FROM " & cls거래처여신한도.TBLNAME_거래처여신한도 & " A"
            strSQL += " INNER JOIN " & cls상품별가격등급.TBLNAME_상품별가격등급 & " B"
            ' Only grade rows whose price display flag and use flag both equal cls여부.여 are
            ' considered.
            strSQL += "    ON B.상품코드=? AND A.가격등급코드=B.가격등급코드 AND B.가격표시여부='" & cls여부.여 & "' AND B.사용여부='" & cls여부.여 & "'"
            ' Each LEFT JOIN fetches one price slot by 자료순서 1 to 10 for the current site. A
            ' missing slot yields NULL columns rather than dropping the row, and checknull later
            ' turns those into values.
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C1 ON C1.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C1.품번=B.상품코드 AND C1.자료순서=1"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C2 ON C2.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C2.품번=B.상품코드 AND C2.자료순서=2"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C3 ON C3.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C3.품번=B.상품코드 AND C3.자료순서=3"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C4 ON C4.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C4.품번=B.상품코드 AND C4.자료순서=4"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C5 ON C5.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C5.품번=B.상품코드 AND C5.자료순서=5"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C6 ON C6.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C6.품번=B.상품코드 AND C6.자료순서=6"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C7 ON C7.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C7.품번=B.상품코드 AND C7.자료순서=7"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C8 ON C8.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C8.품번=B.상품코드 AND C8.자료순서=8"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C9 ON C9.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C9.품번=B.상품코드 AND C9.자료순서=9"
            strSQL += " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " C10 ON C10.사업장코드='" & Common.g_작업환경.사업장코드 & "' AND C10.품번=B.상품코드 AND C10.자료순서=10"
            strSQL += " WHERE "
            ' The two ? markers are positional: the first is the product code in the B join and
            ' the second is the customer code here. The parameters below must be added in that
            ' same order.
            strSQL += " A.거래처코드=?"
            myCmd.CommandText = strSQL
            myCmd.Parameters.Clear()
            ' A Nothing argument is sent as an empty string, which simply matches no rows.
            myCmd.Parameters.AddWithValue("상품코드", If(str상품코드, ""))
            myCmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))

            myDataReader = myCmd.ExecuteReader()

            ' Only the first row is read; if several grade rows match, the rest are ignored.
            If myDataReader.Read() _
            Then
                With 가격등급
                    ' checknull converts a possibly NULL column using a type letter ("L", "N", "S"
                    ' or "D") before the cast.
                    .ID = CType(cls공통.checknull(myDataReader("ID"), "L"), Long)
                    .상품코드 = str상품코드
                    .가격등급코드 = CType(cls공통.checknull(myDataReader("가격등급코드"), "N"), Integer)
                    .기준항목 = cls공통.checknull(myDataReader("기준항목"), "S")
                    .비율 = CType(cls공통.checknull(myDataReader("비율"), "D"), Double)
                    .금액 = CType(cls공통.checknull(myDataReader("금액"), "D"), Double)
                    .재고표시여부 = cls공통.checknull(myDataReader("재고표시여부"), "S")
                    .가격표시여부 = cls공통.checknull(myDataReader("가격표시여부"), "S")
                    .가격변동표시여부 = cls공통.checknull(myDataReader("가격변동표시여부"), "S")
                    .품목표시여부 = cls공통.checknull(myDataReader("품목표시여부"), "S")
                    .사용여부 = cls공통.checknull(myDataReader("사용여부"), "S")

                    Dim str날자 As String = cls공통.checknull(myDataReader("등록일시"), "S")
                    ' An empty date falls back to "0001-01-01", so DateTime.Parse gets a parseable
                    ' value and yields DateTime.MinValue instead of throwing.
                    If str날자 = "" Then str날자 = "0001-01-01"
                    .등록일시 = DateTime.Parse(str날자)
                    .등록자 = cls공통.checknull(myDataReader("등록자"), "S")

                    str날자 = cls공통.checknull(myDataReader("수정일시"), "S")
                    If str날자 = "" Then str날자 = "0001-01-01"
                    .수정일시 = DateTime.Parse(str날자)
                    .수정자 = cls공통.checknull(myDataReader("수정자"), "S")

                End With

                매출가격1 = CType(cls공통.checknull(myDataReader("매출가격1"), "D"), Double)
                매출가격2 = CType(cls공통.checknull(myDataReader("매출가격2"), "D"), Double)
                매출가격3 = CType(cls공통.checknull(myDataReader("매출가격3"), "D"), Double)
                매출가격4 = CType(cls공통.checknull(myDataReader("매출가격4"), "D"), Double)
                매출가격5 = CType(cls공통.checknull(myDataReader("매출가격5"), "D"), Double)
                매출가격6 = CType(cls공통.checknull(myDataReader("매출가격6"), "D"), Double)
                매출가격7 = CType(cls공통.checknull(myDataReader("매출가격7"), "D"), Double)
                매출가격8 = CType(cls공통.checknull(myDataReader("매출가격8"), "D"), Double)
                매출가격9 = CType(cls공통.checknull(myDataReader("매출가격9"), "D"), Double)
                매출가격10 = CType(cls공통.checknull(myDataReader("매출가격10"), "D"), Double)

                세액포함여부1 = cls공통.checknull(myDataReader("세액포함여부1"), "S")
                세액포함여부2 = cls공통.checknull(myDataReader("세액포함여부2"), "S")
                세액포함여부3 = cls공통.checknull(myDataReader("세액포함여부3"), "S")
                세액포함여부4 = cls공통.checknull(myDataReader("세액포함여부4"), "S")
                세액포함여부5 = cls공통.checknull(myDataReader("세액포함여부5"), "S")
                세액포함여부6 = cls공통.checknull(myDataReader("세액포함여부6"), "S")
                세액포함여부7 = cls공통.checknull(myDataReader("세액포함여부7"), "S")
                세액포함여부8 = cls공통.checknull(myDataReader("세액포함여부8"), "S")
                세액포함여부9 = cls공통.checknull(myDataReader("세액포함여부9"), "S")
                세액포함여부10 = cls공통.checknull(myDataReader("세액포함여부10"), "S")

                ' The code must match one of the thirteen constants exactly. An unknown or empty
                ' code matches no Case, and 등급매출가격 keeps whatever value it held before this call.
                ' 매입가격, 상품도매출가격 and 상품소매출가격 are not set in this method, so they must already be
                ' loaded on this instance.
                Select Case 가격등급.기준항목
                    '상품마스터에 가격등급의 기준항목에 해당하는 가격을 대입
                    Case cls상품가격등급기준항목.매입가격
                        Me.등급매출가격 = 매입가격
                    Case cls상품가격등급기준항목.도매가격
                        Me.등급매출가격 = 상품도매출가격
                    Case cls상품가격등급기준항목.소매가격
                        Me.등급매출가격 = 상품소매출가격
                    Case cls상품가격등급기준항목.매출가격1
                        Me.등급매출가격 = 매출가격1
                    Case cls상품가격등급기준항목.매출가격2
                        Me.등급매출가격 = 매출가격2
                    Case cls상품가격등급기준항목.매출가격3
                        Me.등급매출가격 = 매출가격3
                    Case cls상품가격등급기준항목.매출가격4
                        Me.등급매출가격 = 매출가격4
                    Case cls상품가격등급기준항목.매출가격5
                        Me.등급매출가격 = 매출가격5
                    Case cls상품가격등급기준항목.매출가격6
                        Me.등급매출가격 = 매출가격6
                    Case cls상품가격등급기준항목.매출가격7
                        Me.등급매출가격 = 매출가격7
                    Case cls상품가격등급기준항목.매출가격8
                        Me.등급매출가격 = 매출가격8
                    Case cls상품가격등급기준항목.매출가격9
                        Me.등급매출가격 = 매출가격9
                    Case cls상품가격등급기준항목.매출가격10
                        Me.등급매출가격 = 매출가격10
                End Select


                '비율에 따른 금액 처리
                If 가격등급.비율 <> 0 Then
                    ' 비율 is a percentage markup, and a negative value gives a discount. For
                    ' example, a base of 10000 with 비율 10 gives 10000 * 110 / 100 = 11000, and 비율
                    ' -5 gives 9500. The result then passes through round_internal_단가.
                    Me.등급매출가격 = cls작업환경.round_internal_단가(Me.등급매출가격 * (100 + 가격등급.비율) / 100)
                End If
                '금액처리
                If 가격등급.금액 <> 0 Then
                    ' The fixed amount is added after the percentage and its rounding, and is not
                    ' rounded itself. For example, 11000 with 금액 500 becomes 11500.
                    Me.등급매출가격 += 가격등급.금액
                End If
            End If

            ' The reader is closed before resetodbcCmd so the command can be reused.
            Call myDataReader.Close()

            b_return = True

        Catch ex As Exception
            b_return = False
            ' Releases the command and reader before rethrowing, because the reset after End Try
            ' is skipped on this path.
            Call DatabaseManager.resetodbcCmd(myCmd, myDataReader)

            ' Wraps the error with ex.ToString, so the original type and stack text end up in the
            ' new message. b_return = False is therefore never returned.
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, myDataReader)

        Return b_return
    End Function

End Class
''' <summary>
''' Defines the base-price item codes stored in the grade's 기준항목 column, along with their display
''' names and a lookup each way.
''' </summary>
Public Class cls상품가격등급기준항목
    ''' <summary>
    ''' Codes are single characters, "1" to "9" followed by "A" to "D", giving thirteen codes in one
    ''' character each.
    ''' </summary>
    Public Const 매입가격 As String = "1"
    Public Const 도매가격 As String = "2"
    Public Const 소매가격 As String = "3"
    Public Const 매출가격1 As String = "4"
    Public Const 매출가격2 As String = "5"
    Public Const 매출가격3 As String = "6"
    Public Const 매출가격4 As String = "7"
    Public Const 매출가격5 As String = "8"
    Public Const 매출가격6 As String = "9"
    Public Const 매출가격7 As String = "A"
    Public Const 매출가격8 As String = "B"
    Public Const 매출가격9 As String = "C"
    Public Const 매출가격10 As String = "D"
    ''' <summary>
    ''' Each display name below pairs with the code of the same prefix, and the two lookup functions
    ''' depend on this pairing.
    ''' </summary>
    Public Const 매입가격_명칭 As String = "매입가격"
    Public Const 도매가격_명칭 As String = "도매가격"
    Public Const 소매가격_명칭 As String = "소매가격"
    Public Const 매출가격1_명칭 As String = "매출가격1"
    Public Const 매출가격2_명칭 As String = "매출가격2"
    Public Const 매출가격3_명칭 As String = "매출가격3"
    Public Const 매출가격4_명칭 As String = "매출가격4"
    Public Const 매출가격5_명칭 As String = "매출가격5"
    Public Const 매출가격6_명칭 As String = "매출가격6"
    Public Const 매출가격7_명칭 As String = "매출가격7"
    Public Const 매출가격8_명칭 As String = "매출가격8"
    Public Const 매출가격9_명칭 As String = "매출가격9"
    Public Const 매출가격10_명칭 As String = "매출가격10"

    ''' <summary>
    ''' Turns a stored code into its display name. An unrecognised code reaches the end without a
    ''' Return, so the function yields Nothing.
    ''' </summary>
    Public Shared Function get기준항목명칭(ByVal str기준항목 As String) As String
        Select Case str기준항목
            Case cls상품가격등급기준항목.매입가격
                Return cls상품가격등급기준항목.매입가격_명칭
            Case cls상품가격등급기준항목.도매가격
                Return cls상품가격등급기준항목.도매가격_명칭
            Case cls상품가격등급기준항목.소매가격
                Return cls상품가격등급기준항목.소매가격_명칭
            Case cls상품가격등급기준항목.매출가격1
                Return cls상품가격등급기준항목.매출가격1_명칭
            Case cls상품가격등급기준항목.매출가격2
                Return cls상품가격등급기준항목.매출가격2_명칭
            Case cls상품가격등급기준항목.매출가격3
                Return cls상품가격등급기준항목.매출가격3_명칭
            Case cls상품가격등급기준항목.매출가격4
                Return cls상품가격등급기준항목.매출가격4_명칭
            Case cls상품가격등급기준항목.매출가격5
                Return cls상품가격등급기준항목.매출가격5_명칭
            Case cls상품가격등급기준항목.매출가격6
                Return cls상품가격등급기준항목.매출가격6_명칭
            Case cls상품가격등급기준항목.매출가격7
                Return cls상품가격등급기준항목.매출가격7_명칭
            Case cls상품가격등급기준항목.매출가격8
                Return cls상품가격등급기준항목.매출가격8_명칭
            Case cls상품가격등급기준항목.매출가격9
                Return cls상품가격등급기준항목.매출가격9_명칭
            Case cls상품가격등급기준항목.매출가격10
                Return cls상품가격등급기준항목.매출가격10_명칭
        End Select
    End Function
    ''' <summary>
    ''' Turns a display name back into its stored code and mirrors get기준항목명칭. An unknown name yields
    ''' Nothing, so a caller saving the result should check for it.
    ''' </summary>
    Public Shared Function get기준항목(ByVal str기준항목명칭 As String) As String
        Select Case str기준항목명칭
            Case cls상품가격등급기준항목.매입가격_명칭
                Return cls상품가격등급기준항목.매입가격
            Case cls상품가격등급기준항목.도매가격_명칭
                Return cls상품가격등급기준항목.도매가격
            Case cls상품가격등급기준항목.소매가격_명칭
                Return cls상품가격등급기준항목.소매가격
            Case cls상품가격등급기준항목.매출가격1_명칭
                Return cls상품가격등급기준항목.매출가격1
            Case cls상품가격등급기준항목.매출가격2_명칭
                Return cls상품가격등급기준항목.매출가격2
            Case cls상품가격등급기준항목.매출가격3_명칭
                Return cls상품가격등급기준항목.매출가격3
            Case cls상품가격등급기준항목.매출가격4_명칭
                Return cls상품가격등급기준항목.매출가격4
            Case cls상품가격등급기준항목.매출가격5_명칭
                Return cls상품가격등급기준항목.매출가격5
            Case cls상품가격등급기준항목.매출가격6_명칭
                Return cls상품가격등급기준항목.매출가격6
            Case cls상품가격등급기준항목.매출가격7_명칭
                Return cls상품가격등급기준항목.매출가격7
            Case cls상품가격등급기준항목.매출가격8_명칭
                Return cls상품가격등급기준항목.매출가격8
            Case cls상품가격등급기준항목.매출가격9_명칭
                Return cls상품가격등급기준항목.매출가격9
            Case cls상품가격등급기준항목.매출가격10_명칭
                Return cls상품가격등급기준항목.매출가격10
        End Select
    End Function
End Class
