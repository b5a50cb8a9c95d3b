' Rebuilds the current-stock snapshot in the product stock table from the purchase/sales ledger.
' It first deletes the rows with stock type '4' dated at the current-stock reference date. It then
' inserts one aggregated row per product and warehouse, where each of six stock columns sums
' ledger quantities signed by document type. Both statements run on one ODBC command and can
' optionally share a single transaction.
Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns True when both statements finish; on any failure the command is released, an open
    ''' transaction is rolled back, and the error is rethrown with the original exception text.
    ''' </summary>
    Public Function update현재고(Optional ByVal bUseTrans As Boolean = False) As Boolean
        Dim ret As Boolean = True
        Dim bTrans As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim str쿼리 As String

        Dim s상품현재고, s상품AS현재고, s상품데모현재고, s상품수탁현재고, s상품데모출고수량, s상품위탁출고수량 As String

        Try
            If (bUseTrans) Then
                DatabaseManager.beginTrans()
                bTrans = True
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            ' The timeout is 1800 seconds because the insert aggregates the whole ledger range in
            ' a single statement.
            cmd.CommandTimeout = 1800

            ' Deleting first lets the method be rerun without leaving duplicate snapshot rows for
            ' the same product, warehouse and date.
            str쿼리 = "delete from " & cls상품현재고.TBLNAME_상품현재고
            str쿼리 = str쿼리 & " where "
            str쿼리 = str쿼리 & "     재고구분='4'"
            str쿼리 = str쿼리 & " and 재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT
            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()

            Select Case g_작업환경.DB종류
                Case "MDB"

                Case Else

                    ' Inbound document types add the quantity and outbound types subtract it; for
                    ' example, a purchase of 10 and a sale of 3 for the same product and warehouse
                    ' give 7.
                    s상품현재고 = "case when 입출.전표종류='" & cls전표종류.매입 & "'" & _
                          "     or 입출.전표종류='" & cls전표종류.재고조정 & "'" & _
                          "     or 입출.전표종류='" & cls전표종류.재고이동 & "'" & _
                          "     or 입출.전표종류='" & cls전표종류.정상품전환 & "'" & _
                          "     or 입출.전표종류='" & cls전표종류.사업장입고 & "'" & _
                          "   then 수량 else " & _
                          " (case when 입출.전표종류='" & cls전표종류.매출 & "'" & _
                          "           or 입출.전표종류='" & cls전표종류.AS선출고 & "'" & _
                          "           or 입출.전표종류='" & cls전표종류.AS교체 & "'" & _
                          "           or 입출.전표종류='" & cls전표종류.자체소모 & "'" & _
                          "           or 입출.전표종류='" & cls전표종류.사업장출고 & "'" & _
                          "   then -수량 else 0 end) end"

                    ' Normal-product conversion is subtracted here but added in the main stock
                    ' expression, so it moves quantity from AS stock to normal stock.
                    s상품AS현재고 = "case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else " & _
                       " (case when 입출.전표종류='" & cls전표종류.AS출고 & "'" & _
                       "   or 입출.전표종류='" & cls전표종류.정상품전환 & "'" & _
                       " then -수량 else 0 end) end"

                    ' The demo and consignment columns each count a single document type,
                    ' unsigned.
                    s상품데모현재고 = "case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"

                    s상품수탁현재고 = "case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"

                    s상품데모출고수량 = "case when 입출.전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"

                    s상품위탁출고수량 = "case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"

            End Select

            str쿼리 = "insert into " & cls상품현재고.TBLNAME_상품현재고
            str쿼리 = str쿼리 & " (상품코드, 창고번호, 재고기준일자, 재고구분, 상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고,상품데모출고수량,상품위탁출고수량)"
            str쿼리 = str쿼리 & " select 상품코드, 창고번호, '" & DatabaseManager.cls기준일자종류.현재고 & "' AS 재고기준일자, '" & "4" & "' AS 재고구분"
            str쿼리 = str쿼리 & " ,sum(" & s상품현재고 & ") as 상품현재고"
            str쿼리 = str쿼리 & " ,sum(" & s상품AS현재고 & ") as 상품AS현재고"
            str쿼리 = str쿼리 & " ,sum(" & s상품데모현재고 & ") as 상품데모현재고"
            str쿼리 = str쿼리 & " ,sum(" & s상품수탁현재고 & ") as 상품수탁현재고"
            str쿼리 = str쿼리 & " ,sum(" & s상품데모출고수량 & ") as 상품데모출고수량"
            str쿼리 = str쿼리 & " ,sum(" & s상품위탁출고수량 & ") as 상품위탁출고수량"

            str쿼리 = str쿼리 & " from " & TBLNAME_매입매출장 & " 입출"
            str쿼리 = str쿼리 & " where "
            ' Only data types '1' and '3' count, dated from the opening date to the current date
            ' inclusive, excluding discarded rows.
            str쿼리 = str쿼리 & "  (입출.자료종류 ='1' or 입출.자료종류='3')"
            str쿼리 = str쿼리 & " and 입출.거래일자 >=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
            str쿼리 = str쿼리 & " and 입출.거래일자 <=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT
            str쿼리 = str쿼리 & " and 입출.폐기여부='N'"
            ' Grouping yields exactly one snapshot row per product and warehouse pair.
            str쿼리 = str쿼리 & " group by 입출.상품코드, 입출.창고번호"
            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()

            If bTrans Then
                DatabaseManager.commitTrans()
                ' Clearing the flag keeps the rollback after the Try block from undoing committed
                ' work.
                bTrans = False
            End If

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, dr)
            ret = False
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)

        If bTrans Then
            DatabaseManager.rollbackTrans()
        End If

        Return ret

    End Function

End Class
