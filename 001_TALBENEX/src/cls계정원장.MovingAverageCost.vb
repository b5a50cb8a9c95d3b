' Recalculates cost of sales for a date range by a moving-average method, one branch database at a
' time, and rebuilds the tables derived from it. The function reads the branch list and picks
' either the current branch or all branches. For each product with purchase-book rows, it walks
' the product's transactions in 자료종류, date and slip order, keeping a running stock quantity and
' average purchase price that it writes into 상품일자별매입가격. Sales made while stock is negative are
' held back and rewritten at a blended price once an inbound row restores stock. It then copies
' those prices into 이전단가, totals 매출원가 per slip, and rewrites the daily ledger pair. Control moves
' through the labels NEXT_DB, LOOP_END and EXIT_EXT; apart from an exception, every path ends at
' EXIT_EXT, which commits or rolls back the optional transaction.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Partial Public Class cls계정원장

    ''' <summary>
    ''' Returns True when every pass finishes, and False when a branch lookup, a check or a record
    ''' write fails; exceptions are rethrown. With bUseTransaction False, no transaction is begun,
    ''' committed or rolled back here. bShowProgress only controls whether the progress form is
    ''' shown and updated; the form is created and disposed either way.
    ''' </summary>
    Public Function 매출원가재계산_이동평균법(ByVal scrid As String,
                                ByVal dt시작일자 As Date,
                                ByVal dt종료일자 As Date,
                                Optional ByVal bUseTransaction As Boolean = True,
                                Optional ByVal bShowProgress As Boolean = True) As Boolean


        Dim odbcD As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim RS As OdbcDataReader
        Dim sSQL As String

        ' b확인 is the overall result; each failure path sets it False before jumping to EXIT_EXT,
        ' which chooses commit or rollback from it.
        Dim b확인 As Boolean = True
        Dim bTrans As Boolean '// 재계산 속도 향상을 위해 데이터 기록중 에러가 발생되는 경우 재시도를 방지하기 위함.
        Dim bUseProgress As Boolean

        Dim r As DataRow
        Dim odbcC As OdbcCommand
        Dim frm As New StatusProgressForm
        Dim pb As Windows.Forms.ProgressBar
        Dim stb As Windows.Forms.StatusBar

        Dim cl As New cls데이터테이블("")

        Dim dt거래일자 As Date
        Dim dblBuyQty As Double
        Dim dblBuyPrice As Double

        Dim dblSalePrice As Double

        Dim dblQty As Double
        Dim dblRemainQty As Double

        Dim dbl매입단가요율 As Double
        Dim dbl부가세율 As Double
        Dim iDecimalPlaces As Integer

        Dim i As Integer
        Dim iID As Integer
        Dim strUP시작일자 As String
        Dim strUP종료일자 As String
        Dim str입력일자 As String

        ' dblBaseBuyPrice and dblBaseNetBuyPrice hold the running average without and with VAT;
        ' only the one matching b부가세포함매입단가 is averaged, and the other is derived from it whenever
        ' a row is written. dblActualBuyPrice and dblBuyAmt are the per-row values passed to
        ' update이전매입단가.
        Dim dblBaseNetBuyPrice As Double
        Dim dblBaseBuyPrice As Double
        Dim dblActualBuyPrice As Double
        Dim dblBuyAmt As Double

        ' dbl재고수량 is the running stock of the current product, starting from the balance before
        ' dt시작일자; it goes negative when outbound rows exceed stock.
        Dim dbl재고수량 As Double
        Dim str시작미만 As String
        Dim col상품코드 As Collections.ArrayList
        Dim j As Integer
        Dim jTo As Integer
        ' col기초일자 through col재고수량 are parallel lists with one entry per outbound row processed
        ' while stock was negative; index ix refers to the same row in each, so they are added to
        ' and cleared together.
        Dim col기초일자 As Collections.ArrayList
        Dim col전표번호 As Collections.ArrayList
        Dim col전표종류 As Collections.ArrayList
        Dim col수량 As Collections.ArrayList
        Dim col재고수량 As Collections.ArrayList
        Dim bStart As Boolean
        Dim dbl매입금액 As Double
        Dim dblRecalPrice As Double
        Dim ix As Integer
        ' dblTotBuyQty and dblTotBuyAmt accumulate the quantity and value used to price deferred
        ' negative-stock rows. They hold the stock that existed before the shortfall, at the old
        ' average, plus each inbound quantity that fills the shortfall, at its own price.
        Dim dblTotBuyQty As Double
        Dim dblTotBuyAmt As Double

        Dim iRow As Integer
        Dim iRowMax As Integer

        Dim strDB As String

        ' AllDB holds "DB명.DB소유자명." or "DB명." prefixes in 사업장코드 order, in parallel with AllDBName;
        ' iIndex walks this array across passes.
        Dim AllDB() As String
        Dim AllDBName() As String

        ' One record object is reused for every 상품일자별매입가격 row written; ID is reset to 0 and the
        ' fields are reassigned before each write.
        Dim dic상품물량입고 As New cls상품일자별매입가격

        Dim dic상품매입가격 As New cls상품매입가격("")

        ' cls매입매출장 carries the key of the last inbound row seen (거래일자, 전표번호, 상품코드). It is also
        ' used to read sale prices through get단가 and to update 이전단가.
        Dim cls매입매출장 As cls매입매출장

        Dim dic사업장정보 As cls사업장정보

        bTrans = False
        bStart = False
        bUseProgress = False
        dbl매입단가요율 = Common.g_작업환경.d매입단가요율
        dic사업장정보 = New cls사업장정보("")
        strDB = ""

        If dbl매입단가요율 = 0 Then dbl매입단가요율 = 1

        iDecimalPlaces = Common.g_작업환경.n소수점자릿수_단가
        dblQty = 0
        dblSalePrice = 0
        dblBuyQty = 0
        dblBuyPrice = 0

        ' Builds the VAT multiplier: a d부가세율 of 10 gives (10 + 100) / 100 = 1.1. Prices are
        ' multiplied by it to include VAT and divided by it to remove VAT.
        dbl부가세율 = (Common.g_작업환경.d부가세율 + 100) / 100

        ' These dates are formatted once for the product-level SQL filters; the later bulk
        ' statements build their date literals from ToShortDateString wrapped in
        ' DatabaseManager.DATE_QT instead.
        strUP시작일자 = cls공통.getStrDate(dt시작일자, True)
        strUP종료일자 = cls공통.getStrDate(dt종료일자, True)

        str시작미만 = " < "
        If (dt시작일자.Month = 1 And dt시작일자.Day = 1) Then str시작미만 = " <= "

        cls매입매출장 = New cls매입매출장(scrid)

        Try
            stb = frm.StatusBarControl

            ' The form is shown only when bShowProgress is set, but stb is taken from it
            ' regardless, and the progress bar is attached whenever that status bar exists.
            If bShowProgress Then
                frm.TopMost = True
                frm.lbMsg.Text = "매출원가 재계산중..."
                frm.Show()
            End If

            ' With a 조건_사업장코드, the target prefix comes from that branch's record; otherwise it
            ' comes from the working environment, with ".dbo" added on MSSQL. The trailing dot
            ' lets table names be appended directly. A branch code that cannot be read ends the
            ' run with False before any transaction starts.
            If 조건_사업장코드 <> "" Then
                If dic사업장정보.read레코드(조건_사업장코드) = False Then b확인 = False : GoTo EXIT_EXT
                strDB = dic사업장정보.DB명
                If dic사업장정보.DB소유자명 <> "" Then
                    strDB = strDB & "." & dic사업장정보.DB소유자명
                End If
            Else
                strDB = Common.g_작업환경.DB명
                If Common.g_작업환경.DB종류 = "MSSQL" Then strDB = strDB & ".dbo"
            End If
            strDB = strDB & "."


            '// 트랜잭션시작
            If bUseTransaction Then
                ' Connectivity is checked before the transaction begins; the thrown exception
                ' reaches Catch with bTrans still False, so nothing is rolled back.
                b확인 = DatabaseManager.g_canDoQuery(scrid)
                If b확인 = False Then
                    Throw New Exception("네트웍 오류가 발생되었습니다. 작업을 다시 시도하여 주십시오.")
                End If
            End If

            If Not stb Is Nothing Then
                bUseProgress = True
                pb = cls공통.newProgressBar(Nothing)
                pb.Width = stb.Width - 8
                pb.Parent = stb
            End If

            ' bTrans records that a transaction really started, so Catch and EXIT_EXT only commit
            ' or roll back one that exists.
            If bUseTransaction Then
                DatabaseManager.beginTrans()
                bTrans = True

            End If


            ' Supplies the shared command odbcC and reader RS used by every statement below. Each
            ' reader is closed before the command is reused, and resetodbcCmd releases both at the
            ' end.
            DatabaseManager.setodbcCmd(odbcC, RS)

            '// 전체 지점의 DB소유자명및 DB명을 알아온다.
            sSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            sSQL = sSQL & " ORDER BY 사업장코드"

            odbcC.CommandText = sSQL
            odbcD.SelectCommand = odbcC
            odbcD.Fill(dt)

            If dt.Rows.Count > 0 Then
                '// 전체 지점 SET
                '// 지점리스트 및 DB명 SET
                ReDim AllDB(dt.Rows.Count - 1)
                ReDim AllDBName(dt.Rows.Count - 1)
                For i = 0 To dt.Rows.Count - 1
                    r = dt.Rows(i)
                    ' Each prefix is built in the same shape as strDB, and the search below
                    ' compares them case-insensitively.
                    If cls공통.checknull(r("DB소유자명"), "S") <> "" Then
                        AllDB(i) = cls공통.checknull(r("DB명"), "S") & "." & cls공통.checknull(r("DB소유자명"), "S")
                    Else
                        AllDB(i) = cls공통.checknull(r("DB명"), "S")
                    End If
                    AllDB(i) = AllDB(i) & "."   '//DB명.소유자명.
                    AllDBName(i) = cls공통.checknull(r("사업장명"), "S")
                Next
            End If
            ' dt and odbcD are reused for each later query, so the rows are cleared after every
            ' use.
            dt.Clear()

            '//사업장수만큼 반복
            Dim iIndex As Integer = 0
            ' When there are no branch rows, AllDB stays Nothing and iUBound stays -1, so NEXT_DB
            ' exits at once with b확인 still True.
            Dim iUBound As Integer = -1

            If Not IsNothing(AllDB) Then
                iUBound = UBound(AllDB)
            End If

            ' A combined run with no specific branch starts at index 0 and visits every database.
            ' Otherwise the loop below leaves iIndex on the entry equal to strDB, or at iUBound +
            ' 1 when none matches, in which case NEXT_DB exits without doing any work.
            If 조건_사업장코드 = "" And 조건_b통합집계 = True Then GoTo LOOP_END

            For iIndex = 0 To iUBound
                If AllDB(iIndex).ToLower = strDB.ToLower Then
                    Exit For
                End If
            Next
            GoTo LOOP_END

