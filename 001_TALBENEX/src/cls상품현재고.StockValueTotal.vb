' Computes the total value of product stock as of a given date, once with purchase prices stripped
' of VAT and once with VAT added. It first works out the database prefix of the selected business
' site, or of the working environment. It then reads every site's database prefix from the site
' table and queries each chosen site's ledger for per-product stock, joined to purchase prices.
' Each site's sums are added into the two ByRef totals. A given site code or a non-integrated run
' stops after one site, while an integrated run with no site code walks all sites in site-code
' order.
Imports System.Data.Odbc
Partial Public Class cls상품현재고
    ''' <summary>
    ''' Column positions for the current-stock listing; COUNT comes after the last column, so its
    ''' value equals the number of columns (19).
    ''' </summary>
    Public Enum COL_LIST
        상품분류코드
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품코드
        상품규격
        상품단위
        매입가격세액포함여부
        매입가격
        사업장
        창고명
        상품현재고
        재고금액
        상품AS현재고
        상품데모현재고
        상품수탁현재고
        상품단종여부
        상품등록일자
        COUNT
    End Enum

    ''' <summary>
    ''' Returns True on normal completion, also when the site record cannot be read or no site
    ''' prefix matches; in those cases both totals stay 0. Database errors are rethrown.
    ''' </summary>
    Public Function get재고금액합계(ByVal dt기준일자 As Date, ByRef d재고금액세액미포함 As Double, ByRef d재고금액세액포함 As Double) As Boolean
        Dim usercmd As OdbcCommand
        Dim userdr As OdbcDataReader
        Dim returnValue As Boolean
        Dim saup_db() As String
        Dim str사업장명() As String
        Dim oda As OdbcDataAdapter
        Dim dt As DataTable
        Dim row As DataRow
        Dim n기간1start_불용기준일 As String
        Dim n기간1end_불용기준일 As String
        Dim n기준일 As String
        Dim sql As String
        Dim sql조건문 As String
        Dim sql기타조건문 As String

        Dim db As String
        Dim i As Integer
        Dim cnt As Integer
        Dim cls_cf As New cls사업장정보("")
        Dim cf As Double

        returnValue = True
        oda = New OdbcDataAdapter
        dt = New DataTable

        ' Stock is accumulated from the first day of the base date's year through the base date
        ' itself, so ledger rows from earlier years are not counted.
        n기간1start_불용기준일 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        n기간1end_불용기준일 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-12-31" & DatabaseManager.DATE_QT
        n기준일 = DatabaseManager.DATE_QT & dt기준일자.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) & DatabaseManager.DATE_QT

        ' Multiplier applied to purchase prices; a 10 percent rate gives 1.1.
        cf = (g_작업환경.d부가세율 + 100) / 100
        ' Only a rate of -100 yields zero here; falling back to 1 keeps the generated SQL from
        ' dividing by zero.
        If cf = 0 Then
            cf = 1
        End If

        db = ""
        Try
            d재고금액세액미포함 = 0
            d재고금액세액포함 = 0
            If 조건_사업장코드 <> "" Then  '독립점시
                ' An unreadable site code leaves both totals at 0 and still returns True.
                If cls_cf.read레코드(조건_사업장코드) = False Then
                    Exit Try
                Else
                    db = cls_cf.DB명
                    If cls_cf.DB소유자명 <> "" Then
                        db = db & "." & cls_cf.DB소유자명
                    End If
                End If
            Else
                db = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    db = db & ".dbo"      'Microsoft SQL 2000인 경우...
                End If
            End If
            ' The trailing dot lets table names be appended directly and matches the form of the
            ' saup_db entries compared below.
            db = db & "."

            sql기타조건문 = ""
            sql조건문 = ""
            DatabaseManager.setodbcCmd(usercmd, userdr)

            sql = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            sql &= " ORDER BY 사업장코드"
            usercmd.CommandText = sql
            oda.SelectCommand = usercmd
            oda.Fill(dt)

            If dt.Rows.Count > 0 Then
                ReDim saup_db(dt.Rows.Count - 1)
                ReDim str사업장명(dt.Rows.Count - 1)
                ' Each entry becomes "DB명.DB소유자명." or just "DB명.", in the same order as the site
                ' codes.
                For cnt = 0 To dt.Rows.Count - 1
                    row = dt.Rows(cnt)
                    If cls공통.checknull(row.Item("DB소유자명"), "S") <> "" Then
                        saup_db(cnt) = cls공통.checknull(row.Item("DB명"), "S") & "." & cls공통.checknull(row.Item("DB소유자명"), "S")
                    Else
                        saup_db(cnt) = cls공통.checknull(row.Item("DB명"), "S")
                    End If
                    saup_db(cnt) &= "."

                    str사업장명(cnt) = cls공통.checknull(row.Item("사업장명"), "S")
                Next
            End If
            ' dt is reused for each site's query.
            dt.Clear()

            i = 0
            cnt = -1
            If Not saup_db Is Nothing Then
                cnt = UBound(saup_db)
            End If
            ' Finds the index of the target prefix, ignoring case; if none matches, the For leaves
            ' i at cnt+1, so the loop ends at once with zero totals. An integrated run with no
            ' site code keeps i at 0 and covers every site.
            If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                For i = 0 To cnt
                    If saup_db(i).ToLower = db.ToLower Then
                        Exit For
                    End If
                Next
            End If
            Do While True
                ' Stops after the last site, or at once when no site rows were read (cnt = -1).
                If i > cnt Then Exit Try
                db = saup_db(i)
                With g_작업환경.m_cls상품마스터_필드정보
                    sql = "SELECT " & sql기타조건문
                    ' Example: a tax-included price of 1100 with cf 1.1 and stock 3 gives
                    ' 1000*3=3000 without tax and 1100*3=3300 with tax; a tax-excluded price of
                    ' 1000 gives the same pair.
                    sql &= " sum((case when 매입가.매입가격세액포함='Y' then"
                    sql &= "    round(매입가.매입가격/" & cf & ", " & g_작업환경.n소수점자릿수_내부계산 & ")"
                    sql &= "  else 매입가.매입가격 end) * 재고.상품현재고) as 재고금액세액미포함"
                    sql &= ",sum((case when 매입가.매입가격세액포함='N' then"
                    sql &= "    round(매입가.매입가격*" & cf & ", " & g_작업환경.n소수점자릿수_내부계산 & ")"
                    sql &= "  else 매입가.매입가격 end) * 재고.상품현재고) as 재고금액세액포함"
                    Dim str상품분류코드 As String
                    str상품분류코드 = .상품분류코드

                    sql &= " FROM ("
                    Dim str현재고연산 As String
                    ' Receipt-type slips add the quantity, issue-type slips subtract it, and any
                    ' other slip kind counts as 0.
                    str현재고연산 = "case when 전표종류='" & cls전표종류.매입 & "'"
                    str현재고연산 &= "     or 전표종류='" & cls전표종류.재고조정 & "'"
                    str현재고연산 &= "     or 전표종류='" & cls전표종류.정상품전환 & "'"
                    str현재고연산 &= "     or 전표종류='" & cls전표종류.사업장입고 & "'"
                    str현재고연산 &= " then 수량 else "
                    str현재고연산 &= " (case when 전표종류='" & cls전표종류.매출 & "'"
                    str현재고연산 &= "           or 전표종류='" & cls전표종류.AS선출고 & "'"
                    str현재고연산 &= "           or 전표종류='" & cls전표종류.AS교체 & "'"
                    str현재고연산 &= "           or 전표종류='" & cls전표종류.자체소모 & "'"
                    str현재고연산 &= "           or 전표종류='" & cls전표종류.사업장출고 & "'"
                    str현재고연산 &= " then -수량 else 0 end) end"

                    Dim str조건절 As String

                    sql &= " select 상품코드"
                    sql = sql & " ,sum(" & str현재고연산 & ") as 상품현재고"
                    sql = sql & " from " & db & cls매입매출장.TBLNAME_매입매출장
                    sql &= " where "
                    ' Only non-discarded rows with 자료종류 up to '1' are summed, grouped per product.
                    sql &= "     자료종류 <='1'"
                    sql = sql & " and 거래일자 >=" & n기간1start_불용기준일
                    sql = sql & " and 거래일자 <=" & n기준일
                    sql &= " and 폐기여부='N'"
                    sql &= " group by 상품코드"
                    sql &= " ) AS 재고"

                    ' The LEFT JOIN keeps products that have no non-discarded price row; their
                    ' price is null, so SQL SUM leaves them out of the value.
                    sql = sql & " LEFT JOIN " & db & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
                    sql = sql & "    on 재고.상품코드=매입가.상품코드 and 매입가.폐기여부='N'"

                    str조건절 = ""
                    If str조건절 <> "" Then
                        sql = sql & " WHERE " & str조건절
                    End If

                End With

                sql = sql & sql조건문

                usercmd.CommandText = sql
                oda.SelectCommand = usercmd

                dt.Clear()
                oda.Fill(dt)

                ' The aggregate query yields one row; its sums go through checknull with "D"
                ' before CDbl and are added, so an integrated run accumulates across sites.
                If dt.Rows.Count > 0 Then
                    row = dt.Rows(0)
                    d재고금액세액미포함 = d재고금액세액미포함 + CDbl(cls공통.checknull(row.Item("재고금액세액미포함"), "D"))
                    d재고금액세액포함 = d재고금액세액포함 + CDbl(cls공통.checknull(row.Item("재고금액세액포함"), "D"))
                End If
                dt.Clear()
                i = i + 1
                ' Single-site modes end after the first query.
                If 조건_사업장코드 <> "" Or (조건_사업장코드 = "" And 조건_b통합집계 = False) Then
                    Exit Try
                End If
            Loop
        Catch ex As Exception
            returnValue = False
            ' The command is released before rethrowing; the new exception's message carries the
            ' original's full ToString text, including its stack trace.
            DatabaseManager.resetodbcCmd(usercmd, userdr)
            Throw New Exception(ex.ToString)
        End Try
        ' The normal path releases the command too.
        DatabaseManager.resetodbcCmd(usercmd, userdr)
        Return returnValue
    End Function

End Class
