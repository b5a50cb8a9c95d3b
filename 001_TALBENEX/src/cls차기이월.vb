' Carries balances from one fiscal year's database into the next. Inventory, customer receivables
' and payables, bank balances, card balances and general-ledger balances are read through the
' m_원본DB prefix and written through m_대상DB as 자료종류 '1' opening rows dated January 1 of 차기연도. 차기이월
' is the only public entry point. It opens a transaction, binds the shared cmd through setcmd,
' runs the steps selected by the check boxes in a fixed order, always rebuilds the 계정일계 opening
' totals, and then commits or rolls back. Most steps delete the opening rows they are about to
' rebuild, so a second run replaces them instead of adding to them.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
''' <summary>
''' Holds the two year dates, the two table-name prefixes and one ODBC command that all carry steps
''' share. Callers set 당기연도, 차기연도 and, when wanted, b기준일자사용 before calling 차기이월.
''' </summary>
Public Class cls차기이월
    ''' <summary>
    ''' Only its Year is used. It sets the 전기시작일 and 전기종료일 bounds that select the source year, so
    ''' year Y gives Y-01-01 through Y-12-31.
    ''' </summary>
    Public 당기연도 As Date
    ''' <summary>
    ''' Its Year gives 당기시작일 and 당기종료일, the dates stamped on the rows written to the target. A year
    ''' of Y+1 dates every opening row Y+1-01-01 and every rebuilt year-end summary Y+1-12-31.
    ''' </summary>
    Public 차기연도 As Date
    ''' <summary>
    ''' Used only to build m_원본DB and m_대상DB. An empty argument to New falls back to g_작업환경.DB명, so
    ''' by default source and target are the same database.
    ''' </summary>
    Public 당기DB명 As String
    Public 차기DB명 As String
    ''' <summary>
    ''' When True, inventory and customer balances are recomputed by summing the source year's rows.
    ''' When False, they are copied from the source's year-end summary rows: 재고구분 '4' in 상품현재고, or
    ''' 자료종류 '4' in 거래처원장, dated 전기종료일.
    ''' </summary>
    Public b기준일자사용 As Boolean = False
    ''' <summary>
    ''' Owner part placed between the database name and the table name. It stays empty except on
    ''' MSSQL.
    ''' </summary>
    Private DB소유자 As String

    ''' <summary>
    ''' Prefix, ending in a dot, put in front of every source table name, for example "A.dbo." or
    ''' "A.". Every read of the finished year goes through it.
    ''' </summary>
    Private m_원본DB As String
    ''' <summary>
    ''' Prefix for every table the carry steps delete from, insert into or update in the new year.
    ''' </summary>
    Private m_대상DB As String

    ''' <summary>
    ''' The single command every step runs its SQL through. It is not created anywhere in this
    ''' class, so the steps work only after setcmd has run, which 차기이월 does before calling any of
    ''' them.
    ''' </summary>
    Private cmd As System.Data.Odbc.OdbcCommand
    ''' <summary>
    ''' Reader used only for existence checks. Each check closes it before cmd runs the next
    ''' statement.
    ''' </summary>
    Private rd As System.Data.Odbc.OdbcDataReader
    ''' <summary>
    ''' Adapter and table reused by do상품재고 for its two SELECTs. Fill appends rows, so dtb is cleared
    ''' between the two uses.
    ''' </summary>
    Private adt As OdbcDataAdapter = New OdbcDataAdapter()
    Private dtb As DataTable = New DataTable()
    Private m_frmParent As CarryForwardForm
    ''' <summary>
    ''' Resolves the database names and the owner once, so every step can prefix table names by
    ''' plain concatenation. Example on MSSQL with 당기DB명 "A" and 차기DB명 "B": if B.dbo holds the 전표
    ''' table, the prefixes are "A.dbo." and "B.dbo.". Otherwise the login from g_작업환경.DB_UID
    ''' becomes the owner for both. On any other DB종류 no owner is used, and the prefixes are "A."
    ''' and "B.".
    ''' </summary>
    Public Sub New(Optional ByVal str당기DB명 As String = "", Optional ByVal str차기DB명 As String = "")
        Dim str테이블명 As String
        당기DB명 = Trim(str당기DB명)
        차기DB명 = Trim(str차기DB명)

        ' Names that are blank after trimming fall back to the working database.
        If 당기DB명 = "" Then 당기DB명 = g_작업환경.DB명
        If 차기DB명 = "" Then 차기DB명 = g_작업환경.DB명
        DB소유자 = ""
        Select Case g_작업환경.DB종류
            Case "MSSQL"
                DB소유자 = "dbo"
                ' Builds the three-part name of the 전표 table under dbo in the target database, to
                ' test whether the dbo owner applies there.
                str테이블명 = 차기DB명 & "." & DB소유자 & "." & cls전표.TBLNAME_전표
                ' Only the target database is probed. The owner chosen here is reused for the
                ' source prefix as well.
                If cls자료관리.existTable(str테이블명) = False Then
                    DB소유자 = g_작업환경.DB_UID
                End If
            Case Else
        End Select

        ' A non-empty owner gives database.owner.table, and an empty one gives database.table.
        If DB소유자 <> "" Then
            m_원본DB = 당기DB명 & "." & DB소유자 & "."
            m_대상DB = 차기DB명 & "." & DB소유자 & "."
        Else
            m_원본DB = 당기DB명 & "."
            m_대상DB = 차기DB명 & "."
        End If
    End Sub

    ''' <summary>
    ''' Passes the shared cmd and rd to DatabaseManager.setodbcCmd. 차기이월 calls it right after
    ''' beginTrans and before any step runs.
    ''' </summary>
    Private Sub setcmd()
        Call DatabaseManager.setodbcCmd(cmd, rd)
    End Sub
    ''' <summary>
    ''' Counterpart of setcmd. 차기이월 calls it once the steps are over, on the normal path and in the
    ''' Catch.
    ''' </summary>
    Private Sub resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, rd)
    End Sub

    ''' <summary>
    ''' Carries stock in four phases. Regular stock becomes one 매입 opening row per product and
    ''' warehouse in 매입매출장. AS and consignment quantities become five typed opening rows per pair.
    ''' The valued opening rows feed the 상품 account in 계정원장 and 계정일계. Last, the target's year-end
    ''' 상품현재고 summary (재고구분 '4' on 당기종료일) is rebuilt from the target year, and the AS and
    ''' consignment quantities are copied into it. Any failure is rethrown with the SQL last set on
    ''' cmd appended.
    ''' </summary>
    Private Sub do상품재고(Optional ByRef sb1 As StatusBar = Nothing)
        ' The 전기 bounds span the source year and the 당기 bounds the target year. With 당기연도 in year
        ' Y and 차기연도 in Y+1, they are Y-01-01..Y-12-31 and Y+1-01-01..Y+1-12-31, each wrapped in
        ' DatabaseManager.DATE_QT so the text can be pasted into SQL as a date literal.
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 연말재고기준일 As String
        Dim 당기시작일 As String
        Dim 당기종료일 As String

        Dim strSQL As String
        Dim row As DataRow
        Dim i As Integer
        Dim strINSERT As String
        Dim strVALUES As String
        Dim strWHERE As String
        Dim b존재여부 As Boolean
        Dim d부가세율 As Double

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        연말재고기준일 = DatabaseManager.DATE_QT & 당기연도.ToShortDateString & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        당기종료일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT

        ' Divisor that strips VAT from a tax-inclusive purchase price. A 부가세율 setting of 10 gives
        ' (10+100)/100 = 1.1, so a 매입가격 of 11000 marked 세액포함 'Y' is priced ROUND(11000/1.1,
        ' n소수점자릿수) = 10000.
        d부가세율 = (g_작업환경.d부가세율 + 100) / 100

        Try

            '--------------------------------------------------------
            '일반 상품재고
            '--------------------------------------------------------
            If sb1 IsNot Nothing Then
                ' The panel text is set, repainted and the message loop pumped with DoEvents so
                ' the window shows progress during the long SQL. When no status bar is passed,
                ' this is skipped.
                sb1.Panels(0).Text = "상품재고 이월 중..."
                sb1.Refresh()
                System.Windows.Forms.Application.DoEvents()
            End If
            '--------------------------------------------------------
            '기존의 이월거래내역은 삭제
            '--------------------------------------------------------
            strSQL = "DELETE FROM " & m_대상DB & cls매입매출장.TBLNAME_매입매출장
            ' Removing the target's existing opening rows (자료종류 '1' on 당기시작일) first lets the step
            ' run again without doubling stock. It does not filter on 전표종류, so the AS and
            ' consignment opening rows written further down are removed as well.
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & "     자료종류='1'"
            strSQL = strSQL & " AND 거래일자=" & 당기시작일

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '--------------------------------------------------------
            '당해 12월 31일의 상품재고를 전기이월로 옮김
            '--------------------------------------------------------

            strINSERT = "INSERT INTO " & m_대상DB & cls매입매출장.TBLNAME_매입매출장
            strINSERT = strINSERT & "(거래일자, 자료종류, 전표번호, 전표종류,"
            strINSERT = strINSERT & "상품코드, 창고번호, 수량, 단가, 이전단가, 공급가, 합계금액, 현재고, 폐기여부)"
            ' The SELECT supplies, in column order: 당기시작일, 자료종류 '1', 전표번호 0, 전표종류 매입, product,
            ' warehouse, the carried quantity as 수량, and the net purchase price as 단가. Zeros fill
            ' 이전단가, 공급가, 합계금액 and 현재고, and 폐기여부 is 'N'.
            strSQL = strINSERT & "(SELECT "
            strSQL = strSQL & 당기시작일
            strSQL = strSQL & ",'" & "1" & "', 0,'" & cls전표종류.매입 & "'"
            strSQL = strSQL & ", A.상품코드, A.창고번호, A.상품현재고"
            ' When no 상품매입가격 row matches, the LEFT JOIN yields NULLs. 매입가격세액포함 is then not 'Y',
            ' and the inner CASE turns the NULL price into 0.
            strSQL = strSQL & ", (CASE WHEN B.매입가격세액포함='Y' THEN ROUND(B.매입가격/" & d부가세율 & "," & g_작업환경.n소수점자릿수 & ")"
            strSQL = strSQL & "         ELSE (CASE WHEN B.매입가격 IS NULL THEN 0 ELSE B.매입가격 END) END)"
            strSQL = strSQL & ", 0, 0, 0, 0"
            strSQL = strSQL & ", 'N'"

            strSQL = strSQL & " FROM ("
            ' Two ways to obtain A.상품현재고 per product and warehouse. This branch sums the year's
            ' movements, and the Else branch takes the year-end summary row.
            If b기준일자사용 = True Then

                strSQL = strSQL & "SELECT 상품코드, 창고번호"
                ' Inbound types count +수량, outbound types −수량, and any other type 0. For example,
                ' 매입 30, 재고조정 2 and 매출 12 for one product and warehouse give 30 + 2 − 12 = 20.
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.매입 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.재고조정 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.정상품전환 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.사업장입고 & "'"
                strSQL = strSQL & "            THEN 수량 ELSE"
                strSQL = strSQL & "    CASE WHEN 전표종류='" & cls전표종류.매출 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.AS선출고 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.AS교체 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.자체소모 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.사업장출고 & "'"
                strSQL = strSQL & "            THEN -수량 ELSE"
                strSQL = strSQL & "    0 END"
                strSQL = strSQL & "  END ) AS 상품현재고"

                strSQL = strSQL & " FROM " & m_원본DB & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " WHERE "
                ' Only rows with 자료종류 '1' or '3' enter the sum. '1' includes the source year's own
                ' opening rows, so the previous carry is part of the new one.
                strSQL = strSQL & "     (자료종류 ='1' OR 자료종류='3')"
                strSQL = strSQL & " AND 거래일자 >= " & 전기시작일 '거래개시월
                ' The range runs through 전기종료일 inclusive, the 전기 year's December 31.
                strSQL = strSQL & " AND 거래일자 <= " & 전기종료일
                strSQL = strSQL & " AND 폐기여부='N'"
                strSQL = strSQL & " GROUP BY 상품코드, 창고번호"
            Else
                ' For each product and warehouse this takes the highest-ID summary row with 재고구분
                ' '4', dated 전기종료일 and with nonzero stock. Several summary rows for the same pair
                ' therefore still yield one row.
                strSQL = strSQL & " SELECT C.* FROM " & m_원본DB & cls상품현재고.TBLNAME_상품현재고 & " C"
                strSQL = strSQL & " INNER JOIN (SELECT 상품코드, 창고번호, MAX(ID) AS MAX_ID FROM " & m_원본DB & cls상품현재고.TBLNAME_상품현재고
                strSQL = strSQL & "                WHERE 재고기준일자=" & 전기종료일
                strSQL = strSQL & "                AND 재고구분='4'"
                strSQL = strSQL & "                AND 상품현재고 <> 0"
                strSQL = strSQL & "                GROUP BY 상품코드, 창고번호"
                strSQL = strSQL & "            ) AS M ON C.ID=M.MAX_ID"
            End If
            strSQL = strSQL & ") AS A"
            ' The price is joined on product only, ignoring the warehouse. A product with more
            ' than one 상품매입가격 row would repeat its stock row once per price row.
            strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            If b기준일자사용 = False Then
                ' The snapshot conditions are applied again on A. C.* carries 재고기준일자 and 재고구분,
                ' which the movement branch does not produce, so this WHERE is added only in the
                ' snapshot case.
                strSQL = strSQL & " WHERE A.재고기준일자=" & 전기종료일
                strSQL = strSQL & " AND A.재고구분='4'"
                strSQL = strSQL & " AND A.상품현재고 <> 0"
            End If
            ' Closes the parenthesis opened before SELECT, giving INSERT INTO ... (SELECT ...).
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '--------------------------------------------------------------------
            'AS재고 및 위탁/수탁 재고
            '--------------------------------------------------------------------

            If sb1 IsNot Nothing Then
                sb1.Panels(0).Text = "상품기타재고(AS재고 등) 이월 중..."
                sb1.Refresh()
                System.Windows.Forms.Application.DoEvents()
            End If

            strSQL = ""
            ' Reads one row per product and warehouse with five quantities and the net purchase
            ' price. The loop below turns each row into five INSERTs.
            strSQL = strSQL & " SELECT A.*"
            strSQL = strSQL & ", (CASE WHEN B.매입가격세액포함='Y' THEN ROUND(B.매입가격/" & d부가세율 & "," & g_작업환경.n소수점자릿수 & ")"
            strSQL = strSQL & "         ELSE (CASE WHEN B.매입가격 IS NULL THEN 0 ELSE B.매입가격 END) END) AS 매입가격"
            strSQL = strSQL & " FROM ("

            If b기준일자사용 = True Then

                strSQL = strSQL & "SELECT 상품코드,창고번호"
                ' AS stock is signed: AS입고 adds and AS출고 subtracts. The four consignment
                ' quantities are plain sums of their own 전표종류.
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.AS입고 & "' THEN 수량 ELSE"
                strSQL = strSQL & "        CASE WHEN 전표종류='" & cls전표종류.AS출고 & "' THEN -수량 ELSE"
                strSQL = strSQL & "           0 END"
                strSQL = strSQL & "  END ) AS 상품AS현재고"
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모수탁 & "' THEN 수량 ELSE 0 END) AS 상품데모현재고"
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매수탁 & "' THEN 수량 ELSE 0 END) AS 상품수탁현재고"
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모위탁 & "' THEN 수량 ELSE 0 END) AS 상품데모출고수량"
                strSQL = strSQL & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매위탁 & "' THEN 수량 ELSE 0 END) AS 상품위탁출고수량"
                strSQL = strSQL & " FROM " & m_원본DB & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " WHERE "
                ' The text comparison takes codes that sort at or before '1', such as '0' and '1'.
                ' The source's opening rows are therefore summed in with its other rows.
                strSQL = strSQL & "     자료종류 <='1'"
                strSQL = strSQL & " AND 거래일자 >= " & 전기시작일 '거래개시월
                strSQL = strSQL & " AND 거래일자 <= " & 전기종료일
                strSQL = strSQL & " AND 폐기여부='N'"
                strSQL = strSQL & " GROUP BY 상품코드,창고번호"
            Else
                strSQL = strSQL & " SELECT C.* FROM " & m_원본DB & cls상품현재고.TBLNAME_상품현재고 & " C"
                strSQL = strSQL & " INNER JOIN (SELECT 상품코드,창고번호,MAX(ID) AS MAX_ID FROM " & m_원본DB & cls상품현재고.TBLNAME_상품현재고
                strSQL = strSQL & "                WHERE 재고기준일자=" & 전기종료일
                strSQL = strSQL & "                AND 재고구분='4'"
                ' A pair is carried only if at least one of its five quantities is nonzero in the
                ' summary row.
                strSQL = strSQL & "                AND (상품AS현재고 <> 0 OR 상품데모현재고 <> 0 OR 상품수탁현재고 <> 0"
                strSQL = strSQL & "                        OR 상품데모출고수량 <> 0 OR 상품위탁출고수량 <> 0)"
                strSQL = strSQL & "                GROUP BY 상품코드,창고번호"
                strSQL = strSQL & "            ) AS M ON C.ID=M.MAX_ID"

            End If
            strSQL = strSQL & ") AS A"
            strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            ' Unlike the regular-stock query, this outer WHERE does not repeat the nonzero test,
            ' which the inner subquery has already applied.
            If b기준일자사용 = False Then
                strSQL = strSQL & " WHERE A.재고기준일자=" & 전기종료일
                strSQL = strSQL & " AND A.재고구분='4'"
            End If

            cmd.CommandText = strSQL
            adt.SelectCommand = cmd
            ' Fill appends to dtb. The table is cleared after this loop and again before the next
            ' Fill, so each loop sees only its own query's rows.
            adt.Fill(dtb)
            ' Every row yields five opening rows even when some of its quantities are zero. Only
            ' 전표종류, the quantity column and the price differ between the five.
            For i = 0 To dtb.Rows.Count - 1
                row = dtb.Rows(i)

                ' strINSERT holds the fixed head up to 전표번호 0, and strWHERE holds the fixed tail
                ' of four zeros and 'N'. Each block below fills the middle with 전표종류, product,
                ' warehouse, quantity and price.
                strINSERT = "INSERT INTO " & m_대상DB & cls매입매출장.TBLNAME_매입매출장
                strINSERT = strINSERT & "(거래일자, 자료종류, 전표번호, 전표종류,"
                strINSERT = strINSERT & " 상품코드, 창고번호, 수량, 단가, 이전단가, 공급가, 합계금액, 현재고, 폐기여부"
                strINSERT = strINSERT & ")"

                strINSERT = strINSERT & " VALUES ("
                strINSERT = strINSERT & " " & 당기시작일
                strINSERT = strINSERT & ", '" & "1" & "'"
                strINSERT = strINSERT & ", 0"

                strWHERE = ", 0, 0, 0, 0, 'N'"
                strWHERE = strWHERE & ")"

                '-----------------------------------------
                'AS입고(AS재고)
                '-----------------------------------------
                strVALUES = ", '" & cls전표종류.AS입고 & "'"
                ' 상품코드 is quoted as text, while 창고번호 and the amounts go in unquoted as numbers.
                strVALUES = strVALUES & ", '" & cls공통.checknull(row("상품코드"), "S") & "'"
                strVALUES = strVALUES & ", " & cls공통.checknull(row("창고번호"), "S")
                ' This column decides which balance the row carries: 상품AS현재고 here, then 상품데모현재고,
                ' 상품수탁현재고, 상품데모출고수량 and 상품위탁출고수량 in the blocks that follow.
                strVALUES = strVALUES & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = strINSERT & strVALUES & strWHERE
                cmd.ExecuteNonQuery()

                '-----------------------------------------
                'AS입고(데모수탁)
                '-----------------------------------------
                strVALUES = ", '" & cls전표종류.데모수탁 & "'"
                strVALUES = strVALUES & ", '" & cls공통.checknull(row("상품코드"), "S") & "'"
                strVALUES = strVALUES & ", " & cls공통.checknull(row("창고번호"), "S")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = strINSERT & strVALUES & strWHERE
                cmd.ExecuteNonQuery()

                '-----------------------------------------
                'AS입고(판매수탁)
                '-----------------------------------------
                strVALUES = ", '" & cls전표종류.판매수탁 & "'"
                strVALUES = strVALUES & ", '" & cls공통.checknull(row("상품코드"), "S") & "'"
                strVALUES = strVALUES & ", " & cls공통.checknull(row("창고번호"), "S")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = strINSERT & strVALUES & strWHERE
                cmd.ExecuteNonQuery()


                '-----------------------------------------
                'AS입고(데모위탁)
                '-----------------------------------------
                strVALUES = ", '" & cls전표종류.데모위탁 & "'"
                strVALUES = strVALUES & ", '" & cls공통.checknull(row("상품코드"), "S") & "'"
                strVALUES = strVALUES & ", " & cls공통.checknull(row("창고번호"), "S")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = strINSERT & strVALUES & strWHERE
                cmd.ExecuteNonQuery()


                '-----------------------------------------
                'AS입고(판매위탁)
                '-----------------------------------------
                strVALUES = ", '" & cls전표종류.판매위탁 & "'"
                strVALUES = strVALUES & ", '" & cls공통.checknull(row("상품코드"), "S") & "'"
                strVALUES = strVALUES & ", " & cls공통.checknull(row("창고번호"), "S")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                strVALUES = strVALUES & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = strINSERT & strVALUES & strWHERE
                cmd.ExecuteNonQuery()

            Next

            ' Empties dtb so the later Fill starts from no rows.
            dtb.Clear()

            '--------------------------------------------------------
            '이월기초재고금액을 계정원장에 반영하는 과정
            '--------------------------------------------------------

            If sb1 IsNot Nothing Then
                sb1.Panels(0).Text = "차기 기초재고(상품 계정) 집계 중..."
                sb1.Refresh()
                System.Windows.Forms.Application.DoEvents()
            End If

            ' Only the 상품 account's opening rows are removed here. Other accounts' opening rows in
            ' 계정원장 are left to their own steps.
            strSQL = "DELETE FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The product-master column names come from g_작업환경.m_cls상품마스터_필드정보, so the join column
            ' and the optional discard flag are configured rather than fixed.
            With g_작업환경.m_cls상품마스터_필드정보
                strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
                strSQL = strSQL & " (거래일자,자료종류,계정코드,차변금액,대변금액,폐기여부)"
                ' Values opening stock as SUM(수량*단가) over the 매입, 데모위탁 and 판매위탁 opening rows with
                ' nonzero quantity. For example, 10 units at 1000 plus 5 units at 200 give a 차변금액
                ' of 11000. AS입고, 데모수탁 and 판매수탁 rows add nothing to the account.
                strSQL = strSQL & " SELECT 거래일자,자료종류,'" & cls계정코드.상품 & "' as 계정코드,SUM(수량*단가) as 차변금액,0 as 대변금액,'N' as 폐기여부"
                strSQL = strSQL & " FROM "
                strSQL = strSQL & " (SELECT * FROM " & m_대상DB & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " WHERE "
                strSQL = strSQL & "     자료종류='1'"
                strSQL = strSQL & " AND 거래일자=" & 당기시작일
                strSQL = strSQL & " AND (전표종류='" & cls전표종류.매입 & "'"
                strSQL = strSQL & "    OR 전표종류='" & cls전표종류.데모위탁 & "'"
                strSQL = strSQL & "    OR 전표종류='" & cls전표종류.판매위탁 & "'"
                strSQL = strSQL & "    )"
                strSQL = strSQL & " AND 수량<>0"
                strSQL = strSQL & " AND 폐기여부='N'"
                strSQL = strSQL & " ) A"
                ' The master table name has no m_대상DB prefix, so it is resolved in the
                ' connection's current database. Products missing from it drop out of the
                ' valuation.
                strSQL = strSQL & " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON A.상품코드=B." & .상품코드

                ' When a discard column is configured, discarded products are excluded through the
                ' join condition.
                If .상품폐기여부 <> "" Then
                    strSQL = strSQL & " AND B." & .상품폐기여부 & "='N'"
                End If

                ' Both grouping columns are fixed by the WHERE, so at most one 계정원장 row results.
                ' With no qualifying stock, none is inserted.
                strSQL = strSQL & " GROUP BY 거래일자, 자료종류"

            End With

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            ' The 상품 account's daily total for the opening date is rebuilt from the 계정원장 row just
            ' written, with 잔액 = 차변 − 대변.
            strSQL = "DELETE FROM " & m_대상DB & cls계정일계.TBLNAME_계정일계 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " (거래일자, 자료종류, 계정코드, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            strSQL = strSQL & " SELECT 거래일자,자료종류,계정코드, SUM(차변금액), SUM(대변금액), SUM(차변금액-대변금액), 'N', 'N'"
            strSQL = strSQL & " FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 계정코드='" & cls계정코드.상품 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & " GROUP BY 거래일자,자료종류,계정코드"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '--------------------------------------------------------------------------
            ' 차기 현재고 갱신
            '------------------------------------------------------------------------
            Dim str전표종류매입_조건1 As String
            Dim str전표종류AS_조건2 As String
            Dim str전표종류데모수탁_조건3 As String
            Dim str전표종류판매수탁_조건4 As String
            Dim str전표종류데모위탁_조건5 As String
            Dim str전표종류판매위탁_조건6 As String


            If sb1 IsNot Nothing Then
                sb1.Panels(0).Text = "차기 현재고 갱신 중..."
                sb1.Refresh()
                System.Windows.Forms.Application.DoEvents()
            End If
            '--------------------------------------------------------
            '기조 12월 31일자로 집계된 상품현재고를 삭제
            '상품현재고는 계산되거나 집계되는 값이므로
            '이전단계에서 이월내역을 적용시킬 때
            '같이 반영되었을 수 있기 때문
            '--------------------------------------------------------
            strSQL = "DELETE FROM " & m_대상DB & cls상품현재고.TBLNAME_상품현재고
            ' Only summary rows dated 당기종료일 with 재고구분 '4' are removed. Other dates and 재고구분 values
            ' stay.
            strSQL = strSQL & " WHERE 재고기준일자=" & 당기종료일
            strSQL = strSQL & " AND 재고구분='" & "4" & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Only 조건1, the signed regular-stock expression, is used by the insert below. It
            ' follows the same sign rules as the movement branch above, with columns qualified by
            ' the alias 입출.
            Select Case g_작업환경.DB종류
                Case "MDB"
                    str전표종류매입_조건1 = ""

                Case Else
                    str전표종류매입_조건1 = "case when 입출.전표종류='" & cls전표종류.매입 & "'" &
                                            "     or 입출.전표종류='" & cls전표종류.재고조정 & "'" &
                                            "     or 입출.전표종류='" & cls전표종류.정상품전환 & "'" &
                                            "     or 입출.전표종류='" & cls전표종류.사업장입고 & "'" &
                                            "   then 수량 else " &
                                            " (case when 입출.전표종류='" & cls전표종류.매출 & "'" &
                                            "           or 입출.전표종류='" & cls전표종류.AS선출고 & "'" &
                                            "           or 입출.전표종류='" & cls전표종류.AS교체 & "'" &
                                            "           or 입출.전표종류='" & cls전표종류.자체소모 & "'" &
                                            "           or 입출.전표종류='" & cls전표종류.사업장출고 & "'" &
                                            "   then -수량 else 0 end) end"

                    str전표종류AS_조건2 = "case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else " &
                                            " (case when 입출.전표종류='" & cls전표종류.AS출고 & "' then -수량 else 0 end) end"

                    str전표종류데모수탁_조건3 = "case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                    str전표종류판매수탁_조건4 = "case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                    str전표종류데모위탁_조건5 = "case when 입출.전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                    str전표종류판매위탁_조건6 = "case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"

            End Select


            '상품매출장에서 계산하여 상품기초재고 생성
            strSQL = "insert into " & m_대상DB & cls상품현재고.TBLNAME_상품현재고
            strSQL = strSQL & " (상품코드, 창고번호, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"
            ' Writes one summary row per product and warehouse in the target year. Stock is the
            ' signed sum of all target rows from 당기시작일 to 당기종료일, which includes the opening rows
            ' written above, and the five AS and consignment quantities start at 0.
            strSQL = strSQL & " select 상품코드, 창고번호, " & 당기종료일 & " AS 재고기준일자, '4' AS 재고구분"
            strSQL = strSQL & " ," & "sum(" & str전표종류매입_조건1 & ")"
            strSQL = strSQL & ", 0, 0, 0, 0, 0"

            strSQL = strSQL & " from " & m_대상DB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            strSQL = strSQL & " where "
            strSQL = strSQL & "     자료종류 <='1'"
            strSQL = strSQL & " and 거래일자 >=" & 당기시작일
            strSQL = strSQL & " and 거래일자 <=" & 당기종료일
            strSQL = strSQL & " and 폐기여부='N'"

            strSQL = strSQL & " group by 입출.상품코드, 입출.창고번호"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The AS and consignment quantities for the target summary are copied from the
            ' source's year-end summary at 전기종료일, not recomputed from target-year movements.
            strSQL = "SELECT 상품코드,창고번호"
            strSQL = strSQL & ", 상품as현재고, 상품데모현재고"
            strSQL = strSQL & ", 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
            strSQL = strSQL & " FROM " & m_원본DB & cls상품현재고.TBLNAME_상품현재고
            strSQL = strSQL & " WHERE 재고기준일자=" & 전기종료일
            strSQL = strSQL & " AND 재고구분='4'"
            strSQL = strSQL & " AND (상품AS현재고 <> 0 OR 상품데모현재고 <> 0 OR 상품수탁현재고 <> 0"
            strSQL = strSQL & "       OR 상품데모출고수량 <> 0 OR 상품위탁출고수량 <> 0)"

            cmd.CommandText = strSQL
            adt.SelectCommand = cmd
            ' Clearing keeps rows of earlier queries out of this loop, since Fill appends.
            dtb.Clear()
            adt.Fill(dtb)

            b존재여부 = False
            ' For each source pair, either update the five columns of the matching target summary
            ' row, or insert a new row when the pair had no target-year movement.
            For i = 0 To dtb.Rows.Count - 1
                row = dtb.Rows(i)

                ' Reset for every row so one pair's result does not carry into the next.
                b존재여부 = False

                strSQL = "SELECT * FROM " & m_대상DB & cls상품현재고.TBLNAME_상품현재고
                strSQL = strSQL & " WHERE 상품코드='" & cls공통.checknull(row("상품코드"), "S") & "'"

                strSQL = strSQL & " AND 재고구분='4'"
                strSQL = strSQL & " AND 재고기준일자=" & 당기종료일
                strSQL = strSQL & " AND 창고번호=" & cls공통.checknull(row("창고번호"), "S")

                cmd.CommandText = strSQL
                ' The reader only answers whether the row exists. It is closed before cmd runs the
                ' INSERT or UPDATE.
                rd = cmd.ExecuteReader
                If rd.HasRows Then
                    b존재여부 = True
                End If
                rd.Close()


                If b존재여부 = False Then
                    strSQL = "INSERT INTO " & m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    strSQL = strSQL & "(상품코드, 창고번호, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고"
                    strSQL = strSQL & " ,상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"

                    strSQL = strSQL & " VALUES ("
                    strSQL = strSQL & " '" & cls공통.checknull(row("상품코드"), "S") & "'"
                    strSQL = strSQL & ", " & cls공통.checknull(row("창고번호"), "S")
                    strSQL = strSQL & ", " & 당기종료일
                    strSQL = strSQL & ", 4"
                    ' 상품현재고 is 0 because the pair got no row from the target-year summary insert,
                    ' so it has no regular stock there.
                    strSQL = strSQL & ", 0"
                    strSQL = strSQL & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                    strSQL = strSQL & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                    strSQL = strSQL & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                    strSQL = strSQL & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                    strSQL = strSQL & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                    strSQL = strSQL & ")"
                Else
                    ' The UPDATE keeps 상품현재고 as computed from the target year and replaces only
                    ' the five AS and consignment columns.
                    strSQL = "UPDATE " & m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    strSQL = strSQL & " SET "
                    strSQL = strSQL & "  상품AS현재고=" & cls공통.checknull(row("상품AS현재고"), "D")
                    strSQL = strSQL & ", 상품데모현재고=" & cls공통.checknull(row("상품데모현재고"), "D")
                    strSQL = strSQL & ", 상품수탁현재고=" & cls공통.checknull(row("상품수탁현재고"), "D")
                    strSQL = strSQL & ", 상품데모출고수량=" & cls공통.checknull(row("상품데모출고수량"), "D")
                    strSQL = strSQL & ", 상품위탁출고수량=" & cls공통.checknull(row("상품위탁출고수량"), "D")
                    strSQL = strSQL & " WHERE 상품코드='" & cls공통.checknull(row("상품코드"), "S") & "'"
                    strSQL = strSQL & " AND 재고구분='4'"
                    strSQL = strSQL & " AND 재고기준일자=" & 당기종료일
                    strSQL = strSQL & " AND 창고번호=" & cls공통.checknull(row("창고번호"), "S")
                End If
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception
            ' The rethrown message carries the original exception text and the SQL last set on
            ' cmd. When the database raised the error, that SQL is the failing statement.
            Throw New Exception(ex.ToString & vbCrLf & cmd.CommandText)
        End Try

    End Sub

    ''' <summary>
    ''' Carries receivable, payable and card-receivable balances into the target 거래처원장 as one 자료종류
    ''' '1' row per 거래처 on 당기시작일. It then rebuilds the target's year-end rows (자료종류 '4' on 당기종료일)
    ''' from the whole target year, so they include the carried amounts. Nothing is caught here, so
    ''' failures go straight to 차기이월, which rolls back.
    ''' </summary>
    Private Sub do거래처외상잔액(Optional ByRef sb1 As StatusBar = Nothing)
        ' The 전기 bounds select the source rows and the 당기 bounds date the rows written, built the
        ' same way as in do상품재고.
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 연말재고기준일 As String
        Dim 당기시작일 As String
        Dim 당기종료일 As String

        Dim strSQL As String

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        연말재고기준일 = DatabaseManager.DATE_QT & 당기연도.ToShortDateString & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        당기종료일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT

        '--------------------------------------------------------------------------
        ' 외상잔액 이월
        '--------------------------------------------------------------------------


        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "외상잔액 이월 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
        '--------------------------------------------------------
        '기존의 이월거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        ' Clears the target's opening 거래처 rows so a repeated run replaces them.
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류='1'"
        strSQL = strSQL & " AND 거래일자=" & 당기시작일
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '전기 이월 거래내역 생성
        '--------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 거래처코드"
        strSQL = strSQL & ",매입금액, 매출금액"
        strSQL = strSQL & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        strSQL = strSQL & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"

        ' Each balance is netted onto one side. Payables go into 외상매입대변 as 대변 − 차변, receivables
        ' into 외상매출차변 as 차변 − 대변, and card receivables into 카드외상매출차변. For example, 외상매입대변 700 and
        ' 외상매입차변 400 carry as 외상매입대변 300 and 외상매입차변 0. 매입금액 and 매출금액 start at 0.
        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기시작일
        strSQL = strSQL & ",'" & "1" & "', 0, 거래처코드"
        strSQL = strSQL & ",0 , 0"
        strSQL = strSQL & ",0 , 외상매입대변-외상매입차변, 외상매출차변-외상매출대변, 0"
        strSQL = strSQL & ",카드외상매출차변-카드외상매출대변, 0, 'N'"
        '-이월거래내역은 해당 회계연도 거래월부터 조회대상유지 필요 - Begin
        If b기준일자사용 = True Then
            strSQL = strSQL & " FROM ("
            strSQL = strSQL & " SELECT 거래처코드, SUM(외상매입차변) AS 외상매입차변, SUM(외상매입대변) AS 외상매입대변"
            strSQL = strSQL & "    , SUM(외상매출차변) AS 외상매출차변, SUM(외상매출대변) AS 외상매출대변"
            strSQL = strSQL & "    , SUM(카드외상매출차변) AS 카드외상매출차변, SUM(카드외상매출대변) AS 카드외상매출대변"
            strSQL = strSQL & " FROM " & m_원본DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & " (자료종류='1'"
            strSQL = strSQL & "    AND 거래일자=" & 전기시작일       '거래개시월을 전기시작월로 변경
            strSQL = strSQL & " )"
            strSQL = strSQL & " OR (자료종류='3'"
            strSQL = strSQL & "        AND 거래일자 >=" & 전기시작일       '거래개시월을 전기시작월로 변경
            strSQL = strSQL & "        AND 거래일자 <=" & 전기종료일
            strSQL = strSQL & " )"
            strSQL = strSQL & " GROUP BY 거래처코드"
            strSQL = strSQL & " ) A"
        Else
            ' Copies the source's year-end rows (자료종류 '4' on 전기종료일) that have at least one nonzero
            ' column.
            strSQL = strSQL & " FROM " & m_원본DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & "     자료종류='4'"
            strSQL = strSQL & " AND 거래일자=" & 전기종료일
            strSQL = strSQL & " AND (외상매입차변 <> 0 OR 외상매입대변 <> 0 OR 외상매출차변 <> 0 OR 외상매출대변 <> 0"
            strSQL = strSQL & "        OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
            '-이월거래내역은 해당 회계연도 거래월부터 조회대상유지 필요 - End
        End If

        ' The closing parenthesis pairs with "(SELECT " in both branches.
        strSQL = strSQL & ")"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '기존의 이월 마감거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        ' The target's year-end rows are deleted and rebuilt because they must now include the
        ' opening rows just inserted.
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류='4'"
        strSQL = strSQL & " AND 거래일자=" & 당기종료일
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '이월 마감거래내역 생성
        '--------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 거래처코드"
        strSQL = strSQL & ",매입금액, 매출금액"
        strSQL = strSQL & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        strSQL = strSQL & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"

        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기종료일
        strSQL = strSQL & ",'" & "4" & "', 0, 거래처코드"
        strSQL = strSQL & ", 0, 0"
        ' Sums each 거래처's target-year rows with 자료종류 up to '1', meaning its opening row and its
        ' regular rows. For example, an opening 외상매출차변 of 300 plus sales 차변 of 500 and receipts 대변
        ' of 200 give a year-end 외상매출차변 of 300 + 500 − 200 = 600.
        strSQL = strSQL & ", 0, SUM(외상매입대변-외상매입차변), SUM(외상매출차변-외상매출대변), 0"
        strSQL = strSQL & ", SUM(카드외상매출차변-카드외상매출대변), 0, 'N'"
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류<='1'"
        strSQL = strSQL & " AND 거래일자>=" & 당기시작일
        strSQL = strSQL & " AND 거래일자<=" & 당기종료일
        ' Rows whose six receivable and payable columns are all zero are skipped. A 거래처 with only
        ' such rows gets no year-end row.
        strSQL = strSQL & " AND (외상매입차변 <> 0 OR 외상매입대변 <> 0 OR 외상매출차변 <> 0 OR 외상매출대변 <> 0"
        strSQL = strSQL & "        OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
        strSQL = strSQL & " AND 폐기여부='N'"
        strSQL = strSQL & " GROUP BY 거래처코드"
        strSQL = strSQL & ")"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Rebuilds only the target's year-end 거래처 rows (자료종류 '4' on 당기종료일) from all target-year rows,
    ''' so it can run again after another step changes the opening rows. do카드잔액 calls it after
    ''' writing card receivables. It has no nonzero filter, so every 거래처 with a non-discarded row up
    ''' to 자료종류 '1' in the target year gets a year-end row.
    ''' </summary>
    Private Sub do거래처차기현외상잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 연말재고기준일 As String
        Dim 당기시작일 As String
        Dim 당기종료일 As String
        Dim strSQL As String
        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        연말재고기준일 = DatabaseManager.DATE_QT & 당기연도.ToShortDateString & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        당기종료일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "차기 현외상잔액 갱신 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If

        '--------------------------------------------------------
        '기존의 이월 마감거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류='4'"
        strSQL = strSQL & " AND 거래일자=" & 당기종료일
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '이월 마감거래내역 생성
        '--------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 거래처코드"
        strSQL = strSQL & ",매입금액, 매출금액"
        strSQL = strSQL & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        strSQL = strSQL & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"

        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기종료일
        strSQL = strSQL & ",'" & "4" & "', 0, 거래처코드"
        strSQL = strSQL & ", 0, 0"
        strSQL = strSQL & ", 0, SUM(외상매입대변-외상매입차변), SUM(외상매출차변-외상매출대변), 0"
        strSQL = strSQL & ", SUM(카드외상매출차변-카드외상매출대변), 0, 'N'"
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류<='1'"
        strSQL = strSQL & " AND 거래일자>=" & 당기시작일
        strSQL = strSQL & " AND 거래일자<=" & 당기종료일
        strSQL = strSQL & " AND 폐기여부='N'"
        strSQL = strSQL & " GROUP BY 거래처코드"
        strSQL = strSQL & ")"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

    End Sub

    '---------------------------------------------------------------------
    Private Sub do거래처외상잔액_OLD_2009_01_02()

        ' Runs the same deletes and inserts as do거래처외상잔액, in the same order, but takes no status
        ' bar. It also has no nonzero filters, either on the source year-end rows or on the
        ' rebuilt target year-end rows.
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 연말재고기준일 As String
        Dim 당기시작일 As String
        Dim 당기종료일 As String

        Dim strSQL As String

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        연말재고기준일 = DatabaseManager.DATE_QT & 당기연도.ToShortDateString & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        당기종료일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT

        '--------------------------------------------------------------------------
        ' 외상잔액 이월
        '--------------------------------------------------------------------------

        '--------------------------------------------------------
        '기존의 이월거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류='1'"
        strSQL = strSQL & " AND 거래일자=" & 당기시작일
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '전기 이월 거래내역 생성
        '--------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 거래처코드"
        strSQL = strSQL & ",매입금액, 매출금액"
        strSQL = strSQL & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        strSQL = strSQL & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"

        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기시작일
        strSQL = strSQL & ",'" & "1" & "', 0, 거래처코드"
        strSQL = strSQL & ",0 , 0"
        strSQL = strSQL & ",0 , 외상매입대변-외상매입차변, 외상매출차변-외상매출대변, 0"
        strSQL = strSQL & ",카드외상매출차변-카드외상매출대변, 0, 'N'"
        '-이월거래내역은 해당 회계연도 거래월부터 조회대상유지 필요 - Begin
        If b기준일자사용 = True Then
            strSQL = strSQL & " FROM ("
            strSQL = strSQL & " SELECT 거래처코드, SUM(외상매입차변) AS 외상매입차변, SUM(외상매입대변) AS 외상매입대변"
            strSQL = strSQL & "    , SUM(외상매출차변) AS 외상매출차변, SUM(외상매출대변) AS 외상매출대변"
            strSQL = strSQL & "    , SUM(카드외상매출차변) AS 카드외상매출차변, SUM(카드외상매출대변) AS 카드외상매출대변"
            strSQL = strSQL & " FROM " & m_원본DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & " (자료종류='1'"
            strSQL = strSQL & "    AND 거래일자=" & 전기시작일       '거래개시월을 전기시작월로 변경
            strSQL = strSQL & " )"
            strSQL = strSQL & " OR (자료종류='3'"
            strSQL = strSQL & "        AND 거래일자 >=" & 전기시작일       '거래개시월을 전기시작월로 변경
            strSQL = strSQL & "        AND 거래일자 <=" & 전기종료일
            strSQL = strSQL & " )"
        Else
            strSQL = strSQL & " FROM " & m_원본DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & "     자료종류='4'"
            ' Every source year-end row dated 전기종료일 is copied, including rows that are all zero.
            strSQL = strSQL & " AND 거래일자=" & 전기종료일
        End If

        strSQL = strSQL & ")"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '기존의 이월 마감거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류='4'"
        strSQL = strSQL & " AND 거래일자=" & 당기종료일
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        '--------------------------------------------------------
        '이월 마감거래내역 생성
        '--------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 거래처코드"
        strSQL = strSQL & ",매입금액, 매출금액"
        strSQL = strSQL & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        strSQL = strSQL & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"

        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기종료일
        strSQL = strSQL & ",'" & "4" & "', 0, 거래처코드"
        strSQL = strSQL & ", 0, 0"
        strSQL = strSQL & ", 0, SUM(외상매입대변-외상매입차변), SUM(외상매출차변-외상매출대변), 0"
        strSQL = strSQL & ", SUM(카드외상매출차변-카드외상매출대변), 0, 'N'"
        strSQL = strSQL & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "     자료종류<='1'"
        strSQL = strSQL & " AND 거래일자>=" & 당기시작일
        strSQL = strSQL & " AND 거래일자<=" & 당기종료일
        strSQL = strSQL & " AND 폐기여부='N'"
        strSQL = strSQL & " GROUP BY 거래처코드"
        strSQL = strSQL & ")"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Carries bank balances in three parts. First, one opening row per 계좌번호 in the target 계좌내역
    ''' holds the source year's net. Next, those rows are totalled per account code into 계정일계, and
    ''' finally per account code and 거래처 into 계정원장. The account code comes from the source's 은행계좌 →
    ''' 예금종류 → 계정과목 chain. Existing ledger rows are updated in place instead of being deleted first.
    ''' </summary>
    Private Sub do계좌잔액(Optional ByRef sb1 As StatusBar = Nothing)
        ' Only the source-year bounds and the target opening date are needed here, built as in
        ' do상품재고.
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 당기시작일 As String
        Dim strSQL As String
        Dim row계정코드 As DataRow
        Dim ds전표 As DataSet

        Dim str계정코드 As String
        Dim str거래처코드 As String
        Dim i As Integer
        Dim b신규추가 As Boolean

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        '--------------------------------------------------------------------------
        ' 은행잔액 이월
        '--------------------------------------------------------------------------

        '계좌잔액이 은행잔액 이월을 대체한다..
        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "은행계좌 잔액 이월 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If

        '--------------------------------------------------------
        '기존의 이월거래내역은 삭제
        '--------------------------------------------------------
        strSQL = "DELETE "
        ' Removes the target's opening account rows so a repeated run replaces them.
        strSQL = strSQL & " FROM " & m_대상DB & cls은행계좌내역.TBLNAME_계좌내역
        strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
        strSQL = strSQL & " AND 자료종류='" & "1" & "'"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        strSQL = "INSERT INTO " & m_대상DB & cls은행계좌내역.TBLNAME_계좌내역
        strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 계좌번호,"
        strSQL = strSQL & "적요, 입금액, 출금액, 폐기여부)"

        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기시작일
        strSQL = strSQL & ",'" & "1" & "', 0, 계좌번호,"

        ' The net SUM(입금액 − 출금액) goes into 입금액 and 출금액 is 0. For example, deposits of 5000 and
        ' withdrawals of 3200 carry as 입금액 1800, and an overdrawn account carries a negative 입금액.
        strSQL = strSQL & "'전기이월', SUM(입금액-출금액), 0, 'N'"
        strSQL = strSQL & " FROM " & m_원본DB & cls은행계좌내역.TBLNAME_계좌내역
        strSQL = strSQL & " WHERE 거래일자 >=" & 전기시작일
        strSQL = strSQL & " AND 거래일자 <=" & 전기종료일
        ' Codes up to '1' include the source's own opening rows, so the carry builds on the
        ' previous year's.
        strSQL = strSQL & " AND 자료종류 <='" & "1" & "'"
        strSQL = strSQL & " AND 폐기여부='N'"
        strSQL = strSQL & " GROUP BY 계좌번호"
        strSQL = strSQL & ")"

        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()


        '--------------------------------------------------------------
        '은행계좌잔액을 계정일계 및 계정원장에 기초잔액으로 대체하자..
        '--------------------------------------------------------------
        Dim str차대변구분 As String
        Dim d총입금액 As Double
        Dim d총출금액 As Double
        Dim d총잔액 As Double
        Dim adt2 As OdbcDataAdapter
        Dim b추가여부 As Boolean

        ' A separate adapter and DataSet are used, leaving the shared adt and dtb untouched.
        adt2 = New OdbcDataAdapter()
        ds전표 = New DataSet()
        b추가여부 = False


        ' Totals the carried rows per account code. The INNER JOIN keeps only accounts registered
        ' in the source 은행계좌, and the LEFT JOINs leave 계정코드 NULL when the deposit type or the
        ' account is missing.
        strSQL = "SELECT 종류.계정코드, SUM(내역.입금액) AS 입금액합계, SUM(내역.출금액) AS 출금액합계, 계정.차대변구분"
        strSQL = strSQL & " FROM " & m_대상DB & cls은행계좌내역.TBLNAME_계좌내역 & " 내역"
        strSQL = strSQL & " INNER JOIN " & m_원본DB & cls은행계좌.TBLNAME_은행계좌 & " 계좌 ON 내역.계좌번호=계좌.계좌번호"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 종류.계정코드=계정.계정코드"
        strSQL = strSQL & " WHERE 내역.거래일자=" & 당기시작일
        strSQL = strSQL & " AND 내역.자료종류='" & "1" & "'"
        strSQL = strSQL & " AND 내역.폐기여부='N'"
        strSQL = strSQL & " GROUP BY 종류.계정코드, 계정.차대변구분"

        cmd.CommandText = strSQL
        adt2.SelectCommand = cmd
        ds전표.Clear()
        adt2.Fill(ds전표, "1")
        d총입금액 = 0
        d총출금액 = 0
        d총잔액 = 0
        For i = 0 To ds전표.Tables("1").Rows.Count - 1
            row계정코드 = ds전표.Tables("1").Rows(i)
            str계정코드 = Trim(cls공통.checknull(row계정코드("계정코드"), "S"))

            ' Rows without an account code are skipped, so unmapped accounts reach no ledger.
            If str계정코드 <> "" Then
                d총입금액 = CDbl(cls공통.checknull(row계정코드("입금액합계"), "D"))
                d총출금액 = CDbl(cls공통.checknull(row계정코드("출금액합계"), "D"))


                str차대변구분 = Trim(cls공통.checknull(row계정코드("차대변구분"), "S"))
                ' A debit-side account ('차') gets 잔액 = 입금 − 출금, and anything else gets 출금 − 입금.
                ' With 입금 1800 and 출금 0, that is 1800 or −1800.
                If str차대변구분 = "차" Then
                    d총잔액 = d총입금액 - d총출금액
                Else
                    d총잔액 = d총출금액 - d총입금액
                End If

                ' Updates the 계정일계 opening row when one already exists for the code, and inserts
                ' otherwise. The reader is closed in both branches before cmd is reused.
                cmd.CommandText = "select * from " & m_대상DB & cls계정일계.TBLNAME_계정일계 & " where 계정코드='" & str계정코드 & "' and 거래일자=" & 당기시작일 & " and 자료종류='" & "1" & "'"
                rd = cmd.ExecuteReader
                If rd.HasRows Then
                    rd.Close()
                    cmd.CommandText = "update " & m_대상DB & cls계정일계.TBLNAME_계정일계 & " set 차변금액=" & d총입금액 & ", 대변금액=" & d총출금액 & ",잔액=" & d총잔액 & " where 계정코드='" & str계정코드 & "' and 거래일자=" & 당기시작일 & " and 자료종류='" & "1" & "'"
                Else
                    rd.Close()
                    cmd.CommandText = "insert into " & m_대상DB & cls계정일계.TBLNAME_계정일계 & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" _
                    & " values (" _
                    & "'" & str계정코드 & "'" _
                    & ", " & 당기시작일 _
                    & ", '" & "1" & "'" _
                    & ", " & d총입금액 _
                    & ", " & d총출금액 _
                    & ", " & d총잔액 _
                    & ")"
                End If
                cmd.ExecuteNonQuery()
            End If
        Next
        '--------------------------------------------------------------
        '계좌 기초잔액을 계정코드별로 그룹화하여 계정원장 반영
        '--------------------------------------------------------------
        strSQL = "SELECT 종류.계정코드, 내역.거래처코드, SUM(내역.입금액) AS 입금액합계, SUM(내역.출금액) AS 출금액합계"
        strSQL = strSQL & " FROM " & m_대상DB & cls은행계좌내역.TBLNAME_계좌내역 & " 내역"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls은행계좌.TBLNAME_은행계좌 & " 계좌 ON 내역.계좌번호=계좌.계좌번호"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류"
        strSQL = strSQL & " WHERE 내역.거래일자=" & 당기시작일
        strSQL = strSQL & " AND 내역.자료종류='" & "1" & "'"
        strSQL = strSQL & " AND 내역.폐기여부='N'"
        strSQL = strSQL & " GROUP BY 종류.계정코드, 내역.거래처코드"

        cmd.CommandText = strSQL
        adt2.SelectCommand = cmd
        ds전표.Clear()
        adt2.Fill(ds전표, "1")

        d총입금액 = 0
        d총출금액 = 0
        d총잔액 = 0

        For i = 0 To ds전표.Tables("1").Rows.Count - 1
            row계정코드 = ds전표.Tables("1").Rows(i)
            str계정코드 = Trim(cls공통.checknull(row계정코드("계정코드"), "S"))
            str거래처코드 = Trim(cls공통.checknull(row계정코드("거래처코드"), "S"))
            If str계정코드 <> "" Then

                '--------------------------------------------------------------------
                '해당계정을 처리한다..
                d총입금액 = CDbl(cls공통.checknull(row계정코드("입금액합계"), "D"))
                d총출금액 = CDbl(cls공통.checknull(row계정코드("출금액합계"), "D"))


                ' Looks for an existing non-discarded opening row for the same 거래처 and account. If
                ' one is found, its amounts are overwritten, not added to.
                strSQL = "SELECT 계정코드 FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " 원장" _
                & " WHERE 원장.거래일자=" & 당기시작일 _
                & " AND 원장.자료종류='" & "1" & "'" _
                & " AND 원장.거래처코드='" & str거래처코드 & "'" _
                & " AND 원장.계정코드='" & str계정코드 & "'" _
                & " AND 원장.폐기여부='N'"

                cmd.CommandText = strSQL
                rd = cmd.ExecuteReader
                b신규추가 = True        '계정과목하 존재하지 않으므로 신규추가

                If rd.HasRows Then
                    '계정과목하에 거래처가 존재하면
                    b신규추가 = False
                End If
                rd.Close()

                If b신규추가 = True Then
                    '계정원장이 없으면 추가

                    strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & " (거래일자, 자료종류, 전표번호, 거래처코드, 계정코드, 적요, 차변금액, 대변금액, 폐기여부)"
                    strSQL = strSQL & " VALUES ("
                    strSQL = strSQL & 당기시작일
                    strSQL = strSQL & ",'" & "1" & "',0,'" & str거래처코드 & "'"
                    strSQL = strSQL & ",'" & str계정코드 & "'"
                    ' The fixed 적요 marks these rows as filled from account opening balances, in
                    ' both the INSERT and the UPDATE.
                    strSQL = strSQL & ",'기초잔액: 계좌 기초잔액에서 집계 대입'"
                    strSQL = strSQL & "," & d총입금액
                    strSQL = strSQL & "," & d총출금액
                    strSQL = strSQL & ",'N'"
                    strSQL = strSQL & ")"
                Else
                    strSQL = "UPDATE " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & " SET "
                    strSQL = strSQL & " 적요='기초잔액: 계좌 기초잔액에서 집계 대입'"
                    strSQL = strSQL & ", 차변금액=" & d총입금액
                    strSQL = strSQL & ", 대변금액=" & d총출금액
                    strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
                    strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                    strSQL = strSQL & " AND 거래처코드='" & str거래처코드 & "'"
                    strSQL = strSQL & " AND 계정코드='" & str계정코드 & "'"
                    strSQL = strSQL & " AND 폐기여부='N'"
                End If

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

            End If

        Next
    End Sub

    ''' <summary>
    ''' Carries card balances. Open sale-card (판매) items are copied one by one, and purchase-card
    ''' (구매) amounts are netted per card and grouping. Each 거래처's sale-card total becomes its
    ''' 카드외상매출차변 opening amount. The step then rebuilds the year-end 거래처 rows, rewrites the 외상매출금
    ''' opening rows of 계정원장 per 거래처, and rebuilds that account's 계정일계 opening total.
    ''' </summary>
    Private Sub do카드잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 당기시작일 As String
        Dim 당기종료일 As String
        Dim strSQL As String = Nothing

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        당기종료일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        '--------------------------------------------------------------------------
        ' 카드매출잔액 이월
        '--------------------------------------------------------------------------
        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "카드매출잔액 이월 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If

        '--------------------------------------------------------------------------
        ' 카드매출잔액
        '--------------------------------------------------------------------------
        Try
            ' Removes the target's opening card rows, sale and purchase alike, before both inserts
            ' below.
            strSQL = "DELETE "
            strSQL = strSQL & " FROM " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"

            strSQL = strSQL & "(SELECT "
            strSQL = strSQL & 당기시작일
            ' Sale-card items keep their 전표번호 and 거래금액. 카드수수료 is reset to 0 and 입출금여부 to 'N', so
            ' every carried item shows as unsettled in the target year.
            strSQL = strSQL & ",'" & "1" & "', 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분,카드번호,카드거래종류,'" & "전기이월" & "', 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 0, 'N', 'N'"
            strSQL = strSQL & " FROM " & m_원본DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 >=" & 전기시작일
            strSQL = strSQL & " AND 거래일자 <=" & 전기종료일
            ' Only 자료종류 '0' rows of the source year are taken, so the source's own opening card
            ' rows are not copied again.
            strSQL = strSQL & " AND 자료종류 ='0'"
            strSQL = strSQL & " AND 카드구분 ='" & cls카드구분.판매 & "'"
            ' An item counts as open if it was never settled, or if it was settled by a voucher
            ' dated on or after 당기시작일 (입출금여부 'Y', 관련일자 ≥ 당기시작일, nonzero 관련전표번호).
            strSQL = strSQL & " AND (입출금여부='N'"
            strSQL = strSQL & "       OR (입출금여부='Y' AND 관련일자 >= " & 당기시작일 & " AND 관련전표번호 <> 0 )"
            strSQL = strSQL & " )"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"

            strSQL = strSQL & "(SELECT "
            strSQL = strSQL & 당기시작일
            strSQL = strSQL & ",'" & "1" & "', MAX(전표번호), 전표종류, 거래처코드,"
            ' Purchase-card rows are netted per grouping. For example, two rows with 거래금액 500 and
            ' 200 and 입출금액 200 and 0 carry as 거래금액 (500−200)+(200−0) = 500, with 입출금액 0 and the
            ' highest 전표번호. No 자료종류 filter applies here.
            strSQL = strSQL & "카드구분,카드번호,카드거래종류,'" & "전기이월" & "', SUM(거래금액-입출금액), 0"
            strSQL = strSQL & ", 카드수수료율, 0, 'N', 'N'"
            strSQL = strSQL & " FROM " & m_원본DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 >=" & 전기시작일
            strSQL = strSQL & " AND 거래일자 <=" & 전기종료일
            strSQL = strSQL & " AND 카드구분='" & cls카드구분.구매 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & " GROUP BY 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 카드수수료율"
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            Dim adt1 As OdbcDataAdapter
            adt1 = New OdbcDataAdapter()
            Dim ds전표 As DataSet
            ds전표 = New DataSet()
            Dim row전표 As DataRow
            Dim i As Integer, i전체거래처 As Integer

            ' Card amounts on the target's opening 거래처 rows are zeroed first. 거래처 without open
            ' sale-card items then end with no card balance, and the loop below sets the others.
            strSQL = "UPDATE " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " SET 카드외상매출차변=0"
            strSQL = strSQL & ",카드외상매출대변=0"
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & "     자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 거래일자=" & 당기시작일
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '원천자료에서 거래처코드별로 카드외상판매금액을 집계하여 거래처원장에 카드외상금액 가산

            strSQL = " SELECT 거래처코드, SUM(거래금액) AS 거래금액합계"
            strSQL = strSQL & " FROM " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 =" & 당기시작일
            strSQL = strSQL & " AND 자료종류 = '1'"
            strSQL = strSQL & " AND 카드구분 ='" & cls카드구분.판매 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & " GROUP BY 거래처코드"

            cmd.CommandText = strSQL
            adt1.SelectCommand = cmd
            ds전표.Clear()
            adt1.Fill(ds전표, "1")
            i전체거래처 = ds전표.Tables("1").Rows.Count

            For i = 0 To i전체거래처 - 1
                row전표 = ds전표.Tables("1").Rows(i)
                strSQL = "SELECT 카드외상매출차변 FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장 & " WHERE "
                strSQL = strSQL & "     거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                strSQL = strSQL & " AND 거래일자=" & 당기시작일
                cmd.CommandText = strSQL
                adt1.SelectCommand = cmd
                ' Fill appends, so table "2" is cleared before each lookup. Otherwise Rows.Count
                ' would include rows found for earlier 거래처.
                If Not (ds전표.Tables("2") Is Nothing) Then ds전표.Tables("2").Clear()
                adt1.Fill(ds전표, "2")
                ' If the 거래처 already has an opening row, for example one written by do거래처외상잔액,
                ' only 카드외상매출차변 is set. Otherwise a new opening row is inserted with every other
                ' amount at 0.
                If ds전표.Tables("2").Rows.Count > 0 Then
                    strSQL = "UPDATE " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    strSQL = strSQL & " SET 카드외상매출차변=" & cls공통.checknull(row전표("거래금액합계"), "D")
                    strSQL = strSQL & " WHERE "
                    strSQL = strSQL & "     거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                    strSQL = strSQL & " AND 거래일자=" & 당기시작일
                Else
                    ' The insert lists neither 전표번호 nor 폐기여부, so those columns take their column
                    ' defaults or NULL.
                    strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    strSQL = strSQL & "(거래일자,자료종류,거래처코드,카드외상매출차변, 카드외상매출대변"
                    strSQL = strSQL & "   , 매입금액, 매출금액, 외상매입차변, 외상매입대변"
                    strSQL = strSQL & "   , 외상매출차변, 외상매출대변"
                    strSQL = strSQL & ")"
                    strSQL = strSQL & "VALUES("
                    strSQL = strSQL & 당기시작일
                    strSQL = strSQL & ",'" & "1" & "','" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & "," & cls공통.checknull(row전표("거래금액합계"), "D")
                    strSQL = strSQL & ", 0"
                    strSQL = strSQL & ", 0, 0, 0, 0"
                    strSQL = strSQL & ", 0, 0"
                    strSQL = strSQL & ")"
                End If
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Next
            '개별거래처의 카드외상잔액이 갱신되었다면, 계정별원장 외상매출금계정에 차기로 이월
            '--------------------------------------------------------
            '거래처별 외상매출 기초잔액을 계정원장 반영
            '--------------------------------------------------------
            do거래처차기현외상잔액(sb1)

            ' By this point do거래처차기현외상잔액 has rebuilt the year-end 거래처 rows to include the card
            ' amounts. A fresh DataSet drops tables "1" and "2" of the earlier queries.
            ds전표 = New DataSet()
            ' Every 외상매출금 opening row in 계정원장 is removed before being rewritten per 거래처.
            strSQL = "DELETE FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' For each 거래처, ordinary and card receivables are added side by side. For example,
            ' 외상매출차변 600 and 카드외상매출차변 150 give a 외상매출차변합계 of 750. HAVING leaves out 거래처 whose two
            ' totals are both zero.
            strSQL = "SELECT 거래처코드, SUM(외상매출차변+카드외상매출차변) AS 외상매출차변합계, SUM(외상매출대변+카드외상매출대변) AS 외상매출대변합계" _
            & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장 _
            & " WHERE " _
            & "     자료종류='" & "1" & "'" _
            & " AND 거래일자=" & 당기시작일 _
            & " GROUP BY 거래처코드" _
            & " HAVING SUM(외상매출차변+카드외상매출차변) <> 0 OR SUM(외상매출대변+카드외상매출대변) <> 0"
            cmd.CommandText = strSQL
            adt1.SelectCommand = cmd
            ds전표.Clear()
            adt1.Fill(ds전표, "1")
            i전체거래처 = ds전표.Tables("1").Rows.Count

            For i = 0 To i전체거래처 - 1
                row전표 = ds전표.Tables("1").Rows(i)
                strSQL = "SELECT 차변금액 FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" _
                & " AND 거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'" _
                & " AND 계정코드='" & cls계정코드.외상매출금 & "'" _
                & " AND 폐기여부='N'"
                cmd.CommandText = strSQL
                adt1.SelectCommand = cmd
                If Not (ds전표.Tables("2") Is Nothing) Then ds전표.Tables("2").Clear()

                adt1.Fill(ds전표, "2")
                ' Update or insert, keyed on date, 자료종류, 거래처 and the 외상매출금 code.
                If ds전표.Tables("2").Rows.Count > 0 Then
                    strSQL = "UPDATE " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & " SET 차변금액=" & cls공통.checknull(row전표("외상매출차변합계"), "D")
                    strSQL = strSQL & " , 대변금액=" & cls공통.checknull(row전표("외상매출대변합계"), "D")
                    strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
                    strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                    strSQL = strSQL & " AND 거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
                    strSQL = strSQL & " AND 폐기여부='N'"
                Else
                    strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & "(거래일자,자료종류,거래처코드,계정코드, 차변금액, 대변금액, 폐기여부)"
                    strSQL = strSQL & "VALUES("
                    strSQL = strSQL & 당기시작일
                    strSQL = strSQL & ",'" & "1" & "','" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & ",'" & cls계정코드.외상매출금 & "'"
                    strSQL = strSQL & "," & cls공통.checknull(row전표("외상매출차변합계"), "D") & "," & cls공통.checknull(row전표("외상매출대변합계"), "D") & ",'N')"
                End If
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

            Next

            ' The 외상매출금 daily total for the opening date is removed and recomputed from the
            ' per-거래처 ledger rows just written.
            strSQL = "DELETE "
            strSQL = strSQL & " FROM " & m_대상DB & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " WHERE 계정코드='" & cls계정코드.외상매출금 & "'"
            strSQL = strSQL & " AND 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
            strSQL = strSQL & " SELECT '" & cls계정코드.외상매출금 & "' as 계정코드, " & 당기시작일 & " as 거래일자,'" & "1" & "' as 자료종류"
            strSQL = strSQL & ", SUM(차변금액) AS 차변금액, SUM(대변금액) AS 대변금액, SUM(차변금액-대변금액) AS 잔액"

            strSQL = strSQL & " FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"

            ' Without GROUP BY, the aggregate returns one row even when no ledger rows match, so a
            ' row with NULL sums is inserted. On MySQL, a GROUP BY on account, date and type is
            ' added, and that case yields no row.
            If g_작업환경.isDB_MYSQL() = True Then
                strSQL = strSQL & " GROUP BY 계정코드,거래일자,자료종류"
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' strSQL is appended rather than cmd.CommandText, so the message shows the statement
            ' being built or run at the time of the failure.
            Throw New Exception(ex.ToString & vbCrLf & strSQL)
        End Try

    End Sub

    '1. 2008.01.31 처음부터 잘못 주석처리
    '2. 2008.12.30 카드거래종류조건 누락(N수정
    Private Sub do카드잔액_OLD_2008_12_30(Optional ByRef sb1 As StatusBar = Nothing)
        ' Runs the same card carry as do카드잔액 with two differences. The per-거래처 sale-card totals
        ' are read from the source 카드내역 at 당기시작일, and the year-end 거래처 rows are not rebuilt before
        ' the 외상매출금 ledger rows are written.
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 당기시작일 As String
        Dim strSQL As String = Nothing

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        '--------------------------------------------------------------------------
        ' 카드매출잔액 이월
        '--------------------------------------------------------------------------
        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "카드매출잔액 이월 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If

        '--------------------------------------------------------------------------
        ' 카드매출잔액
        '--------------------------------------------------------------------------
        Try
            strSQL = "DELETE "
            strSQL = strSQL & " FROM " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"

            strSQL = strSQL & "(SELECT "
            strSQL = strSQL & 당기시작일
            strSQL = strSQL & ",'" & "1" & "', 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분,카드번호,카드거래종류,'" & "전기이월" & "', 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 0, 'N', 'N'"
            strSQL = strSQL & " FROM " & m_원본DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 >=" & 전기시작일
            strSQL = strSQL & " AND 거래일자 <=" & 전기종료일
            strSQL = strSQL & " AND 카드구분 ='" & cls카드구분.판매 & "'"
            strSQL = strSQL & " AND 자료종류 ='0'"
            strSQL = strSQL & " AND (입출금여부='N'"
            strSQL = strSQL & "       OR (입출금여부='Y' AND 관련일자 >= " & 당기시작일 & " AND 관련전표번호 <> 0 )"
            strSQL = strSQL & " )"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            strSQL = strSQL & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"

            strSQL = strSQL & "(SELECT "
            strSQL = strSQL & 당기시작일
            strSQL = strSQL & ",'" & "1" & "', MAX(전표번호), 전표종류, 거래처코드,"
            strSQL = strSQL & "카드구분,카드번호,카드거래종류,'" & "전기이월" & "', SUM(거래금액-입출금액), 0"
            strSQL = strSQL & ", 카드수수료율, 0, 'N', 'N'"
            strSQL = strSQL & " FROM " & m_원본DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 >=" & 전기시작일
            strSQL = strSQL & " AND 거래일자 <=" & 전기종료일
            strSQL = strSQL & " AND 카드구분='" & cls카드구분.구매 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & " GROUP BY 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 카드수수료율"
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            Dim adt1 As OdbcDataAdapter
            adt1 = New OdbcDataAdapter()
            Dim ds전표 As DataSet
            ds전표 = New DataSet()
            Dim row전표 As DataRow
            Dim i As Integer, i전체거래처 As Integer

            strSQL = "UPDATE " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " SET 카드외상매출차변=0"
            strSQL = strSQL & ",카드외상매출대변=0"
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & "     자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 거래일자=" & 당기시작일
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            '원천자료에서 거래처코드별로 카드외상판매금액을 집계하여 거래처원장에 카드외상금액 가산
            strSQL = " SELECT 거래처코드, SUM(거래금액) AS 거래금액합계"
            ' The 카드내역 read here is the source's, at the target opening date.
            strSQL = strSQL & " FROM " & m_원본DB & cls카드내역.TBLNAME_카드내역
            strSQL = strSQL & " WHERE 거래일자 =" & 당기시작일
            strSQL = strSQL & " AND 자료종류 = '1'"
            strSQL = strSQL & " AND 카드구분 = '" & cls카드구분.판매 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            strSQL = strSQL & " GROUP BY 거래처코드"

            cmd.CommandText = strSQL
            adt1.SelectCommand = cmd
            ds전표.Clear()
            adt1.Fill(ds전표, "1")
            i전체거래처 = ds전표.Tables("1").Rows.Count

            For i = 0 To i전체거래처 - 1
                row전표 = ds전표.Tables("1").Rows(i)
                strSQL = "SELECT 카드외상매출차변 FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장 & " WHERE "
                strSQL = strSQL & "     거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                strSQL = strSQL & " AND 거래일자=" & 당기시작일
                cmd.CommandText = strSQL
                adt1.SelectCommand = cmd
                If Not (ds전표.Tables("2") Is Nothing) Then ds전표.Tables("2").Clear()
                adt1.Fill(ds전표, "2")
                If ds전표.Tables("2").Rows.Count > 0 Then
                    strSQL = "UPDATE " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    strSQL = strSQL & " SET 카드외상매출차변=" & cls공통.checknull(row전표("거래금액합계"), "D")
                    strSQL = strSQL & " WHERE "
                    strSQL = strSQL & "     거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                    strSQL = strSQL & " AND 거래일자=" & 당기시작일
                Else
                    strSQL = "INSERT INTO " & m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    strSQL = strSQL & "(거래일자,자료종류,거래처코드,카드외상매출차변, 카드외상매출대변"
                    strSQL = strSQL & "   , 매입금액, 매출금액, 외상매입차변, 외상매입대변"
                    strSQL = strSQL & "   , 외상매출차변, 외상매출대변"
                    strSQL = strSQL & ")"
                    strSQL = strSQL & "VALUES("
                    strSQL = strSQL & 당기시작일
                    strSQL = strSQL & ",'" & "1" & "','" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & "," & cls공통.checknull(row전표("거래금액합계"), "D")
                    strSQL = strSQL & ", 0"
                    strSQL = strSQL & ", 0, 0, 0, 0"
                    strSQL = strSQL & ", 0, 0"
                    strSQL = strSQL & ")"
                End If
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Next
            '개별거래처의 카드외상잔액이 갱신되었다면, 계정별원장 외상매출금계정에 차기로 이월
            '--------------------------------------------------------
            '거래처별 외상매출 기초잔액을 계정원장 반영
            '--------------------------------------------------------
            ds전표 = New DataSet()
            strSQL = "DELETE FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "SELECT 거래처코드, SUM(외상매출차변+카드외상매출차변) AS 외상매출차변합계, SUM(외상매출대변+카드외상매출대변) AS 외상매출대변합계" _
            & " FROM " & m_대상DB & cls거래처원장.TBLNAME_거래처원장 _
            & " WHERE " _
            & "     자료종류='" & "1" & "'" _
            & " AND 거래일자=" & 당기시작일 _
            & " GROUP BY 거래처코드" _
            & " HAVING SUM(외상매출차변+카드외상매출차변) <> 0 OR SUM(외상매출대변+카드외상매출대변) <> 0"
            cmd.CommandText = strSQL
            adt1.SelectCommand = cmd
            ds전표.Clear()
            adt1.Fill(ds전표, "1")
            i전체거래처 = ds전표.Tables("1").Rows.Count

            For i = 0 To i전체거래처 - 1
                row전표 = ds전표.Tables("1").Rows(i)
                strSQL = "SELECT 차변금액 FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & 당기시작일 & " AND 자료종류='" & "1" & "'" _
                & " AND 거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'" _
                & " AND 계정코드='" & cls계정코드.외상매출금 & "'" _
                & " AND 폐기여부='N'"
                cmd.CommandText = strSQL
                adt1.SelectCommand = cmd
                If Not (ds전표.Tables("2") Is Nothing) Then ds전표.Tables("2").Clear()

                adt1.Fill(ds전표, "2")
                If ds전표.Tables("2").Rows.Count > 0 Then
                    strSQL = "UPDATE " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & " SET 차변금액=" & cls공통.checknull(row전표("외상매출차변합계"), "D")
                    strSQL = strSQL & " , 대변금액=" & cls공통.checknull(row전표("외상매출대변합계"), "D")
                    strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
                    strSQL = strSQL & " AND 자료종류='" & "1" & "'"
                    strSQL = strSQL & " AND 거래처코드='" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
                    strSQL = strSQL & " AND 폐기여부='N'"
                Else
                    strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
                    strSQL = strSQL & "(거래일자,자료종류,거래처코드,계정코드, 차변금액, 대변금액, 폐기여부)"
                    strSQL = strSQL & "VALUES("
                    strSQL = strSQL & 당기시작일
                    strSQL = strSQL & ",'" & "1" & "','" & cls공통.checknull(row전표("거래처코드"), "S") & "'"
                    strSQL = strSQL & ",'" & cls계정코드.외상매출금 & "'"
                    strSQL = strSQL & "," & cls공통.checknull(row전표("외상매출차변합계"), "D") & "," & cls공통.checknull(row전표("외상매출대변합계"), "D") & ",'N')"
                End If
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

            Next

            strSQL = "DELETE "
            strSQL = strSQL & " FROM " & m_대상DB & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " WHERE 계정코드='" & cls계정코드.외상매출금 & "'"
            strSQL = strSQL & " AND 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 폐기여부='N'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "INSERT INTO " & m_대상DB & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
            strSQL = strSQL & " SELECT '" & cls계정코드.외상매출금 & "' as 계정코드, " & 당기시작일 & " as 거래일자,'" & "1" & "' as 자료종류"
            strSQL = strSQL & ", SUM(차변금액) AS 차변금액, SUM(대변금액) AS 대변금액, SUM(차변금액-대변금액) AS 잔액"

            strSQL = strSQL & " FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
            strSQL = strSQL & " AND 자료종류='" & "1" & "'"
            strSQL = strSQL & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            strSQL = strSQL & " AND 폐기여부='N'"

            If g_작업환경.isDB_MYSQL() = True Then
                strSQL = strSQL & " GROUP BY 계정코드,거래일자,자료종류"
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw New Exception(ex.ToString & vbCrLf & strSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Deletes every opening row (자료종류 '1' on 당기시작일) of the target 계정원장, whatever its account. 차기이월
    ''' runs it only when all three account steps run, and before the inventory, bank and card
    ''' steps, so their opening rows survive.
    ''' </summary>
    Private Sub delete기초계정잔액()
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 당기시작일 As String
        Dim strSQL As String

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        '기존기초계정 삭제
        strSQL = "DELETE "
        strSQL = strSQL & " FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장
        strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
        strSQL = strSQL & " AND 자료종류='" & "1" & "'"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Carries the ledger balances of one top-level group, matching str식별자 ("자산", "부채" or "자본")
    ''' against 계정대분류.상위식별자. For 자산 and 부채, most accounts carry per 거래처, while the listed exceptions
    ''' and every 자본 account carry per account only. The group's 계정일계 opening totals are inserted
    ''' last. Nothing is deleted here, because delete기초계정잔액 clears the 계정원장 opening rows beforehand.
    ''' nResultCount is only set to 0.
    ''' </summary>
    Private Sub do계정잔액(ByVal str식별자 As String, ByRef nResultCount As Integer, Optional ByRef sb1 As StatusBar = Nothing)
        Dim strSQL As String
        Dim 전기시작일 As String
        Dim 전기종료일 As String
        Dim 당기시작일 As String

        전기시작일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        전기종료일 = DatabaseManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        '--------------------------------------------------------------------------
        ' 계정원장 및 계정일계 이월
        ' 아래의 SQL은 부채 및 자본계정에 해당하여 거래처별신규발생금액을 계정과목 단위로 집계
        '--------------------------------------------------------------------------
        nResultCount = 0
        ' Only DoEvents follows the text change here, with no Refresh. 차기이월 passes no status bar
        ' to this step.
        If Not (sb1 Is Nothing) Then
            sb1.Panels(0).Text = str식별자 & " 계정 이월 중..."
            System.Windows.Forms.Application.DoEvents()
        End If

        Select Case str식별자
            '계정코드별로 거래처별 잔액 발생한 경우 처리
            ' 계정코드,거래처코드별 금액존재하는 경우이므로
            ' 거래처코드에 초점을 맞춘다
        Case "자산", "부채"
            ' Per-(계정코드, 거래처코드) opening rows, marked with 적요 '전기이월'.
            strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & "(거래일자, 자료종류, 계정코드, 거래처코드"
            strSQL = strSQL & ",차변금액, 대변금액, 적요, 폐기여부)"

            strSQL = strSQL & "(SELECT "
            strSQL = strSQL & 당기시작일
            strSQL = strSQL & ",'" & "1" & "', 원장.계정코드, 원장.거래처코드"

            ' Each balance lands on the account's normal side. A '차' account carries 차변 − 대변 as
            ' 차변금액, and a '대' account carries 대변 − 차변 as 대변금액. For example, a '차' asset with an
            ' opening 1000 and year debits of 400 and credits of 300 carries 1000 + 400 − 300 =
            ' 1100 as 차변, with 대변 0.
            strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
            strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
            strSQL = strSQL & ",'" & "전기이월" & "', 'N'"
            strSQL = strSQL & " FROM " & m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
            strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
            strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
            strSQL = strSQL & " WHERE 원장.거래일자 >=" & 전기시작일
            strSQL = strSQL & " AND 원장.거래일자 <=" & 전기종료일
            ' Codes up to '1' include the source's opening rows, so each year's carry builds on
            ' the previous one.
            strSQL = strSQL & " AND 원장.자료종류 <='" & "1" & "'"
            strSQL = strSQL & " AND 원장.폐기여부='N'"
            ' This filter makes the LEFT JOINs act as inner joins. Rows whose account or 대분류 is
            ' not found have a NULL 상위식별자 and drop out.
            strSQL = strSQL & " AND 분류.상위식별자='" & str식별자 & "'"

            Select Case str식별자
                Case "자산"
                    ' These four 자산 exclusions are the conditions that the per-account query below
                    ' selects with the opposite tests, so those accounts carry without 거래처.
                    strSQL = strSQL & " AND 계정.그룹식별자코드 <> '1301'"
                    '--------------------------------------------------------
                    ' 상품은 매출채권={외상매출금-외상매입금}+받을어음-지급어음
                    ' 상품아래에 게정과목을 두어 사용 불가
                    ' 은행계좌를 분리하여 등록하는 경우 각 은행계좌별 독립as
                    '   예금계정을 두어 관리할 수 있어야 하음
                    '   이때 계정과목상위식별자='자산' and 계정대분류='재고자산'
                    '--------------------------------------------------------
                    strSQL = strSQL & " AND 분류.식별자 <> '재고자산'"
                    strSQL = strSQL & " AND 계정.계정대분류 <> '17'"
                    strSQL = strSQL & " AND 계정.계정대분류 <> '18'"
                Case "부채"
                    ' For 부채, accounts in the 예수금 group are kept out of the per-거래처 carry and
                    ' carried per account below.
                    strSQL = strSQL & " AND 계정.그룹식별자 <> '예수금'"
                    '세금예수금과 4대보험예정관련 잔액은 원천자료 재작성(PC변경 or 기초생성)시
                    '생성됨에 따라 이월거래를 생성시켜 같은 결과로 중첩집계되지 않도록 함
                    '세금예수금 관련 계정은 이월거래를 통해 업데이트 되나,
                    '이월전표에 의해 생성된 기초잔액은 회사등록정보의 세금계산일을 고려하여
                    '수정 업데이트 하여야한다.. --> 두가지 형태의 문제가 발생한다..
            End Select

            ' One row per account and 거래처. Rows with a NULL 거래처코드 form their own group.
            strSQL = strSQL & " GROUP BY 원장.계정코드, 원장.거래처코드"
            strSQL = strSQL & ")"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        End Select

        '-------------------------------------------------------------
        ' 계정원장 및 계정일계 이월
        ' 아래의 SQL은 거래처 정보가 존재하느 않는 경우(자본계정 및 부채계정의 일부계정) - 계정코드단위 집계 이루어지므로
        ' 거래처 이월은 계정코드별로 거래처별로 금액잔존하는 경우 처리
        '-------------------------------------------------------------
        strSQL = "INSERT INTO " & m_대상DB & cls계정원장.TBLNAME_계정원장
        strSQL = strSQL & "(거래일자, 자료종류, 계정코드"
        strSQL = strSQL & ",차변금액, 대변금액, 적요, 폐기여부)"
        strSQL = strSQL & "(SELECT "
        strSQL = strSQL & 당기시작일
        strSQL = strSQL & ",'" & "1" & "', 원장.계정코드"

        strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
        strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
        strSQL = strSQL & ",'" & "전기이월" & "', 'N'"
        strSQL = strSQL & " FROM " & m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
        strSQL = strSQL & " WHERE 원장.거래일자 >=" & 전기시작일
        strSQL = strSQL & " AND 원장.거래일자 <=" & 전기종료일
        strSQL = strSQL & " AND 원장.자료종류 <='" & "1" & "'"
        strSQL = strSQL & " AND 원장.폐기여부='N'"
        strSQL = strSQL & " AND 분류.상위식별자='" & str식별자 & "'"

        Select Case str식별자
            Case "자산"
                strSQL = strSQL & " AND (계정.그룹식별자코드 = '1301'"
                '--------------------------------------------------------
                '상품은 매출채권={외상매출금-외상매입금}+받을어음-지급어음
                '--------------------------------------------------------
                strSQL = strSQL & "    OR 분류.식별자 = '재고자산'"
                strSQL = strSQL & "    OR 계정.계정대분류 = '17'"      '계정과목(부채) 코드편성으로 경급
                strSQL = strSQL & "    OR 계정.계정대분류 = '18'"      '계정과목(부채) 코드편성으로 경급
                strSQL = strSQL & ")"
            Case "부채"
                strSQL = strSQL & " AND 계정.그룹식별자 = '예수금'"
        End Select

        strSQL = strSQL & " GROUP BY 원장.계정코드"
        strSQL = strSQL & ")"

        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        ' Inserts the group's 계정일계 opening totals from m_원본DB's 계정원장 rows dated 당기시작일 with 자료종류
        ' '1'. 잔액 is 차변 − 대변 for '차' accounts and 대변 − 차변 otherwise. When source and target are
        ' the same database, these are the rows just inserted. do기초잔액집계 later deletes and rebuilds
        ' all such totals.
        strSQL = "INSERT INTO " & m_대상DB & cls계정일계.TBLNAME_계정일계
        strSQL = strSQL & "(계정코드, 거래일자, 자료종류"
        strSQL = strSQL & ",차변금액, 대변금액, 잔액, 폐기여부)"
        strSQL = strSQL & "(SELECT 원장.계정코드, " & 당기시작일 & ",'" & "1" & "'"
        strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
        strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
        strSQL = strSQL & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액"
        strSQL = strSQL & " ELSE 원장.대변금액-원장.차변금액 END)"
        strSQL = strSQL & ",'N'"
        strSQL = strSQL & " FROM " & m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
        strSQL = strSQL & " WHERE 원장.거래일자 =" & 당기시작일
        strSQL = strSQL & " AND 원장.자료종류 ='1'"
        strSQL = strSQL & " AND 원장.폐기여부='N'"
        strSQL = strSQL & " AND 분류.상위식별자='" & str식별자 & "'"

        strSQL = strSQL & " GROUP BY 원장.계정코드"
        strSQL = strSQL & ")"

        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' The three wrappers fix the group name passed to do계정잔액. The returned count is discarded.
    ''' </summary>
    Private Sub do자산계정(Optional ByRef sb1 As StatusBar = Nothing)
        Dim n건수 As Integer

        Call do계정잔액("자산", n건수, sb1)
    End Sub

    Private Sub do부채계정(Optional ByRef sb1 As StatusBar = Nothing)
        Dim n건수 As Integer

        Call do계정잔액("부채", n건수, sb1)
    End Sub

    Private Sub do자본계정(Optional ByRef sb1 As StatusBar = Nothing)
        Dim n건수 As Integer

        Call do계정잔액("자본", n건수, sb1)
    End Sub

    ''' <summary>
    ''' Rebuilds every 계정일계 opening row of the target from its 계정원장 opening rows, one per account,
    ''' so the totals match whatever the earlier steps wrote, whichever boxes were checked. 잔액
    ''' follows the account's 차대변구분 in the source 계정과목. An account not found there falls to ELSE and
    ''' gets 대변 − 차변, so 차변 1100 and 대변 0 give 1100 for '차' and −1100 otherwise.
    ''' </summary>
    Private Sub do기초잔액집계(Optional ByRef sb1 As StatusBar = Nothing)
        Dim blnRet As Boolean = True
        Dim strSQL As String
        Dim 당기시작일 As String

        당기시작일 = DatabaseManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        '--------------------------------------------------------------------------
        ' 계정일계 집계
        ' 전기이월거래를 계정코드 단위로 집계
        '--------------------------------------------------------------------------

        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "차기 기초잔액 집계 중..."
            sb1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
        '기초잔액집계시 잔액이 존재하지 않는 경우 생성문제 해결

        '먼저해당 거래일자에 대한 계정일계 모두삭제후 전체 계정원장의 금액 재사오
        strSQL = "DELETE FROM " & m_대상DB & cls계정일계.TBLNAME_계정일계
        strSQL = strSQL & " WHERE 거래일자=" & 당기시작일
        strSQL = strSQL & " AND 자료종류='" & "1" & "'"

        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()

        strSQL = "INSERT INTO " & m_대상DB & cls계정일계.TBLNAME_계정일계
        strSQL = strSQL & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
        strSQL = strSQL & " SELECT 원장.계정코드, 원장.거래일자, 원장.자료종류"
        strSQL = strSQL & "   , SUM(원장.차변금액), SUM(원장.대변금액), SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액"
        strSQL = strSQL & "   ELSE 원장.대변금액 - 원장.차변금액 END), 'N', 'N'"
        strSQL = strSQL & " FROM " & m_대상DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        strSQL = strSQL & " LEFT JOIN " & m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        strSQL = strSQL & " WHERE 원장.거래일자=" & 당기시작일
        strSQL = strSQL & " AND 원장.자료종류='" & "1" & "'"
        strSQL = strSQL & " AND 원장.폐기여부='N'"
        strSQL = strSQL & " GROUP BY 원장.계정코드, 원장.거래일자, 원장.자료종류"

        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Checks permission for scrid, opens the transaction, binds cmd and clears the form's result
    ''' labels. It then runs the selected steps in order: accounts, stock, 거래처, bank, card. It
    ''' always rebuilds the 계정일계 opening totals and calls cls계정일계.기초잔액집계여부_설정 before committing. It
    ''' returns False without changes if g_canDoQuery refuses, otherwise the commit result, and on
    ''' any exception it rolls back and rethrows with the original text.
    ''' </summary>
    Public Function 차기이월(ByRef frmParent As CarryForwardForm _
                              , ByVal scrid As String _
                              , ByRef chk상품 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk거래처 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk계좌 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk카드 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk자산 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk부채 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , ByRef chk자본 As Infragistics.Win.UltraWinEditors.UltraCheckEditor _
                              , Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim blnRet As Boolean = True
        Dim b트랜잭션시작 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Return False

            ' All steps run after beginTrans, so the rollback in the Catch can undo steps that
            ' already ran.
            DatabaseManager.beginTrans()

            ' Records that a transaction is open, so the Catch knows whether to roll back.
            b트랜잭션시작 = True

            Call setcmd()
            ' Allows each statement up to 900 seconds.
            cmd.CommandTimeout = 900
            m_frmParent = frmParent
            With frmParent
                .lb거래처.Text = ""
                .lb계좌.Text = ""
                .lb부채.Text = ""
                .lb상품.Text = ""
                .lb자본.Text = ""
                .lb자산.Text = ""
                .lb카드.Text = ""
            End With

            ' The account carry runs only when all three boxes are checked. delete기초계정잔액 removes
            ' every account's opening rows, and only the three steps together write them again.
            If chk자산.Checked = True And chk부채.Checked = True And chk자본.Checked = True Then

                '기존기초계정 삭제 - 기초잔액 삭제
                Call delete기초계정잔액()

                Call do자산계정()
                System.Windows.Forms.Application.DoEvents()

                Call do부채계정()
                System.Windows.Forms.Application.DoEvents()


                Call do자본계정()
                System.Windows.Forms.Application.DoEvents()

            End If

            ' Stock runs after the account steps. Its 상품 ledger rows are therefore written after
            ' delete기초계정잔액 and are not removed by it.
            If chk상품.Checked = True Then
                Call do상품재고(sb1)
            End If

            System.Windows.Forms.Application.DoEvents()

            If chk거래처.Checked = True Then
                Call do거래처외상잔액(sb1)
            End If

            System.Windows.Forms.Application.DoEvents()

            '계정원장 재계산하기 이전에 선행 계좌잔액이 생성된후 처리가 되어야..
            If chk계좌.Checked = True Then
                Call do계좌잔액(sb1)
            End If

            System.Windows.Forms.Application.DoEvents()


            If chk카드.Checked = True Then
                Call do카드잔액(sb1)
            End If

            System.Windows.Forms.Application.DoEvents()

            '기초잔액의 계정금액 집계 - 계정대분류에 의한 집계
            '잔액조회 또는 재무재표 출력시->합산잔액설정시 사용
            Call do기초잔액집계()

            ' Runs after the unconditional do기초잔액집계, inside the same transaction and before the
            ' commit.
            Dim cls계정일계 As New cls계정일계(scrid)
            cls계정일계.기초잔액집계여부_설정()

            If b트랜잭션시작 = True Then
                ' The commit result becomes the return value. The flag is cleared so the code
                ' after the Try does not roll back a committed transaction.
                blnRet = DatabaseManager.commitTrans()
                b트랜잭션시작 = False
            End If
        Catch ex As Exception
            blnRet = False
            ' On failure cmd is released, the transaction is rolled back if it had started, and
            ' the exception is rethrown. The resetcmd after the Try is not reached on this path.
            Call resetcmd()

            If b트랜잭션시작 = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜잭션시작 = False

            Throw New Exception(ex.ToString)
        End Try

        If b트랜잭션시작 = True And blnRet = False Then Call DatabaseManager.rollbackTrans()

        ' Releases cmd on the normal path, after the commit.
        Call resetcmd()

        Return blnRet
    End Function


End Class
