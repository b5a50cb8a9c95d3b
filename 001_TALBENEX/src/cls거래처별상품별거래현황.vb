' Fills an FpSpread grid with one customer's transactions for one product over a date range. The
' caller sets the criteria fields (거래처코드, 상품코드, dt시작일자, dt종료일자 and, optionally, 검색어) and then
' calls loadSpread거래현황. That method queries the 매입매출장 table through ODBC into a DataSet and writes
' one grid row per record. For each record it first clears the per-row amount fields, then fills
' the purchase or the sales side depending on 전표종류, and adds the amounts to totals that are reset
' once per load. The COL_ constants fix the grid column positions and also index strFieldList.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread


Public Class cls거래처별상품별거래현황

    ''' <summary>
    ''' These are the search criteria. 거래처코드 and 상품코드 are bound as query parameters, while the two
    ''' dates are written straight into the SQL text.
    ''' </summary>
    Public 거래처코드 As String
    Public 거래처명 As String
    Public dt시작일자 As Date
    Public dt종료일자 As Date
    Public 검색어 As String

    Public 거래일자 As Date
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 비고 As String

    ''' <summary>
    ''' These hold the purchase-side values for the row being written. init수량금액 zeroes them before
    ''' each record, so a record that only fills the sales side leaves them at zero.
    ''' </summary>
    Public 매입수량 As Double
    Public 매입단가 As Double
    Public 매입금액 As Double
    Public 매입부가세 As Double

    Public 매출수량 As Double
    Public 매출단가 As Double
    Public 매출금액 As Double
    Public 매출부가세 As Double

    ''' <summary>
    ''' These are running sums of 합계금액 for the current load. Only 매입/재고조정 records add to the
    ''' purchase total and only 매출/AS선출고 records add to the sales total.
    ''' </summary>
    Public 매입합계금액 As Double
    Public 매출합계금액 As Double

    ''' <summary>
    ''' Holds the number of records returned by the last load.
    ''' </summary>
    Public n자료개수 As Double

    ''' <summary>
    ''' These are the grid column positions. COL_COUNT is the number of columns, 12, and sizes both
    ''' the column loop and strFieldList.
    ''' </summary>
    Public Const COL_거래일자 As Integer = 0
    Public Const COL_전표번호 As Integer = 1
    Public Const COL_전표종류 As Integer = 2
    Public Const COL_매입수량 As Integer = 3
    Public Const COL_매입단가 As Integer = 4
    Public Const COL_매입금액 As Integer = 5
    Public Const COL_매입부가세 As Integer = 6
    Public Const COL_매출수량 As Integer = 7
    Public Const COL_매출단가 As Integer = 8
    Public Const COL_매출금액 As Integer = 9
    Public Const COL_매출부가세 As Integer = 10
    Public Const COL_비고 As Integer = 11
    Public Const COL_COUNT As Integer = 12

    ''' <summary>
    ''' The upper bound COL_COUNT - 1 gives 12 slots, indexed 0 to 11, one per column.
    ''' </summary>
    Public strFieldList(COL_COUNT - 1) As String
    ''' <summary>
    ''' Maps each column index to the DataRow field of the same name. The 비고 column reads its value
    ''' through this mapping.
    ''' </summary>
    Public Sub New()
        strFieldList(COL_거래일자) = "거래일자"
        strFieldList(COL_전표번호) = "전표번호"
        strFieldList(COL_전표종류) = "전표종류"
        strFieldList(COL_매입수량) = "매입수량"
        strFieldList(COL_매입단가) = "매입단가"
        strFieldList(COL_매입금액) = "매입금액"
        strFieldList(COL_매입부가세) = "매입부가세"
        strFieldList(COL_매출수량) = "매출수량"
        strFieldList(COL_매출단가) = "매출단가"
        strFieldList(COL_매출금액) = "매출금액"
        strFieldList(COL_매출부가세) = "매출부가세"
        strFieldList(COL_비고) = "비고"

    End Sub

    ''' <summary>
    ''' Runs once per record so that values from the previous record do not carry over to a side the
    ''' current slip type leaves unfilled.
    ''' </summary>
    Public Sub init수량금액()
        매입수량 = 0
        매입단가 = 0
        매입금액 = 0
        매입부가세 = 0

        매출수량 = 0
        매출단가 = 0
        매출금액 = 0
        매출부가세 = 0
    End Sub

    ''' <summary>
    ''' Called at the start of each load, so the totals cover only the rows of that load.
    ''' </summary>
    Public Sub init합계금액()
        매입합계금액 = 0
        매출합계금액 = 0
    End Sub

    ''' <summary>
    ''' Returns False without querying when g_canDoQuery refuses. On any error it releases the
    ''' command and throws a new exception carrying ex.ToString, so the caller sees an exception
    ''' rather than False.
    ''' </summary>
    Public Function loadSpread거래현황(ByVal scrid As String, ByVal spread거래현황 As FpSpread) As Boolean

        Dim adoCmd As System.Data.Odbc.OdbcCommand
        Dim adoReader As System.Data.Odbc.OdbcDataReader
        Dim sql As String
        Dim strAND조건 As String
        Dim data_adapter As New System.Data.Odbc.OdbcDataAdapter
        Dim ds As New DataSet
        Dim row As DataRow
        Dim strColValue As String
        Dim idx_row, idx_col, tot_row As Long
        Dim strOrderBy As String
        Dim str전표종류 As String
        Dim n_idx_row_spread As Long
        Dim str상품코드칼럼명 As String

        loadSpread거래현황 = True

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If



            '커넥션 객체와 리드 객체를 생성 ------------
            setodbcCmd(adoCmd, adoReader)


            strAND조건 = ""
            If g_작업환경.DB분리여부_상품마스터 Then
                With g_작업환경.m_cls상품마스터_필드정보
                    str상품코드칼럼명 = .상품코드
                End With
            Else
                str상품코드칼럼명 = "상품코드"
            End If
            ' A non-empty 검색어 adds a LIKE test on 비고. Conditions are joined with " or " and
            ' wrapped in parentheses so the group combines correctly with the AND clauses.
            If 검색어 <> "" Then
                If strAND조건 <> "" Then
                    strAND조건 = strAND조건 & " or "
                End If
                strAND조건 = strAND조건 & " 입출.비고 like ?"
            End If
            If strAND조건 <> "" Then
                strAND조건 = "(" & strAND조건 & ")"
            End If


            'SELECT절
            sql = "SELECT 입출.*" & strOrderBy

            'FROM절
            sql = sql & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"

            'WHERE절
            sql = sql & " WHERE "

            '전표입력 탭의 매입매출장
            sql = sql & "     입출.자료종류='0'"


            ' Both bounds are inclusive and are formatted with ToShortDateString, so the literal
            ' follows the current culture's short date format.
            sql = sql & " AND 입출.거래일자 >= " & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            sql = sql & " AND 입출.거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            ' ODBC binds ? placeholders by position, so the parameters must be added in this
            ' order: 거래처코드, 상품코드, then 검색어.
            sql = sql & " AND 입출.거래처코드=?"
            sql = sql & " AND 입출.상품코드=?"
            sql = sql & " AND 입출.폐기여부='N'"

            If strAND조건 <> "" Then
                sql = sql & " AND " & strAND조건
            End If

            adoCmd.CommandText = sql
            adoCmd.Parameters.Clear()
            ' If(x, "") turns a Nothing criterion into an empty string before it is bound.
            adoCmd.Parameters.AddWithValue("@거래처코드", If(거래처코드, ""))
            adoCmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            If 검색어 <> "" Then
                ' The term is wrapped for a contains match, e.g. 검색어 "abc" is bound as "%abc%".
                adoCmd.Parameters.AddWithValue("@검색어", "%" & 검색어 & "%")
            End If


            ds.Clear()


            data_adapter.SelectCommand = adoCmd
            data_adapter.Fill(ds, "거래현황")

            ' RowCount is set up front, and each record writes exactly one grid row, so
            ' n_idx_row_spread always equals idx_row.
            tot_row = ds.Tables("거래현황").Rows.Count
            spread거래현황.ActiveSheet.RowCount = CInt(tot_row)

            n자료개수 = tot_row

            init합계금액()

            n_idx_row_spread = 0
            For idx_row = 0 To tot_row - 1
                With ds.Tables("거래현황")
                    row = .Rows(CInt(idx_row))
                End With

                ' The slip type decides both which side the values go to and the row's background
                ' color.
                str전표종류 = checknull(row("전표종류"), "S")

                init수량금액()

                Select Case str전표종류
                    ' 매입 and 재고조정 fill the purchase side and add their 합계금액 to 매입합계금액.
                    Case cls전표종류.매입, cls전표종류.재고조정
                        매입수량 = CDbl(checknull(row("수량"), "D"))
                        매입단가 = CDbl(checknull(row("단가"), "D"))
                        매입금액 = CDbl(checknull(row("합계금액"), "D"))
                        매입부가세 = CDbl(checknull(row("부가세"), "D"))
                        매입합계금액 = 매입합계금액 + 매입금액

                    ' 매출 and AS선출고 fill the sales side and add their 합계금액 to 매출합계금액.
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        매출수량 = CDbl(checknull(row("수량"), "D"))
                        매출단가 = CDbl(checknull(row("단가"), "D"))
                        매출금액 = CDbl(checknull(row("합계금액"), "D"))
                        매출부가세 = CDbl(checknull(row("부가세"), "D"))
                        매출합계금액 = 매출합계금액 + 매출금액

                    ' Consignment-in types show quantity and unit price on the purchase side, but
                    ' amount and VAT stay 0, so those cells are blank and the totals are
                    ' unchanged.
                    Case cls전표종류.데모수탁, cls전표종류.판매수탁
                        매입수량 = CDbl(checknull(row("수량"), "D"))
                        매입단가 = CDbl(checknull(row("단가"), "D"))
                        매입금액 = 0
                        매입부가세 = 0

                    ' Consignment-out types do the same on the sales side.
                    Case cls전표종류.데모위탁, cls전표종류.판매위탁

                        매출수량 = CDbl(checknull(row("수량"), "D"))
                        매출단가 = CDbl(checknull(row("단가"), "D"))
                        매출금액 = 0
                        매출부가세 = 0
                End Select


                ' Colors the row by slip type. Types not listed here leave the row's color
                ' unchanged.
                Select Case str전표종류
                    Case cls전표종류.매입
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_매입전표_배경
                    Case cls전표종류.재고조정
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_재고조정_배경
                    Case cls전표종류.매출
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_매출전표_배경
                    Case cls전표종류.AS선출고
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_AS선출고_배경
                    Case cls전표종류.데모수탁, cls전표종류.판매수탁
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_수탁전표_배경
                    Case cls전표종류.데모위탁, cls전표종류.판매위탁
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_위탁전표_배경
                    Case cls전표종류.사업장입고
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_사업장입고_배경
                    Case cls전표종류.사업장출고
                        spread거래현황.ActiveSheet.Rows(n_idx_row_spread).BackColor = cls전표.색상_사업장출고_배경
                End Select



                ' Every column is written on each pass. A GoTo NEXT_col still reaches the write
                ' with strColValue = "", which blanks the cell.
                For idx_col = 0 To COL_COUNT - 1
                    strColValue = ""
                    Select Case idx_col
                        Case COL_거래일자
                            strColValue = checknull(row("거래일자"), "S")
                            ' An empty date leaves the cell blank instead of failing in
                            ' DateTime.Parse.
                            If strColValue = "" Then GoTo NEXT_col
                            strColValue = System.DateTime.Parse(strColValue).ToShortDateString
                        Case COL_전표번호
                            strColValue = checknull(row("전표번호"), "N")
                        Case COL_전표종류
                            ' Shows the type name and its code joined by "=".
                            strColValue = cls전표.get전표종류명(str전표종류) & "=" & str전표종류
                        Case COL_매입수량
                            ' A zero quantity, price or amount is shown as an empty cell rather
                            ' than 0.
                            If 매입수량 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal_qty(매입수량)
                        Case COL_매입단가
                            If 매입단가 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal_price(매입단가)
                        Case COL_매입금액
                            If 매입금액 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal(매입금액)
                        Case COL_매입부가세
                            If 매입부가세 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal(매입부가세)
                        Case COL_매출수량
                            If 매출수량 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal_qty(매출수량)
                        Case COL_매출단가
                            If 매출단가 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal_price(매출단가)
                        Case COL_매출금액
                            If 매출금액 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal(매출금액)
                        Case COL_매출부가세
                            If 매출부가세 = 0 Then GoTo NEXT_col
                            strColValue = cls작업환경.format_internal(매출부가세)

                        Case COL_비고
                            ' Joins the record's 비고 text and the slip type name with "/".
                            strColValue = checknull(row.Item(strFieldList(idx_col)), "S") & "/" & _
                                           cls전표.get전표종류명(str전표종류)
                        Case Else
                            If strFieldList(idx_col) <> "" Then
                                strColValue = checknull(row.Item(strFieldList(idx_col)), "S")
                            End If
                    End Select
NEXT_col:               spread거래현황.ActiveSheet.Cells(CInt(n_idx_row_spread), CInt(idx_col)).Text = strColValue


                Next idx_col

                n_idx_row_spread = n_idx_row_spread + 1

            Next idx_row

            ds.Clear()

        Catch ex As Exception
            ' The False result is followed by a rethrow, so it is not what the caller receives.
            loadSpread거래현황 = False
            resetodbcCmd(adoCmd, adoReader)
            Throw New Exception(ex.ToString)
        End Try

        ' Releases the command on the success path, matching the release done in the Catch block.
        resetodbcCmd(adoCmd, adoReader)
    End Function
End Class
