Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EstimateManagementForm))
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem20 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem21 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim MyCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim ValueListItem22 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적서")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm2")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수주관리")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("발주관리")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래입력및조회")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("빠른실행")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수주등록")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출등록")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출취소")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm3")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌이체")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고이동")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("자체소모")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("정상품전환")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("빠른실행")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수내역")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분개장")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장입고")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업장출고")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수주관리")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("발주관리")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적서")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래입력및조회")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수주등록")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출등록")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출취소")

        '메모: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
        '수정하려면 Windows Form 디자이너를 사용하십시오. 
        '코드 편집기를 사용하여 수정하지 마십시오.
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lb매출손익 = New System.Windows.Forms.Label()
        Me.ed매출손익 = New System.Windows.Forms.TextBox()
        Me.ed매출손익3 = New System.Windows.Forms.TextBox()
        Me.lb매출손익3 = New System.Windows.Forms.Label()
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ed계정과목 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed전표번호 = New System.Windows.Forms.TextBox()
        Me.ed적요 = New System.Windows.Forms.TextBox()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.ed계좌번호 = New System.Windows.Forms.TextBox()
        Me.ed카드번호 = New System.Windows.Forms.TextBox()
        Me.ed어음번호 = New System.Windows.Forms.TextBox()
        Me.ed고객담당자 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ed전달사항 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dt견적일자 = New System.Windows.Forms.DateTimePicker()
        Me.spread전표리스트 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.pm전표수정 = New System.Windows.Forms.MenuItem()
        Me.pm전표조회 = New System.Windows.Forms.MenuItem()
        Me.pm수정전전표조회 = New System.Windows.Forms.MenuItem()
        Me.pm전표폐기 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.pm분개장 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.pm거래처원장 = New System.Windows.Forms.MenuItem()
        Me.pm현금출납장 = New System.Windows.Forms.MenuItem()
        Me.pm은행계좌잔액 = New System.Windows.Forms.MenuItem()
        Me.pm신용카드잔액 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.pm속성 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.spread전표리스트_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.chk매출손익 = New System.Windows.Forms.CheckBox()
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
        Me.splt상품리스트 = New System.Windows.Forms.Splitter()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm1100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm1100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm1100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm1100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk검색어공백분리 = New System.Windows.Forms.CheckBox()
        Me.pnl고급검색 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox()
        Me.rb검색어AND = New System.Windows.Forms.RadioButton()
        Me.rb검색어OR = New System.Windows.Forms.RadioButton()
        Me.chk품목검색 = New System.Windows.Forms.CheckBox()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplayItems.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급검색.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 647)
        Me.StatusBar.Name = "sb1"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar.TabIndex = 7
        Me.StatusBar.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1000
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
        Me.pnlDisplayItems.Controls.Add(Me.GroupBox1)
        Me.pnlDisplayItems.Controls.Add(Me.ucb전표종류)
        Me.pnlDisplayItems.Controls.Add(Me.chk폐기여부)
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
        Me.pnlDisplayItems.Controls.Add(Me.Label12)
        Me.pnlDisplayItems.Controls.Add(Me.Label14)
        Me.pnlDisplayItems.Controls.Add(Me.Label20)
        Me.pnlDisplayItems.Controls.Add(Me.ed계정과목)
        Me.pnlDisplayItems.Controls.Add(Me.Label10)
        Me.pnlDisplayItems.Controls.Add(Me.ed전표번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed적요)
        Me.pnlDisplayItems.Controls.Add(Me.ed비고)
        Me.pnlDisplayItems.Controls.Add(Me.ed계좌번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed고객담당자)
        Me.pnlDisplayItems.Controls.Add(Me.Label23)
        Me.pnlDisplayItems.Controls.Add(Me.ed전달사항)
        Me.pnlDisplayItems.Controls.Add(Me.Label16)
        Me.pnlDisplayItems.Controls.Add(Me.Label27)
        Me.pnlDisplayItems.Controls.Add(Me.Label21)
        Me.pnlDisplayItems.Controls.Add(Me.Label8)
        Me.pnlDisplayItems.Controls.Add(Me.Label9)
        Me.pnlDisplayItems.Controls.Add(Me.dt견적일자)
        Me.pnlDisplayItems.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayItems.Location = New System.Drawing.Point(0, 515)
        Me.pnlDisplayItems.Name = "pnlDisplayItems"
        Me.pnlDisplayItems.Size = New System.Drawing.Size(1016, 132)
        Me.pnlDisplayItems.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lb매출손익)
        Me.GroupBox1.Controls.Add(Me.ed매출손익)
        Me.GroupBox1.Controls.Add(Me.ed매출손익3)
        Me.GroupBox1.Controls.Add(Me.lb매출손익3)
        Me.GroupBox1.Location = New System.Drawing.Point(764, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 76)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "예상 손익:"
        '
        'lb매출손익
        '
        Me.lb매출손익.Location = New System.Drawing.Point(12, 24)
        Me.lb매출손익.Name = "lb매출손익"
        Me.lb매출손익.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익.TabIndex = 0
        Me.lb매출손익.Text = "매출손익:"
        '
        'ed매출손익
        '
        Me.ed매출손익.BackColor = System.Drawing.Color.White
        Me.ed매출손익.Location = New System.Drawing.Point(112, 20)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.ReadOnly = True
        Me.ed매출손익.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익.TabIndex = 50
        Me.ed매출손익.Text = "TextBox1"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed매출손익3
        '
        Me.ed매출손익3.BackColor = System.Drawing.Color.White
        Me.ed매출손익3.Location = New System.Drawing.Point(112, 44)
        Me.ed매출손익3.Name = "ed매출손익3"
        Me.ed매출손익3.ReadOnly = True
        Me.ed매출손익3.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익3.TabIndex = 53
        Me.ed매출손익3.Text = "TextBox1"
        Me.ed매출손익3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb매출손익3
        '
        Me.lb매출손익3.Location = New System.Drawing.Point(12, 48)
        Me.lb매출손익3.Name = "lb매출손익3"
        Me.lb매출손익3.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익3.TabIndex = 0
        Me.lb매출손익3.Text = "손익(카드적용):"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem2.Appearance = Appearance1
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem3.Appearance = Appearance2
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        Appearance3.ForeColor = System.Drawing.Color.Red
        ValueListItem4.Appearance = Appearance3
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        Appearance4.ForeColor = System.Drawing.Color.Blue
        ValueListItem5.Appearance = Appearance4
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        Appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem7.Appearance = Appearance5
        ValueListItem7.DataValue = "22"
        ValueListItem7.DisplayText = "계좌이체"
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem8.Appearance = Appearance6
        ValueListItem8.DataValue = "33"
        ValueListItem8.DisplayText = "재고이동"
        Appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem9.Appearance = Appearance7
        ValueListItem9.DataValue = "34"
        ValueListItem9.DisplayText = "자체소모"
        Appearance8.BackColor = System.Drawing.Color.Orange
        ValueListItem10.Appearance = Appearance8
        ValueListItem10.DataValue = "99"
        ValueListItem10.DisplayText = "재고조정"
        ValueListItem11.DataValue = "6"
        ValueListItem11.DisplayText = "AS입고"
        ValueListItem12.DataValue = "7"
        ValueListItem12.DisplayText = "AS출고"
        ValueListItem13.DataValue = "8"
        ValueListItem13.DisplayText = "AS교체"
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem14.Appearance = Appearance9
        ValueListItem14.DataValue = "9"
        ValueListItem14.DisplayText = "AS선출고"
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ValueListItem15.Appearance = Appearance10
        ValueListItem15.DataValue = "77"
        ValueListItem15.DisplayText = "정상품전환"
        Appearance11.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem16.Appearance = Appearance11
        ValueListItem16.DataValue = "A"
        ValueListItem16.DisplayText = "데모수탁"
        Appearance12.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem17.Appearance = Appearance12
        ValueListItem17.DataValue = "C"
        ValueListItem17.DisplayText = "판매수탁"
        Appearance13.BackColor = System.Drawing.Color.Plum
        ValueListItem18.Appearance = Appearance13
        ValueListItem18.DataValue = "B"
        ValueListItem18.DisplayText = "데모위탁"
        Appearance14.BackColor = System.Drawing.Color.Plum
        ValueListItem19.Appearance = Appearance14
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
        Me.ucb전표종류.Location = New System.Drawing.Point(72, 52)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(132, 21)
        Me.ucb전표종류.TabIndex = 39
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(768, 100)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(52, 20)
        Me.chk폐기여부.TabIndex = 31
        Me.chk폐기여부.Text = "폐기"
        '
        'ed부가세율
        '
        Me.ed부가세율.BackColor = System.Drawing.Color.White
        Me.ed부가세율.Location = New System.Drawing.Point(276, 76)
        Me.ed부가세율.Name = "ed부가세율"
        Me.ed부가세율.ReadOnly = True
        Me.ed부가세율.TabIndex = 16
        Me.ed부가세율.Text = "TextBox3"
        Me.ed부가세율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed부가세
        '
        Me.ed부가세.BackColor = System.Drawing.Color.White
        Me.ed부가세.Location = New System.Drawing.Point(276, 52)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.ReadOnly = True
        Me.ed부가세.TabIndex = 15
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액
        '
        Me.ed공급가액.BackColor = System.Drawing.Color.White
        Me.ed공급가액.Location = New System.Drawing.Point(276, 28)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.ReadOnly = True
        Me.ed공급가액.TabIndex = 14
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cb거래처
        '
        Me.cb거래처.Enabled = False
        Me.cb거래처.Location = New System.Drawing.Point(72, 76)
        Me.cb거래처.Name = "cb거래처"
        Me.cb거래처.Size = New System.Drawing.Size(132, 20)
        Me.cb거래처.TabIndex = 10
        Me.cb거래처.Text = "ComboBox4"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "자료종류:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "거래처:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(212, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "공급가액:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(212, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "부가세:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(212, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "부가세율:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(212, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.BackColor = System.Drawing.Color.White
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(276, 100)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.ReadOnly = True
        Me.ed합계금액.TabIndex = 17
        Me.ed합계금액.Text = "123,456,789,012"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(212, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "견적건명:"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(8, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "견적번호:"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(388, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "유효기간:"
        '
        'ed계정과목
        '
        Me.ed계정과목.BackColor = System.Drawing.Color.White
        Me.ed계정과목.Location = New System.Drawing.Point(648, 28)
        Me.ed계정과목.Name = "ed계정과목"
        Me.ed계정과목.ReadOnly = True
        Me.ed계정과목.TabIndex = 11
        Me.ed계정과목.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(584, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "담당부서:"
        '
        'ed전표번호
        '
        Me.ed전표번호.BackColor = System.Drawing.Color.White
        Me.ed전표번호.Location = New System.Drawing.Point(72, 28)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(132, 21)
        Me.ed전표번호.TabIndex = 20
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'ed적요
        '
        Me.ed적요.BackColor = System.Drawing.Color.White
        Me.ed적요.Location = New System.Drawing.Point(276, 4)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(472, 21)
        Me.ed적요.TabIndex = 12
        Me.ed적요.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.BackColor = System.Drawing.Color.White
        Me.ed비고.Location = New System.Drawing.Point(452, 76)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(296, 21)
        Me.ed비고.TabIndex = 13
        Me.ed비고.Text = "TextBox1"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.BackColor = System.Drawing.Color.White
        Me.ed계좌번호.Location = New System.Drawing.Point(72, 100)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.ReadOnly = True
        Me.ed계좌번호.Size = New System.Drawing.Size(132, 21)
        Me.ed계좌번호.TabIndex = 22
        Me.ed계좌번호.Text = "TextBox1"
        '
        'ed카드번호
        '
        Me.ed카드번호.BackColor = System.Drawing.Color.White
        Me.ed카드번호.Location = New System.Drawing.Point(452, 28)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.ReadOnly = True
        Me.ed카드번호.Size = New System.Drawing.Size(120, 21)
        Me.ed카드번호.TabIndex = 24
        Me.ed카드번호.Text = "TextBox1"
        '
        'ed어음번호
        '
        Me.ed어음번호.BackColor = System.Drawing.Color.White
        Me.ed어음번호.Location = New System.Drawing.Point(452, 52)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(120, 21)
        Me.ed어음번호.TabIndex = 30
        Me.ed어음번호.Text = "TextBox1"
        '
        'ed고객담당자
        '
        Me.ed고객담당자.BackColor = System.Drawing.Color.White
        Me.ed고객담당자.Location = New System.Drawing.Point(648, 52)
        Me.ed고객담당자.Name = "ed고객담당자"
        Me.ed고객담당자.ReadOnly = True
        Me.ed고객담당자.TabIndex = 31
        Me.ed고객담당자.Text = "TextBox1"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(584, 56)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "담당자:"
        '
        'ed전달사항
        '
        Me.ed전달사항.BackColor = System.Drawing.Color.White
        Me.ed전달사항.Location = New System.Drawing.Point(452, 100)
        Me.ed전달사항.Name = "ed전달사항"
        Me.ed전달사항.ReadOnly = True
        Me.ed전달사항.Size = New System.Drawing.Size(296, 21)
        Me.ed전달사항.TabIndex = 13
        Me.ed전달사항.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "참조자:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(388, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "전화;"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(388, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "팩스:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(388, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "결제조건:"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "견적일자:"
        '
        'dt견적일자
        '
        Me.dt견적일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt견적일자.Location = New System.Drawing.Point(72, 4)
        Me.dt견적일자.Name = "dt견적일자"
        Me.dt견적일자.Size = New System.Drawing.Size(132, 21)
        Me.dt견적일자.TabIndex = 3
        Me.dt견적일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'spread전표리스트
        '
        Me.spread전표리스트.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread전표리스트.ContextMenu = Me.ContextMenu2
        Me.spread전표리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread전표리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread전표리스트.Location = New System.Drawing.Point(0, 135)
        Me.spread전표리스트.Name = "spread전표리스트"
        Me.spread전표리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread전표리스트_Sheet1})
        Me.spread전표리스트.Size = New System.Drawing.Size(1016, 230)
        Me.spread전표리스트.TabIndex = 3
        Me.spread전표리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표수정, Me.pm전표조회, Me.pm수정전전표조회, Me.pm전표폐기, Me.MenuItem8, Me.pm분개장, Me.MenuItem3, Me.pm거래처원장, Me.pm현금출납장, Me.pm은행계좌잔액, Me.pm신용카드잔액, Me.MenuItem7, Me.pm속성, Me.MenuItem4, Me.MenuItem5})
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 0
        Me.pm전표수정.Text = "견적서 수정"
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 1
        Me.pm전표조회.Text = "견적서 조회"
        '
        'pm수정전전표조회
        '
        Me.pm수정전전표조회.Index = 2
        Me.pm수정전전표조회.Text = "수정전 견적서 조회"
        '
        'pm전표폐기
        '
        Me.pm전표폐기.Index = 3
        Me.pm전표폐기.Text = "견적서 폐기"
        Me.pm전표폐기.Visible = False
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "-"
        '
        'pm분개장
        '
        Me.pm분개장.Index = 5
        Me.pm분개장.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.pm분개장.Text = "분개장"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'pm거래처원장
        '
        Me.pm거래처원장.Index = 7
        Me.pm거래처원장.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.pm거래처원장.Text = "거래처원장"
        '
        'pm현금출납장
        '
        Me.pm현금출납장.Index = 8
        Me.pm현금출납장.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.pm현금출납장.Text = "현금출납장"
        '
        'pm은행계좌잔액
        '
        Me.pm은행계좌잔액.Index = 9
        Me.pm은행계좌잔액.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.pm은행계좌잔액.Text = "은행계좌잔액"
        '
        'pm신용카드잔액
        '
        Me.pm신용카드잔액.Index = 10
        Me.pm신용카드잔액.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Me.pm신용카드잔액.Text = "신용카드잔액"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 11
        Me.MenuItem7.Text = "-"
        '
        'pm속성
        '
        Me.pm속성.Index = 12
        Me.pm속성.Text = "속성"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 13
        Me.MenuItem4.Text = "견적서 출력"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 14
        Me.MenuItem5.Text = "매출 처리"
        '
        'spread전표리스트_Sheet1
        '
        Me.spread전표리스트_Sheet1.Reset()
        Me.spread전표리스트_Sheet1.ColumnCount = 22
        Me.spread전표리스트_Sheet1.RowCount = 1
        Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(MyCulture.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 3).Text = "'2006-03-01 14:12:12"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(MyCulture.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatString = "yyyy-MM-dd"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 7).Text = "2004-12-31"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 10).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 10).Text = "매입=3"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(MyCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "출력"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "수주"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "매출"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "등록일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "등록자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수정일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수정자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "견적일자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "번호"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "거래처"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "종류"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "견적건명"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "공급가액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "세액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "합계금액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "유효기간"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "결제조건"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "예상손익"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "담당부서"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "담당자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "폐기여부"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "ID"
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread전표리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.spread전표리스트_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread전표리스트_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(0).Label = "출력"
        Me.spread전표리스트_Sheet1.Columns.Get(0).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(1).CellType = CheckBoxCellType2
        Me.spread전표리스트_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(1).Label = "수주"
        Me.spread전표리스트_Sheet1.Columns.Get(1).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(2).CellType = CheckBoxCellType3
        Me.spread전표리스트_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(2).Label = "매출"
        Me.spread전표리스트_Sheet1.Columns.Get(2).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(3).Label = "등록일시"
        Me.spread전표리스트_Sheet1.Columns.Get(3).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(4).Label = "등록자"
        Me.spread전표리스트_Sheet1.Columns.Get(4).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(5).Label = "수정일시"
        Me.spread전표리스트_Sheet1.Columns.Get(5).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(6).Label = "수정자"
        Me.spread전표리스트_Sheet1.Columns.Get(6).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(7).Label = "견적일자"
        Me.spread전표리스트_Sheet1.Columns.Get(7).Width = 73.0!
        Me.spread전표리스트_Sheet1.Columns.Get(8).Label = "번호"
        Me.spread전표리스트_Sheet1.Columns.Get(8).Width = 40.0!
        Me.spread전표리스트_Sheet1.Columns.Get(9).Label = "거래처"
        Me.spread전표리스트_Sheet1.Columns.Get(9).Width = 89.0!
        Me.spread전표리스트_Sheet1.Columns.Get(10).Label = "종류"
        Me.spread전표리스트_Sheet1.Columns.Get(10).Width = 44.0!
        Me.spread전표리스트_Sheet1.Columns.Get(11).Label = "견적건명"
        Me.spread전표리스트_Sheet1.Columns.Get(11).Width = 211.0!
        Me.spread전표리스트_Sheet1.Columns.Get(12).Label = "공급가액"
        Me.spread전표리스트_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(13).Label = "세액"
        Me.spread전표리스트_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(14).Label = "합계금액"
        Me.spread전표리스트_Sheet1.Columns.Get(14).Width = 84.0!
        Me.spread전표리스트_Sheet1.Columns.Get(15).Label = "유효기간"
        Me.spread전표리스트_Sheet1.Columns.Get(15).Width = 107.0!
        Me.spread전표리스트_Sheet1.Columns.Get(16).Label = "결제조건"
        Me.spread전표리스트_Sheet1.Columns.Get(16).Width = 115.0!
        Me.spread전표리스트_Sheet1.Columns.Get(17).Label = "예상손익"
        Me.spread전표리스트_Sheet1.Columns.Get(17).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(18).Label = "담당부서"
        Me.spread전표리스트_Sheet1.Columns.Get(18).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(19).Label = "담당자"
        Me.spread전표리스트_Sheet1.Columns.Get(19).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(20).Label = "폐기여부"
        Me.spread전표리스트_Sheet1.Columns.Get(20).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(20).Width = 98.0!
        Me.spread전표리스트_Sheet1.Columns.Get(21).Label = "ID"
        Me.spread전표리스트_Sheet1.Columns.Get(21).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(21).Width = 64.0!
        Me.spread전표리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread전표리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread전표리스트_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.chk매출손익)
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
        Me.pnl검색조건.Controls.Add(Me.chkToolTip)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 53)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk매출손익
        '
        Me.chk매출손익.ForeColor = System.Drawing.Color.Crimson
        Me.chk매출손익.Location = New System.Drawing.Point(744, 4)
        Me.chk매출손익.Name = "chk매출손익"
        Me.chk매출손익.Size = New System.Drawing.Size(100, 20)
        Me.chk매출손익.TabIndex = 22
        Me.chk매출손익.Text = "예상매출손익"
        '
        'uscb전표종류
        '
        Me.uscb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.uscb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Appearance15.BackColor = System.Drawing.Color.Azure
        ValueListItem22.Appearance = Appearance15
        ValueListItem22.DataValue = "Q1"
        ValueListItem22.DisplayText = "견적서"
        Me.uscb전표종류.Items.Add(ValueListItem22)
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
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn검색.Location = New System.Drawing.Point(424, 26)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.Text = "검색"
        '
        'btn일괄수정
        '
        Me.btn일괄수정.Location = New System.Drawing.Point(944, 28)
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
        Me.schk폐기여부.Location = New System.Drawing.Point(560, 4)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 9
        Me.schk폐기여부.Text = "폐기자료"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "자료종류:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "견적일자:"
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
        Me.chk고급검색.TabIndex = 10
        Me.chk고급검색.Text = "고급"
        '
        'schk등록일자
        '
        Me.schk등록일자.Location = New System.Drawing.Point(428, 4)
        Me.schk등록일자.Name = "schk등록일자"
        Me.schk등록일자.Size = New System.Drawing.Size(64, 20)
        Me.schk등록일자.TabIndex = 7
        Me.schk등록일자.Text = "등록일"
        '
        'schk수정일자
        '
        Me.schk수정일자.Location = New System.Drawing.Point(492, 4)
        Me.schk수정일자.Name = "schk수정일자"
        Me.schk수정일자.Size = New System.Drawing.Size(64, 20)
        Me.schk수정일자.TabIndex = 8
        Me.schk수정일자.Text = "수정일"
        '
        'chkToolTip
        '
        Me.chkToolTip.Checked = True
        Me.chkToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolTip.ForeColor = System.Drawing.Color.Blue
        Me.chkToolTip.Location = New System.Drawing.Point(848, 4)
        Me.chkToolTip.Name = "chkToolTip"
        Me.chkToolTip.Size = New System.Drawing.Size(88, 20)
        Me.chkToolTip.TabIndex = 10
        Me.chkToolTip.Text = "툴팁 표시"
        '
        'schk세부내용
        '
        Me.schk세부내용.Checked = True
        Me.schk세부내용.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk세부내용.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.schk세부내용.Location = New System.Drawing.Point(832, 4)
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
        Me.schk상품.Location = New System.Drawing.Point(908, 4)
        Me.schk상품.Name = "schk상품"
        Me.schk상품.Size = New System.Drawing.Size(52, 20)
        Me.schk상품.TabIndex = 31
        Me.schk상품.Text = "품목"
        '
        'schk현금
        '
        Me.schk현금.Location = New System.Drawing.Point(612, 4)
        Me.schk현금.Name = "schk현금"
        Me.schk현금.Size = New System.Drawing.Size(52, 20)
        Me.schk현금.TabIndex = 21
        Me.schk현금.Text = "현금"
        '
        'schk은행
        '
        Me.schk은행.Location = New System.Drawing.Point(664, 4)
        Me.schk은행.Name = "schk은행"
        Me.schk은행.Size = New System.Drawing.Size(52, 20)
        Me.schk은행.TabIndex = 22
        Me.schk은행.Text = "은행"
        '
        'schk카드
        '
        Me.schk카드.Location = New System.Drawing.Point(716, 4)
        Me.schk카드.Name = "schk카드"
        Me.schk카드.Size = New System.Drawing.Size(52, 20)
        Me.schk카드.TabIndex = 23
        Me.schk카드.Text = "카드"
        '
        'schk어음
        '
        Me.schk어음.Location = New System.Drawing.Point(772, 4)
        Me.schk어음.Name = "schk어음"
        Me.schk어음.Size = New System.Drawing.Size(52, 20)
        Me.schk어음.TabIndex = 24
        Me.schk어음.Text = "어음"
        '
        'schk외상
        '
        Me.schk외상.Location = New System.Drawing.Point(560, 4)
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
        Me.spread상품리스트.Location = New System.Drawing.Point(0, 371)
        Me.spread상품리스트.Name = "spread상품리스트"
        Me.spread상품리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품리스트_Sheet1})
        Me.spread상품리스트.Size = New System.Drawing.Size(1016, 144)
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
        Me.spread상품리스트_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread상품리스트_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread상품리스트_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread상품리스트_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread상품리스트_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread상품리스트_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread상품리스트_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread상품리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품리스트_Sheet1.SheetName = "품목리스트"
        '
        'splt상품리스트
        '
        Me.splt상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splt상품리스트.Location = New System.Drawing.Point(0, 365)
        Me.splt상품리스트.Name = "splt상품리스트"
        Me.splt상품리스트.Size = New System.Drawing.Size(1016, 6)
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
        Appearance16.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance16
        UltraToolbar1.Text = "툴바메뉴"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        Appearance17.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraToolbar2.Settings.Appearance = Appearance17
        UltraToolbar2.Text = "전표메뉴"
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, PopupMenuTool1, ButtonTool14, ButtonTool15, ButtonTool16})
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 2
        Appearance18.AlphaLevel = CType(162, Short)
        Appearance18.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance18.BackColorAlpha = Infragistics.Win.Alpha.Opaque
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraToolbar3.Settings.Appearance = Appearance18
        UltraToolbar3.Text = "기타메뉴"
        UltraToolbar3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27})
        UltraToolbar3.Visible = False
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3})
        Appearance19.Image = 7
        ButtonTool28.SharedProps.AppearancesLarge.Appearance = Appearance19
        Appearance20.Image = 7
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool28.SharedProps.Caption = "수정(Ent)"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool29.SharedProps.Caption = "조회(Spc)"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance22.Image = 6
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool30.SharedProps.Caption = "폐기(F4)"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool30.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool31.SharedProps.Caption = "수정전견적서"
        ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool32.SharedProps.Caption = "엑셀저장"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool33.SharedProps.Caption = "명세서"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool34.SharedProps.Caption = "계산서"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance26.Image = resources.GetObject("Appearance26.Image")
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool35.SharedProps.Caption = "일마감(F12)"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool35.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance27.Image = 8
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool36.SharedProps.Caption = "닫기"
        ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance28.ForeColor = System.Drawing.Color.Red
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool37.SharedProps.Caption = "입금거래"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool37.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        Appearance29.ForeColor = System.Drawing.Color.Blue
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool38.SharedProps.Caption = "출금거래"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool38.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        Appearance30.BackColor = System.Drawing.Color.Azure
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool39.SharedProps.Caption = "매입거래"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool39.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        Appearance31.BackColor = System.Drawing.Color.Linen
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool40.SharedProps.Caption = "매출거래"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool40.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool41.SharedProps.Caption = "대체거래"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool41.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        Appearance32.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool42.SharedProps.Caption = "AS입고"
        ButtonTool42.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool42.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        Appearance33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool43.SharedProps.Caption = "AS출고"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool43.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        Appearance34.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool44.SharedProps.Caption = "AS교체"
        ButtonTool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool44.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        Appearance35.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool45.SharedProps.Caption = "AS선출고"
        ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool45.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        Appearance36.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool46.SharedProps.Caption = "데모수탁"
        ButtonTool46.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool46.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Appearance37.BackColor = System.Drawing.Color.Plum
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool47.SharedProps.Caption = "데모위탁"
        ButtonTool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool47.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance38.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool48.SharedProps.Caption = "판매수탁"
        ButtonTool48.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool48.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Appearance39.BackColor = System.Drawing.Color.Plum
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool49.SharedProps.Caption = "판매위탁"
        ButtonTool49.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool49.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance40.BackColor = System.Drawing.Color.Orange
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool50.SharedProps.Caption = "재고조정"
        ButtonTool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool50.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance41.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance41
        ButtonTool51.SharedProps.Caption = "계좌이체"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool51.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Appearance42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance42
        ButtonTool52.SharedProps.Caption = "재고이동"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool52.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Appearance43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance43
        ButtonTool53.SharedProps.Caption = "자체소모"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool53.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance44.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool54.SharedProps.Caption = "정상품전환"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool54.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        ButtonTool55.SharedProps.Caption = "상품정보(6100)"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool56.SharedProps.Caption = "상품재고장(4100)"
        ButtonTool56.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool57.SharedProps.Caption = "A/S재고장(4300)"
        ButtonTool57.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool58.SharedProps.Caption = "거래처정보(5100)"
        ButtonTool58.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool59.SharedProps.Caption = "외상잔액(5300)"
        ButtonTool59.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool60.SharedProps.Caption = "은행계좌잔액(3020)"
        ButtonTool60.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool61.SharedProps.Caption = "현금출납장(3010)"
        ButtonTool61.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool62.SharedProps.Caption = "신용카드잔액(3030)"
        ButtonTool62.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool63.SharedProps.Caption = "신용카드미수내역(2030)"
        ButtonTool63.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool64.SharedProps.Caption = "분개장(3240)"
        ButtonTool64.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool65.SharedProps.Caption = "거래처원장(5310)"
        ButtonTool65.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance45.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        PopupMenuTool2.Settings.Appearance = Appearance45
        Appearance46.Image = resources.GetObject("Appearance46.Image")
        PopupMenuTool2.SharedProps.AppearancesSmall.Appearance = Appearance46
        PopupMenuTool2.SharedProps.Caption = "빠른실행"
        PopupMenuTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool70.InstanceProps.IsFirstInGroup = True
        ButtonTool71.InstanceProps.IsFirstInGroup = True
        ButtonTool78.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88})
        ButtonTool89.SharedProps.Caption = "상품별입출고집계표(4200)"
        ButtonTool90.SharedProps.Caption = "상품별매출손익집계표(4220)"
        ButtonTool91.SharedProps.Caption = "상품별월별집계표(4230)"
        ButtonTool92.SharedProps.Caption = "조립품정보(6160)"
        ButtonTool93.SharedProps.Caption = "거래처별 매입매출 집계표(5600)"
        ButtonTool94.SharedProps.Caption = "거래처별 매출손익 집계표(5602)"
        ButtonTool95.SharedProps.Caption = "거래처별 월별 집계표(5640)"
        ButtonTool96.SharedProps.Caption = "거래처별 상품별 A/S집계표(5800)"
        ButtonTool97.SharedProps.Caption = "거래처별 상품별 집계표(5700)"
        ButtonTool98.SharedProps.Caption = "거래처별 위수탁상품 집계표(5720)"
        ButtonTool99.SharedProps.Caption = "영업사원별 매입매출 집계표(5620)"
        ButtonTool100.SharedProps.Caption = "영업사원별 매출손익 집계표(5630)"
        ButtonTool101.SharedProps.Caption = "사업장입고"
        ButtonTool101.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool102.SharedProps.Caption = "사업장출고"
        ButtonTool102.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool103.SharedProps.Caption = "수주관리"
        ButtonTool103.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool104.SharedProps.Caption = "발주관리"
        ButtonTool104.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance47.Image = resources.GetObject("Appearance47.Image")
        ButtonTool105.SharedProps.AppearancesSmall.Appearance = Appearance47
        ButtonTool105.SharedProps.Caption = "견적서(F9)"
        ButtonTool105.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool105.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool106.SharedProps.Caption = "거래입력및조회"
        ButtonTool106.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance48.Image = 5
        ButtonTool107.SharedProps.AppearancesSmall.Appearance = Appearance48
        ButtonTool107.SharedProps.Caption = "신규(CTRL+N)"
        ButtonTool107.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool107.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool108.SharedProps.Caption = "수주등록"
        ButtonTool108.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool109.SharedProps.Caption = "매출등록"
        ButtonTool109.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool110.SharedProps.Caption = "매출취소"
        ButtonTool110.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, PopupMenuTool2, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110})
        '
        '_frm1100_Toolbars_Dock_Area_Left
        '
        Me._frm1100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm1100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm1100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm1100_Toolbars_Dock_Area_Left.Name = "_frm1100_Toolbars_Dock_Area_Left"
        Me._frm1100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 597)
        Me._frm1100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Right
        '
        Me._frm1100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm1100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm1100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 50)
        Me._frm1100_Toolbars_Dock_Area_Right.Name = "_frm1100_Toolbars_Dock_Area_Right"
        Me._frm1100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 597)
        Me._frm1100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Top
        '
        Me._frm1100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm1100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm1100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm1100_Toolbars_Dock_Area_Top.Name = "_frm1100_Toolbars_Dock_Area_Top"
        Me._frm1100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 50)
        Me._frm1100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Bottom
        '
        Me._frm1100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm1100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm1100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 647)
        Me._frm1100_Toolbars_Dock_Area_Bottom.Name = "_frm1100_Toolbars_Dock_Area_Bottom"
        Me._frm1100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm1100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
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
        Me.chk검색어공백분리.Location = New System.Drawing.Point(244, 4)
        Me.chk검색어공백분리.Name = "chk검색어공백분리"
        Me.chk검색어공백분리.Size = New System.Drawing.Size(116, 20)
        Me.chk검색어공백분리.TabIndex = 2
        Me.chk검색어공백분리.Text = "검색어 공백분리"
        '
        'pnl고급검색
        '
        Me.pnl고급검색.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급검색.Controls.Add(Me.Label17)
        Me.pnl고급검색.Controls.Add(Me.cb영업담당자)
        Me.pnl고급검색.Controls.Add(Me.rb검색어AND)
        Me.pnl고급검색.Controls.Add(Me.chk검색어공백분리)
        Me.pnl고급검색.Controls.Add(Me.rb검색어OR)
        Me.pnl고급검색.Controls.Add(Me.chk품목검색)
        Me.pnl고급검색.Controls.Add(Me.schk현금)
        Me.pnl고급검색.Controls.Add(Me.schk은행)
        Me.pnl고급검색.Controls.Add(Me.schk카드)
        Me.pnl고급검색.Controls.Add(Me.schk어음)
        Me.pnl고급검색.Controls.Add(Me.schk외상)
        Me.pnl고급검색.Controls.Add(Me.schk세부내용)
        Me.pnl고급검색.Controls.Add(Me.schk상품)
        Me.pnl고급검색.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급검색.Location = New System.Drawing.Point(0, 103)
        Me.pnl고급검색.Name = "pnl고급검색"
        Me.pnl고급검색.Size = New System.Drawing.Size(1016, 32)
        Me.pnl고급검색.TabIndex = 2
        Me.pnl고급검색.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(72, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 119
        Me.Label17.Text = "영업담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(148, 4)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(84, 20)
        Me.cb영업담당자.TabIndex = 1
        '
        'rb검색어AND
        '
        Me.rb검색어AND.Location = New System.Drawing.Point(360, 4)
        Me.rb검색어AND.Name = "rb검색어AND"
        Me.rb검색어AND.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어AND.TabIndex = 3
        Me.rb검색어AND.Text = "AND"
        '
        'rb검색어OR
        '
        Me.rb검색어OR.Checked = True
        Me.rb검색어OR.Location = New System.Drawing.Point(404, 4)
        Me.rb검색어OR.Name = "rb검색어OR"
        Me.rb검색어OR.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어OR.TabIndex = 4
        Me.rb검색어OR.TabStop = True
        Me.rb검색어OR.Text = "OR"
        '
        'chk품목검색
        '
        Me.chk품목검색.Location = New System.Drawing.Point(452, 4)
        Me.chk품목검색.Name = "chk품목검색"
        Me.chk품목검색.Size = New System.Drawing.Size(100, 20)
        Me.chk품목검색.TabIndex = 5
        Me.chk품목검색.Text = "품목포함검색"
        '
        'EstimateManagementForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 669)
        Me.Controls.Add(Me.spread전표리스트)
        Me.Controls.Add(Me.pnl고급검색)
        Me.Controls.Add(Me.splt상품리스트)
        Me.Controls.Add(Me.spread상품리스트)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnlDisplayItems)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm1100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Me.ScreenId
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplayItems.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급검색.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
