Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports CrystalDecisions.CrystalReports.Engine
Imports System.text
Imports Infragistics.Win.UltraWinEditors
Partial Public Class VoucherListForm
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VoucherListForm))
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem20 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem21 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim culture6 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ValueListItem22 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem23 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem24 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem25 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem26 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem27 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem28 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem29 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem30 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem31 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem32 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem33 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem34 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem35 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem36 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem37 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem38 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem39 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem40 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem41 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem42 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서전송")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서2")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm2")
        Dim appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌이체")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고이동")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("자체소모")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("정상품전환")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장입고")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장출고")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("빠른실행")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전자문서상태수신")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm3")
        Dim appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌이체")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고이동")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("자체소모")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("정상품전환")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장입고")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장출고")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌이체")
        Dim appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고이동")
        Dim appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("자체소모")
        Dim appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("정상품전환")
        Dim appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("빠른실행")
        Dim appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2102")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장입고")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장출고")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전자문서상태수신")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2102")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서2")
        Dim appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서전송")
        Dim appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBarMain = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm입금전표 = New System.Windows.Forms.MenuItem()
        Me.pm출금전표 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.pm매입전표 = New System.Windows.Forms.MenuItem()
        Me.pm매출전표 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.pmAS선출고 = New System.Windows.Forms.MenuItem()
        Me.pm재고조정 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.pm대체전표 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.pmAS입고 = New System.Windows.Forms.MenuItem()
        Me.pmAS출고 = New System.Windows.Forms.MenuItem()
        Me.pmAS교체 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.pm데모입고 = New System.Windows.Forms.MenuItem()
        Me.pm수탁입고 = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.pm데모출고 = New System.Windows.Forms.MenuItem()
        Me.pm위탁출고 = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.pnlDisplayItems = New System.Windows.Forms.Panel()
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.llb은행금액 = New System.Windows.Forms.LinkLabel()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.rb거래 = New System.Windows.Forms.RadioButton()
        Me.ed부가세율 = New System.Windows.Forms.TextBox()
        Me.ed부가세 = New System.Windows.Forms.TextBox()
        Me.ed공급가액 = New System.Windows.Forms.TextBox()
        Me.cb거래처 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ed합계금액 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ed현금금액 = New System.Windows.Forms.TextBox()
        Me.ed외상금액 = New System.Windows.Forms.TextBox()
        Me.ed은행금액 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ed카드금액 = New System.Windows.Forms.TextBox()
        Me.ed어음금액 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ed계정과목 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed전표번호 = New System.Windows.Forms.TextBox()
        Me.ed적요 = New System.Windows.Forms.TextBox()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.ed운반비 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ed계좌번호 = New System.Windows.Forms.TextBox()
        Me.ed카드번호 = New System.Windows.Forms.TextBox()
        Me.ed어음번호 = New System.Windows.Forms.TextBox()
        Me.ed카드수수료 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ed카드수수료율 = New System.Windows.Forms.TextBox()
        Me.rb입출 = New System.Windows.Forms.RadioButton()
        Me.llb카드금액 = New System.Windows.Forms.LinkLabel()
        Me.llb어음금액 = New System.Windows.Forms.LinkLabel()
        Me.lb매출손익2 = New System.Windows.Forms.Label()
        Me.ed매출손익2 = New System.Windows.Forms.TextBox()
        Me.lb매출손익 = New System.Windows.Forms.Label()
        Me.ed매출손익 = New System.Windows.Forms.TextBox()
        Me.ed고객담당자 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lb매출손익3 = New System.Windows.Forms.Label()
        Me.ed매출손익3 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ed전달사항 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ed운반비부담 = New System.Windows.Forms.TextBox()
        Me.lb매출손익비율 = New System.Windows.Forms.Label()
        Me.lb매출손익비율2 = New System.Windows.Forms.Label()
        Me.lb매출손익비율3 = New System.Windows.Forms.Label()
        Me.spread전표리스트 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.pm속성 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.pm전표수정 = New System.Windows.Forms.MenuItem()
        Me.pm전표조회 = New System.Windows.Forms.MenuItem()
        Me.pm전표폐기 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.pm수정전전표조회 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.pm분개장 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.pm거래처원장 = New System.Windows.Forms.MenuItem()
        Me.pm현금출납장 = New System.Windows.Forms.MenuItem()
        Me.pm은행계좌잔액 = New System.Windows.Forms.MenuItem()
        Me.pm신용카드잔액 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.pm계산서발행 = New System.Windows.Forms.MenuItem()
        Me.pm계산서발행취소 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.pm계산서발행내역 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.pm계산서이메일재전송 = New System.Windows.Forms.MenuItem()
        Me.pm국세청전송요청 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.spread전표리스트_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.btn전자문서상태수신 = New Infragistics.Win.Misc.UltraButton()
        Me.uscb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.btn일괄수정 = New System.Windows.Forms.Button()
        Me.sed검색어 = New System.Windows.Forms.TextBox()
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lb전표개수 = New System.Windows.Forms.Label()
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.chk고급검색 = New System.Windows.Forms.CheckBox()
        Me.schk등록일자 = New System.Windows.Forms.CheckBox()
        Me.schk수정일자 = New System.Windows.Forms.CheckBox()
        Me.chk매출손익 = New System.Windows.Forms.CheckBox()
        Me.chk타사업장전표번호 = New System.Windows.Forms.CheckBox()
        Me.chk운반비 = New System.Windows.Forms.CheckBox()
        Me.chk세액 = New System.Windows.Forms.CheckBox()
        Me.chkEB사용 = New System.Windows.Forms.CheckBox()
        Me.lb합계금액총계 = New System.Windows.Forms.Label()
        Me.lb매출손익총계 = New System.Windows.Forms.Label()
        Me.schk미처리 = New System.Windows.Forms.CheckBox()
        Me.schk오류전표 = New System.Windows.Forms.CheckBox()
        Me.chkToolTip = New System.Windows.Forms.CheckBox()
        Me.schk세부내용 = New System.Windows.Forms.CheckBox()
        Me.schk상품 = New System.Windows.Forms.CheckBox()
        Me.schk현금 = New System.Windows.Forms.CheckBox()
        Me.schk은행 = New System.Windows.Forms.CheckBox()
        Me.schk카드 = New System.Windows.Forms.CheckBox()
        Me.schk어음 = New System.Windows.Forms.CheckBox()
        Me.schk외상 = New System.Windows.Forms.CheckBox()
        Me.spread상품리스트 = New FarPoint.Win.Spread.FpSpread()
        Me.spread상품리스트_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.spread상품리스트_Sheet2 = New FarPoint.Win.Spread.SheetView()
        Me.spread상품리스트_SheetView1 = New FarPoint.Win.Spread.SheetView()
        Me.splt상품리스트 = New System.Windows.Forms.Splitter()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk검색어공백분리 = New System.Windows.Forms.CheckBox()
        Me.pnl고급검색 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb검색어AND = New System.Windows.Forms.RadioButton()
        Me.rb검색어OR = New System.Windows.Forms.RadioButton()
        Me.chk품목검색 = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ed전화번호 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lb사업자번호 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lb팩스번호 = New System.Windows.Forms.Label()
        Me.lb대표자 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lb담당자 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lb이메일 = New System.Windows.Forms.Label()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplayItems.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_SheetView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급검색.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBarMain
        '
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 701)
        Me.StatusBarMain.Name = "sb1"
        Me.StatusBarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBarMain.ShowPanels = True
        Me.StatusBarMain.Size = New System.Drawing.Size(1232, 22)
        Me.StatusBarMain.TabIndex = 7
        Me.StatusBarMain.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1216
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm입금전표, Me.pm출금전표, Me.MenuItem1, Me.pm매입전표, Me.pm매출전표, Me.MenuItem2, Me.pmAS선출고, Me.pm재고조정, Me.MenuItem14, Me.pm대체전표, Me.MenuItem16, Me.pmAS입고, Me.pmAS출고, Me.pmAS교체, Me.MenuItem17, Me.pm데모입고, Me.pm수탁입고, Me.MenuItem18, Me.pm데모출고, Me.pm위탁출고, Me.MenuItem20})
        '
        'pm입금전표
        '
        Me.pm입금전표.Index = 0
        Me.pm입금전표.Text = "&1-입금전표"
        '
        'pm출금전표
        '
        Me.pm출금전표.Index = 1
        Me.pm출금전표.Text = "&2-출금전표"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'pm매입전표
        '
        Me.pm매입전표.Index = 3
        Me.pm매입전표.Text = "&3-매입전표"
        '
        'pm매출전표
        '
        Me.pm매출전표.Index = 4
        Me.pm매출전표.Text = "&4-매출전표"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'pmAS선출고
        '
        Me.pmAS선출고.Index = 6
        Me.pmAS선출고.Text = "&9-AS선출고"
        '
        'pm재고조정
        '
        Me.pm재고조정.Index = 7
        Me.pm재고조정.Text = "99-재고조정"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.Text = "-"
        Me.MenuItem14.Visible = False
        '
        'pm대체전표
        '
        Me.pm대체전표.Enabled = False
        Me.pm대체전표.Index = 9
        Me.pm대체전표.Text = "&5-대체 전표"
        Me.pm대체전표.Visible = False
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 10
        Me.MenuItem16.Text = "-"
        '
        'pmAS입고
        '
        Me.pmAS입고.Index = 11
        Me.pmAS입고.Text = "&6-AS입고"
        '
        'pmAS출고
        '
        Me.pmAS출고.Index = 12
        Me.pmAS출고.Text = "&7-AS출고"
        '
        'pmAS교체
        '
        Me.pmAS교체.Index = 13
        Me.pmAS교체.Text = "&8-AS교체"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 14
        Me.MenuItem17.Text = "-"
        '
        'pm데모입고
        '
        Me.pm데모입고.Index = 15
        Me.pm데모입고.Text = "&A-데모입출"
        '
        'pm수탁입고
        '
        Me.pm수탁입고.Index = 16
        Me.pm수탁입고.Text = "&C-수탁입출"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 17
        Me.MenuItem18.Text = "-"
        '
        'pm데모출고
        '
        Me.pm데모출고.Index = 18
        Me.pm데모출고.Text = "&B-데모출입"
        '
        'pm위탁출고
        '
        Me.pm위탁출고.Index = 19
        Me.pm위탁출고.Text = "&D-위탁출입"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 20
        Me.MenuItem20.Text = "-"
        '
        'pnlDisplayItems
        '
        Me.pnlDisplayItems.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisplayItems.Controls.Add(Me.ucb전표종류)
        Me.pnlDisplayItems.Controls.Add(Me.llb은행금액)
        Me.pnlDisplayItems.Controls.Add(Me.chk폐기여부)
        Me.pnlDisplayItems.Controls.Add(Me.rb거래)
        Me.pnlDisplayItems.Controls.Add(Me.ed부가세율)
        Me.pnlDisplayItems.Controls.Add(Me.ed부가세)
        Me.pnlDisplayItems.Controls.Add(Me.ed공급가액)
        Me.pnlDisplayItems.Controls.Add(Me.cb거래처)
        Me.pnlDisplayItems.Controls.Add(Me.Label2)
        Me.pnlDisplayItems.Controls.Add(Me.Label3)
        Me.pnlDisplayItems.Controls.Add(Me.Label4)
        Me.pnlDisplayItems.Controls.Add(Me.Label5)
        Me.pnlDisplayItems.Controls.Add(Me.Label6)
        Me.pnlDisplayItems.Controls.Add(Me.Label7)
        Me.pnlDisplayItems.Controls.Add(Me.ed합계금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label8)
        Me.pnlDisplayItems.Controls.Add(Me.Label9)
        Me.pnlDisplayItems.Controls.Add(Me.ed현금금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed외상금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed은행금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label12)
        Me.pnlDisplayItems.Controls.Add(Me.Label14)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label20)
        Me.pnlDisplayItems.Controls.Add(Me.ed계정과목)
        Me.pnlDisplayItems.Controls.Add(Me.Label10)
        Me.pnlDisplayItems.Controls.Add(Me.ed전표번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed적요)
        Me.pnlDisplayItems.Controls.Add(Me.ed비고)
        Me.pnlDisplayItems.Controls.Add(Me.ed운반비)
        Me.pnlDisplayItems.Controls.Add(Me.Label11)
        Me.pnlDisplayItems.Controls.Add(Me.ed계좌번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드수수료)
        Me.pnlDisplayItems.Controls.Add(Me.Label21)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드수수료율)
        Me.pnlDisplayItems.Controls.Add(Me.rb입출)
        Me.pnlDisplayItems.Controls.Add(Me.llb카드금액)
        Me.pnlDisplayItems.Controls.Add(Me.llb어음금액)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익2)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익2)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익)
        Me.pnlDisplayItems.Controls.Add(Me.ed고객담당자)
        Me.pnlDisplayItems.Controls.Add(Me.Label23)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익3)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익3)
        Me.pnlDisplayItems.Controls.Add(Me.Label24)
        Me.pnlDisplayItems.Controls.Add(Me.Label25)
        Me.pnlDisplayItems.Controls.Add(Me.ed전달사항)
        Me.pnlDisplayItems.Controls.Add(Me.Label26)
        Me.pnlDisplayItems.Controls.Add(Me.ed운반비부담)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익비율)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익비율2)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익비율3)
        Me.pnlDisplayItems.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayItems.Location = New System.Drawing.Point(0, 553)
        Me.pnlDisplayItems.Name = "pnlDisplayItems"
        Me.pnlDisplayItems.Size = New System.Drawing.Size(1232, 148)
        Me.pnlDisplayItems.TabIndex = 6
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem2.Appearance = appearance1
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem3.Appearance = appearance2
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        appearance3.ForeColor = System.Drawing.Color.Red
        ValueListItem4.Appearance = appearance3
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        appearance4.ForeColor = System.Drawing.Color.Blue
        ValueListItem5.Appearance = appearance4
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem7.Appearance = appearance5
        ValueListItem7.DataValue = "22"
        ValueListItem7.DisplayText = "계좌이체"
        appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem8.Appearance = appearance6
        ValueListItem8.DataValue = "33"
        ValueListItem8.DisplayText = "재고이동"
        appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem9.Appearance = appearance7
        ValueListItem9.DataValue = "34"
        ValueListItem9.DisplayText = "자체소모"
        appearance8.BackColor = System.Drawing.Color.Orange
        ValueListItem10.Appearance = appearance8
        ValueListItem10.DataValue = "99"
        ValueListItem10.DisplayText = "재고조정"
        ValueListItem11.DataValue = "6"
        ValueListItem11.DisplayText = "AS입고"
        ValueListItem12.DataValue = "7"
        ValueListItem12.DisplayText = "AS출고"
        ValueListItem13.DataValue = "8"
        ValueListItem13.DisplayText = "AS교체"
        appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem14.Appearance = appearance9
        ValueListItem14.DataValue = "9"
        ValueListItem14.DisplayText = "AS선출고"
        appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem15.Appearance = appearance10
        ValueListItem15.DataValue = "77"
        ValueListItem15.DisplayText = "정상품전환"
        appearance11.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem16.Appearance = appearance11
        ValueListItem16.DataValue = "A"
        ValueListItem16.DisplayText = "데모수탁"
        appearance12.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem17.Appearance = appearance12
        ValueListItem17.DataValue = "C"
        ValueListItem17.DisplayText = "판매수탁"
        appearance13.BackColor = System.Drawing.Color.Plum
        ValueListItem18.Appearance = appearance13
        ValueListItem18.DataValue = "B"
        ValueListItem18.DisplayText = "데모위탁"
        appearance14.BackColor = System.Drawing.Color.Plum
        ValueListItem19.Appearance = appearance14
        ValueListItem19.DataValue = "D"
        ValueListItem19.DisplayText = "판매위탁"
        ValueListItem20.DataValue = "A3"
        ValueListItem20.DisplayText = "사업장입고"
        ValueListItem21.DataValue = "A4"
        ValueListItem21.DisplayText = "사업장출고"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Items.Add(ValueListItem9)
        Me.ucb전표종류.Items.Add(ValueListItem10)
        Me.ucb전표종류.Items.Add(ValueListItem11)
        Me.ucb전표종류.Items.Add(ValueListItem12)
        Me.ucb전표종류.Items.Add(ValueListItem13)
        Me.ucb전표종류.Items.Add(ValueListItem14)
        Me.ucb전표종류.Items.Add(ValueListItem15)
        Me.ucb전표종류.Items.Add(ValueListItem16)
        Me.ucb전표종류.Items.Add(ValueListItem17)
        Me.ucb전표종류.Items.Add(ValueListItem18)
        Me.ucb전표종류.Items.Add(ValueListItem19)
        Me.ucb전표종류.Items.Add(ValueListItem20)
        Me.ucb전표종류.Items.Add(ValueListItem21)
        Me.ucb전표종류.Location = New System.Drawing.Point(72, 28)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 39
        '
        'llb은행금액
        '
        Me.llb은행금액.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llb은행금액.Location = New System.Drawing.Point(524, 8)
        Me.llb은행금액.Name = "llb은행금액"
        Me.llb은행금액.Size = New System.Drawing.Size(64, 16)
        Me.llb은행금액.TabIndex = 38
        Me.llb은행금액.TabStop = True
        Me.llb은행금액.Text = "은행금액"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(836, 52)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(52, 20)
        Me.chk폐기여부.TabIndex = 31
        Me.chk폐기여부.Text = "폐기"
        '
        'rb거래
        '
        Me.rb거래.Enabled = False
        Me.rb거래.Location = New System.Drawing.Point(724, 52)
        Me.rb거래.Name = "rb거래"
        Me.rb거래.Size = New System.Drawing.Size(48, 20)
        Me.rb거래.TabIndex = 27
        Me.rb거래.Text = "거래"
        '
        'ed부가세율
        '
        Me.ed부가세율.BackColor = System.Drawing.Color.White
        Me.ed부가세율.Location = New System.Drawing.Point(244, 52)
        Me.ed부가세율.Name = "ed부가세율"
        Me.ed부가세율.ReadOnly = True
        Me.ed부가세율.TabIndex = 16
        Me.ed부가세율.Text = "TextBox3"
        Me.ed부가세율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed부가세
        '
        Me.ed부가세.BackColor = System.Drawing.Color.White
        Me.ed부가세.Location = New System.Drawing.Point(244, 28)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.ReadOnly = True
        Me.ed부가세.TabIndex = 15
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액
        '
        Me.ed공급가액.BackColor = System.Drawing.Color.White
        Me.ed공급가액.Location = New System.Drawing.Point(244, 4)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.ReadOnly = True
        Me.ed공급가액.TabIndex = 14
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cb거래처
        '
        Me.cb거래처.Enabled = False
        Me.cb거래처.Location = New System.Drawing.Point(72, 52)
        Me.cb거래처.Name = "cb거래처"
        Me.cb거래처.Size = New System.Drawing.Size(100, 20)
        Me.cb거래처.TabIndex = 10
        Me.cb거래처.Text = "ComboBox4"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "거래종류:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "거래처:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(180, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "공급가액:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(180, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "부가세:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(180, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "부가세율:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(180, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.BackColor = System.Drawing.Color.White
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(244, 76)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.ReadOnly = True
        Me.ed합계금액.TabIndex = 17
        Me.ed합계금액.Text = "123,456,789,012"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(352, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "현금금액:"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(352, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "외상금액:"
        '
        'ed현금금액
        '
        Me.ed현금금액.BackColor = System.Drawing.Color.White
        Me.ed현금금액.Location = New System.Drawing.Point(420, 76)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.ReadOnly = True
        Me.ed현금금액.TabIndex = 20
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed외상금액
        '
        Me.ed외상금액.BackColor = System.Drawing.Color.White
        Me.ed외상금액.ForeColor = System.Drawing.Color.Red
        Me.ed외상금액.Location = New System.Drawing.Point(420, 52)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.ReadOnly = True
        Me.ed외상금액.TabIndex = 19
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed은행금액
        '
        Me.ed은행금액.BackColor = System.Drawing.Color.White
        Me.ed은행금액.Location = New System.Drawing.Point(588, 4)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.ReadOnly = True
        Me.ed은행금액.TabIndex = 21
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "거래번호:"
        '
        'ed카드금액
        '
        Me.ed카드금액.BackColor = System.Drawing.Color.White
        Me.ed카드금액.Location = New System.Drawing.Point(588, 28)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.ReadOnly = True
        Me.ed카드금액.TabIndex = 23
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed어음금액
        '
        Me.ed어음금액.BackColor = System.Drawing.Color.White
        Me.ed어음금액.Location = New System.Drawing.Point(588, 76)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.ReadOnly = True
        Me.ed어음금액.TabIndex = 29
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 128)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "비고:"
        '
        'ed계정과목
        '
        Me.ed계정과목.BackColor = System.Drawing.Color.White
        Me.ed계정과목.Location = New System.Drawing.Point(72, 76)
        Me.ed계정과목.Name = "ed계정과목"
        Me.ed계정과목.ReadOnly = True
        Me.ed계정과목.TabIndex = 11
        Me.ed계정과목.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "계정과목:"
        '
        'ed전표번호
        '
        Me.ed전표번호.BackColor = System.Drawing.Color.White
        Me.ed전표번호.Location = New System.Drawing.Point(72, 4)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 20
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'ed적요
        '
        Me.ed적요.BackColor = System.Drawing.Color.White
        Me.ed적요.Location = New System.Drawing.Point(72, 100)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(712, 21)
        Me.ed적요.TabIndex = 12
        Me.ed적요.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.BackColor = System.Drawing.Color.White
        Me.ed비고.Location = New System.Drawing.Point(72, 124)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(308, 21)
        Me.ed비고.TabIndex = 13
        Me.ed비고.Text = "TextBox1"
        '
        'ed운반비
        '
        Me.ed운반비.BackColor = System.Drawing.Color.White
        Me.ed운반비.ForeColor = System.Drawing.Color.Blue
        Me.ed운반비.Location = New System.Drawing.Point(420, 28)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.ReadOnly = True
        Me.ed운반비.TabIndex = 18
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(352, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "운반비:"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.BackColor = System.Drawing.Color.White
        Me.ed계좌번호.Location = New System.Drawing.Point(692, 4)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.ReadOnly = True
        Me.ed계좌번호.Size = New System.Drawing.Size(196, 21)
        Me.ed계좌번호.TabIndex = 22
        Me.ed계좌번호.Text = "TextBox1"
        '
        'ed카드번호
        '
        Me.ed카드번호.BackColor = System.Drawing.Color.White
        Me.ed카드번호.Location = New System.Drawing.Point(692, 28)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.ReadOnly = True
        Me.ed카드번호.Size = New System.Drawing.Size(196, 21)
        Me.ed카드번호.TabIndex = 24
        Me.ed카드번호.Text = "TextBox1"
        '
        'ed어음번호
        '
        Me.ed어음번호.BackColor = System.Drawing.Color.White
        Me.ed어음번호.Location = New System.Drawing.Point(692, 76)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(196, 21)
        Me.ed어음번호.TabIndex = 30
        Me.ed어음번호.Text = "TextBox1"
        '
        'ed카드수수료
        '
        Me.ed카드수수료.BackColor = System.Drawing.Color.White
        Me.ed카드수수료.Location = New System.Drawing.Point(588, 52)
        Me.ed카드수수료.Name = "ed카드수수료"
        Me.ed카드수수료.ReadOnly = True
        Me.ed카드수수료.Size = New System.Drawing.Size(76, 21)
        Me.ed카드수수료.TabIndex = 25
        Me.ed카드수수료.Text = "TextBox1"
        Me.ed카드수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(536, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "수수료:"
        '
        'ed카드수수료율
        '
        Me.ed카드수수료율.BackColor = System.Drawing.Color.White
        Me.ed카드수수료율.Location = New System.Drawing.Point(668, 52)
        Me.ed카드수수료율.Name = "ed카드수수료율"
        Me.ed카드수수료율.ReadOnly = True
        Me.ed카드수수료율.Size = New System.Drawing.Size(36, 21)
        Me.ed카드수수료율.TabIndex = 26
        Me.ed카드수수료율.Text = "TextBox1"
        Me.ed카드수수료율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rb입출
        '
        Me.rb입출.Enabled = False
        Me.rb입출.Location = New System.Drawing.Point(772, 52)
        Me.rb입출.Name = "rb입출"
        Me.rb입출.Size = New System.Drawing.Size(48, 20)
        Me.rb입출.TabIndex = 28
        Me.rb입출.Text = "입출"
        '
        'llb카드금액
        '
        Me.llb카드금액.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llb카드금액.Location = New System.Drawing.Point(524, 32)
        Me.llb카드금액.Name = "llb카드금액"
        Me.llb카드금액.Size = New System.Drawing.Size(64, 16)
        Me.llb카드금액.TabIndex = 38
        Me.llb카드금액.TabStop = True
        Me.llb카드금액.Text = "카드금액"
        '
        'llb어음금액
        '
        Me.llb어음금액.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llb어음금액.Location = New System.Drawing.Point(524, 80)
        Me.llb어음금액.Name = "llb어음금액"
        Me.llb어음금액.Size = New System.Drawing.Size(64, 16)
        Me.llb어음금액.TabIndex = 38
        Me.llb어음금액.TabStop = True
        Me.llb어음금액.Text = "어음금액"
        '
        'lb매출손익2
        '
        Me.lb매출손익2.Location = New System.Drawing.Point(892, 56)
        Me.lb매출손익2.Name = "lb매출손익2"
        Me.lb매출손익2.Size = New System.Drawing.Size(132, 16)
        Me.lb매출손익2.TabIndex = 0
        Me.lb매출손익2.Text = "매출손익(세액포함)"
        '
        'ed매출손익2
        '
        Me.ed매출손익2.BackColor = System.Drawing.Color.White
        Me.ed매출손익2.Location = New System.Drawing.Point(892, 76)
        Me.ed매출손익2.Name = "ed매출손익2"
        Me.ed매출손익2.ReadOnly = True
        Me.ed매출손익2.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익2.TabIndex = 51
        Me.ed매출손익2.Text = "TextBox1"
        Me.ed매출손익2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb매출손익
        '
        Me.lb매출손익.Location = New System.Drawing.Point(892, 8)
        Me.lb매출손익.Name = "lb매출손익"
        Me.lb매출손익.Size = New System.Drawing.Size(132, 16)
        Me.lb매출손익.TabIndex = 0
        Me.lb매출손익.Text = "매출손익(세액제외)"
        '
        'ed매출손익
        '
        Me.ed매출손익.BackColor = System.Drawing.Color.White
        Me.ed매출손익.Location = New System.Drawing.Point(892, 28)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.ReadOnly = True
        Me.ed매출손익.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익.TabIndex = 50
        Me.ed매출손익.Text = "TextBox1"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed고객담당자
        '
        Me.ed고객담당자.BackColor = System.Drawing.Color.White
        Me.ed고객담당자.Location = New System.Drawing.Point(788, 124)
        Me.ed고객담당자.Name = "ed고객담당자"
        Me.ed고객담당자.ReadOnly = True
        Me.ed고객담당자.TabIndex = 31
        Me.ed고객담당자.Text = "TextBox1"
        Me.ed고객담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(788, 104)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "영업담당자:"
        '
        'lb매출손익3
        '
        Me.lb매출손익3.Location = New System.Drawing.Point(892, 104)
        Me.lb매출손익3.Name = "lb매출손익3"
        Me.lb매출손익3.Size = New System.Drawing.Size(128, 16)
        Me.lb매출손익3.TabIndex = 0
        Me.lb매출손익3.Text = "매출손익(카드적용)"
        '
        'ed매출손익3
        '
        Me.ed매출손익3.BackColor = System.Drawing.Color.White
        Me.ed매출손익3.Location = New System.Drawing.Point(892, 124)
        Me.ed매출손익3.Name = "ed매출손익3"
        Me.ed매출손익3.ReadOnly = True
        Me.ed매출손익3.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익3.TabIndex = 53
        Me.ed매출손익3.Text = "TextBox1"
        Me.ed매출손익3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(704, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "%"
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(352, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "운반비부담:"
        '
        'ed전달사항
        '
        Me.ed전달사항.BackColor = System.Drawing.Color.White
        Me.ed전달사항.Location = New System.Drawing.Point(452, 124)
        Me.ed전달사항.Name = "ed전달사항"
        Me.ed전달사항.ReadOnly = True
        Me.ed전달사항.Size = New System.Drawing.Size(332, 21)
        Me.ed전달사항.TabIndex = 13
        Me.ed전달사항.Text = "TextBox1"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(384, 128)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "내부전달:"
        '
        'ed운반비부담
        '
        Me.ed운반비부담.BackColor = System.Drawing.Color.White
        Me.ed운반비부담.ForeColor = System.Drawing.Color.Blue
        Me.ed운반비부담.Location = New System.Drawing.Point(420, 4)
        Me.ed운반비부담.Name = "ed운반비부담"
        Me.ed운반비부담.ReadOnly = True
        Me.ed운반비부담.TabIndex = 18
        Me.ed운반비부담.Text = "TextBox1"
        Me.ed운반비부담.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb매출손익비율
        '
        Me.lb매출손익비율.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lb매출손익비율.Location = New System.Drawing.Point(988, 32)
        Me.lb매출손익비율.Name = "lb매출손익비율"
        Me.lb매출손익비율.Size = New System.Drawing.Size(60, 16)
        Me.lb매출손익비율.TabIndex = 0
        Me.lb매출손익비율.Text = "100%"
        '
        'lb매출손익비율2
        '
        Me.lb매출손익비율2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lb매출손익비율2.Location = New System.Drawing.Point(988, 80)
        Me.lb매출손익비율2.Name = "lb매출손익비율2"
        Me.lb매출손익비율2.Size = New System.Drawing.Size(60, 16)
        Me.lb매출손익비율2.TabIndex = 0
        Me.lb매출손익비율2.Text = "100%"
        '
        'lb매출손익비율3
        '
        Me.lb매출손익비율3.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lb매출손익비율3.Location = New System.Drawing.Point(988, 128)
        Me.lb매출손익비율3.Name = "lb매출손익비율3"
        Me.lb매출손익비율3.Size = New System.Drawing.Size(56, 16)
        Me.lb매출손익비율3.TabIndex = 0
        Me.lb매출손익비율3.Text = "100%"
        '
        'spread전표리스트
        '
        Me.spread전표리스트.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread전표리스트.ContextMenu = Me.ContextMenu2
        Me.spread전표리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread전표리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread전표리스트.Location = New System.Drawing.Point(0, 235)
        Me.spread전표리스트.Name = "spread전표리스트"
        Me.spread전표리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread전표리스트_Sheet1})
        Me.spread전표리스트.Size = New System.Drawing.Size(1232, 136)
        Me.spread전표리스트.TabIndex = 3
        Me.spread전표리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm속성, Me.MenuItem7, Me.pm전표수정, Me.pm전표조회, Me.pm전표폐기, Me.MenuItem5, Me.pm수정전전표조회, Me.MenuItem8, Me.pm분개장, Me.MenuItem3, Me.pm거래처원장, Me.pm현금출납장, Me.pm은행계좌잔액, Me.pm신용카드잔액, Me.MenuItem6, Me.pm계산서발행, Me.pm계산서발행취소, Me.MenuItem4, Me.pm계산서발행내역, Me.MenuItem10, Me.pm계산서이메일재전송, Me.pm국세청전송요청, Me.MenuItem9})
        '
        'pm속성
        '
        Me.pm속성.Index = 0
        Me.pm속성.Text = "속성"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 2
        Me.pm전표수정.Text = "전표 수정"
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 3
        Me.pm전표조회.Text = "전표 조회"
        '
        'pm전표폐기
        '
        Me.pm전표폐기.Index = 4
        Me.pm전표폐기.Text = "전표 폐기"
        Me.pm전표폐기.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'pm수정전전표조회
        '
        Me.pm수정전전표조회.Index = 6
        Me.pm수정전전표조회.Text = "수정전 전표 조회"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "-"
        '
        'pm분개장
        '
        Me.pm분개장.Index = 8
        Me.pm분개장.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.pm분개장.Text = "분개장"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 9
        Me.MenuItem3.Text = "-"
        '
        'pm거래처원장
        '
        Me.pm거래처원장.Index = 10
        Me.pm거래처원장.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.pm거래처원장.Text = "거래처원장"
        '
        'pm현금출납장
        '
        Me.pm현금출납장.Index = 11
        Me.pm현금출납장.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.pm현금출납장.Text = "현금출납장"
        '
        'pm은행계좌잔액
        '
        Me.pm은행계좌잔액.Index = 12
        Me.pm은행계좌잔액.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.pm은행계좌잔액.Text = "은행계좌잔액"
        '
        'pm신용카드잔액
        '
        Me.pm신용카드잔액.Index = 13
        Me.pm신용카드잔액.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Me.pm신용카드잔액.Text = "신용카드잔액"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        Me.MenuItem6.Text = "-"
        '
        'pm계산서발행
        '
        Me.pm계산서발행.Index = 15
        Me.pm계산서발행.Text = "계산서 발행"
        '
        'pm계산서발행취소
        '
        Me.pm계산서발행취소.Index = 16
        Me.pm계산서발행취소.Text = "계산서 발행취소"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 17
        Me.MenuItem4.Text = "-"
        '
        'pm계산서발행내역
        '
        Me.pm계산서발행내역.Index = 18
        Me.pm계산서발행내역.Text = "계산서 발행내역"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 19
        Me.MenuItem10.Text = "-"
        '
        'pm계산서이메일재전송
        '
        Me.pm계산서이메일재전송.Index = 20
        Me.pm계산서이메일재전송.Text = "계산서 이메일 재전송"
        '
        'pm국세청전송요청
        '
        Me.pm국세청전송요청.Index = 21
        Me.pm국세청전송요청.Text = "계산서 국세청 전송요청"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 22
        Me.MenuItem9.Text = "-"
        '
        'spread전표리스트_Sheet1
        '
        Me.spread전표리스트_Sheet1.Reset()
        Me.spread전표리스트_Sheet1.ColumnCount = 33
        Me.spread전표리스트_Sheet1.RowCount = 1
        Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 2).Text = "신규발급"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 3).Text = "수신자미확인"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 4).Text = "미전송"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(culture6.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 5).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 5).Text = "'2006-03-01 14:12:12"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(culture6.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatString = "yyyy-MM-dd"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 9).Text = "2004-12-31"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 13).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 13).Text = "매입=3"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 19).ParseFormatInfo = CType(culture6.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 19).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 19).Text = "123,456,789"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 20).ParseFormatInfo = CType(culture6.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 20).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 20).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 20).Text = "123,456"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 23).ParseFormatInfo = CType(culture6.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 23).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 23).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 23).Text = "123,456,789"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "명세"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "계산"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "EB발행"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "EB상태"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "전송여부"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "등록일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "등록자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수정일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수정자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "거래일자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "거래처"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "전표번호"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "타점번호"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "종류"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "계정과목"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "적요"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "계산서번호"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "공급가액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "세액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "합계금액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "운반비"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "매출손익"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "카드매출손익"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "외상"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "현금"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "은행"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "카드"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "어음"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "비고"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "발행코드"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "국세청승인번호"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "폐기여부"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "ID"
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread전표리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread전표리스트_Sheet1.Columns.Get(0).CellType = CheckBoxCellType3
        Me.spread전표리스트_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(0).Label = "명세"
        Me.spread전표리스트_Sheet1.Columns.Get(0).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(1).CellType = CheckBoxCellType4
        Me.spread전표리스트_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(1).Label = "계산"
        Me.spread전표리스트_Sheet1.Columns.Get(1).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(2).ForeColor = System.Drawing.Color.Blue
        Me.spread전표리스트_Sheet1.Columns.Get(2).Label = "EB발행"
        Me.spread전표리스트_Sheet1.Columns.Get(2).Width = 54.0!
        Me.spread전표리스트_Sheet1.Columns.Get(3).ForeColor = System.Drawing.Color.Blue
        Me.spread전표리스트_Sheet1.Columns.Get(3).Label = "EB상태"
        Me.spread전표리스트_Sheet1.Columns.Get(3).Width = 79.0!
        Me.spread전표리스트_Sheet1.Columns.Get(4).ForeColor = System.Drawing.Color.Blue
        Me.spread전표리스트_Sheet1.Columns.Get(4).Label = "전송여부"
        Me.spread전표리스트_Sheet1.Columns.Get(4).Width = 42.0!
        Me.spread전표리스트_Sheet1.Columns.Get(5).Label = "등록일시"
        Me.spread전표리스트_Sheet1.Columns.Get(5).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(6).Label = "등록자"
        Me.spread전표리스트_Sheet1.Columns.Get(6).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(7).Label = "수정일시"
        Me.spread전표리스트_Sheet1.Columns.Get(7).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(8).Label = "수정자"
        Me.spread전표리스트_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(9).Label = "거래일자"
        Me.spread전표리스트_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spread전표리스트_Sheet1.Columns.Get(10).Label = "거래처"
        Me.spread전표리스트_Sheet1.Columns.Get(10).Width = 89.0!
        Me.spread전표리스트_Sheet1.Columns.Get(11).Label = "전표번호"
        Me.spread전표리스트_Sheet1.Columns.Get(11).Width = 40.0!
        Me.spread전표리스트_Sheet1.Columns.Get(12).Label = "타점번호"
        Me.spread전표리스트_Sheet1.Columns.Get(12).Width = 40.0!
        Me.spread전표리스트_Sheet1.Columns.Get(13).Label = "종류"
        Me.spread전표리스트_Sheet1.Columns.Get(13).Width = 44.0!
        Me.spread전표리스트_Sheet1.Columns.Get(14).Label = "계정과목"
        Me.spread전표리스트_Sheet1.Columns.Get(14).Width = 73.0!
        Me.spread전표리스트_Sheet1.Columns.Get(15).Label = "적요"
        Me.spread전표리스트_Sheet1.Columns.Get(15).Width = 211.0!
        Me.spread전표리스트_Sheet1.Columns.Get(16).Label = "계산서번호"
        Me.spread전표리스트_Sheet1.Columns.Get(16).Width = 90.0!
        Me.spread전표리스트_Sheet1.Columns.Get(17).Label = "공급가액"
        Me.spread전표리스트_Sheet1.Columns.Get(17).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(18).Label = "세액"
        Me.spread전표리스트_Sheet1.Columns.Get(18).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(19).Label = "합계금액"
        Me.spread전표리스트_Sheet1.Columns.Get(19).Width = 84.0!
        Me.spread전표리스트_Sheet1.Columns.Get(20).Label = "운반비"
        Me.spread전표리스트_Sheet1.Columns.Get(20).Width = 54.0!
        Me.spread전표리스트_Sheet1.Columns.Get(21).Label = "매출손익"
        Me.spread전표리스트_Sheet1.Columns.Get(21).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(22).Label = "카드매출손익"
        Me.spread전표리스트_Sheet1.Columns.Get(22).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(23).Label = "외상"
        Me.spread전표리스트_Sheet1.Columns.Get(23).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(24).Label = "현금"
        Me.spread전표리스트_Sheet1.Columns.Get(24).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(25).Label = "은행"
        Me.spread전표리스트_Sheet1.Columns.Get(25).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(26).Label = "카드"
        Me.spread전표리스트_Sheet1.Columns.Get(26).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(27).Label = "어음"
        Me.spread전표리스트_Sheet1.Columns.Get(27).Width = 81.0!
        Me.spread전표리스트_Sheet1.Columns.Get(28).Label = "비고"
        Me.spread전표리스트_Sheet1.Columns.Get(28).Width = 250.0!
        Me.spread전표리스트_Sheet1.Columns.Get(29).ForeColor = System.Drawing.Color.Blue
        Me.spread전표리스트_Sheet1.Columns.Get(29).Label = "발행코드"
        Me.spread전표리스트_Sheet1.Columns.Get(29).Width = 276.0!
        Me.spread전표리스트_Sheet1.Columns.Get(30).ForeColor = System.Drawing.Color.Blue
        Me.spread전표리스트_Sheet1.Columns.Get(30).Label = "국세청승인번호"
        Me.spread전표리스트_Sheet1.Columns.Get(30).Width = 192.0!
        Me.spread전표리스트_Sheet1.Columns.Get(31).Label = "폐기여부"
        Me.spread전표리스트_Sheet1.Columns.Get(31).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(31).Width = 98.0!
        Me.spread전표리스트_Sheet1.Columns.Get(32).Label = "ID"
        Me.spread전표리스트_Sheet1.Columns.Get(32).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(32).Width = 64.0!
        Me.spread전표리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread전표리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread전표리스트_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.btn전자문서상태수신)
        Me.pnl검색조건.Controls.Add(Me.uscb전표종류)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.btn일괄수정)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label22)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.Label15)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label19)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.chk고급검색)
        Me.pnl검색조건.Controls.Add(Me.schk등록일자)
        Me.pnl검색조건.Controls.Add(Me.schk수정일자)
        Me.pnl검색조건.Controls.Add(Me.chk매출손익)
        Me.pnl검색조건.Controls.Add(Me.chk타사업장전표번호)
        Me.pnl검색조건.Controls.Add(Me.chk운반비)
        Me.pnl검색조건.Controls.Add(Me.chk세액)
        Me.pnl검색조건.Controls.Add(Me.chkEB사용)
        Me.pnl검색조건.Controls.Add(Me.lb합계금액총계)
        Me.pnl검색조건.Controls.Add(Me.lb매출손익총계)
        Me.pnl검색조건.Controls.Add(Me.schk미처리)
        Me.pnl검색조건.Controls.Add(Me.schk오류전표)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 117)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1232, 58)
        Me.pnl검색조건.TabIndex = 1
        '
        'btn전자문서상태수신
        '
        Me.btn전자문서상태수신.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btn전자문서상태수신.Location = New System.Drawing.Point(760, 28)
        Me.btn전자문서상태수신.Name = "btn전자문서상태수신"
        Me.btn전자문서상태수신.Size = New System.Drawing.Size(128, 24)
        Me.btn전자문서상태수신.TabIndex = 91
        Me.btn전자문서상태수신.Text = "전자문서 상태수신"
        Me.ToolTip1.SetToolTip(Me.btn전자문서상태수신, "발행된 문서의 상태를 수신합니다.")
        '
        'uscb전표종류
        '
        Me.uscb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.uscb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem22.DataValue = "0"
        ValueListItem22.DisplayText = "전체"
        appearance15.BackColor = System.Drawing.Color.Azure
        ValueListItem23.Appearance = appearance15
        ValueListItem23.DataValue = "3"
        ValueListItem23.DisplayText = "매입"
        appearance16.BackColor = System.Drawing.Color.Linen
        ValueListItem24.Appearance = appearance16
        ValueListItem24.DataValue = "4"
        ValueListItem24.DisplayText = "매출"
        appearance17.ForeColor = System.Drawing.Color.Red
        ValueListItem25.Appearance = appearance17
        ValueListItem25.DataValue = "1"
        ValueListItem25.DisplayText = "입금"
        appearance18.ForeColor = System.Drawing.Color.Blue
        ValueListItem26.Appearance = appearance18
        ValueListItem26.DataValue = "2"
        ValueListItem26.DisplayText = "출금"
        ValueListItem27.DataValue = "5"
        ValueListItem27.DisplayText = "대체"
        appearance19.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem28.Appearance = appearance19
        ValueListItem28.DataValue = "22"
        ValueListItem28.DisplayText = "계좌이체"
        appearance20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem29.Appearance = appearance20
        ValueListItem29.DataValue = "33"
        ValueListItem29.DisplayText = "재고이동"
        appearance21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem30.Appearance = appearance21
        ValueListItem30.DataValue = "34"
        ValueListItem30.DisplayText = "자체소모"
        appearance22.BackColor = System.Drawing.Color.Orange
        ValueListItem31.Appearance = appearance22
        ValueListItem31.DataValue = "99"
        ValueListItem31.DisplayText = "재고조정"
        ValueListItem32.DataValue = "6"
        ValueListItem32.DisplayText = "AS입고"
        ValueListItem33.DataValue = "7"
        ValueListItem33.DisplayText = "AS출고"
        ValueListItem34.DataValue = "8"
        ValueListItem34.DisplayText = "AS교체"
        appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem35.Appearance = appearance23
        ValueListItem35.DataValue = "9"
        ValueListItem35.DisplayText = "AS선출고"
        appearance24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem36.Appearance = appearance24
        ValueListItem36.DataValue = "77"
        ValueListItem36.DisplayText = "정상품전환"
        appearance25.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem37.Appearance = appearance25
        ValueListItem37.DataValue = "A"
        ValueListItem37.DisplayText = "데모수탁"
        appearance26.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem38.Appearance = appearance26
        ValueListItem38.DataValue = "C"
        ValueListItem38.DisplayText = "판매수탁"
        appearance27.BackColor = System.Drawing.Color.Plum
        ValueListItem39.Appearance = appearance27
        ValueListItem39.DataValue = "B"
        ValueListItem39.DisplayText = "데모위탁"
        appearance28.BackColor = System.Drawing.Color.Plum
        ValueListItem40.Appearance = appearance28
        ValueListItem40.DataValue = "D"
        ValueListItem40.DisplayText = "판매위탁"
        ValueListItem41.DataValue = "A3"
        ValueListItem41.DisplayText = "사업장입고"
        ValueListItem42.DataValue = "A4"
        ValueListItem42.DisplayText = "사업장출고"
        Me.uscb전표종류.Items.Add(ValueListItem22)
        Me.uscb전표종류.Items.Add(ValueListItem23)
        Me.uscb전표종류.Items.Add(ValueListItem24)
        Me.uscb전표종류.Items.Add(ValueListItem25)
        Me.uscb전표종류.Items.Add(ValueListItem26)
        Me.uscb전표종류.Items.Add(ValueListItem27)
        Me.uscb전표종류.Items.Add(ValueListItem28)
        Me.uscb전표종류.Items.Add(ValueListItem29)
        Me.uscb전표종류.Items.Add(ValueListItem30)
        Me.uscb전표종류.Items.Add(ValueListItem31)
        Me.uscb전표종류.Items.Add(ValueListItem32)
        Me.uscb전표종류.Items.Add(ValueListItem33)
        Me.uscb전표종류.Items.Add(ValueListItem34)
        Me.uscb전표종류.Items.Add(ValueListItem35)
        Me.uscb전표종류.Items.Add(ValueListItem36)
        Me.uscb전표종류.Items.Add(ValueListItem37)
        Me.uscb전표종류.Items.Add(ValueListItem38)
        Me.uscb전표종류.Items.Add(ValueListItem39)
        Me.uscb전표종류.Items.Add(ValueListItem40)
        Me.uscb전표종류.Items.Add(ValueListItem41)
        Me.uscb전표종류.Items.Add(ValueListItem42)
        Me.uscb전표종류.Location = New System.Drawing.Point(68, 28)
        Me.uscb전표종류.MaxDropDownItems = 24
        Me.uscb전표종류.Name = "uscb전표종류"
        Me.uscb전표종류.Size = New System.Drawing.Size(108, 21)
        Me.uscb전표종류.TabIndex = 2
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(68, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(108, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btn검색.Location = New System.Drawing.Point(424, 26)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.Text = "검색"
        '
        'btn일괄수정
        '
        Me.btn일괄수정.Location = New System.Drawing.Point(932, 60)
        Me.btn일괄수정.Name = "btn일괄수정"
        Me.btn일괄수정.Size = New System.Drawing.Size(52, 24)
        Me.btn일괄수정.TabIndex = 12
        Me.btn일괄수정.Text = "일괄수정"
        Me.btn일괄수정.Visible = False
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(232, 28)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(188, 21)
        Me.sed검색어.TabIndex = 5
        Me.sed검색어.Text = "TextBox1"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(632, 4)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 13
        Me.schk폐기여부.Text = "폐기자료"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "거래종류:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "거래일자:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(184, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "검색어:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(564, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "자료개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(628, 32)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(52, 16)
        Me.lb전표개수.TabIndex = 0
        Me.lb전표개수.Text = "123,456"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(332, 4)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 4
        Me.dt종료일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(320, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "~"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(184, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "기간:"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(232, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 3
        Me.dt시작일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'chk고급검색
        '
        Me.chk고급검색.ForeColor = System.Drawing.Color.Blue
        Me.chk고급검색.Location = New System.Drawing.Point(504, 28)
        Me.chk고급검색.Name = "chk고급검색"
        Me.chk고급검색.Size = New System.Drawing.Size(52, 20)
        Me.chk고급검색.TabIndex = 13
        Me.chk고급검색.Text = "고급"
        '
        'schk등록일자
        '
        Me.schk등록일자.Location = New System.Drawing.Point(428, 4)
        Me.schk등록일자.Name = "schk등록일자"
        Me.schk등록일자.Size = New System.Drawing.Size(64, 20)
        Me.schk등록일자.TabIndex = 10
        Me.schk등록일자.Text = "등록일"
        '
        'schk수정일자
        '
        Me.schk수정일자.Location = New System.Drawing.Point(492, 4)
        Me.schk수정일자.Name = "schk수정일자"
        Me.schk수정일자.Size = New System.Drawing.Size(64, 20)
        Me.schk수정일자.TabIndex = 11
        Me.schk수정일자.Text = "수정일"
        '
        'chk매출손익
        '
        Me.chk매출손익.ForeColor = System.Drawing.Color.Crimson
        Me.chk매출손익.Location = New System.Drawing.Point(924, 4)
        Me.chk매출손익.Name = "chk매출손익"
        Me.chk매출손익.Size = New System.Drawing.Size(76, 20)
        Me.chk매출손익.TabIndex = 22
        Me.chk매출손익.Text = "매출손익"
        '
        'chk타사업장전표번호
        '
        Me.chk타사업장전표번호.ForeColor = System.Drawing.Color.Green
        Me.chk타사업장전표번호.Location = New System.Drawing.Point(1000, 4)
        Me.chk타사업장전표번호.Name = "chk타사업장전표번호"
        Me.chk타사업장전표번호.Size = New System.Drawing.Size(76, 20)
        Me.chk타사업장전표번호.TabIndex = 23
        Me.chk타사업장전표번호.Text = "타점전표"
        '
        'chk운반비
        '
        Me.chk운반비.ForeColor = System.Drawing.Color.Green
        Me.chk운반비.Location = New System.Drawing.Point(860, 4)
        Me.chk운반비.Name = "chk운반비"
        Me.chk운반비.Size = New System.Drawing.Size(64, 20)
        Me.chk운반비.TabIndex = 21
        Me.chk운반비.Text = "운반비"
        '
        'chk세액
        '
        Me.chk세액.ForeColor = System.Drawing.Color.Green
        Me.chk세액.Location = New System.Drawing.Point(808, 4)
        Me.chk세액.Name = "chk세액"
        Me.chk세액.Size = New System.Drawing.Size(52, 20)
        Me.chk세액.TabIndex = 20
        Me.chk세액.Text = "세액"
        '
        'chkEB사용
        '
        Me.chkEB사용.ForeColor = System.Drawing.Color.Blue
        Me.chkEB사용.Location = New System.Drawing.Point(696, 28)
        Me.chkEB사용.Name = "chkEB사용"
        Me.chkEB사용.Size = New System.Drawing.Size(64, 20)
        Me.chkEB사용.TabIndex = 90
        Me.chkEB사용.Text = "EB사용"
        '
        'lb합계금액총계
        '
        Me.lb합계금액총계.Location = New System.Drawing.Point(896, 32)
        Me.lb합계금액총계.Name = "lb합계금액총계"
        Me.lb합계금액총계.Size = New System.Drawing.Size(100, 16)
        Me.lb합계금액총계.TabIndex = 0
        Me.lb합계금액총계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매출손익총계
        '
        Me.lb매출손익총계.Location = New System.Drawing.Point(1012, 32)
        Me.lb매출손익총계.Name = "lb매출손익총계"
        Me.lb매출손익총계.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익총계.TabIndex = 0
        Me.lb매출손익총계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'schk미처리
        '
        Me.schk미처리.Location = New System.Drawing.Point(560, 4)
        Me.schk미처리.Name = "schk미처리"
        Me.schk미처리.Size = New System.Drawing.Size(64, 20)
        Me.schk미처리.TabIndex = 12
        Me.schk미처리.Text = "미처리"
        '
        'schk오류전표
        '
        Me.schk오류전표.Location = New System.Drawing.Point(716, 4)
        Me.schk오류전표.Name = "schk오류전표"
        Me.schk오류전표.Size = New System.Drawing.Size(76, 20)
        Me.schk오류전표.TabIndex = 14
        Me.schk오류전표.Text = "오류전표"
        '
        'chkToolTip
        '
        Me.chkToolTip.Checked = True
        Me.chkToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolTip.ForeColor = System.Drawing.Color.Blue
        Me.chkToolTip.Location = New System.Drawing.Point(136, 16)
        Me.chkToolTip.Name = "chkToolTip"
        Me.chkToolTip.Size = New System.Drawing.Size(52, 20)
        Me.chkToolTip.TabIndex = 32
        Me.chkToolTip.Text = "툴팁"
        '
        'schk세부내용
        '
        Me.schk세부내용.Checked = True
        Me.schk세부내용.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk세부내용.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.schk세부내용.Location = New System.Drawing.Point(8, 16)
        Me.schk세부내용.Name = "schk세부내용"
        Me.schk세부내용.Size = New System.Drawing.Size(76, 20)
        Me.schk세부내용.TabIndex = 30
        Me.schk세부내용.Text = "세부내용"
        '
        'schk상품
        '
        Me.schk상품.Checked = True
        Me.schk상품.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk상품.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.schk상품.Location = New System.Drawing.Point(84, 16)
        Me.schk상품.Name = "schk상품"
        Me.schk상품.Size = New System.Drawing.Size(52, 20)
        Me.schk상품.TabIndex = 31
        Me.schk상품.Text = "품목"
        '
        'schk현금
        '
        Me.schk현금.Location = New System.Drawing.Point(60, 16)
        Me.schk현금.Name = "schk현금"
        Me.schk현금.Size = New System.Drawing.Size(52, 20)
        Me.schk현금.TabIndex = 21
        Me.schk현금.Text = "현금"
        '
        'schk은행
        '
        Me.schk은행.Location = New System.Drawing.Point(112, 16)
        Me.schk은행.Name = "schk은행"
        Me.schk은행.Size = New System.Drawing.Size(52, 20)
        Me.schk은행.TabIndex = 22
        Me.schk은행.Text = "은행"
        '
        'schk카드
        '
        Me.schk카드.Location = New System.Drawing.Point(164, 16)
        Me.schk카드.Name = "schk카드"
        Me.schk카드.Size = New System.Drawing.Size(52, 20)
        Me.schk카드.TabIndex = 23
        Me.schk카드.Text = "카드"
        '
        'schk어음
        '
        Me.schk어음.Location = New System.Drawing.Point(216, 16)
        Me.schk어음.Name = "schk어음"
        Me.schk어음.Size = New System.Drawing.Size(52, 20)
        Me.schk어음.TabIndex = 24
        Me.schk어음.Text = "어음"
        '
        'schk외상
        '
        Me.schk외상.Location = New System.Drawing.Point(8, 16)
        Me.schk외상.Name = "schk외상"
        Me.schk외상.Size = New System.Drawing.Size(52, 20)
        Me.schk외상.TabIndex = 20
        Me.schk외상.Text = "외상"
        '
        'spread상품리스트
        '
        Me.spread상품리스트.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread상품리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품리스트.Location = New System.Drawing.Point(0, 377)
        Me.spread상품리스트.Name = "spread상품리스트"
        Me.spread상품리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품리스트_Sheet1, Me.spread상품리스트_Sheet2, Me.spread상품리스트_SheetView1})
        Me.spread상품리스트.Size = New System.Drawing.Size(1232, 144)
        Me.spread상품리스트.TabIndex = 4
        Me.spread상품리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread상품리스트_Sheet1
        '
        Me.spread상품리스트_Sheet1.Reset()
        Me.spread상품리스트_Sheet1.ColumnCount = 18
        Me.spread상품리스트_Sheet1.RowCount = 5
        Me.spread상품리스트_Sheet1.AutoSortColumns = CType(resources.GetObject("spread상품리스트_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread상품리스트_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread상품리스트_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread상품리스트_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread상품리스트_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품리스트_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread상품리스트_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread상품리스트_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread상품리스트_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품리스트_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread상품리스트_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread상품리스트_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread상품리스트_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread상품리스트_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread상품리스트_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread상품리스트_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread상품리스트_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread상품리스트_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread상품리스트_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread상품리스트_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread상품리스트_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread상품리스트_Sheet1.Columns.Get(14).Width = 290.0!
        Me.spread상품리스트_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread상품리스트_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread상품리스트_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread상품리스트_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread상품리스트_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread상품리스트_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread상품리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품리스트_Sheet1.SheetName = "품목리스트"
        '
        'spread상품리스트_Sheet2
        '
        Me.spread상품리스트_Sheet2.Reset()
        Me.spread상품리스트_Sheet2.ColumnCount = 12
        Me.spread상품리스트_Sheet2.RowCount = 5
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 0).Text = "계정과목"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 1).Text = "거래처"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 2).Text = "차변금액"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 3).Text = "대변금액"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 4).Text = "은행"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 5).Text = "카드"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 6).Text = "어음"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 7).Text = "적요"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 8).Text = "ID"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 9).Text = "자료순서"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 10).Text = "고객담당자"
        Me.spread상품리스트_Sheet2.ColumnHeader.Cells.Get(0, 11).Text = "수정여부"
        Me.spread상품리스트_Sheet2.Columns.Get(0).Label = "계정과목"
        Me.spread상품리스트_Sheet2.Columns.Get(0).Width = 102.0!
        Me.spread상품리스트_Sheet2.Columns.Get(1).Label = "거래처"
        Me.spread상품리스트_Sheet2.Columns.Get(1).Width = 114.0!
        Me.spread상품리스트_Sheet2.Columns.Get(2).Label = "차변금액"
        Me.spread상품리스트_Sheet2.Columns.Get(2).Width = 110.0!
        Me.spread상품리스트_Sheet2.Columns.Get(3).Label = "대변금액"
        Me.spread상품리스트_Sheet2.Columns.Get(3).Width = 110.0!
        Me.spread상품리스트_Sheet2.Columns.Get(4).Label = "은행"
        Me.spread상품리스트_Sheet2.Columns.Get(4).Width = 100.0!
        Me.spread상품리스트_Sheet2.Columns.Get(5).Label = "카드"
        Me.spread상품리스트_Sheet2.Columns.Get(5).Width = 100.0!
        Me.spread상품리스트_Sheet2.Columns.Get(6).Label = "어음"
        Me.spread상품리스트_Sheet2.Columns.Get(6).Width = 100.0!
        Me.spread상품리스트_Sheet2.Columns.Get(7).Label = "적요"
        Me.spread상품리스트_Sheet2.Columns.Get(7).Width = 320.0!
        Me.spread상품리스트_Sheet2.Columns.Get(10).Label = "고객담당자"
        Me.spread상품리스트_Sheet2.Columns.Get(10).Width = 76.0!
        Me.spread상품리스트_Sheet2.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품리스트_Sheet2.Columns.Get(11).Label = "수정여부"
        Me.spread상품리스트_Sheet2.RowHeader.Columns.Default.Resizable = False
        Me.spread상품리스트_Sheet2.SheetName = "대체거래"
        '
        'spread상품리스트_SheetView1
        '
        Me.spread상품리스트_SheetView1.Reset()
        Me.spread상품리스트_SheetView1.ColumnCount = 5
        Me.spread상품리스트_SheetView1.RowCount = 5
        Me.spread상품리스트_SheetView1.ActiveColumnIndex = 4
        Me.spread상품리스트_SheetView1.ActiveRowIndex = 3
        Me.spread상품리스트_SheetView1.ColumnHeader.Cells.Get(0, 0).Text = "적요"
        Me.spread상품리스트_SheetView1.ColumnHeader.Cells.Get(0, 1).Text = "계정과목"
        Me.spread상품리스트_SheetView1.ColumnHeader.Cells.Get(0, 2).Text = "차변금액"
        Me.spread상품리스트_SheetView1.ColumnHeader.Cells.Get(0, 3).Text = "대변금액"
        Me.spread상품리스트_SheetView1.ColumnHeader.Cells.Get(0, 4).Text = "비고"
        Me.spread상품리스트_SheetView1.Columns.Get(0).Label = "적요"
        Me.spread상품리스트_SheetView1.Columns.Get(0).Width = 251.0!
        Me.spread상품리스트_SheetView1.Columns.Get(1).Label = "계정과목"
        Me.spread상품리스트_SheetView1.Columns.Get(1).Width = 176.0!
        Me.spread상품리스트_SheetView1.Columns.Get(2).Label = "차변금액"
        Me.spread상품리스트_SheetView1.Columns.Get(2).Width = 120.0!
        Me.spread상품리스트_SheetView1.Columns.Get(3).Label = "대변금액"
        Me.spread상품리스트_SheetView1.Columns.Get(3).Width = 120.0!
        Me.spread상품리스트_SheetView1.Columns.Get(4).Label = "비고"
        Me.spread상품리스트_SheetView1.Columns.Get(4).Width = 700.0!
        Me.spread상품리스트_SheetView1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품리스트_SheetView1.SheetName = "분개장"
        '
        'splt상품리스트
        '
        Me.splt상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splt상품리스트.Location = New System.Drawing.Point(0, 371)
        Me.splt상품리스트.Name = "splt상품리스트"
        Me.splt상품리스트.Size = New System.Drawing.Size(1232, 6)
        Me.splt상품리스트.TabIndex = 14
        Me.splt상품리스트.TabStop = False
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[True]
        Me.ToolbarsManager.ShowShortcutsInToolTips = True
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        appearance29.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = appearance29
        UltraToolbar1.Text = "툴바메뉴"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        appearance30.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        appearance30.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        UltraToolbar2.Settings.Appearance = appearance30
        UltraToolbar2.Text = "전표메뉴"
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, PopupMenuTool2, ButtonTool32})
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 2
        appearance31.AlphaLevel = CType(162, Short)
        appearance31.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer))
        appearance31.BackColorAlpha = Infragistics.Win.Alpha.Opaque
        appearance31.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        UltraToolbar3.Settings.Appearance = appearance31
        UltraToolbar3.Text = "기타메뉴"
        UltraToolbar3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43})
        UltraToolbar3.Visible = False
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3})
        appearance32.Image = 7
        ButtonTool44.SharedProps.AppearancesLarge.Appearance = appearance32
        appearance33.Image = 7
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = appearance33
        ButtonTool44.SharedProps.Caption = "수정(Ent)"
        ButtonTool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = appearance34
        ButtonTool45.SharedProps.Caption = "조회(Spc)"
        ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance35.Image = 6
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = appearance35
        ButtonTool46.SharedProps.Caption = "폐기(F4)"
        ButtonTool46.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool46.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool47.SharedProps.Caption = "수정전전표"
        ButtonTool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool47.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = appearance36
        ButtonTool48.SharedProps.Caption = "엑셀저장"
        ButtonTool48.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = appearance37
        ButtonTool49.SharedProps.Caption = "명세서(F9)"
        ButtonTool49.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool49.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = appearance38
        ButtonTool50.SharedProps.Caption = "계산서(F10)"
        ButtonTool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool50.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = appearance39
        ButtonTool51.SharedProps.Caption = "일마감(F12)"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool51.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        appearance40.Image = 8
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = appearance40
        ButtonTool52.SharedProps.Caption = "닫기"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance41.Image = 5
        PopupMenuTool3.SharedProps.AppearancesSmall.Appearance = appearance41
        PopupMenuTool3.SharedProps.Caption = "신규(CTRL+N)"
        PopupMenuTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool55.InstanceProps.IsFirstInGroup = True
        ButtonTool61.InstanceProps.IsFirstInGroup = True
        ButtonTool62.InstanceProps.IsFirstInGroup = True
        ButtonTool67.InstanceProps.IsFirstInGroup = True
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72})
        appearance42.ForeColor = System.Drawing.Color.Red
        ButtonTool73.SharedProps.AppearancesSmall.Appearance = appearance42
        ButtonTool73.SharedProps.Caption = "입금거래"
        ButtonTool73.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool73.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        appearance43.ForeColor = System.Drawing.Color.Blue
        ButtonTool74.SharedProps.AppearancesSmall.Appearance = appearance43
        ButtonTool74.SharedProps.Caption = "출금거래"
        ButtonTool74.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool74.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        appearance44.BackColor = System.Drawing.Color.Azure
        ButtonTool75.SharedProps.AppearancesSmall.Appearance = appearance44
        ButtonTool75.SharedProps.Caption = "매입거래"
        ButtonTool75.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool75.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        appearance45.BackColor = System.Drawing.Color.Linen
        ButtonTool76.SharedProps.AppearancesSmall.Appearance = appearance45
        ButtonTool76.SharedProps.Caption = "매출거래"
        ButtonTool76.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool76.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool77.SharedProps.Caption = "대체거래"
        ButtonTool77.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool77.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        appearance46.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool78.SharedProps.AppearancesSmall.Appearance = appearance46
        ButtonTool78.SharedProps.Caption = "AS입고"
        ButtonTool78.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool78.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        appearance47.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool79.SharedProps.AppearancesSmall.Appearance = appearance47
        ButtonTool79.SharedProps.Caption = "AS출고"
        ButtonTool79.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool79.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        appearance48.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool80.SharedProps.AppearancesSmall.Appearance = appearance48
        ButtonTool80.SharedProps.Caption = "AS교체"
        ButtonTool80.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool80.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        appearance49.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool81.SharedProps.AppearancesSmall.Appearance = appearance49
        ButtonTool81.SharedProps.Caption = "AS선출고"
        ButtonTool81.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool81.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        appearance50.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool82.SharedProps.AppearancesSmall.Appearance = appearance50
        ButtonTool82.SharedProps.Caption = "데모수탁"
        ButtonTool82.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool82.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        appearance51.BackColor = System.Drawing.Color.Plum
        ButtonTool83.SharedProps.AppearancesSmall.Appearance = appearance51
        ButtonTool83.SharedProps.Caption = "데모위탁"
        ButtonTool83.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool83.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        appearance52.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool84.SharedProps.AppearancesSmall.Appearance = appearance52
        ButtonTool84.SharedProps.Caption = "판매수탁"
        ButtonTool84.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool84.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        appearance53.BackColor = System.Drawing.Color.Plum
        ButtonTool85.SharedProps.AppearancesSmall.Appearance = appearance53
        ButtonTool85.SharedProps.Caption = "판매위탁"
        ButtonTool85.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool85.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        appearance54.BackColor = System.Drawing.Color.Orange
        ButtonTool86.SharedProps.AppearancesSmall.Appearance = appearance54
        ButtonTool86.SharedProps.Caption = "재고조정"
        ButtonTool86.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool86.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        appearance55.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ButtonTool87.SharedProps.AppearancesSmall.Appearance = appearance55
        ButtonTool87.SharedProps.Caption = "계좌이체"
        ButtonTool87.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool87.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        appearance56.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        ButtonTool88.SharedProps.AppearancesSmall.Appearance = appearance56
        ButtonTool88.SharedProps.Caption = "재고이동"
        ButtonTool88.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool88.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        appearance57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        ButtonTool89.SharedProps.AppearancesSmall.Appearance = appearance57
        ButtonTool89.SharedProps.Caption = "자체소모"
        ButtonTool89.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool89.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        appearance58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))
        ButtonTool90.SharedProps.AppearancesSmall.Appearance = appearance58
        ButtonTool90.SharedProps.Caption = "정상품전환"
        ButtonTool90.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool90.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        ButtonTool91.SharedProps.Caption = "상품정보(6100)"
        ButtonTool91.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool92.SharedProps.Caption = "상품재고장(4100)"
        ButtonTool92.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool93.SharedProps.Caption = "A/S재고장(4300)"
        ButtonTool93.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool94.SharedProps.Caption = "거래처정보(5100)"
        ButtonTool94.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool95.SharedProps.Caption = "외상잔액(5300)"
        ButtonTool95.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool96.SharedProps.Caption = "은행계좌잔액(3020)"
        ButtonTool96.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool97.SharedProps.Caption = "현금출납장(3010)"
        ButtonTool97.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool98.SharedProps.Caption = "신용카드잔액(3030)"
        ButtonTool98.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool99.SharedProps.Caption = "신용카드미수내역(2030)"
        ButtonTool99.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool100.SharedProps.Caption = "분개장(3240)"
        ButtonTool100.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool101.SharedProps.Caption = "거래처원장(5310)"
        ButtonTool101.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance59.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        PopupMenuTool4.Settings.Appearance = appearance59
        appearance60.Image = CType(resources.GetObject("Appearance60.Image"), Object)
        PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = appearance60
        PopupMenuTool4.SharedProps.Caption = "빠른실행"
        PopupMenuTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool106.InstanceProps.IsFirstInGroup = True
        ButtonTool107.InstanceProps.IsFirstInGroup = True
        ButtonTool114.InstanceProps.IsFirstInGroup = True
        ButtonTool126.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118, ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool126})
        ButtonTool127.SharedProps.Caption = "상품별입출고집계표(4200)"
        ButtonTool128.SharedProps.Caption = "상품별매출손익집계표(4220)"
        ButtonTool129.SharedProps.Caption = "상품별월별집계표(4230)"
        ButtonTool130.SharedProps.Caption = "조립품정보(6160)"
        ButtonTool131.SharedProps.Caption = "거래처별 매입매출 집계표(5600)"
        ButtonTool132.SharedProps.Caption = "거래처별 매출손익 집계표(5602)"
        ButtonTool133.SharedProps.Caption = "거래처별 월별 집계표(5640)"
        ButtonTool134.SharedProps.Caption = "거래처별 상품별 A/S집계표(5800)"
        ButtonTool135.SharedProps.Caption = "거래처별 상품별 집계표(5700)"
        ButtonTool136.SharedProps.Caption = "거래처별 위수탁상품 집계표(5720)"
        ButtonTool137.SharedProps.Caption = "영업사원별 매입매출 집계표(5620)"
        ButtonTool138.SharedProps.Caption = "영업사원별 매출손익 집계표(5630)"
        ButtonTool139.SharedProps.Caption = "사업장입고"
        ButtonTool139.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool140.SharedProps.Caption = "사업장출고"
        ButtonTool140.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool141.SharedProps.Caption = "계산서발행내역(5210)"
        ButtonTool142.SharedProps.Caption = "[전자문서 상태수신]"
        ButtonTool142.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool143.SharedProps.Caption = "전표 일괄수정(카드매출->외상매출)"
        appearance61.Image = CType(resources.GetObject("Appearance61.Image"), Object)
        ButtonTool144.SharedProps.AppearancesSmall.Appearance = appearance61
        ButtonTool144.SharedProps.Caption = "명세서2(CTRL+F9)"
        ButtonTool144.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool144.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF9
        appearance62.Image = CType(resources.GetObject("Appearance62.Image"), Object)
        ButtonTool145.SharedProps.AppearancesSmall.Appearance = appearance62
        ButtonTool145.SharedProps.Caption = "명세서전송(SHIFT+F9)"
        ButtonTool145.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool145.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF9
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, PopupMenuTool3, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, PopupMenuTool4, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134, ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144, ButtonTool145})
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 117)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 584)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1232, 117)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 584)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1232, 117)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 701)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1232, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'chk검색어공백분리
        '
        Me.chk검색어공백분리.Checked = True
        Me.chk검색어공백분리.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk검색어공백분리.Location = New System.Drawing.Point(8, 16)
        Me.chk검색어공백분리.Name = "chk검색어공백분리"
        Me.chk검색어공백분리.Size = New System.Drawing.Size(116, 20)
        Me.chk검색어공백분리.TabIndex = 2
        Me.chk검색어공백분리.Text = "검색어 공백분리"
        '
        'pnl고급검색
        '
        Me.pnl고급검색.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급검색.Controls.Add(Me.GroupBox3)
        Me.pnl고급검색.Controls.Add(Me.GroupBox2)
        Me.pnl고급검색.Controls.Add(Me.GroupBox1)
        Me.pnl고급검색.Controls.Add(Me.Label17)
        Me.pnl고급검색.Controls.Add(Me.cb영업담당자)
        Me.pnl고급검색.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급검색.Location = New System.Drawing.Point(0, 175)
        Me.pnl고급검색.Name = "pnl고급검색"
        Me.pnl고급검색.Size = New System.Drawing.Size(1232, 60)
        Me.pnl고급검색.TabIndex = 2
        Me.pnl고급검색.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.schk세부내용)
        Me.GroupBox3.Controls.Add(Me.schk상품)
        Me.GroupBox3.Controls.Add(Me.chkToolTip)
        Me.GroupBox3.Location = New System.Drawing.Point(788, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 44)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "표시"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.schk현금)
        Me.GroupBox2.Controls.Add(Me.schk은행)
        Me.GroupBox2.Controls.Add(Me.schk카드)
        Me.GroupBox2.Controls.Add(Me.schk어음)
        Me.GroupBox2.Controls.Add(Me.schk외상)
        Me.GroupBox2.Location = New System.Drawing.Point(508, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 44)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "결제방법"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb검색어AND)
        Me.GroupBox1.Controls.Add(Me.rb검색어OR)
        Me.GroupBox1.Controls.Add(Me.chk품목검색)
        Me.GroupBox1.Controls.Add(Me.chk검색어공백분리)
        Me.GroupBox1.Location = New System.Drawing.Point(180, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 44)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "검색어 비교 방법"
        '
        'rb검색어AND
        '
        Me.rb검색어AND.Checked = True
        Me.rb검색어AND.Location = New System.Drawing.Point(124, 16)
        Me.rb검색어AND.Name = "rb검색어AND"
        Me.rb검색어AND.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어AND.TabIndex = 3
        Me.rb검색어AND.TabStop = True
        Me.rb검색어AND.Text = "AND"
        '
        'rb검색어OR
        '
        Me.rb검색어OR.Location = New System.Drawing.Point(168, 16)
        Me.rb검색어OR.Name = "rb검색어OR"
        Me.rb검색어OR.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어OR.TabIndex = 4
        Me.rb검색어OR.Text = "OR"
        '
        'chk품목검색
        '
        Me.chk품목검색.Location = New System.Drawing.Point(216, 16)
        Me.chk품목검색.Name = "chk품목검색"
        Me.chk품목검색.Size = New System.Drawing.Size(100, 20)
        Me.chk품목검색.TabIndex = 5
        Me.chk품목검색.Text = "품목포함검색"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(12, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 119
        Me.Label17.Text = "영업담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(88, 20)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(84, 20)
        Me.cb영업담당자.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.ed전화번호)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lb사업자번호)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.lb팩스번호)
        Me.Panel1.Controls.Add(Me.lb대표자)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.lb담당자)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.lb이메일)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 521)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1232, 32)
        Me.Panel1.TabIndex = 19
        '
        'ed전화번호
        '
        Me.ed전화번호.Location = New System.Drawing.Point(260, 4)
        Me.ed전화번호.Name = "ed전화번호"
        Me.ed전화번호.Size = New System.Drawing.Size(192, 21)
        Me.ed전화번호.TabIndex = 2
        Me.ed전화번호.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "사업자번호:"
        '
        'lb사업자번호
        '
        Me.lb사업자번호.Location = New System.Drawing.Point(92, 8)
        Me.lb사업자번호.Name = "lb사업자번호"
        Me.lb사업자번호.Size = New System.Drawing.Size(96, 16)
        Me.lb사업자번호.TabIndex = 1
        Me.lb사업자번호.Text = "123-12-12345"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(192, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 16)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "전화번호:"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(460, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(68, 16)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "팩스번호:"
        '
        'lb팩스번호
        '
        Me.lb팩스번호.Location = New System.Drawing.Point(528, 8)
        Me.lb팩스번호.Name = "lb팩스번호"
        Me.lb팩스번호.Size = New System.Drawing.Size(92, 16)
        Me.lb팩스번호.TabIndex = 1
        Me.lb팩스번호.Text = "123-1234-1234"
        '
        'lb대표자
        '
        Me.lb대표자.Location = New System.Drawing.Point(684, 8)
        Me.lb대표자.Name = "lb대표자"
        Me.lb대표자.Size = New System.Drawing.Size(84, 16)
        Me.lb대표자.TabIndex = 1
        Me.lb대표자.Text = "홍길동"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(632, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(52, 16)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "대표자:"
        '
        'lb담당자
        '
        Me.lb담당자.Location = New System.Drawing.Point(832, 8)
        Me.lb담당자.Name = "lb담당자"
        Me.lb담당자.Size = New System.Drawing.Size(84, 16)
        Me.lb담당자.TabIndex = 1
        Me.lb담당자.Text = "홍길동"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(780, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(52, 16)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "담당자:"
        '
        'lb이메일
        '
        Me.lb이메일.Location = New System.Drawing.Point(928, 8)
        Me.lb이메일.Name = "lb이메일"
        Me.lb이메일.Size = New System.Drawing.Size(192, 16)
        Me.lb이메일.TabIndex = 1
        Me.lb이메일.Text = "이메일"
        '
        'VoucherListForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1232, 723)
        Me.Controls.Add(Me.spread전표리스트)
        Me.Controls.Add(Me.splt상품리스트)
        Me.Controls.Add(Me.spread상품리스트)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlDisplayItems)
        Me.Controls.Add(Me.pnl고급검색)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBarMain)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplayItems.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_SheetView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급검색.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
