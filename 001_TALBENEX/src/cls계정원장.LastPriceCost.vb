' Recomputes cost of goods sold for a date range using each item's latest purchase price, for one
' business site or for all of them. For each site it first rebuilds the per-day purchase-price
' table, item by item. It walks each item's ledger rows in date order, tracking running stock, and
' re-prices sales made while stock was negative once a later purchase arrives. It then pushes
' those prices into the ledger's 이전단가 column, recalculates each slip's 매출원가 and card fee, and
' rewrites the daily inventory and cost-of-sales entries in the account ledger. Every write goes
' through one shared OdbcCommand inside an optional transaction. On success the transaction is
' committed; on any failure it is rolled back.
Imports System.Data.Odbc

Partial Public Class cls계정원장

#Region "매출원가 재계산 : 최종단가"
    ''' <summary>
    ''' 매출 원가 재계산(최종단가)
    ''' - 내부에서 call 되며... 
    ''' - 매입가격을 재조정, 일자별 매입가격 업데이트, 
    ''' - 입출내역의 이전단가 업데이트, 전표의 매출원가 업데이트, 매출손익 재계산, 매출손익내역계정원장 재작성
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <param name="dt시작일자"></param>
    ''' <param name="dt종료일자"></param>
    ''' <param name="bUseTransaction"></param>
    ''' <param name="bShowProgress"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 매출원가재계산_최종단가(ByVal scrid As String _
                                    , ByVal dt시작일자 As Date _
                                    , ByVal dt종료일자 As Date _
                                    , Optional ByVal bUseTransaction As Boolean = True _
                                    , Optional ByVal bShowProgress As Boolean = True) As Boolean
        Dim okRollback As Boolean
        ' Single success flag for the whole run. Any failed write sets it False and jumps to
        ' EndRoutine, which then rolls back instead of committing; it is also the function's
        ' return value.
        Dim okUpdate As Boolean = True
        Dim odbcDAdapter As New OdbcDataAdapter
        ' True only after beginTrans has actually been called, so EndRoutine and the Catch block
        ' never commit or roll back a transaction this call did not open.
        Dim okTrans As Boolean
        Dim okSkip As Boolean
        Dim okLastBuy As Boolean
        Dim frm As StatusProgressForm
        Dim dt As New DataTable
        Dim drow As DataRow
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        ' Stays Nothing when the site table has no rows; ub then stays -1 and the site loop exits
        ' at once without touching any data.
        Dim arrDB명() As String = Nothing
        Dim arr사업장() As String
        Dim ds업데이트 As cls데이터테이블
        Dim d거래일자 As DateTime
        Dim d수량 As Double
        Dim d단가 As Double
        Dim d매입가격 As Double
        Dim d매입가격세액미분리 As Double
        Dim d매출수량 As Double
        Dim d매출단가 As Double
        Dim d부가세요율 As Double
        Dim d재고수량 As Double
        Dim d매입단가요율 As Double
        Dim d매입금액 As Double
        Dim d부족수량, d부족금액 As Double
        Dim save매입가격, save매입가격세액미분리 As Double
        Dim d재구입단가 As Double
        ' Parallel lists, one entry per sale-type row that left stock negative. They hold the
        ' date, slip number, slip kind, negative stock balance and row quantity, in the same index
        ' order, so the rows can be re-priced together once a purchase restores stock.
        Dim arr부족거래일자, arr부족전표번호, arr부족전표종류, arr부족재고수량, arr부족수량 As ArrayList
        Dim i전표번호 As Integer
        Dim n전표번호 As Integer
        Dim i, ub, i사업장, i행수 As Integer
        Dim n상품, ub상품, n부족 As Integer
        Dim stb As StatusBar
        Dim s쿼리 As String
        Dim sDB As String
        Dim s거래일자, s거래일자기초 As String
        Dim pb As ProgressBar = Nothing
        Dim s거래일자1 As String
        Dim save단가 As cls상품매입가격
        Dim class매입매출 As cls매입매출장
        Dim class사업장정보 As cls사업장정보
        ' One daily-price record object is reused for every write. Each use resets ID to 0 and
        ' overwrites every field before write매입가격레코드, so no value carries over from the previous
        ' row.
        Dim arr_ThisMonth As New cls상품일자별매입가격
        save단가 = New cls상품매입가격("")
        okTrans = False
        okRollback = False
        okSkip = False
        frm = New StatusProgressForm
        ds업데이트 = New cls데이터테이블("")
        d매입단가요율 = g_작업환경.d매입단가요율
        class사업장정보 = New cls사업장정보("")
        '사업장조건, 전체/통합
        Dim sDB명 As String = ""
        ' A rate of 0 is replaced by 1 so that the later ROUND(매출가격 / rate) back-calculation never
        ' divides by zero; with 1 the cost simply equals the sales price.
        If d매입단가요율 = 0 Then d매입단가요율 = 1
        ' Despite its name, this holds the configured number of decimal places for unit prices and
        ' is used only as the digit count in the SQL ROUND calls below.
        i전표번호 = g_작업환경.n소수점자릿수_단가
        d수량 = 0
        d단가 = 0
        d매출수량 = 0
        d매출단가 = 0
        ' Multiplier that converts between net and VAT-inclusive prices; for example, a configured
        ' VAT rate of 10 gives (10 + 100) / 100 = 1.1, so a net price of 1000 becomes 1100.
        d부가세요율 = (g_작업환경.d부가세율 + 100) / 100
        ' These preformatted date literals are used in the daily-price DELETE and the per-item
        ' queries. Later statements build their literals from DatabaseManager.DATE_QT and
        ' ToShortDateString instead.
        s거래일자 = cls공통.getStrDate(dt시작일자, True)
        s거래일자1 = cls공통.getStrDate(dt종료일자, True)
        s거래일자기초 = " < "
        If dt시작일자.Month = 1 And dt시작일자.Day = 1 Then
            s거래일자기초 = " <= "
        End If
        class매입매출 = New cls매입매출장(scrid)
        Try
            stb = frm.StatusBarControl
            If bShowProgress Then
                frm.TopMost = True
                frm.lbMsg.Text = "매출원가 재계산중..."
                frm.Show()
            End If

            ' Builds the table-name prefix ("db.owner." or "db.") for the selected site, or for
            ' the working database when no site is selected. A site code that cannot be read ends
            ' the run as a failure.
            If 조건_사업장코드 <> "" Then
                If Not class사업장정보.read레코드(조건_사업장코드) Then okUpdate = False : GoTo EndRoutine
                sDB명 = class사업장정보.DB명
                If class사업장정보.DB소유자명 <> "" Then sDB명 &= "." & class사업장정보.DB소유자명
            Else
                sDB명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    sDB명 &= ".dbo"
                End If
            End If
            sDB명 &= "."

            ' Checks the connection before any work starts; a failure surfaces as an exception,
            ' which the Catch block rewraps.
            If bUseTransaction Then
                okUpdate = DatabaseManager.g_canDoQuery(scrid)
                If Not okUpdate Then Throw New Exception("네트웍 오류가 발생되었습니다. 작업을 다시 시도하여 주십시오.")
            End If
            ' The progress bar is attached to the status bar of the progress form, and its width
            ' follows the status bar's width.
            If Not (stb Is Nothing) Then
                okSkip = True
                pb = cls공통.newProgressBar()
                pb.Width = stb.Width - 8
                pb.Parent = stb
            End If
            ' All DELETE/UPDATE/INSERT statements below run on the command prepared by setodbcCmd,
            ' so they share this transaction when bUseTransaction is True.
            If bUseTransaction Then
                DatabaseManager.beginTrans()
                okTrans = True
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            ' Loads every site's database prefix in site-code order, built the same way as sDB명
            ' above so that the two can be compared directly.
            s쿼리 = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            s쿼리 &= " ORDER BY 사업장코드"
            cmd.CommandText = s쿼리
            odbcDAdapter.SelectCommand = cmd
            odbcDAdapter.Fill(dt)
            If dt.Rows.Count > 0 Then
                ReDim arrDB명(dt.Rows.Count - 1)
                ReDim arr사업장(dt.Rows.Count - 1)

                For i = 0 To dt.Rows.Count - 1
                    drow = dt.Rows(i)
                    If cls공통.checknull(drow("DB소유자명"), "S") <> "" Then
                        arrDB명(i) = cls공통.checknull(drow("DB명"), "S") & "." & cls공통.checknull(drow("DB소유자명"), "S")
                    Else
                        arrDB명(i) = cls공통.checknull(drow("DB명"), "S")
                    End If
                    arrDB명(i) &= "."
                    arr사업장(i) = cls공통.checknull(drow("사업장명"), "S")
                Next
            End If
            dt.Clear()

            i사업장 = 0
            ub = -1
            If Not (arrDB명 Is Nothing) Then
                ub = UBound(arrDB명)
            End If
            ' When a single site is wanted, find its index by comparing prefixes
            ' case-insensitively. If no entry matches, i사업장 ends at ub + 1 and the loop below does
            ' nothing.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For i사업장 = 0 To ub
                    If arrDB명(i사업장).ToLower = sDB명.ToLower Then Exit For
                Next
            End If
            ' Runs once for the chosen site. It runs for every site in turn only when integrated
            ' totals are requested and no site code is set; see the exit test at the bottom of the
            ' loop.
            Do While 1 = 1
                If i사업장 > ub Then Exit Do
                sDB명 = arrDB명(i사업장)
                If dt시작일자 = dt종료일자 Then
                    sDB = dt시작일자.ToShortDateString
                Else
                    sDB = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
                End If
                If bShowProgress Then
                    frm.lbMsg.Text = sDB & ": 일자별 상품매입가격 정리중..."
                    frm.lbMsg.Refresh()
                    pb.Value = 0
                    Application.DoEvents()
                End If
                '전기초기화
                s쿼리 = "DELETE FROM " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                If dt시작일자 = dt종료일자 Then
                    s쿼리 &= " WHERE 거래일자=" & s거래일자
                Else
                    s쿼리 &= " WHERE 거래일자 >=" & s거래일자
                    s쿼리 &= " AND 거래일자 <=" & s거래일자1
                End If
                cmd.CommandText = s쿼리
                cmd.ExecuteNonQuery()
                If bShowProgress Then
                    pb.Value = 20
                    Application.DoEvents()
                End If
                Dim arr상품코드 As New ArrayList
                ' Items to process: every item with a 자료종류 '0' ledger row dated on or after the
                ' start date. This list has no upper date bound, unlike the row query further
                ' down.
                s쿼리 = "SELECT DISTINCT 상품코드 FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장
                s쿼리 &= " WHERE 자료종류='0'"
                s쿼리 &= " AND 거래일자 >= " & s거래일자
                cmd.CommandText = s쿼리
                dr = cmd.ExecuteReader()
                Do While dr.Read
                    arr상품코드.Add(cls공통.checknull(dr("상품코드"), "S"))
                Loop
                dr.Close()
                '일단 바로전달까지의 상품코드테이블을 작성한다.
                ub상품 = arr상품코드.Count - 1
                For n상품 = 0 To ub상품
                    If bShowProgress Then
                        frm.lbMsg.Text = sDB & ": 일자별 상품매입가격 정리중...[ " & n상품 + 1 & "/" & ub상품 + 1 & " ] [ " & arr상품코드.Item(n상품) & " ]"
                        Application.DoEvents()
                    End If
                    '마지막 매입건 구분(바로전달에 매입이 있었는지를 파악하기 위해) 
                    '재고수량 : 입출내역에 재고수량이 조정되어 있다. 
                    s쿼리 = " SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
                    s쿼리 &= " FROM"
                    s쿼리 &= "    (SELECT 상품코드"
                    ' Opening stock is a signed sum: slip kinds in the first CASE list add their
                    ' quantity, kinds in the second list subtract it, and all other kinds count as
                    ' zero.
                    s쿼리 &= "    , SUM(CASE WHEN 전표종류='3' OR 전표종류='99' OR 전표종류='77' OR 전표종류='A3' THEN 수량"
                    s쿼리 &= "    	    ELSE CASE WHEN 전표종류='4' OR 전표종류='9' OR 전표종류='34' OR 전표종류='A4' THEN -수량"
                    s쿼리 &= "    		        ELSE 0 END"
                    s쿼리 &= "            END"
                    s쿼리 &= "        ) AS 재고수량"
                    s쿼리 &= "     FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장
                    s쿼리 &= "     WHERE "
                    s쿼리 &= "        상품코드=?"
                    ' When the range starts on 1 January, only the 자료종류 '1' rows dated that day
                    ' are summed. Otherwise rows of kind '0' and '1' from the opening date up to
                    ' the day before the start are summed.
                    If dt시작일자.Month = 1 And dt시작일자.Day = 1 Then
                        s쿼리 &= "    AND 자료종류 = '1'"
                        s쿼리 &= "    AND 거래일자 = " & s거래일자
                    Else
                        s쿼리 &= "    AND 자료종류 <= '1'"
                        s쿼리 &= "    AND 거래일자 >= " & cls공통.getStr기초일자(dt시작일자)
                        s쿼리 &= "    AND 거래일자 < " & s거래일자
                    End If
                    '재고수량에서 제외되는 전표종류
                    '  폐기여부도 제외
                    s쿼리 &= "     AND 전표종류 IN ('" & cls전표종류.매입 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.재고조정 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.정상품전환 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.사업장입고 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.매출 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.AS선출고 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.자체소모 & "'"
                    s쿼리 &= "                    , '" & cls전표종류.사업장출고 & "'"
                    s쿼리 &= "                    )"
                    s쿼리 &= "     AND 폐기여부='N'"
                    s쿼리 &= "     GROUP BY 상품코드) A"
                    ' B picks the single most recent daily-price row (highest ID) for this item
                    ' before the start date. It gives the price in effect when the range begins.
                    s쿼리 &= " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B1"
                    s쿼리 &= "            INNER JOIN (SELECT MAX(ID) AS MAX_ID FROM " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                    s쿼리 &= "                        WHERE "
                    s쿼리 &= "                                거래일자 >= " & cls공통.getStr기초일자(dt시작일자)
                    s쿼리 &= "                            AND 거래일자 < " & s거래일자
                    s쿼리 &= "                            AND 상품코드=?"
                    s쿼리 &= "                    ) B2 ON B1.ID=B2.MAX_ID"
                    s쿼리 &= "        ) B ON A.상품코드=B.상품코드"
                    ' C is the item's 자료종류 '1' purchase row on the opening date, used as a
                    ' fallback price; D is the item's row in the master purchase-price table, the
                    ' last fallback.
                    s쿼리 &= " LEFT JOIN " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " C "
                    s쿼리 &= "        ON A.상품코드=C.상품코드"
                    s쿼리 &= "            AND C.자료종류='1'"
                    s쿼리 &= "            AND C.거래일자=" & cls공통.getStr기초일자(dt시작일자)
                    s쿼리 &= "            AND C.전표종류='" & cls전표종류.매입 & "'"
                    s쿼리 &= " LEFT JOIN " & sDB명 & cls상품매입가격.TBLNAME_상품매입가격 & " D"
                    s쿼리 &= "        ON A.상품코드=D.상품코드"
                    cmd.CommandText = s쿼리
                    cmd.Parameters.Clear()
                    ' ODBC placeholders are positional: the query has two "?" markers (the outer
                    ' WHERE and the inner MAX(ID) subquery), so the same item code is added twice
                    ' in that order.
                    cmd.Parameters.AddWithValue("상품코드", arr상품코드.Item(n상품))
                    cmd.Parameters.AddWithValue("상품코드", arr상품코드.Item(n상품))
                    dr = cmd.ExecuteReader
                    ' Price fallback order: the latest daily price, then the opening purchase
                    ' price, then the current master price. The VAT-inclusive and net prices are
                    ' each derived from the other with the VAT factor.
                    If dr.Read Then
                        d재고수량 = cls공통.checknull(dr("재고수량"), "D")
                        d매입가격 = cls공통.checknull(dr("매입가격"), "D")
                        d매입가격세액미분리 = cls공통.checknull(dr("매입가격세액미분리"), "D")
                        ' With VAT-inclusive unit prices, the test is on the VAT-inclusive value.
                        ' The opening price C.단가 is treated as net and grossed up, while the
                        ' master price D is treated as VAT-inclusive and divided back down.
                        If g_작업환경.b부가세포함매입단가 Then
                            If d매입가격세액미분리 = 0 Then
                                d매입가격 = cls공통.checknull(dr("기초매입가격"), "D")
                                d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d부가세요율)
                                If d매입가격 = 0 Then
                                    d매입가격세액미분리 = cls공통.checknull(dr("현매입가격"), "D")
                                    d매입가격 = cls작업환경.round_internal_단가(d매입가격세액미분리 / d부가세요율)
                                End If
                            End If
                        Else
                            If d매입가격 = 0 Then
                                d매입가격 = cls공통.checknull(dr("기초매입가격"), "D")
                                If d매입가격 = 0 Then
                                    d매입가격 = cls공통.checknull(dr("현매입가격"), "D")
                                End If
                                d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d부가세요율)
                            End If
                        End If
                        dr.Close()
                    Else
                        ' No grouped row means the item had no qualifying movement before the
                        ' range. Stock starts at 0 and the price comes from the master table,
                        ' honouring its own 매입가격세액포함 flag.
                        dr.Close()
                        d재고수량 = 0
                        d매입가격 = 0
                        d매입가격세액미분리 = 0
                        s쿼리 = "SELECT 매입가격, 매입가격세액포함 FROM " & sDB명 & cls상품매입가격.TBLNAME_상품매입가격
                        s쿼리 &= " WHERE 상품코드=?"
                        cmd.CommandText = s쿼리
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("상품코드", arr상품코드.Item(n상품))
                        dr = cmd.ExecuteReader
                        If dr.Read Then
                            If cls공통.checknull(dr("매입가격세액포함"), "S") = "Y" Then
                                d매입가격세액미분리 = cls공통.checknull(dr("매입가격"), "D")
                                d매입가격 = cls작업환경.round_internal_단가(d매입가격세액미분리 / d부가세요율)
                            Else
                                d매입가격 = cls공통.checknull(dr("매입가격"), "D")
                                d매입가격세액미분리 = cls작업환경.round_internal_단가(d매입가격 * d부가세요율)
                            End If
                        End If
                        dr.Close()
                    End If
                    '입출내역에 매입가격을 표시한다. (실매입일 있을경우 기초매입가격-> 최신매입가격)
                    '매입가격을 계산시작하기 전에는 기초매입단가로 표시한다.
                    '기초매입단가 없는 경우는 현매입단가를 적용한다.
                    '이때는 입출내역에서 기초매입단가가 상품매입가격 테이블에 반영된다.
                    '거래일자, 전표번호
                    '재고, 추적여부, 유통기한 
                    s쿼리 = "SELECT * FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장
                    s쿼리 &= " WHERE "
                    s쿼리 &= "     상품코드=?"
                    s쿼리 &= " AND 자료종류='0'"
                    s쿼리 &= " AND 거래일자 >= " & s거래일자
                    s쿼리 &= " AND 거래일자 <= " & s거래일자1
                    s쿼리 &= " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
                    s쿼리 &= "                , '" & cls전표종류.재고조정 & "'"
                    s쿼리 &= "                , '" & cls전표종류.정상품전환 & "'"
                    s쿼리 &= "                , '" & cls전표종류.사업장입고 & "'"
                    s쿼리 &= "                , '" & cls전표종류.매출 & "'"
                    s쿼리 &= "                , '" & cls전표종류.AS선출고 & "'"
                    s쿼리 &= "                , '" & cls전표종류.자체소모 & "'"
                    s쿼리 &= "                , '" & cls전표종류.사업장출고 & "'"
                    s쿼리 &= "                , '" & cls전표종류.견적서 & "'"
                    s쿼리 &= "                )"
                    s쿼리 &= " AND 폐기여부='N'"
                    s쿼리 &= " ORDER BY 자료종류, 거래일자, 전표번호"
                    cmd.CommandText = s쿼리
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("상품코드", arr상품코드.Item(n상품))
                    odbcDAdapter.SelectCommand = cmd
                    odbcDAdapter.Fill(dt)
                    cmd.Parameters.Clear()

                    ' Per-item state reset: the last purchase quantity and price, the last
                    ' purchase date and slip, and the shortage totals.
                    d매출수량 = 0
                    d매출단가 = 0
                    d거래일자 = Date.Parse("0001-01-01")
                    n전표번호 = 0
                    d부족수량 = 0
                    d부족금액 = 0

                    arr부족거래일자 = New ArrayList
                    arr부족전표번호 = New ArrayList
                    arr부족전표종류 = New ArrayList
                    arr부족재고수량 = New ArrayList
                    arr부족수량 = New ArrayList
                    ' Zero marks "no purchase row seen yet for this item". Only purchase-type rows
                    ' set it, and the last-purchase check after the row loop runs only when it is
                    ' non-zero.
                    class매입매출.전표번호 = 0
                    For i = 0 To dt.Rows.Count - 1
                        drow = dt.Rows(i)
                        ' Keeps the price in effect before this row. For a purchase it becomes the
                        ' 이전단가 pushed by update이전매입단가, unless a shortage settlement below replaces
                        ' it with the repurchase price.
                        save매입가격 = d매입가격
                        save매입가격세액미분리 = d매입가격세액미분리
                        d수량 = cls공통.checknull(drow("수량"), "D")
                        d단가 = cls공통.checknull(drow("단가"), "D")
                        '재고수량 
                        ' 매입,재고조정,사업장입고 : 추가
                        ' 매출... : 빼준다.
                        Select Case cls공통.checknull(drow("전표종류"), "S")
                            ' Purchase, stock adjustment and site transfer-in rows set the current
                            ' purchase price and write a daily-price row carrying the stock after
                            ' the row.
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                                d매출수량 = d수량
                                d매출단가 = d단가
                                ' Only a positive quantity changes the price in effect; a negative
                                ' purchase-type row keeps the previous price.
                                If d수량 > 0 Then
                                    If g_작업환경.b부가세포함매입단가 Then
                                        d매입가격세액미분리 = d단가
                                    Else
                                        d매입가격 = d단가
                                    End If
                                End If
                                With arr_ThisMonth
                                    .ID = 0
                                    .거래일자 = Date.Parse(cls공통.checknull(drow("거래일자"), "S"))
                                    d거래일자 = arr_ThisMonth.거래일자
                                    n전표번호 = cls공통.checknull(drow("전표번호"), "N")
                                    .전표번호 = n전표번호
                                    .상품코드 = arr상품코드.Item(n상품)
                                    .전표종류 = cls공통.checknull(drow("전표종류"), "S")
                                    '매출원가 계산을 위해 데이타 준비
                                    class매입매출.거래일자 = .거래일자
                                    class매입매출.전표번호 = .전표번호
                                    class매입매출.상품코드 = .상품코드
                                    If g_작업환경.b부가세포함매입단가 Then
                                        .매입가격세액미분리 = d매입가격세액미분리
                                        .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / d부가세요율)
                                        .매입최저가격 = .매입가격세액미분리
                                        .매입최고가격 = .매입가격세액미분리
                                    Else
                                        .매입가격 = d매입가격
                                        .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * d부가세요율)
                                        .매입최저가격 = .매입가격
                                        .매입최고가격 = .매입가격
                                    End If
                                    .매출가격 = 0
                                    .매출가격세액미분리 = 0
                                    .수량 = d수량
                                    ' Written from the stock before this row plus its quantity;
                                    ' d재고수량 itself is only advanced in the second Select Case
                                    ' below.
                                    .재고수량 = d재고수량 + d수량
                                    If Not .write매입가격레코드("") Then okUpdate = False : GoTo EndRoutine
                                End With
                        End Select

                        '부족재고수량 
                        ' +매입,재고조정,사업장입고 : 재고수량차감 
                        '  + 추가로 마이너스 재고수량을 계산한다.
                        Select Case cls공통.checknull(drow("전표종류"), "S")
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                                ' Shortage accounting. With stock -3, a purchase of 10 gives stock
                                ' 7, and the uncovered part 10 - 7 = 3 is added to d부족수량. With
                                ' stock -8, a purchase of 5 leaves -3, and all 5 are added.
                                d재고수량 += d수량
                                If d재고수량 - d수량 < 0 Then
                                    If d재고수량 >= 0 Then
                                        d부족수량 += (d수량 - d재고수량)
                                        d부족금액 += (d수량 - d재고수량) * d단가
                                    Else
                                        d부족수량 += d수량
                                        d부족금액 += d수량 * d단가
                                    End If
                                End If
                                '재고수량이 양수로 전환되고 부족수량이 있으면
                                '경과일수에 따른 매출원가를 재계산한다.
                                '매출원가는 부족수량분 만 변경된다.
                                If d재고수량 >= 0 And d부족수량 > 0 And arr부족거래일자.Count > 0 Then
                                    '위에서 부족수량분을 재구입했다고 가정
                                    d재구입단가 = d단가
                                    If g_작업환경.b부가세포함매입단가 Then
                                        save매입가격세액미분리 = d재구입단가
                                        save매입가격 = cls작업환경.round_internal_단가(save매입가격세액미분리 / d부가세요율)
                                    Else
                                        save매입가격 = d재구입단가
                                        save매입가격세액미분리 = cls작업환경.round_internal_단가(save매입가격 * d부가세요율)
                                    End If

                                    ' Each pending shortage row gets a new daily-price row. Its
                                    ' cost is the repurchase price, and its sale price is read
                                    ' from the slip line through get단가; a failed read aborts the
                                    ' run.
                                    For n부족 = 0 To arr부족거래일자.Count - 1
                                        '출고전표의 단가를 구한다.
                                        If Not class매입매출.get단가(arr부족거래일자.Item(n부족), arr부족전표번호.Item(n부족), arr상품코드.Item(n상품)) Then
                                            okUpdate = False
                                            GoTo EndRoutine
                                        End If
                                        '입출내역 단가 업데이트
                                        With arr_ThisMonth
                                            .ID = 0
                                            .거래일자 = arr부족거래일자.Item(n부족)
                                            .전표번호 = arr부족전표번호.Item(n부족)
                                            .상품코드 = arr상품코드.Item(n상품)
                                            .전표종류 = arr부족전표종류.Item(n부족)
                                            If g_작업환경.b부가세포함매입단가 Then
                                                .매입가격세액미분리 = d재구입단가
                                                .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / d부가세요율)
                                                .매입최저가격 = .매입가격세액미분리
                                                .매입최고가격 = .매입가격세액미분리
                                            Else
                                                .매입가격 = d재구입단가
                                                .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * d부가세요율)
                                                .매입최저가격 = .매입가격
                                                .매입최고가격 = .매입가격
                                            End If
                                            ' The slip's own VAT flag decides whether its unit
                                            ' price is gross or net; the other value is derived
                                            ' with the VAT factor.
                                            If class매입매출.단가세액포함여부 = "Y" Then
                                                .매출가격세액미분리 = class매입매출.단가
                                                .매출가격 = cls작업환경.round_internal_단가(.매출가격세액미분리 / d부가세요율)
                                            Else
                                                .매출가격 = class매입매출.단가
                                                .매출가격세액미분리 = cls작업환경.round_internal_단가(.매출가격 * d부가세요율)
                                            End If
                                            .수량 = arr부족수량.Item(n부족)
                                            .재고수량 = arr부족재고수량.Item(n부족)
                                            If Not .write매입가격레코드("") Then okUpdate = False : GoTo EndRoutine
                                        End With
                                    Next
                                    '부족수량 클리어
                                    arr부족거래일자.Clear()
                                    arr부족전표번호.Clear()
                                    arr부족전표종류.Clear()
                                    arr부족수량.Clear()
                                    arr부족재고수량.Clear()
                                    ' The shortage lists and totals are emptied only after every
                                    ' pending row is rewritten, so each shortage sale is re-priced
                                    ' at most once.
                                    d부족수량 = 0
                                    d부족금액 = 0
                                End If
                                '다음전표의 이전단가 업데이트
                                If g_작업환경.b부가세포함매입단가 Then
                                    ' Passes this purchase's date, slip and item together with the
                                    ' saved price (VAT-inclusive or net, per the working setting)
                                    ' to update이전매입단가.
                                    If Not class매입매출.update이전매입단가(d거래일자, n전표번호, arr_ThisMonth.상품코드, save매입가격세액미분리) Then
                                        okUpdate = False
                                        GoTo EndRoutine
                                    End If
                                Else
                                    If Not class매입매출.update이전매입단가(d거래일자, n전표번호, arr_ThisMonth.상품코드, save매입가격) Then
                                        okUpdate = False
                                        GoTo EndRoutine
                                    End If
                                End If

                            Case cls전표종류.정상품전환
                                ' 정상품전환 rows only add to running stock; they set no price and
                                ' write no daily-price row.
                                d재고수량 += d수량

                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서
                                '재고수량 계산
                                If cls공통.checknull(drow("전표종류"), "S") <> cls전표종류.견적서 Then
                                    ' Quotation rows never reduce stock, but they still get a
                                    ' daily-price row below so that their 이전단가 is filled in later.
                                    d재고수량 -= d수량
                                End If

                                ' Any sale-type row that leaves stock negative is queued, with its
                                ' negative balance, for re-pricing when the next purchase arrives.
                                If d재고수량 < 0 Then
                                    arr부족거래일자.Add(Date.Parse(cls공통.checknull(drow("거래일자"), "S")))
                                    arr부족전표번호.Add(CInt(cls공통.checknull(drow("전표번호"), "N")))
                                    arr부족전표종류.Add(cls공통.checknull(drow("전표종류"), "S"))
                                    arr부족수량.Add(CDbl(cls공통.checknull(drow("수량"), "D")))
                                    arr부족재고수량.Add(d재고수량)
                                    ' When stock was positive before this row, the part still
                                    ' covered is added to d부족수량. For example, stock 2 and a sale
                                    ' of 5 give -3, and -3 + 5 = 2 is added.
                                    If d재고수량 + d수량 > 0 Then
                                        d부족수량 += d재고수량 + d수량
                                        If g_작업환경.b부가세포함매입단가 Then
                                            d부족금액 += d매입가격세액미분리 * (d재고수량 + d수량)
                                        Else
                                            d부족금액 += d매입가격 * (d재고수량 + d수량)
                                        End If
                                    End If
                                End If

                                With arr_ThisMonth
                                    .ID = 0
                                    .거래일자 = Date.Parse(cls공통.checknull(drow("거래일자"), "S"))
                                    .전표번호 = cls공통.checknull(drow("전표번호"), "N")
                                    .상품코드 = arr상품코드.Item(n상품)
                                    .전표종류 = cls공통.checknull(drow("전표종류"), "S")
                                    If g_작업환경.b부가세포함매입단가 Then
                                        .매입가격세액미분리 = d매입가격세액미분리
                                        .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / d부가세요율)
                                        .매입최저가격 = .매입가격세액미분리
                                        .매입최고가격 = .매입가격세액미분리
                                    Else
                                        .매입가격 = d매입가격
                                        .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * d부가세요율)
                                        .매입최저가격 = .매입가격
                                        .매입최고가격 = .매입가격
                                    End If
                                    ' Choosing net vs gross sale price: with no VAT, or when 수량 ×
                                    ' 단가 equals 공급가, 단가 is net. Otherwise it is gross; for
                                    ' example, 2 × 1100 ≠ 2000 gives 매출가격 = 1100 / 1.1 = 1000.
                                    If cls공통.checknull(drow("부가세"), "D") = 0 Then
                                        .매출가격 = d단가
                                        .매출가격세액미분리 = cls작업환경.round_internal_단가(d단가 * d부가세요율)
                                    Else
                                        If cls공통.checknull(drow("수량"), "D") * cls공통.checknull(drow("단가"), "D") = cls공통.checknull(drow("공급가"), "D") Then
                                            .매출가격 = d단가
                                            .매출가격세액미분리 = cls작업환경.round_internal_단가(d단가 * d부가세요율)
                                        Else
                                            .매출가격세액미분리 = d단가
                                            .매출가격 = cls작업환경.round_internal_단가(d단가 / d부가세요율)
                                        End If
                                    End If
                                    .수량 = cls공통.checknull(drow("수량"), "D")
                                    ' Records the running stock after this row, which may be
                                    ' negative.
                                    .재고수량 = d재고수량
                                    If Not .write매입가격레코드("") Then okUpdate = False : GoTo EndRoutine
                                End With
                        End Select
                    Next
                    dt.Clear()

                    ' isLastBuySlip reports, through okLastBuy, whether the last purchase seen is
                    ' the item's latest. Only then is the master purchase price overwritten.
                    okLastBuy = False
                    If class매입매출.전표번호 <> 0 Then
                        If Not class매입매출.isLastBuySlip(okLastBuy) Then okUpdate = False : GoTo EndRoutine
                    End If
                    If okLastBuy Then
                        ' The master record stores whichever price basis is configured and flags
                        ' it with 매입가격세액포함. Its accumulated quantity and amount come from the last
                        ' purchase row only.
                        With save단가
                            .상품코드 = arr상품코드.Item(n상품)
                            If g_작업환경.b부가세포함매입단가 Then
                                .매입가격세액포함 = "Y"
                                .매입가격 = d매입가격세액미분리
                            Else
                                .매입가격세액포함 = "N"
                                .매입가격 = d매입가격
                            End If
                            .누적수량 = d매출수량
                            .누적매입금액 = d매출수량 * d매출단가
                            .폐기여부 = "N"
                            .최종거래일자 = d거래일자
                            .최종전표번호 = n전표번호
                            ' With a slip number, the full master record is written; otherwise
                            ' only its price is updated.
                            If n전표번호 <> 0 Then
                                If Not .write레코드() Then okUpdate = False : GoTo EndRoutine
                            Else
                                If Not .update매입가격() Then okUpdate = False : GoTo EndRoutine
                            End If
                        End With
                    End If
                Next
                If bShowProgress Then
                    pb.Value = 60
                    Application.DoEvents()
                End If

                ' 매출손익계산여부 = 매입단가0에 대한 체크
                If Not g_작업환경.b매출손익계산여부_매입단가0 And d매입단가요율 <> 0 Then
                    '매입가격재계산가능에 따라서 Y인 경우는 매입건이 없는 것이므로 재계산 대상이다.
                    '그래서 매입단가는 매출단가에 따라서 역산하여 매입단가를 계산한다.
                    '단가 = 매출단가/매입단가요율
                    '매입단가 = round(단가,단가소수점자리수)
                    '부가세포함매입단가가 설정된 경우 부가세포함매입단가도 업데이트 한다. 

                    Select Case g_작업환경.DB종류
                        Case "MDB"

                        Case "MYSQL"
                            ' Rows still without a cost (null or 0), or already flagged as
                            ' recalculable, get a cost back-calculated from the sale price. For
                            ' example, 매출가격 12000 with a rate of 1.2 and 0 digits gives
                            ' ROUND(12000 / 1.2, 0) = 10000.
                            s쿼리 = "UPDATE " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                            s쿼리 &= " SET A.매입가격재계산가능='Y'"
                            s쿼리 &= ", A.매입가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", A.매입가격세액미분리=ROUND(A.매출가격세액미분리/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", A.매입최저가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", A.매입최고가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            If dt시작일자 = dt종료일자 Then
                                s쿼리 &= " WHERE A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            Else
                                s쿼리 &= " WHERE A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                                s쿼리 &= " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                            End If
                            ' Rows given a cost by the walk above are skipped unless an earlier
                            ' pass flagged them 'Y'; flagged rows are recalculated on every run.
                            s쿼리 &= " AND (A.매입가격 IS NULL OR A.매입가격 = 0 OR A.매입가격재계산가능='Y')"
                        Case Else
                            ' Same back-calculation in UPDATE … FROM form, for databases other
                            ' than MySQL and MDB.
                            s쿼리 = "UPDATE " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                            s쿼리 &= " SET 매입가격재계산가능='Y'"
                            s쿼리 &= ", 매입가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", 매입가격세액미분리=ROUND(A.매출가격세액미분리/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", 매입최저가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= ", 매입최고가격=ROUND(A.매출가격/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= " FROM " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                            If dt시작일자 = dt종료일자 Then
                                s쿼리 &= " WHERE A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            Else
                                s쿼리 &= " WHERE A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                                s쿼리 &= " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                            End If
                            s쿼리 &= " AND (A.매입가격 IS NULL OR A.매입가격=0 OR A.매입가격재계산가능='Y')"
                    End Select
                    cmd.CommandText = s쿼리
                    cmd.ExecuteNonQuery()

                    Select Case g_작업환경.DB종류
                        Case "MDB"

                        Case "MYSQL"
                            ' Second pass on the VAT-inclusive cost alone. It catches rows whose
                            ' net cost was set but whose VAT-inclusive cost is still null or 0,
                            ' plus every flagged row.
                            s쿼리 = "UPDATE " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                            s쿼리 &= " SET A.매입가격재계산가능='Y'"
                            s쿼리 &= ", A.매입가격세액미분리=ROUND(A.매출가격세액미분리/" & d매입단가요율 & "," & i전표번호 & ")"
                            If dt시작일자 = dt종료일자 Then
                                s쿼리 &= " WHERE A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            Else
                                s쿼리 &= " WHERE A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                                s쿼리 &= " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                            End If
                            s쿼리 &= " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리 = 0 OR A.매입가격재계산가능='Y')"
                        Case Else
                            s쿼리 = "UPDATE " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                            s쿼리 &= " SET 매입가격재계산가능='Y'"
                            s쿼리 &= ", 매입가격세액미분리=ROUND(A.매출가격세액미분리/" & d매입단가요율 & "," & i전표번호 & ")"
                            s쿼리 &= " FROM " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                            If dt시작일자 = dt종료일자 Then
                                s쿼리 &= " WHERE A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            Else
                                s쿼리 &= " WHERE A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                                s쿼리 &= " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                            End If
                            s쿼리 &= " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리=0 OR A.매입가격재계산가능='Y')"
                    End Select
                    cmd.CommandText = s쿼리
                    cmd.ExecuteNonQuery()
                End If
                '입출내역에 이전단가 업데이트
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        ' Copies each daily-price row's cost into the matching ledger row's 이전단가,
                        ' joined on date, slip number and item, for sales, AS pre-shipment and
                        ' quotation rows in the range. The basis used is VAT-inclusive or net, per
                        ' the working setting.
                        s쿼리 = "UPDATE " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " A"
                        s쿼리 &= " INNER JOIN " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                        s쿼리 &= "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                        If g_작업환경.b부가세포함매입단가 Then
                            s쿼리 &= " SET A.이전단가=B.매입가격세액미분리"
                        Else
                            s쿼리 &= " SET A.이전단가=B.매입가격"
                        End If
                    Case Else
                        s쿼리 = "UPDATE " & sDB명 & cls매입매출장.TBLNAME_매입매출장
                        If g_작업환경.b부가세포함매입단가 Then
                            s쿼리 &= " SET 이전단가=B.매입가격세액미분리"
                        Else
                            s쿼리 &= " SET 이전단가=B.매입가격"
                        End If
                        s쿼리 &= " FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " A"
                        s쿼리 &= " INNER JOIN " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                        s쿼리 &= "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                End Select
                ' This shared WHERE clause is appended to whichever UPDATE form was built above,
                ' so both forms carry the "A" alias for the ledger table.
                s쿼리 &= " WHERE A.자료종류='0'"
                If dt시작일자 = dt종료일자 Then
                    s쿼리 &= " AND A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    s쿼리 &= " AND A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    s쿼리 &= " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                s쿼리 &= " AND A.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서
                s쿼리 &= "')"
                cmd.CommandText = s쿼리
                cmd.ExecuteNonQuery()

                '전표 매출원가 업데이트
                '1. 전표반제내역 
                '2. 전표에 매출원가 업데이트
                '3. 카드수수료 
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        ' Slip cost of sales is Σ(이전단가 × 수량) over the slip's lines, grouped by
                        ' date and slip number. Slips with no line in the range are not touched by
                        ' the inner join.
                        s쿼리 = "UPDATE " & sDB명 & cls전표.TBLNAME_전표 & " A"
                        s쿼리 &= " INNER JOIN "
                        s쿼리 &= "    (SELECT 입출.거래일자, 입출.전표번호"
                        If g_작업환경.b부가세포함매입단가 Then
                            ' With VAT-inclusive costs the sum is divided by the VAT factor so
                            ' that 매출원가 is stored net; for example, a gross sum of 2200 at 10%
                            ' gives 2000.
                            s쿼리 &= "        , (SUM( 입출.이전단가 * 입출.수량 ) / " & (g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                        Else
                            s쿼리 &= "        , SUM( 입출.이전단가 * 입출.수량 ) AS 매출원가"
                        End If
                        s쿼리 &= "        FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                        s쿼리 &= "        LEFT JOIN " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                        s쿼리 &= "                ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"
                        s쿼리 &= "        WHERE 입출.자료종류='0'"
                        If dt시작일자 = dt종료일자 Then
                            s쿼리 &= "        AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            s쿼리 &= "        AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            s쿼리 &= "        AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                        End If
                        s쿼리 &= "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                        s쿼리 &= "        GROUP BY 입출.거래일자, 입출.전표번호"
                        s쿼리 &= "    ) B"
                        s쿼리 &= "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                        s쿼리 &= " LEFT JOIN " & sDB명 & cls신용카드.TBLNAME_신용카드 & " C"
                        s쿼리 &= "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
                        s쿼리 &= " SET A.매출원가=B.매출원가"
                        ' Card fees are filled only where the slip has none: the rate comes from
                        ' the card table when the slip rate is 0, and the flat fee when the slip
                        ' fee is 0 and the card's flat fee is non-zero.
                        s쿼리 &= "    , A.카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                        s쿼리 &= "    , A.카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"
                    Case Else
                        s쿼리 = "UPDATE " & sDB명 & cls전표.TBLNAME_전표
                        s쿼리 &= " SET 매출원가=B.매출원가"
                        s쿼리 &= "    , 카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                        s쿼리 &= "    , 카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"
                        s쿼리 &= " FROM " & sDB명 & cls전표.TBLNAME_전표 & " A"
                        s쿼리 &= " INNER JOIN "
                        s쿼리 &= "    (SELECT 입출.거래일자, 입출.전표번호"
                        If g_작업환경.b부가세포함매입단가 Then
                            s쿼리 &= "        , (SUM( 입출.이전단가 * 입출.수량 ) / " & (g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                        Else
                            s쿼리 &= "        , SUM( 입출.이전단가 * 입출.수량 ) AS 매출원가"
                        End If
                        s쿼리 &= "        FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                        s쿼리 &= "        LEFT JOIN " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                        s쿼리 &= "                ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"
                        s쿼리 &= "        WHERE 입출.자료종류='0'"
                        If dt시작일자 = dt종료일자 Then
                            s쿼리 &= "        AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                        Else
                            s쿼리 &= "        AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                            s쿼리 &= "        AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                        End If
                        s쿼리 &= "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                        s쿼리 &= "        GROUP BY 입출.거래일자, 입출.전표번호"
                        s쿼리 &= "    ) B"
                        s쿼리 &= "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                        s쿼리 &= " LEFT JOIN " & sDB명 & cls신용카드.TBLNAME_신용카드 & " C"
                        s쿼리 &= "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
                End Select
                cmd.CommandText = s쿼리
                cmd.ExecuteNonQuery()
                If bShowProgress Then
                    pb.Value = 100
                    Application.DoEvents()
                End If

                If dt시작일자 = dt종료일자 Then
                    sDB = dt시작일자.ToShortDateString
                Else
                    sDB = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
                End If
                If bShowProgress Then
                    frm.lbMsg.Text = sDB & ": 매출원가 계산중..."
                    frm.lbMsg.Refresh()
                    pb.Value = 0
                    Application.DoEvents()
                End If

                '매출 매출금액, 매출원가 처리
                '전기초기화
                s쿼리 = "DELETE FROM " & sDB명 & TBLNAME_계정원장
                ' Removes the previously written daily sales/AS entries on the 상품 and 상품매출원가
                ' accounts for the range, so that the loop below can write them again without
                ' duplicates.
                If dt시작일자 = dt종료일자 Then
                    s쿼리 &= " WHERE 거래일자 = " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    s쿼리 &= " WHERE 거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    s쿼리 &= " AND 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                s쿼리 &= " AND 자료종류='0'"
                s쿼리 &= " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
                s쿼리 &= " AND (계정코드='" & cls계정코드.상품 & "' OR 계정코드='" & cls계정코드.상품매출원가 & "')"
                cmd.CommandText = s쿼리
                cmd.ExecuteNonQuery()

                '매출금액, 매출원가 계정원장 기록
                s쿼리 = "SELECT 입출.거래일자"

                ' Sales and cost are summed per day across all slips and items. Cost uses the 이전단가
                ' just refreshed, so this must run after the 이전단가 update above.
                s쿼리 &= ", SUM(입출.공급가) AS 매출금액"

                If g_작업환경.b부가세포함매입단가 Then
                    ' As with slip cost, a VAT-inclusive cost total is converted to net before it
                    ' is posted.
                    s쿼리 &= ", SUM(입출.수량 * 입출.이전단가) / " & (g_작업환경.d부가세율 + 100) / 100 & " AS 매입금액"
                Else
                    s쿼리 &= ", SUM(입출.수량 * 입출.이전단가) AS 매입금액"
                End If

                s쿼리 &= " FROM " & sDB명 & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                s쿼리 &= " LEFT JOIN " & sDB명 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일매"
                s쿼리 &= "       ON 입출.거래일자=일매.거래일자 AND 입출.전표번호=일매.전표번호 AND 입출.상품코드=일매.상품코드"
                s쿼리 &= " WHERE "
                s쿼리 &= "    입출.자료종류='0'"
                If dt시작일자 = dt종료일자 Then
                    s쿼리 &= " AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    s쿼리 &= " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    s쿼리 &= " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                s쿼리 &= " AND (입출.전표종류='" & cls전표종류.매출 & "' OR 입출.전표종류='" & cls전표종류.AS선출고 & "')"
                ' Unless the setting allows profit on zero-priced sales, lines with a 공급가 of 0 are
                ' left out of the daily cost total.
                If Not g_작업환경.b매출손익계산여부_매출단가0 Then
                    s쿼리 &= " AND 입출.공급가 <> 0"
                End If
                s쿼리 &= " AND 입출.폐기여부='N'"
                s쿼리 &= " GROUP BY 입출.거래일자"
                cmd.CommandText = s쿼리
                odbcDAdapter.SelectCommand = cmd
                dt.Clear()
                odbcDAdapter.Fill(dt)
                i행수 = dt.Rows.Count
                For i = 0 To i행수 - 1
                    If bShowProgress Then
                        If Not (stb Is Nothing) Then
                            ' The bar moves only when the percentage is a multiple of 10; for
                            ' example, row 5 of 50 gives 10%, while row 6 gives 12% and is
                            ' skipped.
                            If CInt((i / i행수) * 100) Mod 10 = 0 Then
                                pb.Value = CInt((i / i행수) * 100)
                                Application.DoEvents()
                            End If
                        End If
                    End If
                    drow = dt.Rows(i)
                    ' A day whose cost sums to NULL is posted as 0 through checknull.
                    d매입금액 = cls공통.checknull(drow("매입금액"), "D")

                    거래일자 = cls공통.checknull(drow("거래일자"), "S")
                    자료종류 = "0"
                    전표번호 = 0
                    전표종류 = cls전표종류.매출
                    표시전표종류 = cls전표.get전표종류명(전표종류)
                    거래처코드 = ""
                    계정코드 = cls계정코드.상품
                    적요 = "일계"
                    차변금액 = 0
                    대변금액 = d매입금액
                    상대계정코드 = cls계정코드.상품매출원가
                    비고 = "매출원가재계산"
                    고객담당자 = ""
                    폐기여부 = "N"
                    ' Either write failing stops the run, and the transaction is rolled back at
                    ' EndRoutine.
                    okUpdate = write계정원장레코드(Me, DatabaseManager.cls기록종류.추가)
                    If okUpdate = False Then GoTo EndRoutine
                    계정코드 = cls계정코드.상품매출원가
                    차변금액 = d매입금액
                    대변금액 = 0
                    상대계정코드 = cls계정코드.상품
                    okUpdate = write계정원장레코드(Me, DatabaseManager.cls기록종류.추가)
                    If okUpdate = False Then GoTo EndRoutine
                Next
                dt.Clear()
                '상품재고평가손익 - 기말재고수량 누계수량 평가손익 계산
                s쿼리 = "DELETE FROM " & sDB명 & TBLNAME_계정원장
                ' Clears the inventory-valuation gain/loss entries on purchase slips for the
                ' range.
                If dt시작일자 = dt종료일자 Then
                    s쿼리 &= " WHERE 거래일자 = " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    s쿼리 &= " WHERE 거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    s쿼리 &= " AND 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                s쿼리 &= " AND 자료종류='0'"
                s쿼리 &= " AND 전표종류='" & cls전표종류.매입 & "'"
                s쿼리 &= " AND (계정코드='" & cls계정코드.재고재산평가이익 & "' OR 계정코드='" & cls계정코드.재고재산평가손실 & "')"
                cmd.CommandText = s쿼리
                cmd.ExecuteNonQuery()

                ' Moves on to the next site. The loop continues only in integrated mode with no
                ' site code, where every site from index 0 onward is processed.
                i사업장 = i사업장 + 1
                If Not (조건_b통합집계 And 조건_사업장코드 = "") Then
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            ' Closes the progress form and resets the command before rolling back, so the shared
            ' reader and command are released even on an exception.
            frm.Visible = False
            If Not (pb Is Nothing) Then pb.Visible = False
            frm.Dispose()
            okUpdate = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            '롤백 
            If bUseTransaction And okTrans Then DatabaseManager.rollbackTrans()
            ' Cleared so that nothing later treats the rolled-back transaction as still open.
            okTrans = False
            ' Rethrows as a plain Exception whose message is the full text of the original error.
            ' EndRoutine is not reached on this path, so the caller must handle the exception.
            Throw New Exception(ex.ToString)
        End Try
EndRoutine:
        ' Reached either by normal completion or by a GoTo after a failed write. okUpdate decides
        ' between commit and rollback, and only when this call opened the transaction.
        DatabaseManager.resetodbcCmd(cmd, dr)
        If bUseTransaction And okTrans Then
            If okUpdate Then
                DatabaseManager.commitTrans()
            Else
                DatabaseManager.rollbackTrans()
            End If
        End If
        ' Hides the progress bar and refreshes the status bar before the form is closed.
        If Not (stb Is Nothing) Then
            pb.Visible = False
            stb.Refresh()
        End If
        frm.Visible = False
        frm.Dispose()
        ' True only when every write succeeded and the transaction, if any, was committed.
        Return okUpdate
    End Function
#End Region

End Class