NEXT_DB:
            ' Head of one database pass, reached from LOOP_END either after the start position is
            ' chosen or after a finished pass has advanced iIndex.
            If iIndex > iUBound Then GoTo EXIT_EXT

            strDB = AllDB(iIndex)

            '// 상품일자별매입가격 정리
            If dt시작일자 = dt종료일자 Then
                str입력일자 = dt시작일자.ToShortDateString
            Else
                str입력일자 = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
            End If

            If bShowProgress Then
                frm.lbMsg.Text = str입력일자 & ": 일자별 상품매입가격 정리중..."
                frm.lbMsg.Refresh()
                pb.Value = 0

                System.Windows.Forms.Application.DoEvents()
            End If

            '// 매출원가를 다시 구하려는 시작일자부터 기존의 일자별 상품매입가격정보를 삭제한다.
            sSQL = "DELETE FROM " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            If dt시작일자 = dt종료일자 Then
                sSQL = sSQL & " WHERE 거래일자=" & strUP시작일자
            Else
                sSQL = sSQL & " WHERE 거래일자 >=" & strUP시작일자
                sSQL = sSQL & " AND 거래일자 <=" & strUP종료일자
            End If
            odbcC.CommandText = sSQL
            odbcC.ExecuteNonQuery()

            If bShowProgress Then
                pb.Value = 20
                System.Windows.Forms.Application.DoEvents()
            End If

            '// 상품물량리스트를 읽는다.
            '// 매입거래
            col상품코드 = New Collections.ArrayList
            ' Products are chosen by any 자료종류 '0' row from dt시작일자 onward, with no end-date or
            ' slip-type filter, so a listed product may have no rows to process in the range.
            sSQL = "SELECT DISTINCT 상품코드 FROM " & strDB & cls매입매출장.TBLNAME_매입매출장
            sSQL = sSQL & " WHERE 자료종류='0'" '//매입매출장 - (매입장)
            sSQL = sSQL & " AND 거래일자 >= " & strUP시작일자
            odbcC.CommandText = sSQL
            RS = odbcC.ExecuteReader

            Do Until RS.Read = False
                col상품코드.Add(cls공통.checknull(RS("상품코드"), "S"))
            Loop
            RS.Close()

            jTo = col상품코드.Count - 1
            For j = 0 To jTo

                '// 상품별 재고수량를 읽는다.
                If bShowProgress Then
                    ' The progress text shows the position j + 1 out of jTo + 1 products, along
                    ' with the product code.
                    frm.lbMsg.Text = str입력일자 & ": 일자별 상품매입가격 정리중..." & "[ " & j + 1 & "/" & jTo + 1 & " ] [ " & col상품코드(j) & " ]"
                    System.Windows.Forms.Application.DoEvents()
                End If
                '// 현재의 재고수량정보를 읽는다.
                sSQL = " SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
                sSQL = sSQL & " FROM"
                sSQL = sSQL & "    (SELECT 상품코드"
                sSQL = sSQL & "    , SUM(CASE WHEN 전표종류='3' OR 전표종류='99' OR 전표종류='77' OR 전표종류='A3' THEN 수량"
                sSQL = sSQL & "    " & vbTab & "    ELSE CASE WHEN 전표종류='4' OR 전표종류='9' OR 전표종류='34' OR 전표종류='A4' THEN -수량"
                sSQL = sSQL & "    " & vbTab & vbTab & "        ELSE 0 END"
                sSQL = sSQL & "            END"
                sSQL = sSQL & "        ) AS 재고수량"
                sSQL = sSQL & "     FROM " & strDB & cls매입매출장.TBLNAME_매입매출장
                sSQL = sSQL & "     WHERE "
                sSQL = sSQL & "        상품코드='" & Replace(CStr(col상품코드(j)), "'", "''") & "'"


                ' On 1 January, only the 자료종류 '1' rows dated that day count. On other days the
                ' window runs from the date given by getStr기초일자 up to the day before dt시작일자, and
                ' the string comparison includes both 자료종류 '0' and '1'.
                If (dt시작일자.Month = 1 And dt시작일자.Day = 1) Then  '//1월1일
                    sSQL = sSQL & "    AND 자료종류 = '1'"
                    sSQL = sSQL & "    AND 거래일자 = " & strUP시작일자
                Else
                    sSQL = sSQL & "    AND 자료종류 <= '1'"
                    sSQL = sSQL & "    AND 거래일자 >= " & cls공통.getStr기초일자(dt시작일자)
                    sSQL = sSQL & "    AND 거래일자 < " & strUP시작일자
                End If

                sSQL = sSQL & "     AND 전표종류 IN ('" & cls전표종류.매입 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.재고조정 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.정상품전환 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.사업장입고 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.매출 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.AS선출고 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.자체소모 & "'"
                sSQL = sSQL & "                    , '" & cls전표종류.사업장출고 & "'"
                sSQL = sSQL & "                    )"
                sSQL = sSQL & "     AND 폐기여부='N'"
                sSQL = sSQL & "     GROUP BY 상품코드) A"
                sSQL = sSQL & " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM "
                sSQL = sSQL & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                sSQL = sSQL & " B1"

                ' B2 picks the highest ID in the window, so when several daily price rows exist
                ' for the product, the one written last supplies the opening average.
                sSQL = sSQL & "            INNER JOIN (SELECT MAX(ID) AS MAX_ID FROM " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                sSQL = sSQL & "                        WHERE "
                sSQL = sSQL & "                                거래일자 >= " & cls공통.getStr기초일자(dt시작일자)
                sSQL = sSQL & "                            AND 거래일자 < " & strUP시작일자
                sSQL = sSQL & "                            AND 상품코드='" & Replace(CStr(col상품코드(j)), "'", "''") & "'"
                sSQL = sSQL & "                    ) B2 ON B1.ID=B2.MAX_ID"
                sSQL = sSQL & "        ) B ON A.상품코드=B.상품코드"
                sSQL = sSQL & " LEFT JOIN " & strDB & cls매입매출장.TBLNAME_매입매출장 & " C "
                sSQL = sSQL & "        ON A.상품코드=C.상품코드"
                sSQL = sSQL & "            AND C.자료종류='1'"
                sSQL = sSQL & "            AND C.거래일자=" & cls공통.getStr기초일자(dt시작일자)
                sSQL = sSQL & "            AND C.전표종류='" & cls전표종류.매입 & "'"
                sSQL = sSQL & " LEFT JOIN " & strDB & cls상품매입가격.TBLNAME_상품매입가격 & " D"
                sSQL = sSQL & "        ON A.상품코드=D.상품코드"
                odbcC.CommandText = sSQL
                RS = odbcC.ExecuteReader

                ' A row comes back only when the product had matching movement in the opening
                ' window; the price fallback order then depends on whether purchase prices are
                ' kept VAT-inclusive.
                If RS.Read Then
                    dbl재고수량 = CDbl(cls공통.checknull(RS("재고수량"), "D"))

                    dblBaseBuyPrice = CDbl(cls공통.checknull(RS("매입가격"), "D"))
                    dblBaseNetBuyPrice = CDbl(cls공통.checknull(RS("매입가격세액미분리"), "D"))

                    ' In VAT-inclusive mode, the last daily 매입가격세액미분리 is used when it is non-zero.
                    ' Otherwise the base-day price is grossed up (1000 becomes 1100 at 1.1). If
                    ' that is also zero, the master price is taken as already inclusive and
                    ' divided back (1100 gives 1000).
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        If dblBaseNetBuyPrice = 0 Then
                            dblBaseBuyPrice = CDbl(cls공통.checknull(RS("기초매입가격"), "D"))
                            dblBaseNetBuyPrice = cls작업환경.round_internal_단가(dblBaseBuyPrice * dbl부가세율)

                            If dblBaseBuyPrice = 0 Then
                                dblBaseNetBuyPrice = CDbl(cls공통.checknull(RS("현매입가격"), "D"))
                                dblBaseBuyPrice = cls작업환경.round_internal_단가(dblBaseNetBuyPrice / dbl부가세율)
                            End If
                        End If
                    Else
                        ' VAT-exclusive mode follows the same order on 매입가격: last daily price,
                        ' then base-day price, then master price. The inclusive value is
                        ' recomputed only when a fallback was used.
                        If dblBaseBuyPrice = 0 Then
                            dblBaseBuyPrice = CDbl(cls공통.checknull(RS("기초매입가격"), "D"))
                            If dblBaseBuyPrice = 0 Then
                                dblBaseBuyPrice = CDbl(cls공통.checknull(RS("현매입가격"), "D"))
                            End If
                            dblBaseNetBuyPrice = cls작업환경.round_internal_단가(dblBaseBuyPrice * dbl부가세율)
                        End If
                    End If

                    RS.Close()
                Else
                    ' With no opening row, stock starts at 0 and the price comes from the master
                    ' table alone, honouring its 매입가격세액포함 flag. If there is no master row, both
                    ' prices stay 0, and the first positive inbound row sets the average outright.
                    RS.Close()
                    dbl재고수량 = 0
                    dblBaseBuyPrice = 0
                    dblBaseNetBuyPrice = 0

                    sSQL = "SELECT 매입가격, 매입가격세액포함 FROM " & strDB & cls상품매입가격.TBLNAME_상품매입가격
                    sSQL = sSQL & " WHERE 상품코드='" & Replace(CStr(col상품코드(j)), "'", "''") & "'"
                    odbcC.CommandText = sSQL
                    RS = odbcC.ExecuteReader

                    If RS.Read Then
                        If cls공통.checknull(RS("매입가격세액포함"), "S") = "Y" Then
                            dblBaseNetBuyPrice = CDbl(cls공통.checknull(RS("매입가격"), "D"))
                            dblBaseBuyPrice = cls작업환경.round_internal_단가(dblBaseNetBuyPrice / dbl부가세율)
                        Else
                            dblBaseBuyPrice = CDbl(cls공통.checknull(RS("매입가격"), "D"))
                            dblBaseNetBuyPrice = cls작업환경.round_internal_단가(dblBaseBuyPrice * dbl부가세율)
                        End If
                    End If

                    RS.Close()
                End If

                '// 상품별 매출원가재계산을 위한 매입정보를 읽는다.
                sSQL = "SELECT * FROM " & strDB & cls매입매출장.TBLNAME_매입매출장
                sSQL = sSQL & " WHERE "
                sSQL = sSQL & "     상품코드='" & Replace(CStr(col상품코드(j)), "'", "''") & "'"
                sSQL = sSQL & " AND 자료종류='0'" '//매입매출장 - (매입장)
                sSQL = sSQL & " AND 거래일자 >= " & strUP시작일자
                sSQL = sSQL & " AND 거래일자 <= " & strUP종료일자
                sSQL = sSQL & " AND 전표종류 IN ('" & cls전표종류.매입 & "'" '//매입
                sSQL = sSQL & "                , '" & cls전표종류.재고조정 & "'" '//재고조정
                sSQL = sSQL & "                , '" & cls전표종류.정상품전환 & "'" '//정상품전환거래
                sSQL = sSQL & "                , '" & cls전표종류.사업장입고 & "'" '//사업장입고
                sSQL = sSQL & "                , '" & cls전표종류.매출 & "'" '//매출
                sSQL = sSQL & "                , '" & cls전표종류.AS선출고 & "'" '//AS 출고
                sSQL = sSQL & "                , '" & cls전표종류.자체소모 & "'" '//자체소모
                sSQL = sSQL & "                , '" & cls전표종류.사업장출고 & "'" '//사업장출고
                sSQL = sSQL & "                , '" & cls전표종류.견적서 & "'" '//견적서
                sSQL = sSQL & "                )"
                sSQL = sSQL & " AND 폐기여부='N'"
                sSQL = sSQL & " ORDER BY 자료종류, 거래일자, 전표번호"
                odbcC.CommandText = sSQL
                odbcD.SelectCommand = odbcC
                odbcD.Fill(dt)

                dblBuyQty = 0
                dblBuyPrice = 0
                ' dt거래일자 and iID will keep the key of the last inbound row. Setting cls매입매출장.전표번호
                ' to 0 marks that no inbound row has been seen yet, which later decides whether
                ' isLastBuySlip is consulted.
                dt거래일자 = Date.Parse("0001-01-01")  '//가능한 작은값
                iID = 0
                dblTotBuyQty = 0
                dblTotBuyAmt = 0

                col기초일자 = New Collections.ArrayList
                col전표번호 = New Collections.ArrayList
                col전표종류 = New Collections.ArrayList
                col재고수량 = New Collections.ArrayList
                col수량 = New Collections.ArrayList

                cls매입매출장.전표번호 = 0

                '// 날자, 전표번호순으로 정렬된 데이터를 처리한다.
                For i = 0 To dt.Rows.Count - 1

                    r = dt.Rows(i)
                    ' These defaults are taken before this row changes the average, so an inbound
                    ' row's 이전단가 records the average it arrived on, unless a negative-stock
                    ' recalculation below replaces it.
                    dblActualBuyPrice = dblBaseBuyPrice
                    dblBuyAmt = dblBaseNetBuyPrice

                    dblQty = CDbl(cls공통.checknull(r("수량"), "D"))             '// 수량
                    dblSalePrice = CDbl(cls공통.checknull(r("단가"), "D"))       '// 단가

                    ' First switch on the slip type: inbound kinds update the average and write
                    ' their own daily price row.
                    Select Case cls공통.checknull(r("전표종류"), "S")
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고 '// 매입, 재고조정, 사업장입고
                            ' dblBuyQty and dblBuyPrice keep the last inbound row's quantity and
                            ' unit price; after the loop they become the master record's 누적수량 and
                            ' 누적매입금액.
                            dblBuyQty = dblQty
                            dblBuyPrice = dblSalePrice
                            ' Only positive inbound quantities change the average; a negative
                            ' adjustment leaves the price as it is. With stock on hand the price
                            ' is weighted: 10 units at 1000 plus 5 at 1300 gives (10000 + 6500) /
                            ' 15 = 1100. With zero or negative stock, the row's own price replaces
                            ' the average.
                            If dblQty > 0 Then
                                If dbl재고수량 > 0 Then
                                    dblRemainQty = dbl재고수량 + dblQty
                                    ' Inclusive mode averages and rounds the inclusive price with
                                    ' round_internal_단가; exclusive mode does the same with the
                                    ' exclusive price.
                                    If Common.g_작업환경.b부가세포함매입단가 Then
                                        If dblRemainQty > 0 Then
                                            dblBaseNetBuyPrice = ((dbl재고수량 * dblBaseNetBuyPrice) + (dblQty * dblSalePrice)) / dblRemainQty
                                            '// 매입단가 소수점자리수 적용
                                            dblBaseNetBuyPrice = cls작업환경.round_internal_단가(dblBaseNetBuyPrice)
                                        Else
                                            dblBaseNetBuyPrice = dblSalePrice
                                        End If
                                    Else '// 부가세 별도 단가
                                        If dblRemainQty > 0 Then
                                            dblBaseBuyPrice = ((dbl재고수량 * dblBaseBuyPrice) + (dblQty * dblSalePrice)) / dblRemainQty
                                            '// 매입단가 소수점자리수 적용
                                            dblBaseBuyPrice = cls작업환경.round_internal_단가(dblBaseBuyPrice)
                                        Else
                                            dblBaseBuyPrice = dblSalePrice
                                        End If
                                    End If
                                Else
                                    If Common.g_작업환경.b부가세포함매입단가 Then
                                        dblBaseNetBuyPrice = dblSalePrice
                                    Else '// 부가세 별도 단가
                                        dblBaseBuyPrice = dblSalePrice
                                    End If
                                End If
                            End If

                            ' An inbound slip's daily row stores the current average as both its
                            ' lowest and highest purchase price, zero sale prices, and the stock
                            ' after this row. dbl재고수량 itself is only advanced in the next Select.
                            With dic상품물량입고
                                .ID = 0
                                .거래일자 = Date.Parse(cls공통.checknull(r("거래일자"), "S"))
                                dt거래일자 = .거래일자
                                iID = CInt(cls공통.checknull(r("전표번호"), "N"))
                                .전표번호 = iID
                                .상품코드 = col상품코드(j)
                                .전표종류 = cls공통.checknull(r("전표종류"), "S")

                                ' The last inbound row written leaves its key in cls매입매출장 for the
                                ' isLastBuySlip check after the loop.
                                cls매입매출장.거래일자 = .거래일자
                                cls매입매출장.전표번호 = .전표번호
                                cls매입매출장.상품코드 = .상품코드

                                If Common.g_작업환경.b부가세포함매입단가 Then
                                    .매입가격세액미분리 = dblBaseNetBuyPrice
                                    '// 매입단가 소수점자리수 적용
                                    .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / dbl부가세율)

                                    .매입최저가격 = .매입가격세액미분리
                                    .매입최고가격 = .매입가격세액미분리
                                Else
                                    .매입가격 = dblBaseBuyPrice '// 평균단가 : 부가세 별도
                                    '// 매입단가 소수점자리수 적용
                                    .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * dbl부가세율)    '// 평균단가 : 부가세 포함

                                    .매입최저가격 = .매입가격
                                    .매입최고가격 = .매입가격
                                End If

                                .매출가격 = 0
                                .매출가격세액미분리 = 0
                                .수량 = dblQty
                                .재고수량 = dbl재고수량 + dblQty

                                ' A failed write ends the whole run with False, which rolls back
                                ' the transaction at EXIT_EXT.
                                If .write매입가격레코드("") = False Then b확인 = False : GoTo EXIT_EXT
                            End With

                    End Select

                    ' Second switch on the same slip type: it handles stock movement,
                    ' negative-stock bookkeeping and the 이전단가 update.
                    Select Case cls공통.checknull(r("전표종류"), "S")
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                            dbl재고수량 = dbl재고수량 + dblQty
                            ' When stock was negative before this row, only the quantity that
                            ' covers the shortfall joins the pending totals. Stock of -3 plus 5
                            ' bought at 1300 adds 3 units and 3900; stock of -8 plus 5 is still
                            ' negative, so all 5 units and 6500 are added.
                            If (dbl재고수량 - dblQty) < 0 Then
                                If dbl재고수량 >= 0 Then
                                    dblTotBuyQty = dblTotBuyQty + (dblQty - dbl재고수량)
                                    dblTotBuyAmt = dblTotBuyAmt + ((dblQty - dbl재고수량) * dblSalePrice)
                                Else
                                    dblTotBuyQty = dblTotBuyQty + dblQty
                                    dblTotBuyAmt = dblTotBuyAmt + (dblQty * dblSalePrice)
                                End If
                            End If

                            '// 매출재고가 있을 경우 매출원가를 재계산
                            If dbl재고수량 >= 0 And dblTotBuyQty > 0 And col기초일자.Count > 0 Then
                                dblRecalPrice = cls작업환경.round_internal_단가(dblTotBuyAmt / dblTotBuyQty)
                                If Common.g_작업환경.b부가세포함매입단가 Then
                                    dblBuyAmt = dblRecalPrice
                                    dblActualBuyPrice = cls작업환경.round_internal_단가(dblBuyAmt / dbl부가세율)
                                Else
                                    dblActualBuyPrice = dblRecalPrice
                                    dblBuyAmt = cls작업환경.round_internal_단가(dblActualBuyPrice * dbl부가세율)
                                End If

                                '//현재까지 저장된 데이터 재정리
                                For ix = 0 To col기초일자.Count - 1
                                    With cls매입매출장
                                        If Not .get단가(CDate(col기초일자(ix)), CInt(col전표번호(ix)), CStr(col상품코드(j))) Then b확인 = False : GoTo EXIT_EXT
                                    End With

                                    With dic상품물량입고
                                        .ID = 0
                                        .거래일자 = CDate(col기초일자(ix))
                                        .전표번호 = CInt(col전표번호(ix))
                                        .상품코드 = col상품코드(j)
                                        .전표종류 = col전표종류(ix)

                                        If Common.g_작업환경.b부가세포함매입단가 Then
                                            .매입가격세액미분리 = dblRecalPrice
                                            '// 매입단가 소수점자리수 적용
                                            .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / dbl부가세율)

                                            .매입최저가격 = .매입가격세액미분리
                                            .매입최고가격 = .매입가격세액미분리
                                        Else
                                            .매입가격 = dblRecalPrice '// 평균단가 : 부가세 별도
                                            '// 매입단가 소수점자리수 적용
                                            .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * dbl부가세율)   '// 평균단가 : 부가세 포함

                                            .매입최저가격 = .매입가격
                                            .매입최고가격 = .매입가격
                                        End If

                                        '// 매출단가가 부가세포함여부Y인 경우
                                        If cls매입매출장.단가세액포함여부 = "Y" Then
                                            .매출가격세액미분리 = cls매입매출장.단가
                                            '// 매입단가 소수점자리수 적용
                                            .매출가격 = cls작업환경.round_internal_단가(.매출가격세액미분리 / dbl부가세율)
                                        Else  '// 매출단가가 N이거나, ''인 경우
                                            .매출가격 = cls매입매출장.단가
                                            '// 매입단가 소수점자리수 적용
                                            .매출가격세액미분리 = cls작업환경.round_internal_단가(.매출가격 * dbl부가세율)
                                        End If

                                        .수량 = CDbl(col수량(ix))
                                        .재고수량 = CDbl(col재고수량(ix))

                                        If .write매입가격레코드("") = False Then b확인 = False : GoTo EXIT_EXT
                                    End With

                                Next

                                ' The pending lists and totals are reset together, so the next
                                ' shortfall starts fresh.
                                col기초일자.Clear()
                                col전표번호.Clear()
                                col전표종류.Clear()
                                col수량.Clear()
                                col재고수량.Clear()
                                dblTotBuyQty = 0
                                dblTotBuyAmt = 0
                            End If


                            ' Writes this inbound row's 이전단가 in the unit of the active price mode,
                            ' keyed by the 거래일자 and 전표번호 captured when its daily row was written.
                            If Common.g_작업환경.b부가세포함매입단가 Then
                                If cls매입매출장.update이전매입단가(dt거래일자, iID, dic상품물량입고.상품코드, dblBuyAmt) = False Then b확인 = False : GoTo EXIT_EXT
                            Else
                                If cls매입매출장.update이전매입단가(dt거래일자, iID, dic상품물량입고.상품코드, dblActualBuyPrice) = False Then b확인 = False : GoTo EXIT_EXT
                            End If

                        ' A conversion to normal goods only changes stock; it writes no daily
                        ' price row and is not priced.
                        Case cls전표종류.정상품전환
                            dbl재고수량 = dbl재고수량 + dblQty
                            '// 매출일인 경우 일계정보가 매입가격(1건 레코드)으로 update
                            '// PASS

                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서 '// 매출, AS출고, 자체소모, 지점출고, 견적서

                            ' 견적서 rows do not reduce stock, but they are still priced and written
                            ' below.
                            If cls공통.checknull(r("전표종류"), "S") <> cls전표종류.견적서 Then dbl재고수량 = dbl재고수량 - dblQty

                            ' A row that leaves stock negative is deferred: its key, type,
                            ' quantity and resulting stock are saved so its daily row can be
                            ' written again once stock recovers.
                            If dbl재고수량 < 0 Then

                                col기초일자.Add(Date.Parse(cls공통.checknull(r("거래일자"), "S")))
                                col전표번호.Add(CInt(cls공통.checknull(r("전표번호"), "N")))
                                col전표종류.Add(cls공통.checknull(r("전표종류"), "S"))
                                col수량.Add(CDbl(cls공통.checknull(r("수량"), "D")))
                                col재고수량.Add(dbl재고수량)


                                ' If stock was positive before this row, that stock enters the
                                ' pending totals at the current average; for example, stock of 2
                                ' at 1000 followed by a sale of 5 adds 2 units and 2000.
                                If dbl재고수량 + dblQty > 0 Then
                                    dblTotBuyQty = dblTotBuyQty + (dbl재고수량 + dblQty)
                                    If Common.g_작업환경.b부가세포함매입단가 Then
                                        dblTotBuyAmt = dblTotBuyAmt + (dblBaseNetBuyPrice * (dbl재고수량 + dblQty))
                                    Else
                                        dblTotBuyAmt = dblTotBuyAmt + (dblBaseBuyPrice * (dbl재고수량 + dblQty))
                                    End If
                                End If
                            End If

                            ' Outbound rows get a daily row priced at the current average;
                            ' deferred rows are written again later by the recalculation loop.
                            With dic상품물량입고
                                .ID = 0
                                .거래일자 = Date.Parse(cls공통.checknull(r("거래일자"), "S"))

                                .전표번호 = CInt(cls공통.checknull(r("전표번호"), "N"))
                                .상품코드 = col상품코드(j)
                                .전표종류 = cls공통.checknull(r("전표종류"), "S")

                                If Common.g_작업환경.b부가세포함매입단가 Then
                                    .매입가격세액미분리 = dblBaseNetBuyPrice
                                    '// 매입단가 소수점자리수 적용
                                    .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / dbl부가세율)

                                    .매입최저가격 = .매입가격세액미분리
                                    .매입최고가격 = .매입가격세액미분리
                                Else
                                    .매입가격 = dblBaseBuyPrice '// 평균단가 : 부가세 별도
                                    '// 매입단가 소수점자리수 적용
                                    .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * dbl부가세율)    '// 평균단가 : 부가세 포함

                                    .매입최저가격 = .매입가격
                                    .매입최고가격 = .매입가격
                                End If

                                ' Splits the sale price. When the row has no VAT, 단가 is treated as
                                ' exclusive. Otherwise 단가 is exclusive only if 수량 × 단가 exactly
                                ' equals 공급가; for example, 2 × 1100 against a 공급가 of 2000 fails,
                                ' so 1100 is taken as inclusive and 매출가격 becomes 1000.
                                If CDbl(cls공통.checknull(r("부가세"), "D")) = 0 Then
                                    '// 부가세 별도 단가
                                    .매출가격 = dblSalePrice
                                    '// 매입단가 소수점자리수 적용
                                    .매출가격세액미분리 = cls작업환경.round_internal_단가(dblSalePrice * dbl부가세율)
                                Else

                                    If CDbl(cls공통.checknull(r("수량"), "D")) * CDbl(cls공통.checknull(r("단가"), "D")) = CDbl(cls공통.checknull(r("공급가"), "D")) Then
                                        '// 부가세 별도 단가
                                        .매출가격 = dblSalePrice
                                        '// 매입단가 소수점자리수 적용
                                        .매출가격세액미분리 = cls작업환경.round_internal_단가(dblSalePrice * dbl부가세율)
                                    Else
                                        '// 부가세 포함 단가
                                        .매출가격세액미분리 = dblSalePrice
                                        '// 매입단가 소수점자리수 적용
                                        .매출가격 = cls작업환경.round_internal_단가(dblSalePrice / dbl부가세율)
                                    End If
                                End If

                                .수량 = CDbl(cls공통.checknull(r("수량"), "D"))
                                ' Stores the stock after this row, which can be negative.
                                .재고수량 = dbl재고수량
                                If .write매입가격레코드("") = False Then b확인 = False : GoTo EXIT_EXT
                            End With

                    End Select
                Next i
                ' Clears this product's rows so the next Fill starts empty.
                dt.Clear()

                ' isLastBuySlip runs only when an inbound row was seen, and a failed check ends
                ' the run with False. The master price update below happens only when b을지로 is True
                ' afterwards.
                Dim b을지로 As Boolean = False
                If cls매입매출장.전표번호 <> 0 Then
                    If cls매입매출장.isLastBuySlip(b을지로) = False Then
                        b확인 = False
                        GoTo EXIT_EXT
                    End If
                End If

                ' The master record receives the closing average in the active price mode's unit,
                ' the last inbound row's quantity and amount, and that row's date and slip number.
                ' A non-zero iID selects write레코드; otherwise update매입가격 is used.
                If b을지로 = True Then
                    With dic상품매입가격
                        .상품코드 = col상품코드(j)
                        If Common.g_작업환경.b부가세포함매입단가 Then
                            .매입가격세액포함 = "Y"
                            .매입가격 = dblBaseNetBuyPrice
                        Else
                            .매입가격세액포함 = "N"
                            .매입가격 = dblBaseBuyPrice
                        End If
                        .누적수량 = dblBuyQty
                        .누적매입금액 = dblBuyQty * dblBuyPrice
                        .폐기여부 = "N"
                        .최종거래일자 = dt거래일자
                        .최종전표번호 = iID

                        If iID <> 0 Then
                            If .write레코드() = False Then b확인 = False : GoTo EXIT_EXT
                        Else
                            If .update매입가격() = False Then b확인 = False : GoTo EXIT_EXT
                        End If
                    End With
                End If
            Next

            ' Marks that every product for this database has been processed.
            If bShowProgress Then
                pb.Value = 60
                System.Windows.Forms.Application.DoEvents()
            End If

            ' Bulk-copies the purchase price from the daily price rows into 이전단가 on the range's
            ' 매출, AS선출고 and 견적서 rows. MySQL uses the UPDATE … JOIN … SET form and other databases
            ' use UPDATE … SET … FROM; the shared WHERE clause below is appended to either form.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"

                    sSQL = "UPDATE " & strDB & cls매입매출장.TBLNAME_매입매출장 & " A"
                    sSQL = sSQL & " INNER JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    sSQL = sSQL & "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sSQL = sSQL & " SET A.이전단가=B.매입가격세액미분리"
                    Else
                        sSQL = sSQL & " SET A.이전단가=B.매입가격"
                    End If
                Case Else
                    sSQL = "UPDATE " & strDB & cls매입매출장.TBLNAME_매입매출장
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sSQL = sSQL & " SET 이전단가=B.매입가격세액미분리"
                    Else
                        sSQL = sSQL & " SET 이전단가=B.매입가격"
                    End If
                    sSQL = sSQL & " FROM " & strDB & cls매입매출장.TBLNAME_매입매출장 & " A"
                    sSQL = sSQL & " INNER JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    sSQL = sSQL & "    ON A.자료종류='0' AND A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
            End Select

            '// 매출전표의 이전단가update - 매출원가계산을 위해서
            sSQL = sSQL & " WHERE A.자료종류='0'" '//매입매출장 - (매입장)
            If dt시작일자 = dt종료일자 Then
                sSQL = sSQL & " AND A.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL = sSQL & " AND A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL = sSQL & " AND A.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sSQL = sSQL & " AND A.전표종류 IN ("
            sSQL = sSQL & "  '" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "'"
            sSQL = sSQL & " )"

            odbcC.CommandText = sSQL
            odbcC.ExecuteNonQuery()

            ' Sets each slip's 매출원가 to the sum of 이전단가 × 수량 over its rows, dividing by the VAT
            ' multiplier in inclusive mode; the multiplier is inserted into the SQL as a number
            ' such as 1.1. The same statement fills a zero card fee rate, and a zero fee that has
            ' a non-zero fixed fee, from the card table.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    sSQL = "UPDATE " & strDB & cls전표.TBLNAME_전표 & " A"
                    sSQL = sSQL & " INNER JOIN "
                    sSQL = sSQL & "    (SELECT 입출.거래일자, 입출.전표번호"
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sSQL = sSQL & "        , (SUM(" & " 입출.이전단가 * 입출.수량 ) / " & (Common.g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                    Else
                        sSQL = sSQL & "        , SUM(" & " 입출.이전단가 * 입출.수량 ) AS 매출원가"
                    End If
                    sSQL = sSQL & "        FROM " & strDB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                    sSQL = sSQL & "        LEFT JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                    sSQL = sSQL & "                ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"
                    sSQL = sSQL & "        WHERE 입출.자료종류='0'"
                    If dt시작일자 = dt종료일자 Then
                        sSQL = sSQL & "        AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    Else
                        sSQL = sSQL & "        AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                        sSQL = sSQL & "        AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                    End If
                    sSQL = sSQL & "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                    sSQL = sSQL & "        GROUP BY 입출.거래일자, 입출.전표번호"
                    sSQL = sSQL & "    ) B"
                    sSQL = sSQL & "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                    sSQL = sSQL & " LEFT JOIN " & strDB & cls신용카드.TBLNAME_신용카드 & " C"
                    sSQL = sSQL & "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
                    sSQL = sSQL & " SET A.매출원가=B.매출원가"
                    sSQL = sSQL & "    , A.카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                    sSQL = sSQL & "    , A.카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"
                Case Else
                    sSQL = "UPDATE " & strDB & cls전표.TBLNAME_전표
                    sSQL = sSQL & " SET 매출원가=B.매출원가"
                    sSQL = sSQL & "    , 카드수수료율=CASE WHEN A.카드수수료율=0 THEN C.카드수수료 ELSE A.카드수수료율 END"
                    sSQL = sSQL & "    , 카드수수료=CASE WHEN A.카드수수료=0 AND C.정액수수료<>0 THEN C.정액수수료 ELSE A.카드수수료 END"
                    sSQL = sSQL & " FROM " & strDB & cls전표.TBLNAME_전표 & " A"
                    sSQL = sSQL & " INNER JOIN "
                    sSQL = sSQL & "    (SELECT 입출.거래일자, 입출.전표번호"
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sSQL = sSQL & "        , (SUM(" & " 입출.이전단가 * 입출.수량 ) / " & (Common.g_작업환경.d부가세율 + 100) / 100 & ") AS 매출원가"
                    Else
                        sSQL = sSQL & "        , SUM(" & " 입출.이전단가 * 입출.수량 ) AS 매출원가"
                    End If
                    sSQL = sSQL & "        FROM " & strDB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                    sSQL = sSQL & "        LEFT JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                    sSQL = sSQL & "                ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"
                    sSQL = sSQL & "        WHERE 입출.자료종류='0'"
                    If dt시작일자 = dt종료일자 Then
                        sSQL = sSQL & "        AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    Else
                        sSQL = sSQL & "        AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                        sSQL = sSQL & "        AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                    End If
                    sSQL = sSQL & "            AND 입출.전표종류 IN ('" & cls전표종류.매출 & "','" & cls전표종류.AS선출고 & "','" & cls전표종류.견적서 & "')"
                    sSQL = sSQL & "        GROUP BY 입출.거래일자, 입출.전표번호"
                    sSQL = sSQL & "    ) B"
                    sSQL = sSQL & "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
                    sSQL = sSQL & " LEFT JOIN " & strDB & cls신용카드.TBLNAME_신용카드 & " C"
                    sSQL = sSQL & "    ON A.카드구분=C.카드구분 AND A.카드번호=C.카드번호"
            End Select

            odbcC.CommandText = sSQL
            odbcC.ExecuteNonQuery()

            If bShowProgress Then
                pb.Value = 100
                System.Windows.Forms.Application.DoEvents()
            End If

            If dt시작일자 = dt종료일자 Then
                str입력일자 = dt시작일자.ToShortDateString
            Else
                str입력일자 = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
            End If
            If bShowProgress Then
                frm.lbMsg.Text = str입력일자 & ": 매출원가 계산중..."
                frm.lbMsg.Refresh()
                pb.Value = 0

                System.Windows.Forms.Application.DoEvents()
            End If


            '/// 손익계산을 위한 매출원가 계산 -------------------------
            '//매출전표의 매출원가 계정원장 삭제
            sSQL = "DELETE FROM " & strDB & TBLNAME_계정원장
            If dt시작일자 = dt종료일자 Then
                sSQL = sSQL & " WHERE 거래일자 = " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL = sSQL & " WHERE 거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL = sSQL & " AND 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sSQL = sSQL & " AND 자료종류='0'" '//매입매출장 - (매입장)
            sSQL = sSQL & " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            sSQL = sSQL & " AND (계정코드='" & cls계정코드.상품 & "' OR 계정코드='" & cls계정코드.상품매출원가 & "')"
            odbcC.CommandText = sSQL
            odbcC.ExecuteNonQuery()

            '//매입재고조정 재계산
            sSQL = "DELETE FROM " & strDB & TBLNAME_계정원장
            If dt시작일자 = dt종료일자 Then
                sSQL = sSQL & " WHERE 거래일자 = " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL = sSQL & " WHERE 거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL = sSQL & " AND 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sSQL = sSQL & " AND 자료종류='0'" '//매입매출장 - (매입장)
            sSQL = sSQL & " AND 전표종류='" & cls전표종류.매입 & "'"
            sSQL = sSQL & " AND (계정코드='" & cls계정코드.재고재산평가이익 & "' OR 계정코드='" & cls계정코드.재고재산평가손실 & "')"

            odbcC.CommandText = sSQL
            odbcC.ExecuteNonQuery()

            '//매출원가를 재계산
            sSQL = "SELECT 입출.거래일자"
            sSQL = sSQL & ", SUM(입출.공급가) AS 매출금액"
            If Common.g_작업환경.b부가세포함매입단가 Then
                sSQL = sSQL & ", SUM(입출.수량 * 입출.이전단가) / " & (Common.g_작업환경.d부가세율 + 100) / 100 & " AS 매입금액"
            Else
                sSQL = sSQL & ", SUM(입출.수량 * 입출.이전단가) AS 매입금액"
            End If
            sSQL = sSQL & " FROM " & strDB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            sSQL = sSQL & " LEFT JOIN " & strDB & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일매"
            sSQL = sSQL & "       ON 입출.거래일자=일매.거래일자 AND 입출.전표번호=일매.전표번호 AND 입출.상품코드=일매.상품코드"
            sSQL = sSQL & " WHERE "
            sSQL = sSQL & "    입출.자료종류='0'" '//매입매출장 - (매입장)
            If dt시작일자 = dt종료일자 Then
                sSQL = sSQL & " AND 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL = sSQL & " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL = sSQL & " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sSQL = sSQL & " AND (입출.전표종류='" & cls전표종류.매출 & "'"
            sSQL = sSQL & " OR 입출.전표종류='" & cls전표종류.AS선출고 & "')"
            ' Unless 매출손익계산여부_매출단가0 is set, zero-value sales are left out of the daily cost.
            If Common.g_작업환경.b매출손익계산여부_매출단가0 = False Then
                sSQL = sSQL & " AND 입출.공급가 <> 0"
            End If
            sSQL = sSQL & " AND 입출.폐기여부='N'"
            sSQL = sSQL & " GROUP BY 입출.거래일자"

            odbcC.CommandText = sSQL
            odbcD.SelectCommand = odbcC
            dt.Clear()
            odbcD.Fill(dt)

            iRowMax = dt.Rows.Count
            For iRow = 0 To iRowMax - 1
                If bShowProgress Then
                    If Not stb Is Nothing Then
                        ' The bar moves only when the integer percentage is a multiple of 10,
                        ' which limits DoEvents calls; with 25 days, for example, row 5 gives 20%.
                        If CInt((iRow / iRowMax) * 100) Mod 10 = 0 Then
                            pb.Value = CInt((iRow / iRowMax) * 100)
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    End If
                End If

                r = dt.Rows(iRow)

                ' Each day gets a pair of ledger rows, built in this object's own fields and
                ' written with write계정원장레코드(Me). 상품 is credited and 상품매출원가 debited with the same
                ' 매입금액, using slip number 0 and 적요 "일계".
                dbl매입금액 = CDbl(cls공통.checknull(r("매입금액"), "D"))

                거래일자 = CDate(cls공통.checknull(r("거래일자"), "S"))
                자료종류 = "0"
                전표번호 = 0
                전표종류 = cls전표종류.매출
                표시전표종류 = cls전표.get전표종류명(전표종류)
                거래처코드 = ""
                계정코드 = cls계정코드.상품
                적요 = "일계"
                차변금액 = 0
                대변금액 = dbl매입금액

                상대계정코드 = cls계정코드.상품매출원가
                비고 = "매출원가재계산"
                고객담당자 = ""
                폐기여부 = "N"

                b확인 = write계정원장레코드(Me, DatabaseManager.cls기록종류.추가)
                ' A failed write stops the run with False.
                If b확인 = False Then GoTo EXIT_EXT
                계정코드 = cls계정코드.상품매출원가
                차변금액 = dbl매입금액
                대변금액 = 0

                상대계정코드 = cls계정코드.상품
                b확인 = write계정원장레코드(Me, DatabaseManager.cls기록종류.추가)
                If b확인 = False Then GoTo EXIT_EXT
            Next
            dt.Clear()

            ' Advances to the next database. Only a combined run with no branch code continues;
            ' any other run stops after this single pass.
            iIndex = iIndex + 1

            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then GoTo EXIT_EXT

LOOP_END:

            ' Always jumps back to NEXT_DB, which ends the run once iIndex passes the last
            ' database.
            If True Then GoTo NEXT_DB

        Catch excpt As Exception
            ' On an exception, the progress UI is closed, the command released, and a started
            ' transaction rolled back. A new Exception is then thrown with excpt.ToString() as its
            ' message, so callers get the full text but not the original exception type.
            If Not pb Is Nothing Then pb.Visible = False
            If Not stb Is Nothing Then stb.Refresh()
            frm.Visible = False
            frm.Dispose()
            b확인 = False
            DatabaseManager.resetodbcCmd(odbcC, RS)

            If bUseTransaction And bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Throw New Exception(excpt.ToString)
        End Try

' Reached by GoTo from each failure check and at the end of a normal run; b확인 decides between
' commit and rollback, and it becomes the function's return value.
EXIT_EXT:
        DatabaseManager.resetodbcCmd(odbcC, RS)

        If bUseTransaction And bTrans Then
            If b확인 Then
                DatabaseManager.commitTrans()
            Else
                DatabaseManager.rollbackTrans()
            End If
        End If

        If Not stb Is Nothing Then
            pb.Visible = False
            stb.Refresh()
        End If
        frm.Visible = False
        frm.Dispose()


        매출원가재계산_이동평균법 = b확인

    End Function

End Class
