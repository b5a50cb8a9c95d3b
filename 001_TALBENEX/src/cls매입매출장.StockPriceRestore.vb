' Reverses the effect of one voucher of the purchase/sales ledger on stored data: the current
' stock counters of each product and warehouse, and the purchase price of each product. Both
' routines find the voucher rows by the instance's data kind, transaction date and voucher number,
' skip discarded rows, and put the database name and owner before table names when these are set.
' SQL text is built only for non-MDB databases. MySQL gets its multi-table UPDATE form and the
' other kinds an UPDATE ... FROM form. restore매입단가 picks the moving-average or the last-price
' routine by a work-environment flag.
Imports System.Data.Odbc
Partial Public Class cls매입매출장


    ''' <summary>
    ''' Undoes the stock movements of this voucher in one UPDATE joined to its ledger rows. It
    ''' returns True on success; on any error it releases the command and throws a new Exception
    ''' carrying the original exception's full text.
    ''' </summary>
    Public Function restore상품현재고() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Dim 수량증감 As String
        Dim 출고수량증감 As String

        Dim Qtable As String = ""

        ' Builds the prefix "DB.owner." or "DB." that goes before every table name; with no
        ' database name the tables stay unqualified.
        If DB명 <> "" Then
            Qtable = DB명
            If DB소유자 <> "" Then
                Qtable = Qtable & "." & DB소유자
            End If
            Qtable = Qtable & "."
        End If

        restore상품현재고 = True

        Try
            Dim Qdate As String
            Qdate = DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT


            DatabaseManager.setodbcCmd(cmd, dr)

            ' Chooses the operator that reverses the voucher: kinds that added stock get "-", and
            ' kinds that removed it get "+". 출고수량증감 applies only to the AS counter. For 정상품전환 it
            ' is "+", so undoing a conversion of 3 units subtracts 3 from 상품현재고 and adds 3 back to
            ' 상품AS현재고.
            Select Case 전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.정상품전환, cls전표종류.재고이동, cls전표종류.사업장입고
                    수량증감 = "-"
                    출고수량증감 = "-"
                    If 전표종류 = cls전표종류.정상품전환 Then
                        출고수량증감 = "+"
                    End If
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS교체, cls전표종류.자체소모, cls전표종류.사업장출고
                    수량증감 = "+"
                    출고수량증감 = "+"
                Case cls전표종류.AS입고
                    수량증감 = "-"
                    출고수량증감 = "-"
                Case cls전표종류.AS출고
                    수량증감 = "+"
                    출고수량증감 = "+"
                Case cls전표종류.데모수탁
                    수량증감 = "-"
                    출고수량증감 = "-"
                Case cls전표종류.판매수탁
                    수량증감 = "-"
                    출고수량증감 = "-"
                Case cls전표종류.데모위탁
                    수량증감 = "-"
                    출고수량증감 = "-"
                Case cls전표종류.판매위탁
                    수량증감 = "-"
                    출고수량증감 = "-"
                Case Else
                    수량증감 = "-"
                    출고수량증감 = "-"
            End Select

            ' MySQL takes the joined tables right after UPDATE, while the other kinds name them in
            ' a FROM clause added below, so both Select blocks must stay in step.
            If Common.g_작업환경.DB종류 <> "MDB" Then
                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        strSQL = "update " & Qtable & cls상품현재고.TBLNAME_상품현재고 & " as 재고" _
                        & "," & Qtable & TBLNAME_매입매출장 & " as 입출"
                    Case Else
                        strSQL = "update " & Qtable & cls상품현재고.TBLNAME_상품현재고
                End Select

                ' Each counter changes by the row quantity only when the row's own 전표종류 is in its
                ' list, otherwise by 0. For example, a sales row of 5 raises 상품현재고 by 5 and leaves
                ' the other counters unchanged.
                strSQL = strSQL & " set 상품현재고 = 상품현재고 " & 수량증감 _
              & "   CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.매출 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.AS선출고 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.AS교체 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.재고조정 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.재고이동 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.자체소모 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.정상품전환 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.사업장입고 & "'" _
              & "           OR 입출.전표종류='" & cls전표종류.사업장출고 & "'" _
              & "       THEN 입출.수량 ELSE 0 END"

                strSQL = strSQL _
                    & " , 상품AS현재고 = 상품AS현재고" & 출고수량증감 _
                    & "   CASE WHEN 입출.전표종류='" & cls전표종류.AS입고 & "'" _
                    & "          OR 입출.전표종류='" & cls전표종류.AS출고 & "'" _
                    & "          OR 입출.전표종류='" & cls전표종류.정상품전환 & "'" _
                    & "       THEN 입출.수량 ELSE 0 END"

                strSQL = strSQL _
                    & " , 상품데모현재고 = 상품데모현재고" & 수량증감 _
                    & "   CASE WHEN 입출.전표종류='" & cls전표종류.데모수탁 & "'" _
                    & "       THEN 입출.수량 ELSE 0 END"

                strSQL = strSQL _
                    & " , 상품수탁현재고 = 상품수탁현재고" & 수량증감 _
                    & "   CASE WHEN 입출.전표종류='" & cls전표종류.판매수탁 & "'" _
                    & "       THEN 입출.수량 ELSE 0 END"

                strSQL = strSQL _
                    & " , 상품데모출고수량 = 상품데모출고수량" & 수량증감 _
                    & "   CASE WHEN 입출.전표종류='" & cls전표종류.데모위탁 & "'" _
                    & "       THEN 입출.수량 ELSE 0 END"

                strSQL = strSQL _
                    & " , 상품위탁출고수량 = 상품위탁출고수량" & 수량증감 _
                    & "   CASE WHEN 입출.전표종류='" & cls전표종류.판매위탁 & "'" _
                    & "       THEN 입출.수량 ELSE 0 END"

                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                    Case Else
                        strSQL = strSQL & " from " & Qtable & cls상품현재고.TBLNAME_상품현재고 _
                    & " as 재고" _
                    & " ," & Qtable & TBLNAME_매입매출장 & " as 입출"
                End Select

                ' Limits the join to undiscarded rows of this voucher and to the stock record of
                ' the same product with 재고구분 "4" and the current-stock base date. 자료종류 is the only
                ' bound parameter; the other values are inlined as text.
                strSQL = strSQL _
                    & " where      입출.자료종류=?" _
                    & " and 입출.거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT _
                    & " and 입출.전표번호=" & CStr(전표번호) _
                    & " and 입출.폐기여부='N'" _
                    & " and 입출.상품코드=재고.상품코드" _
                    & " and 재고.재고구분='" & "4" & "'" _
                    & " and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT

                ' Matching the warehouse as well keeps each row's quantity on its own warehouse's
                ' stock record.
                strSQL = strSQL & " and 입출.창고번호=재고.창고번호"
            End If

            cmd.Parameters.Clear()
            ' A Nothing 자료종류 is bound as an empty string.
            cmd.Parameters.AddWithValue("자료종류", If(자료종류, ""))
            cmd.CommandText = strSQL
            Call cmd.ExecuteNonQuery()

        Catch ex As Exception
            restore상품현재고 = False
            ' Releases the command before rethrowing, so the caller never receives the False set
            ' above; the success path releases it after the Try.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Dispatches to the moving-average or the last-price restore according to the work-environment
    ''' flag.
    ''' </summary>
    Public Function restore매입단가() As Boolean
        If Common.g_작업환경.b이동평균단가 Then
            Return restore매입단가_이동평균()
        Else
            Return restore매입단가_최종단가()
        End If
    End Function

    ''' <summary>
    ''' Puts each product's purchase price back to its value before this voucher, then to the price
    ''' of any other purchase or stock-adjustment row that should now count as the latest.
    ''' </summary>
    Public Function restore매입단가_최종단가() As Boolean
        Dim b As Boolean = False

        Dim adp As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim dt As New DataTable
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Dim ar상품코드 As New ArrayList

        Dim b거래존재 As Boolean = False
        Dim date_거래일자 As String
        Dim 이전단가 As Double
        Dim 단가 As Double
        Dim 부가세 As Double
        Dim nRow As Integer
        Dim q_table As String = ""

        ' Only purchase and stock-adjustment vouchers set purchase prices, so every other kind
        ' returns True without touching the database.
        Select Case Me.전표종류
            Case cls전표종류.매입, cls전표종류.재고조정
            Case Else
                Return True
        End Select

        If DB명 <> "" Then
            q_table = DB명
            If DB소유자 <> "" Then
                q_table = q_table & "." & DB소유자
            End If
            q_table = q_table & "."
        End If

        Try
            date_거래일자 = DatabaseManager.DATE_QT & Me.거래일자.ToShortDateString & DatabaseManager.DATE_QT
            DatabaseManager.setodbcCmd(cmd, dr)

            If Common.g_작업환경.DB종류 <> "MDB" Then
                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        strSQL = "UPDATE " & q_table & cls상품매입가격.TBLNAME_상품매입가격 & "  매가" _
                        & "," & q_table & TBLNAME_매입매출장 & " AS 입출"
                    Case Else
                        strSQL = "UPDATE " & q_table & cls상품매입가격.TBLNAME_상품매입가격
                End Select


                ' First step: every product on the voucher gets back the 이전단가 stored on its ledger
                ' row. That value stays in place when no qualifying later row is found below.
                strSQL = strSQL _
                       & " SET 매입가격 = 입출.이전단가"

                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                    Case Else
                        strSQL = strSQL _
                       & " FROM " & q_table & cls상품매입가격.TBLNAME_상품매입가격 & " AS 매가" _
                       & " ," & q_table & TBLNAME_매입매출장 & " AS 입출"
                End Select

                strSQL = strSQL & " WHERE " _
                    & "     입출.자료종류=?" _
                    & " AND 입출.거래일자 = " & date_거래일자 _
                    & " AND 입출.전표번호=" & CStr(전표번호) _
                    & " AND 입출.폐기여부='N'" _
                    & " AND 입출.상품코드=매가.상품코드"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("자료종류", If(자료종류, ""))
                cmd.CommandText = strSQL
                Call cmd.ExecuteNonQuery()

                ''상품별 최종거래일과 전표번호를 구하여 전표번호가 가장 크면 최종거래일의 단가로 변경한다.
                strSQL = "select distinct 상품코드 from " & q_table & TBLNAME_매입매출장 & " 입출"

                ' Collects the distinct product codes of the voucher. The reader is closed before
                ' the loop because the same command object is reused for every later statement.
                strSQL = strSQL & " where " _
                & "     입출.자료종류=?" _
                & " and 입출.거래일자=" & date_거래일자 _
                & " and 입출.전표번호=" & CStr(전표번호) _
                & " and 입출.폐기여부='N'"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("자료종류", If(자료종류, ""))
                cmd.CommandText = strSQL
                dr = cmd.ExecuteReader
                ar상품코드.Clear()
                Do While dr.Read
                    ar상품코드.Add(cls공통.checknull(dr("상품코드"), "S"))
                Loop
                dr.Close()

                For nRow = 0 To ar상품코드.Count - 1
                    b거래존재 = False

                    '날짜별, 상품별 최종거래의 단가를 매입가격으로 한다.
                    strSQL = "SELECT A.거래일자, A.전표번호, A.이전단가, A.단가, A.부가세"
                    strSQL = strSQL & " FROM " & q_table & TBLNAME_매입매출장 & " A"
                    strSQL = strSQL & " INNER JOIN "

                    ' The derived table yields the largest ID among matching rows dated on or
                    ' after the voucher date. With no such row MAX is NULL, the CASE turns it into
                    ' 0, and the MAX_ID <> 0 condition then returns no row.
                    strSQL = strSQL & " (SELECT (CASE WHEN MAX(ID) IS NULL THEN 0 ELSE MAX(ID) END) AS MAX_ID FROM " & q_table & TBLNAME_매입매출장
                    strSQL = strSQL & " WHERE "
                    strSQL = strSQL & "     자료종류=?"
                    strSQL = strSQL & " AND 거래일자 >=" & date_거래일자
                    ' Leaves out the rows of this voucher, the ones with its date and number.
                    strSQL = strSQL & " AND NOT (거래일자=" & date_거래일자 & " AND 전표번호=" & CStr(전표번호) & ")"
                    strSQL = strSQL & " AND 상품코드=?"

                    ' Only purchase and stock-adjustment rows can supply a price.
                    strSQL = strSQL & " AND (전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "')"

                    strSQL = strSQL & " AND 폐기여부='N') B ON A.ID=B.MAX_ID"
                    strSQL = strSQL & " AND B.MAX_ID <> 0"

                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("자료종류", If(자료종류, ""))
                    cmd.Parameters.AddWithValue("상품코드", If(ar상품코드.Item(nRow), CObj("")))
                    cmd.CommandText = strSQL
                    dr = cmd.ExecuteReader

                    If dr.Read Then
                        With dr
                            ' Takes the found row only if it is on another date, or on the same
                            ' date with a higher voucher number. A same-date row with a lower
                            ' number is ignored, which leaves the restored 이전단가 in place.
                            If (cls공통.checknull(.Item("거래일자"), "S") <> 거래일자.ToShortDateString Or CInt(cls공통.checknull(.Item("전표번호"), "N")) > 전표번호) Then
                                이전단가 = CDbl(cls공통.checknull(.Item("이전단가"), "D"))
                                단가 = CDbl(cls공통.checknull(.Item("단가"), "D"))
                                부가세 = CDbl(cls공통.checknull(.Item("부가세"), "D"))
                                b거래존재 = True
                            End If
                        End With
                    End If
                    dr.Close()
                    If b거래존재 Then
                        ' When the found price is net and purchase prices include VAT, the VAT is
                        ' added. For example, 단가 1000 at rate 10 becomes 1000 × 110 / 100 = 1100,
                        ' rounded to the configured price decimals.
                        If 부가세 = 0 And Common.g_작업환경.b부가세포함매입단가 Then
                            단가 = cls작업환경.round_internal((단가 * (Common.g_작업환경.d부가세율 + 100) / 100), Common.g_작업환경.n소수점자릿수_단가)
                        End If
                        ' The price is inlined as text from CStr, and the update hits every price
                        ' row with this product code.
                        strSQL = "UPDATE " & q_table & cls상품매입가격.TBLNAME_상품매입가격
                        strSQL = strSQL & " SET 매입가격=" & CStr(단가)
                        strSQL = strSQL & " WHERE 상품코드=?"

                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("상품코드", If(ar상품코드.Item(nRow), CObj("")))
                        cmd.CommandText = strSQL
                        Call cmd.ExecuteNonQuery()
                    End If
                Next
            End If

            ' Also reached for MDB, where no statement runs, so that setting returns True with
            ' prices unchanged.
            b = True

        Catch ex As Exception

            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)
        Return b

    End Function

End Class
