' Builds every data table of a new database inside one transaction, then seeds default rows and
' configuration values, showing progress in a small always-on-top status window. create전체 calls
' each table class's create method in a fixed order with the same scrid, and the first call that
' returns False jumps to Error_Exit, skipping every remaining step. Once the tables exist, it
' writes default rows and points all per-area database names in g_작업환경 at the main database. It
' then sets administrator permissions and sets a long list of patch flags both in memory and in
' stored settings. A full run commits; an exception or a False result rolls back, and the
' connection is closed and the window released at Error_Exit.
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Returns True only when every create step, every checked default-data write and the commit
    ''' all succeed; scrid is passed unchanged to each step.
    ''' </summary>
    Public Function create전체(ByVal scrid As String) As Boolean

        ' Each step overwrites this flag, so at Error_Exit it holds the result of the last step
        ' that ran, or of the commit.
        Dim i성공 As Boolean = True
        ' True while a transaction is open and not yet rolled back. The Catch block clears it
        ' after its own rollback so that Error_Exit does not roll back a second time.
        Dim bStarted As Boolean = False

        ' prgBar and frm stay Nothing if an exception occurs before they are assigned, which is
        ' why Error_Exit tests them before use.
        Dim prgBar As System.Windows.Forms.ProgressBar
        Dim frm As StatusProgressForm
        ' Accumulates fixed per-block weights rather than a count of calls. The weights add up to
        ' 63, so the last weighted block drives the bar to 100. For example, after the first step
        ' 1 / 63 * 100 ≈ 1.59, which is stored in the Integer Value as 2.
        Dim 진행값 As Integer = 0

        Try
            ' Created with no parent; it is attached to the status window's status bar once that
            ' window exists.
            prgBar = cls공통.newProgressBar(Nothing)

            frm = New StatusProgressForm
            ' Shown modelessly, so this method keeps running while the window stays on screen.
            frm.Show()
            frm.set제목("작업 상태")
            frm.lbMsg.Text = "데이터테이블을 생성하고 있습니다." & vbCrLf
            frm.TopMost = True

            ' Places the bar inside the window's status area, 4 pixels narrower than that area.
            prgBar.Parent = frm.StatusBarControl
            prgBar.Width = frm.StatusBarControl.Width - 4
            ' Processes pending window messages so the status window paints before the blocking
            ' database work starts; each progress update below calls it for the same reason.
            Application.DoEvents()

            ' bStarted is set on the same line as beginTrans, so any later failure, including
            ' opening the base data below, leads to a rollback.
            DatabaseManager.beginTrans() : bStarted = True
            ' Opens the base data into oleConn, the same connection that Error_Exit closes on
            ' every path.
            i성공 = DatabaseManager.openDB기본자료(oleConn) : If i성공 = False Then GoTo Error_Exit
            ' Each step returns a Boolean. False jumps straight to Error_Exit with bStarted still
            ' True and i성공 False, so the transaction is rolled back there.
            i성공 = cls작업이벤트.create작업이벤트(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 1 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()


            i성공 = cls작업상태.create작업상태(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 1 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' The customer master field-information table created in this group receives its
            ' default rows later, through writeDefaultData_거래처마스터_필드정보.
            i성공 = cls거래처구분.create거래처구분(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls거래처마스터.create거래처마스터(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls거래처마스터.create거래처마스터_필드정보(scrid) : If i성공 = False Then GoTo Error_Exit

            ' The calculation table for customer credit balances is created before the customer
            ' ledger itself; keep this order when adding ledger steps.
            i성공 = cls거래처원장.create거래처외상잔액_계산용(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls거래처원장.create거래처원장(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계산서발행대장.create계산서발행대장(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계산서품목리스트.create계산서품목리스트(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 7 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' These order tables are created through instance methods of cls데이터테이블 itself, while
            ' most other tables go through their own classes.
            i성공 = Me.create주문서_집계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.create주문서_개별(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.create주문서_관계(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls견적서.create견적서(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' The chart-of-accounts tables created here are filled only later, by the
            ' writeDefaultData_계정 calls near the end of the method.
            i성공 = cls계정과목.create계정과목(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계정그룹식별자.create계정그룹식별자(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계정대분류.create계정대분류(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계정원장.create계정원장(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls계정일계.create계정일계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.create보조부원장출력(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls유형자산관리대장.create유형자산관리대장(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 7 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' Bank and deposit-type tables precede the bank account tables. Their default rows are
            ' written after all tables exist.
            i성공 = cls은행.create은행(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls예금종류.create예금종류(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls은행계좌.create은행계좌(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls은행계좌내역.create계좌내역(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls은행계좌내역.create계좌내역_임시(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 5 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            i성공 = cls신용카드.create신용카드구분(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls신용카드.create신용카드(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls카드내역.create카드내역(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls카드내역.create카드내역_임시(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            i성공 = Me.create어음대장(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.create어음대장_임시(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 2 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' This single call carries a weight of 4, so the bar's movement is not proportional to
            ' the number of tables created.
            i성공 = cls매입매출장.create매입매출장(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' Product classification levels, classifications and master tables come before the
            ' price and stock tables in the next block.
            i성공 = cls상품분류단계.create상품분류단계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품분류.create상품분류(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품마스터.create상품마스터(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품마스터_필드정보.create상품마스터_필드정보(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품마스터_필드정보.create상품마스터_필드정보_가져오기(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            i성공 = cls상품매입가격.create상품매입가격(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품일자별매입가격.create상품일자별매입가격(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품실사재고.create상품실사재고(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품현재고.create상품현재고(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품월마감.create상품월마감(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 5 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            i성공 = cls업데이트이력.create업데이트이력(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls일련번호발행대장.create일련번호발행대장(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 2 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            i성공 = cls전표종류.create전표종류(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls전표.create전표(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls전표.create전표번호(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 3 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' Purchase and sale header tables are each followed by their item tables.
            i성공 = clsBuy.create_buy(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = clsBuyItem.create_buy_item(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = clsSale.create_sale(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = clsSaleItem.create_sale_item(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' The permission table created here is required by 관리자기본권한설정 further down, which
            ' writes administrator rights into it.
            i성공 = cls직원마스터.create직원마스터(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls화면정보.create화면정보(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls환경설정.create환경설정(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls사용권한.create사용권한(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 4 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' After this block 진행값 reaches 63 and the bar shows 100. All remaining tables and
            ' every default-data write run with no further progress updates.
            i성공 = cls다나와매출주문서.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls다나와매출주문상품.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls다나와상품정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls다나와거래처정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls다나와은행계좌.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls다나와신용카드.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            진행값 += 6 : prgBar.Value = 진행값 / 63 * 100 : Application.DoEvents()

            ' From here on, steps are grouped only by blank lines and do not advance the bar.
            i성공 = cls거래처여신한도.create거래처여신한도(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls사내게시판.create사내게시판(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품매출가격.create상품매출가격(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품가격등급.create가격등급(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품분류별가격등급.create상품분류별가격등급(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품별가격등급.create상품별가격등급(scrid) : If i성공 = False Then GoTo Error_Exit
            ' This import field-information table and the plain field-information table created
            ' further down both receive default rows in the default-data section.
            i성공 = cls상품분류_필드정보_가져오기.createTable(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls조립품정보.createTable(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls조립품구성.createTable(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls디어몰상점.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰매출주문서.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰매출주문상품.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰상품정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰상품분류.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰거래처정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰은행계좌.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls디어몰신용카드.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = clsAS관리대장.createAS관리대장(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls대체전표.create대체(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls창고정보.create창고정보(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls상품바코드.create상품바코드(scrid) : If i성공 = False Then GoTo Error_Exit

            ' Each external sales-channel group creates the same family of tables (orders, ordered
            ' items, products, customers, bank accounts, cards), each through createDB테이블.
            i성공 = cls허브메카정산자료URL.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카주문서.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카주문상품.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카상품정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카상품분류.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카거래처정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카은행계좌.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls허브메카신용카드.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls상품분류_필드정보.createTable(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls사업장정보.create사업장정보(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls오픈마켓매출주문서.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls오픈마켓매출주문상품.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls오픈마켓상품정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls오픈마켓거래처정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls오픈마켓은행계좌.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls오픈마켓신용카드.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit

            ' Tax invoice ledger, issue history and status-reception tables are created together
            ' before the shopping-mall tables.
            i성공 = cls세금계산서원장.create세금계산서원장(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls세금계산서발급HISTORY.create세금계산서발급HISTORY(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls세금계산서상태수신.create세금계산서상태수신(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls세금계산서상태수신HISTORY.create세금계산서상태수신HISTORY(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls국세청처리상태수신HISTORY.create국세청처리상태수신HISTORY(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls세금계산서XML원문수신.create세금계산서XML원문수신(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰상점.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰매출주문서.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰매출주문상품.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰상품정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰상품분류.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰거래처정보.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰은행계좌.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls종합쇼핑몰신용카드.createDB테이블(scrid) : If i성공 = False Then GoTo Error_Exit

            ' Department levels and rank tables are created here, and their default rows are
            ' written by their own classes after the other defaults.
            i성공 = cls부서.create부서(scrid) : If i성공 = False Then GoTo Error_Exit

            i성공 = cls부서단계.create부서단계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls직급정보.create직급정보(scrid) : If i성공 = False Then GoTo Error_Exit

            ' Default rows are written only after every table exists, inside the same transaction,
            ' so a False here also ends at Error_Exit with a rollback.
            i성공 = writeDefaultData_거래처마스터_필드정보(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_상품마스터_필드정보(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_상품마스터_필드정보_가져오기(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_상품분류_필드정보_가져오기(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.writeDefaultData_상품분류_필드정보(scrid) : If i성공 = False Then GoTo Error_Exit
            ' The account-related writes pass True, while the bank, deposit-type, screen and
            ' settings writes pass False; keep each argument as it is when reordering.
            i성공 = Me.writeDefaultData_계정과목(scrid, True) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.writeDefaultData_계정그룹식별자(scrid, True) : If i성공 = False Then GoTo Error_Exit
            i성공 = Me.writeDefaultData_계정대분류(scrid, True) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_은행(scrid, False) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_예금종류(scrid, False) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_신용카드구분(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_상품분류단계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_전표종류(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = writeDefaultData_화면정보(scrid, False) : If i성공 = False Then GoTo Error_Exit
            ' Writes the settings defaults before the write공용변수값 calls below, so those stored
            ' values are written after the defaults.
            i성공 = writeDefaultData_환경설정(scrid, False, False, False, False, False) : If i성공 = False Then GoTo Error_Exit
            ' Unlike the other steps, this call takes no scrid argument.
            i성공 = cls사업장정보.기본자료추가() : If i성공 = False Then GoTo Error_Exit

            ' Department-level and rank defaults are written by their own classes rather than by
            ' writeDefaultData_ methods of this class.
            i성공 = cls부서단계.writeDefault부서단계(scrid) : If i성공 = False Then GoTo Error_Exit
            i성공 = cls직급정보.writeDefault직급정보(scrid, False) : If i성공 = False Then GoTo Error_Exit

            ' Points every per-area database name at the main DB명, so buy, sale, customer, product
            ' and classification data all live in the newly built database.
            With g_작업환경
                .DB명_buy = .DB명
                .DB명_sale = .DB명
                .DB명_거래처마스터 = .DB명
                .DB명_상품마스터 = .DB명
                .DB명_상품마스터_가져오기 = .DB명
                .DB명_상품분류 = .DB명
                .DB명_상품분류_가져오기 = .DB명

                ' Persists five of the seven names, with an empty first argument, whereas the
                ' patch flags below pass scrid. The two import (가져오기) names are set in memory
                ' only.
                cls환경설정.write공용변수값("", "DB명_BUY", .DB명)
                cls환경설정.write공용변수값("", "DB명_SALE", .DB명)
                cls환경설정.write공용변수값("", "DB명_거래처마스터", .DB명)
                cls환경설정.write공용변수값("", "DB명_상품마스터", .DB명)
                cls환경설정.write공용변수값("", "DB명_상품분류", .DB명)
            End With

            ' Built with an empty string. It writes the administrator's default permissions into
            ' the permission table created earlier; a False result rolls back everything.
            Dim oClass As New cls사용권한("")
            i성공 = oClass.관리자기본권한설정(scrid, False) : If i성공 = False Then GoTo Error_Exit

            ' Each patch flag is set to True for the running session and stored as "1" under the
            ' same name, so a freshly built database is recorded with every listed flag set.
            g_작업환경.패치_상품일자별매입가격 = True : cls환경설정.write공용변수값(scrid, "패치_상품일자별매입가격", "1")
            g_작업환경.패치_거래처여신한도 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도", "1")
            g_작업환경.패치_사내게시판 = True : cls환경설정.write공용변수값(scrid, "패치_사내게시판", "1")
            g_작업환경.패치_전표 = True : cls환경설정.write공용변수값(scrid, "패치_전표", "1")

            g_작업환경.패치_전표_운반비부담 = True : cls환경설정.write공용변수값(scrid, "패치_전표_운반비부담", "1")
            g_작업환경.패치_SALEBUY = True : cls환경설정.write공용변수값(scrid, "패치_SALEBUY", "1")
            g_작업환경.패치_SALEBUY2 = True : cls환경설정.write공용변수값(scrid, "패치_SALEBUY2", "1")

            g_작업환경.패치_품목매출가격 = True : cls환경설정.write공용변수값(scrid, "패치_품목매출가격", "1")
            g_작업환경.패치_상품분류_필드정보 = True : cls환경설정.write공용변수값(scrid, "패치_상품분류_필드정보", "1")
            g_작업환경.패치_조립품정보 = True : cls환경설정.write공용변수값(scrid, "패치_조립품정보", "1")
            g_작업환경.패치_조립품구성 = True : cls환경설정.write공용변수값(scrid, "패치_조립품구성", "1")
            g_작업환경.패치_조립품정보_부품수량 = True : cls환경설정.write공용변수값(scrid, "패치_조립품정보_부품수량", "1")

            g_작업환경.패치_계정과목_잡손실 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_잡손실", "1")

            g_작업환경.패치_은행추가 = True : cls환경설정.write공용변수값(scrid, "패치_은행추가", "1")

            ' Field-type flags for unit price/amount and quantity are recorded together here, like
            ' the other related pairs in this list.
            g_작업환경.패치_필드타입변경_단가금액 = True : cls환경설정.write공용변수값(scrid, "패치_필드타입변경_단가금액", "1")
            g_작업환경.패치_필드타입변경_수량 = True : cls환경설정.write공용변수값(scrid, "패치_필드타입변경_수량", "1")

            g_작업환경.패치_고객담당자 = True : cls환경설정.write공용변수값(scrid, "패치_고객담당자", "1")

            g_작업환경.패치_디어몰테이블2 = True : cls환경설정.write공용변수값(scrid, "패치_디어몰테이블2", "1")
            g_작업환경.패치_AS관리대장 = True : cls환경설정.write공용변수값(scrid, "패치_AS관리대장", "1")

            g_작업환경.패치_상품마스터_필드정보_가져오기 = True : cls환경설정.write공용변수값(scrid, "패치_상품마스터_필드정보_가져오기", "1")

            g_작업환경.패치_전표_명세서출력여부 = True : cls환경설정.write공용변수값(scrid, "패치_전표_명세서출력여부", "1")

            g_작업환경.패치_AS관리대장_매출전표번호 = True : cls환경설정.write공용변수값(scrid, "패치_AS관리대장_매출전표번호", "1")

            g_작업환경.패치_신용카드_정액수수료 = True : cls환경설정.write공용변수값(scrid, "패치_신용카드_정액수수료", "1")
            g_작업환경.패치_계산서발행대장_메모 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_메모", "1")

            g_작업환경.패치_AS관리대장_방문예정일시 = True : cls환경설정.write공용변수값(scrid, "패치_AS관리대장_방문예정일시", "1")

            g_작업환경.패치_상품현재고_재고구분 = True : cls환경설정.write공용변수값(scrid, "패치_상품현재고_재고구분", "1")

            g_작업환경.패치_위수탁전표2거래처원장 = True : cls환경설정.write공용변수값(scrid, "패치_위수탁전표2거래처원장", "1")

            g_작업환경.패치_거래처원장_NULL검사 = True : cls환경설정.write공용변수값(scrid, "패치_거래처원장_NULL검사", "1")

            g_작업환경.패치_상품현재고_인덱스추가 = True : cls환경설정.write공용변수값(scrid, "패치_상품현재고_인덱스추가", "1")

            g_작업환경.패치_거래처원장_월마감 = True : cls환경설정.write공용변수값(scrid, "패치_거래처원장_월마감", "1")
            g_작업환경.패치_매입매출장_월마감 = True : cls환경설정.write공용변수값(scrid, "패치_매입매출장_월마감", "1")


            g_작업환경.패치_SALE_SALESMAN = True : cls환경설정.write공용변수값(scrid, "패치_SALE_SALESMAN", "1")

            g_작업환경.패치_거래처여신한도_계산서발행여부 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도_계산서발행여부", "1")

            g_작업환경.패치_계산서발행대장_사업자번호 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_사업자번호", "1")

            g_작업환경.패치_주문서_주문서2_주문서번호 = True : cls환경설정.write공용변수값(scrid, "패치_주문서_주문서2_주문서번호", "1")

            g_작업환경.패치_계산서발행대장_자료종류 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_자료종류", "1")

            g_작업환경.패치_계정과목_인덱스생성 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_인덱스생성", "1")
            g_작업환경.패치_계정과목_업데이트 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_업데이트", "1")
            g_작업환경.패치_계정과목_삭제 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_삭제", "1")

            g_작업환경.패치_계정과목_재무제표항목 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_재무제표항목", "1")

            g_작업환경.패치_대체전표 = True : cls환경설정.write공용변수값(scrid, "패치_대체전표", "1")

            ' The warehouse-number flags for stock, ledgers, physical counts and vouchers are
            ' recorded together with the warehouse-information flag.
            g_작업환경.패치_상품현재고_창고번호 = True : cls환경설정.write공용변수값(scrid, "패치_상품현재고_창고번호", "1")
            g_작업환경.패치_창고정보 = True : cls환경설정.write공용변수값(scrid, "패치_창고정보", "1")
            g_작업환경.패치_매입매출장_창고번호 = True : cls환경설정.write공용변수값(scrid, "패치_매입매출장_창고번호", "1")
            g_작업환경.패치_상품실사재고_창고번호 = True : cls환경설정.write공용변수값(scrid, "패치_상품실사재고_창고번호", "1")
            g_작업환경.패치_전표_창고번호 = True : cls환경설정.write공용변수값(scrid, "패치_전표_창고번호", "1")

            g_작업환경.패치_상품현재고_기본키변경 = True : cls환경설정.write공용변수값(scrid, "패치_상품현재고_기본키변경", "1")

            g_작업환경.패치_전표종류_기본키추가 = True : cls환경설정.write공용변수값(scrid, "패치_전표종류_기본키추가", "1")
            g_작업환경.패치_전표종류_추가 = True : cls환경설정.write공용변수값(scrid, "패치_전표종류_추가", "1")

            g_작업환경.패치_거래처여신한도_운반비부담자 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도_운반비부담자", "1")

            g_작업환경.패치_상품바코드 = True : cls환경설정.write공용변수값(scrid, "패치_상품바코드", "1")

            g_작업환경.패치_허브메카테이블 = True : cls환경설정.write공용변수값(scrid, "패치_허브메카테이블", "1")

            g_작업환경.패치_상품분류매핑 = True : cls환경설정.write공용변수값(scrid, "패치_상품분류매핑", "1")

            g_작업환경.패치_사업장정보 = True : cls환경설정.write공용변수값(scrid, "패치_사업장정보", "1")
            g_작업환경.패치_전표_타사업장전표번호 = True : cls환경설정.write공용변수값(scrid, "패치_전표_타사업장전표번호", "1")
            g_작업환경.패치_전표종류_추가2 = True : cls환경설정.write공용변수값(scrid, "패치_전표종류_추가2", "1")

            g_작업환경.패치_오픈마켓 = True : cls환경설정.write공용변수값(scrid, "패치_오픈마켓", "1")

            g_작업환경.패치_계정과목_기타도서인쇄비 = True : cls환경설정.write공용변수값(scrid, "패치_계정과목_기타도서인쇄비", "1")

            g_작업환경.패치_견적서_수량합계표시여부 = True : cls환경설정.write공용변수값(scrid, "패치_견적서_수량합계표시여부", "1")

            g_작업환경.패치_계산서발행대장_발행코드 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_발행코드", "1")

            g_작업환경.패치_계산서발행대장_공급받는자_담당자 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_공급받는자_담당자", "1")
            g_작업환경.패치_계산서발행대장_공급받는자_담당자SMS = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_공급받는자_담당자SMS", "1")

            g_작업환경.패치_세금계산서원장_문서상태 = True : cls환경설정.write공용변수값(scrid, "패치_세금계산서원장_문서상태", "1")

            g_작업환경.패치_계산서발행대장_일련번호 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_일련번호", "1")
            g_작업환경.패치_계산서발행대장_과세구분 = True : cls환경설정.write공용변수값(scrid, "패치_계산서발행대장_과세구분", "1")
            ' The shopping-mall and department table flags match the tables created in the
            ' shopping-mall and department steps above.
            g_작업환경.패치_종합쇼핑몰관리_테이블 = True : cls환경설정.write공용변수값(scrid, "패치_종합쇼핑몰관리_테이블", "1")

            g_작업환경.패치_부서_테이블 = True : cls환경설정.write공용변수값(scrid, "패치_부서_테이블", "1")

            g_작업환경.패치_종합쇼핑몰매출주문상품_인덱스변경 = True : cls환경설정.write공용변수값(scrid, "패치_종합쇼핑몰매출주문상품_인덱스변경", "1")

            g_작업환경.패치_상품일자별매입가격_전표번호 = True : cls환경설정.write공용변수값(scrid, "패치_상품일자별매입가격_전표번호", "1")
            g_작업환경.패치_상품일자별매입가격_재고수량 = True : cls환경설정.write공용변수값(scrid, "패치_상품일자별매입가격_재고수량", "1")

            g_작업환경.패치_상품매입가격_적정재고 = True : cls환경설정.write공용변수값(scrid, "패치_상품매입가격_적정재고", "1")

            g_작업환경.패치_거래처여신한도_결제일자 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도_결제일자", "1")
            g_작업환경.패치_거래처여신한도_약정결제일 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도_약정결제일", "1")

            g_작업환경.패치_오픈마켓매출주문서_서비스이용료 = True : cls환경설정.write공용변수값(scrid, "패치_오픈마켓매출주문서_서비스이용료", "1")

            g_작업환경.패치_전표_미처리여부 = True : cls환경설정.write공용변수값(scrid, "패치_전표_미처리여부", "1")

            ' Last flag. Each flag here is set both in g_작업환경 and through write공용변수값; keep both
            ' halves when adding one so the session and stored values agree.
            g_작업환경.패치_거래처여신한도_이메일전송여부 = True : cls환경설정.write공용변수값(scrid, "패치_거래처여신한도_이메일전송여부", "1")

            ' The commit result becomes the return value. If the commit reports False, bStarted is
            ' still True, so Error_Exit rolls back.
            i성공 = DatabaseManager.commitTrans()

            ' Hidden here before falling through to Error_Exit, which releases the window.
            prgBar.Visible = False
            frm.Visible = False

        Catch ex As Exception
            ' Reached for any exception, including one raised while building the status window,
            ' before a transaction exists.
            i성공 = False

            ' Rolls back only if beginTrans was reached. An exception during window setup arrives
            ' here with bStarted False.
            If bStarted = True Then DatabaseManager.rollbackTrans()

            ' Cleared so that the check at Error_Exit skips a second rollbackTrans.
            bStarted = False
            ' Shows the full exception text, including the stack trace, in a critical message box;
            ' the method then returns False.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

' Reached in three ways: by GoTo after a step returns False, after the Catch block, or by falling
' through after the commit.
Error_Exit:
        ' The connection is closed on success as well as on failure.
        oleConn.Close()

        ' Rolls back after a step returned False or the commit failed. After a successful commit,
        ' i성공 is True and nothing is undone.
        If bStarted = True And i성공 = False Then
            DatabaseManager.rollbackTrans()
        End If

        ' Both checks guard against an exception that occurred before the bar or window was
        ' created. Disposing the window also removes the bar, which lives in its status area.
        If Not (prgBar Is Nothing) Then prgBar.Visible = False
        If Not (frm Is Nothing) Then frm.Dispose()

        ' True only when every checked step and the commit returned True and no exception
        ' occurred.
        Return i성공
    End Function

End Class
