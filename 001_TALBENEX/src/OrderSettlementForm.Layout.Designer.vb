Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form


#Region " Windows Form 디자이너에서 생성한 코드입니다. "

    'Windows Form 디자이너를 사용하여 수정하십시오.
    '이 프로시저를 코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key일괄처리)
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key정산자료가져오기)
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카상품정보)
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카은행계좌)
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카카드정보)
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key정산자료가져오기)
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key일괄처리)
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카상품정보)
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카은행계좌)
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(Me.key허브메카카드정보)
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("승인처리방법")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("승인처리방법2")
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType36 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType37 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType38 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType39 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType40 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType41 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType42 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType43 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType44 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType45 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType46 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType47 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType48 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType49 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType50 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType51 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType52 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType53 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType54 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType55 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType56 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType57 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType58 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType59 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType60 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType61 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType62 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType63 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType64 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType65 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType66 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType67 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType68 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType69 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType70 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType71 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType72 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType73 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType74 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType75 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType76 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType77 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType78 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType79 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType80 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType81 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType82 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType83 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType84 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType85 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType86 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType87 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType88 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType89 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType90 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType91 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType92 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType93 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType94 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType95 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType96 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType97 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType98 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType99 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType100 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType101 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType102 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType103 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType104 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType105 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType106 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType107 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType108 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType109 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType110 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType111 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType112 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType113 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType114 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType115 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType116 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType117 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType118 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType119 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType120 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType121 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType122 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType123 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType124 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType125 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType126 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType127 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType128 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType129 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType130 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType131 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType132 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType133 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType134 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType135 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType136 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType137 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType138 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType139 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType140 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType141 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType142 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType143 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType144 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType145 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType146 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType147 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType148 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType149 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType150 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType151 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType152 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType153 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType154 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType155 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType156 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType157 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType158 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType159 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType160 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType161 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType162 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType163 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType164 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType165 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType166 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType167 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType168 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType169 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType170 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType171 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType172 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType173 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType174 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType175 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType176 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType177 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType178 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType179 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType180 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType181 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType182 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType183 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType184 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType185 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType186 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType187 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType188 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType189 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType190 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType191 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType192 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType193 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType194 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType195 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType196 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType197 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType198 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType199 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType200 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType201 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType202 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType203 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType204 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType205 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType206 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType207 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType208 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType209 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType210 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType211 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType212 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType213 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType214 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType215 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType216 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType217 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType218 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType219 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType220 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType221 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType222 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType223 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType224 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType225 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType226 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType227 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType228 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType229 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType230 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType231 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType232 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType233 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType234 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType235 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType236 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType237 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType238 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType239 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType240 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType241 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType242 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType243 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType244 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType245 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType246 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType247 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType248 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType249 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType250 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType251 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType252 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType253 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType254 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType255 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType256 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType257 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType258 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType259 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType260 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType261 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType262 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType263 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType264 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType265 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType266 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType267 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType268 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType269 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType270 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType271 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType272 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType273 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType274 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType275 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType276 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType277 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType278 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType279 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType280 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType281 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType282 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType283 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType284 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType285 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType286 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType287 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType288 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType289 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType290 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType291 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType292 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType293 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType294 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType295 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType296 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType297 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType298 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType299 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType300 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType301 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType302 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType303 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType304 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType305 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType306 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType307 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType308 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType309 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType310 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType311 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType312 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType313 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType314 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType315 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType316 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType317 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType318 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType319 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType320 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType321 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType322 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType323 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType324 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType325 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType326 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType327 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType328 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType329 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType330 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType331 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType332 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType333 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType334 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType335 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType336 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType337 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType338 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType339 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType340 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType341 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType342 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType343 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType344 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType345 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType346 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType347 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType348 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType349 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType350 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType351 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType352 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType353 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType354 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType355 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType356 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType357 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType358 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType359 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType360 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType361 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType362 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType363 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType364 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType365 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType366 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType367 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType368 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType369 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType370 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType371 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType372 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType373 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType374 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType375 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType376 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType377 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType378 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType379 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType380 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType381 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType382 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType383 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType384 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType385 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType386 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType387 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType388 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType389 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType390 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType391 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType392 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType393 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType394 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType395 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType396 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType397 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType398 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType399 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType400 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType401 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType402 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType403 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType404 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType405 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType406 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType407 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType408 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType409 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType410 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType411 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType412 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType413 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType414 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType415 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType416 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType417 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType418 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType419 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType420 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType421 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType422 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType423 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType424 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType425 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType426 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType427 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType428 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType429 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType430 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType431 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType432 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType433 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType434 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType435 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType436 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType437 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType438 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType439 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType440 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType441 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType442 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType443 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType444 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType445 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType446 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType447 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType448 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType449 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType450 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType451 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType452 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType453 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType454 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType455 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType456 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType457 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType458 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType459 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType460 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType461 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType462 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType463 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType464 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType465 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType466 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType467 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType468 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType469 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType470 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType471 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType472 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType473 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType474 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType475 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType476 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType477 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType478 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType479 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType480 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType481 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType482 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType483 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType484 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType485 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType486 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType487 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType488 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType489 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType490 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType491 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType492 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType493 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType494 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType495 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType496 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType497 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType498 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType499 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType500 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, False, True)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OrderSettlementForm))
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread주문서 = New FarPoint.Win.Spread.FpSpread
        Me.spread주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2710_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2710_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2710_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2710_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.cb정산자료종류 = New System.Windows.Forms.ComboBox
        Me.ucb정산상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.chk승인 = New System.Windows.Forms.CheckBox
        Me.chk취소 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ucb계산서상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk전체승인 = New System.Windows.Forms.CheckBox
        Me.chk전체취소 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cb검색일 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cb검색항목 = New System.Windows.Forms.ComboBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.chk주문번호 = New System.Windows.Forms.CheckBox
        Me.chk접수일 = New System.Windows.Forms.CheckBox
        Me.chk가입자명 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb승인처리방법 = New System.Windows.Forms.Label
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.spread주문상품 = New FarPoint.Win.Spread.FpSpread
        Me.spread주문상품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spreadPreload = New FarPoint.Win.Spread.FpSpread
        Me.spreadPreload_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk상품코드 = New System.Windows.Forms.CheckBox
        Me.splitterTemp = New System.Windows.Forms.Splitter
        Me.pnl고급 = New System.Windows.Forms.Panel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb정산상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ucb계산서상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread주문상품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread주문상품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1096
        '
        'spread주문서
        '
        Me.spread주문서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread주문서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread주문서.Location = New System.Drawing.Point(0, 246)
        Me.spread주문서.Name = "spread주문서"
        Me.spread주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread주문서_Sheet1})
        Me.spread주문서.Size = New System.Drawing.Size(1112, 295)
        Me.spread주문서.TabIndex = 17
        Me.spread주문서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread주문서_Sheet1
        '
        Me.spread주문서_Sheet1.Reset()
        Me.spread주문서_Sheet1.ColumnCount = 36
        Me.spread주문서_Sheet1.RowCount = 1
        Me.spread주문서_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread주문서_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spread주문서_Sheet1.Cells.Get(0, 1).Text = "123456"
        Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread주문서_Sheet1.Cells.Get(0, 3).ParseFormatString = "yyyy-MM-dd"
        Me.spread주문서_Sheet1.Cells.Get(0, 3).Text = "2009-08-05"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 99999999999.99R
        NumberCellType1.MinimumValue = -99999999999.99R
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread주문서_Sheet1.Cells.Get(0, 11).CellType = NumberCellType1
        Me.spread주문서_Sheet1.Cells.Get(0, 11).Text = "1,234,567"
        Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread주문서_Sheet1.Cells.Get(0, 16).ParseFormatString = "yyyy-MM-dd"
        Me.spread주문서_Sheet1.Cells.Get(0, 16).Text = "2009-01-01"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "번호"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "접수일"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "개통일"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "모점"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대리점"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "가입자명"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "통신사"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "상품명"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "약정"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "옵션"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "수수료"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "세액포함수수료"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "정산"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "계산서"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "결제방법"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "결제일"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "승인"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "취소"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "승인일자"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "승인번호"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "전표일자"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "전표번호"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "모점코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "대리점코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "정산상태코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "계산서상태코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "상품분류코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "상품분류명"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "상품코드"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "수량"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "은행명"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "계좌번호"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 33).Text = "카드명"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 34).Text = "카드번호"
        Me.spread주문서_Sheet1.ColumnHeader.Cells.Get(0, 35).Text = "수정여부"
        Me.spread주문서_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread주문서_Sheet1.Columns.Get(0).Label = "ID"
        Me.spread주문서_Sheet1.Columns.Get(0).Width = 41.0!
        Me.spread주문서_Sheet1.Columns.Get(1).Label = "번호"
        Me.spread주문서_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(1).Width = 51.0!
        Me.spread주문서_Sheet1.Columns.Get(2).Label = "접수일"
        Me.spread주문서_Sheet1.Columns.Get(2).Width = 70.0!
        Me.spread주문서_Sheet1.Columns.Get(3).Label = "개통일"
        Me.spread주문서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(3).Width = 70.0!
        Me.spread주문서_Sheet1.Columns.Get(4).Label = "모점"
        Me.spread주문서_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(4).Width = 70.0!
        Me.spread주문서_Sheet1.Columns.Get(5).Label = "대리점"
        Me.spread주문서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(5).Width = 80.0!
        Me.spread주문서_Sheet1.Columns.Get(6).Label = "가입자명"
        Me.spread주문서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(7).Label = "통신사"
        Me.spread주문서_Sheet1.Columns.Get(7).Width = 68.0!
        Me.spread주문서_Sheet1.Columns.Get(8).Label = "상품명"
        Me.spread주문서_Sheet1.Columns.Get(8).Width = 97.0!
        Me.spread주문서_Sheet1.Columns.Get(9).Label = "약정"
        Me.spread주문서_Sheet1.Columns.Get(9).Width = 55.0!
        Me.spread주문서_Sheet1.Columns.Get(10).Label = "옵션"
        Me.spread주문서_Sheet1.Columns.Get(10).Width = 132.0!
        Me.spread주문서_Sheet1.Columns.Get(11).Label = "수수료"
        Me.spread주문서_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(11).Width = 65.0!
        Me.spread주문서_Sheet1.Columns.Get(12).Label = "세액포함수수료"
        Me.spread주문서_Sheet1.Columns.Get(12).Width = 65.0!
        Me.spread주문서_Sheet1.Columns.Get(13).Label = "정산"
        Me.spread주문서_Sheet1.Columns.Get(13).Width = 54.0!
        Me.spread주문서_Sheet1.Columns.Get(14).Label = "계산서"
        Me.spread주문서_Sheet1.Columns.Get(14).Width = 54.0!
        Me.spread주문서_Sheet1.Columns.Get(15).Label = "결제방법"
        Me.spread주문서_Sheet1.Columns.Get(15).Width = 40.0!
        Me.spread주문서_Sheet1.Columns.Get(16).Label = "결제일"
        Me.spread주문서_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(16).Width = 70.0!
        Me.spread주문서_Sheet1.Columns.Get(17).Label = "승인"
        Me.spread주문서_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(17).Width = 30.0!
        Me.spread주문서_Sheet1.Columns.Get(18).Label = "취소"
        Me.spread주문서_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(18).Width = 30.0!
        Me.spread주문서_Sheet1.Columns.Get(19).Label = "승인일자"
        Me.spread주문서_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(19).Width = 89.0!
        Me.spread주문서_Sheet1.Columns.Get(20).Label = "승인번호"
        Me.spread주문서_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.Columns.Get(35).Label = "수정여부"
        Me.spread주문서_Sheet1.Columns.Get(35).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread주문서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread주문서_Sheet1.Rows.Get(0).Border = LineBorder1
        Me.spread주문서_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool12.SharedProps.Caption = "정산자료 가져오기(F8)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool12.SharedProps.ToolTipText = "허브메카 매출자료를 가져옵니다."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool13.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool14.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool3.SharedProps.Caption = "인쇄(F9)"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool4.SharedProps.Caption = "닫기"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool5.SharedProps.Caption = "미리보기"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool6.SharedProps.Caption = "일괄처리(F12)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool6.SharedProps.ToolTipText = "승인 또는 취소한 자료를 일괄처리합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool15.SharedProps.Caption = Me.key허브메카상품정보
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "허브메카 상품정보를 관리합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool16.SharedProps.Caption = Me.key허브메카은행계좌
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "허브메카 은행계좌를 관리합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool17.SharedProps.Caption = Me.key허브메카카드정보
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "허브메카 카드정보를 관리합니다."
        LabelTool1.SharedProps.Caption = "승인처리방법"
        LabelTool2.SharedProps.Caption = "전표에 직접 등록"
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool15, ButtonTool16, ButtonTool17, LabelTool1, LabelTool2})
        '
        '_frm2710_Toolbars_Dock_Area_Top
        '
        Me._frm2710_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2710_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2710_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2710_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2710_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2710_Toolbars_Dock_Area_Top.Name = "_frm2710_Toolbars_Dock_Area_Top"
        Me._frm2710_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1112, 27)
        Me._frm2710_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2710_Toolbars_Dock_Area_Bottom
        '
        Me._frm2710_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2710_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2710_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2710_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2710_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 631)
        Me._frm2710_Toolbars_Dock_Area_Bottom.Name = "_frm2710_Toolbars_Dock_Area_Bottom"
        Me._frm2710_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1112, 0)
        Me._frm2710_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2710_Toolbars_Dock_Area_Left
        '
        Me._frm2710_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2710_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2710_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2710_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2710_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2710_Toolbars_Dock_Area_Left.Name = "_frm2710_Toolbars_Dock_Area_Left"
        Me._frm2710_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 604)
        Me._frm2710_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2710_Toolbars_Dock_Area_Right
        '
        Me._frm2710_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2710_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2710_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2710_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2710_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1112, 27)
        Me._frm2710_Toolbars_Dock_Area_Right.Name = "_frm2710_Toolbars_Dock_Area_Right"
        Me._frm2710_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 604)
        Me._frm2710_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.cb정산자료종류)
        Me.pnl검색조건.Controls.Add(Me.ucb정산상태)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk승인)
        Me.pnl검색조건.Controls.Add(Me.chk취소)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.ucb계산서상태)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.chk전체승인)
        Me.pnl검색조건.Controls.Add(Me.chk전체취소)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.cb검색일)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.cb검색항목)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1112, 61)
        Me.pnl검색조건.TabIndex = 15
        '
        'cb정산자료종류
        '
        Me.cb정산자료종류.Items.AddRange(New Object() {"모점정산=01", "대리점정산=02", "가입자정산=03", "모점해지정산=04", "대리점해지정산=05"})
        Me.cb정산자료종류.Location = New System.Drawing.Point(76, 8)
        Me.cb정산자료종류.Name = "cb정산자료종류"
        Me.cb정산자료종류.Size = New System.Drawing.Size(96, 20)
        Me.cb정산자료종류.TabIndex = 1
        '
        'ucb정산상태
        '
        Me.ucb정산상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.ucb정산상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = ""
        ValueListItem1.DisplayText = "전체"
        ValueListItem2.DataValue = "001"
        ValueListItem2.DisplayText = "미정산"
        ValueListItem5.DataValue = "002"
        ValueListItem5.DisplayText = "정산대기"
        ValueListItem6.DataValue = "003"
        ValueListItem6.DisplayText = "정산완료"
        Me.ucb정산상태.Items.Add(ValueListItem1)
        Me.ucb정산상태.Items.Add(ValueListItem2)
        Me.ucb정산상태.Items.Add(ValueListItem5)
        Me.ucb정산상태.Items.Add(ValueListItem6)
        Me.ucb정산상태.Location = New System.Drawing.Point(400, 8)
        Me.ucb정산상태.Name = "ucb정산상태"
        Me.ucb정산상태.Size = New System.Drawing.Size(84, 21)
        Me.ucb정산상태.TabIndex = 20
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(656, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(48, 20)
        Me.chk전체.TabIndex = 40
        Me.chk전체.Text = "전체"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn검색.Location = New System.Drawing.Point(652, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(68, 24)
        Me.btn검색.TabIndex = 32
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(552, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(96, 21)
        Me.ed검색어.TabIndex = 31
        Me.ed검색어.Text = "TextBox1"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(244, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(184, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색기간:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(232, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(244, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(492, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(804, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "전표개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(864, 36)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(44, 16)
        Me.lb자료개수.TabIndex = 0
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(704, 8)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(48, 20)
        Me.chk승인.TabIndex = 41
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(752, 8)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(48, 20)
        Me.chk취소.TabIndex = 42
        Me.chk취소.Text = "취소"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(340, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "정산상태:"
        '
        'ucb계산서상태
        '
        Me.ucb계산서상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.ucb계산서상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem7.DataValue = ""
        ValueListItem7.DisplayText = "전체"
        ValueListItem3.DataValue = "001"
        ValueListItem3.DisplayText = "미발행"
        ValueListItem4.DataValue = "002"
        ValueListItem4.DisplayText = "발행"
        Me.ucb계산서상태.Items.Add(ValueListItem7)
        Me.ucb계산서상태.Items.Add(ValueListItem3)
        Me.ucb계산서상태.Items.Add(ValueListItem4)
        Me.ucb계산서상태.Location = New System.Drawing.Point(400, 32)
        Me.ucb계산서상태.Name = "ucb계산서상태"
        Me.ucb계산서상태.Size = New System.Drawing.Size(84, 21)
        Me.ucb계산서상태.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(340, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "계산서:"
        '
        'chk전체승인
        '
        Me.chk전체승인.ForeColor = System.Drawing.Color.Blue
        Me.chk전체승인.Location = New System.Drawing.Point(816, 8)
        Me.chk전체승인.Name = "chk전체승인"
        Me.chk전체승인.Size = New System.Drawing.Size(76, 20)
        Me.chk전체승인.TabIndex = 50
        Me.chk전체승인.Text = "전체승인"
        Me.ToolTip1.SetToolTip(Me.chk전체승인, "입금된 자료 중에서 [주문취소] 이외의 자료를 승인체크합니다.")
        '
        'chk전체취소
        '
        Me.chk전체취소.ForeColor = System.Drawing.Color.Blue
        Me.chk전체취소.Location = New System.Drawing.Point(896, 8)
        Me.chk전체취소.Name = "chk전체취소"
        Me.chk전체취소.Size = New System.Drawing.Size(76, 20)
        Me.chk전체취소.TabIndex = 51
        Me.chk전체취소.Text = "전체취소"
        Me.ToolTip1.SetToolTip(Me.chk전체취소, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "정산종류:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "검색일:"
        '
        'cb검색일
        '
        Me.cb검색일.Items.AddRange(New Object() {"접수일", "개통일", "결제일"})
        Me.cb검색일.Location = New System.Drawing.Point(76, 32)
        Me.cb검색일.Name = "cb검색일"
        Me.cb검색일.Size = New System.Drawing.Size(96, 20)
        Me.cb검색일.TabIndex = 2
        Me.cb검색일.Text = "개통일"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(492, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "검색항목:"
        '
        'cb검색항목
        '
        Me.cb검색항목.Items.AddRange(New Object() {"모점명", "대리점명", "가입자명", "상품명", "약정", "옵션"})
        Me.cb검색항목.Location = New System.Drawing.Point(552, 8)
        Me.cb검색항목.Name = "cb검색항목"
        Me.cb검색항목.Size = New System.Drawing.Size(96, 20)
        Me.cb검색항목.TabIndex = 30
        Me.cb검색항목.Text = "가입자명"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(724, 32)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 43
        Me.chk고급.Text = "고급"
        Me.ToolTip1.SetToolTip(Me.chk고급, "고급 검색 기능을 표시합니다.")
        '
        'chk주문번호
        '
        Me.chk주문번호.ForeColor = System.Drawing.Color.Green
        Me.chk주문번호.Location = New System.Drawing.Point(12, 8)
        Me.chk주문번호.Name = "chk주문번호"
        Me.chk주문번호.Size = New System.Drawing.Size(52, 20)
        Me.chk주문번호.TabIndex = 30
        Me.chk주문번호.Text = "번호"
        Me.ToolTip1.SetToolTip(Me.chk주문번호, "번호 열의 표시 여부를 지정합니다.")
        '
        'chk접수일
        '
        Me.chk접수일.ForeColor = System.Drawing.Color.Green
        Me.chk접수일.Location = New System.Drawing.Point(64, 8)
        Me.chk접수일.Name = "chk접수일"
        Me.chk접수일.Size = New System.Drawing.Size(68, 20)
        Me.chk접수일.TabIndex = 32
        Me.chk접수일.Text = "접수일"
        Me.ToolTip1.SetToolTip(Me.chk접수일, "접수일 열의 표시 여부를 지정합니다.")
        '
        'chk가입자명
        '
        Me.chk가입자명.Checked = True
        Me.chk가입자명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk가입자명.ForeColor = System.Drawing.Color.Green
        Me.chk가입자명.Location = New System.Drawing.Point(136, 8)
        Me.chk가입자명.Name = "chk가입자명"
        Me.chk가입자명.Size = New System.Drawing.Size(76, 20)
        Me.chk가입자명.TabIndex = 32
        Me.chk가입자명.Text = "가입자명"
        Me.ToolTip1.SetToolTip(Me.chk가입자명, "가입자명 열의 표시 여부를 지정합니다.")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(764, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "승인처리방법:"
        '
        'lb승인처리방법
        '
        Me.lb승인처리방법.BackColor = System.Drawing.Color.Transparent
        Me.lb승인처리방법.ForeColor = System.Drawing.Color.Blue
        Me.lb승인처리방법.Location = New System.Drawing.Point(852, 4)
        Me.lb승인처리방법.Name = "lb승인처리방법"
        Me.lb승인처리방법.Size = New System.Drawing.Size(120, 16)
        Me.lb승인처리방법.TabIndex = 0
        Me.lb승인처리방법.Text = "전표에 직업 등록"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 631)
        Me.StatusBar.Name = "sb1"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1112, 22)
        Me.StatusBar.TabIndex = 16
        Me.StatusBar.Text = "StatusBar1"
        '
        'spread주문상품
        '
        Me.spread주문상품.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread주문상품.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread주문상품.Location = New System.Drawing.Point(0, 547)
        Me.spread주문상품.Name = "spread주문상품"
        Me.spread주문상품.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread주문상품_Sheet1})
        Me.spread주문상품.Size = New System.Drawing.Size(1112, 84)
        Me.spread주문상품.TabIndex = 22
        Me.spread주문상품.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread주문상품_Sheet1
        '
        Me.spread주문상품_Sheet1.Reset()
        Me.spread주문상품_Sheet1.ColumnCount = 12
        Me.spread주문상품_Sheet1.RowCount = 1
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매핑"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상품코드"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "통신사"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상품명"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "약정"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "옵션"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "(매입단가)"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수량"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "단가"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "금액"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "세액포함"
        Me.spread주문상품_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "ID"
        Me.spread주문상품_Sheet1.Columns.Get(0).Label = "매핑"
        Me.spread주문상품_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(0).Width = 45.0!
        Me.spread주문상품_Sheet1.Columns.Get(1).Label = "상품코드"
        Me.spread주문상품_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(2).Label = "통신사"
        Me.spread주문상품_Sheet1.Columns.Get(2).Width = 97.0!
        Me.spread주문상품_Sheet1.Columns.Get(3).Label = "상품명"
        Me.spread주문상품_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(3).Width = 185.0!
        Me.spread주문상품_Sheet1.Columns.Get(5).Label = "옵션"
        Me.spread주문상품_Sheet1.Columns.Get(5).Width = 231.0!
        Me.spread주문상품_Sheet1.Columns.Get(6).Label = "(매입단가)"
        Me.spread주문상품_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(6).Width = 95.0!
        Me.spread주문상품_Sheet1.Columns.Get(7).Label = "수량"
        Me.spread주문상품_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(7).Width = 70.0!
        Me.spread주문상품_Sheet1.Columns.Get(8).Label = "단가"
        Me.spread주문상품_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(8).Width = 95.0!
        Me.spread주문상품_Sheet1.Columns.Get(9).Label = "금액"
        Me.spread주문상품_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(9).Width = 105.0!
        Me.spread주문상품_Sheet1.Columns.Get(10).Label = "세액포함"
        Me.spread주문상품_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.Columns.Get(11).Label = "ID"
        Me.spread주문상품_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread주문상품_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread주문상품_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread주문상품_Sheet1.SheetName = "Sheet1"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 541)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1112, 6)
        Me.Splitter1.TabIndex = 23
        Me.Splitter1.TabStop = False
        '
        'spreadPreload
        '
        Me.spreadPreload.Dock = System.Windows.Forms.DockStyle.Top
        Me.spreadPreload.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spreadPreload.Location = New System.Drawing.Point(0, 124)
        Me.spreadPreload.Name = "spreadPreload"
        Me.spreadPreload.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spreadPreload_Sheet1})
        Me.spreadPreload.Size = New System.Drawing.Size(1112, 116)
        Me.spreadPreload.TabIndex = 28
        Me.spreadPreload.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spreadPreload.Visible = False
        '
        'spreadPreload_Sheet1
        '
        Me.spreadPreload_Sheet1.Reset()
        Me.spreadPreload_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spreadPreload_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.spreadPreload_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.spreadPreload_Sheet1.Columns.Get(2).CellType = TextCellType3
        Me.spreadPreload_Sheet1.Columns.Get(3).CellType = TextCellType4
        Me.spreadPreload_Sheet1.Columns.Get(4).CellType = TextCellType5
        Me.spreadPreload_Sheet1.Columns.Get(5).CellType = TextCellType6
        Me.spreadPreload_Sheet1.Columns.Get(6).CellType = TextCellType7
        Me.spreadPreload_Sheet1.Columns.Get(7).CellType = TextCellType8
        Me.spreadPreload_Sheet1.Columns.Get(8).CellType = TextCellType9
        Me.spreadPreload_Sheet1.Columns.Get(9).CellType = TextCellType10
        Me.spreadPreload_Sheet1.Columns.Get(10).CellType = TextCellType11
        Me.spreadPreload_Sheet1.Columns.Get(11).CellType = TextCellType12
        Me.spreadPreload_Sheet1.Columns.Get(12).CellType = TextCellType13
        Me.spreadPreload_Sheet1.Columns.Get(13).CellType = TextCellType14
        Me.spreadPreload_Sheet1.Columns.Get(14).CellType = TextCellType15
        Me.spreadPreload_Sheet1.Columns.Get(15).CellType = TextCellType16
        Me.spreadPreload_Sheet1.Columns.Get(16).CellType = TextCellType17
        Me.spreadPreload_Sheet1.Columns.Get(17).CellType = TextCellType18
        Me.spreadPreload_Sheet1.Columns.Get(18).CellType = TextCellType19
        Me.spreadPreload_Sheet1.Columns.Get(19).CellType = TextCellType20
        Me.spreadPreload_Sheet1.Columns.Get(20).CellType = TextCellType21
        Me.spreadPreload_Sheet1.Columns.Get(21).CellType = TextCellType22
        Me.spreadPreload_Sheet1.Columns.Get(22).CellType = TextCellType23
        Me.spreadPreload_Sheet1.Columns.Get(23).CellType = TextCellType24
        Me.spreadPreload_Sheet1.Columns.Get(24).CellType = TextCellType25
        Me.spreadPreload_Sheet1.Columns.Get(25).CellType = TextCellType26
        Me.spreadPreload_Sheet1.Columns.Get(26).CellType = TextCellType27
        Me.spreadPreload_Sheet1.Columns.Get(27).CellType = TextCellType28
        Me.spreadPreload_Sheet1.Columns.Get(28).CellType = TextCellType29
        Me.spreadPreload_Sheet1.Columns.Get(29).CellType = TextCellType30
        Me.spreadPreload_Sheet1.Columns.Get(30).CellType = TextCellType31
        Me.spreadPreload_Sheet1.Columns.Get(31).CellType = TextCellType32
        Me.spreadPreload_Sheet1.Columns.Get(32).CellType = TextCellType33
        Me.spreadPreload_Sheet1.Columns.Get(33).CellType = TextCellType34
        Me.spreadPreload_Sheet1.Columns.Get(34).CellType = TextCellType35
        Me.spreadPreload_Sheet1.Columns.Get(35).CellType = TextCellType36
        Me.spreadPreload_Sheet1.Columns.Get(36).CellType = TextCellType37
        Me.spreadPreload_Sheet1.Columns.Get(37).CellType = TextCellType38
        Me.spreadPreload_Sheet1.Columns.Get(38).CellType = TextCellType39
        Me.spreadPreload_Sheet1.Columns.Get(39).CellType = TextCellType40
        Me.spreadPreload_Sheet1.Columns.Get(40).CellType = TextCellType41
        Me.spreadPreload_Sheet1.Columns.Get(41).CellType = TextCellType42
        Me.spreadPreload_Sheet1.Columns.Get(42).CellType = TextCellType43
        Me.spreadPreload_Sheet1.Columns.Get(43).CellType = TextCellType44
        Me.spreadPreload_Sheet1.Columns.Get(44).CellType = TextCellType45
        Me.spreadPreload_Sheet1.Columns.Get(45).CellType = TextCellType46
        Me.spreadPreload_Sheet1.Columns.Get(46).CellType = TextCellType47
        Me.spreadPreload_Sheet1.Columns.Get(47).CellType = TextCellType48
        Me.spreadPreload_Sheet1.Columns.Get(48).CellType = TextCellType49
        Me.spreadPreload_Sheet1.Columns.Get(49).CellType = TextCellType50
        Me.spreadPreload_Sheet1.Columns.Get(50).CellType = TextCellType51
        Me.spreadPreload_Sheet1.Columns.Get(51).CellType = TextCellType52
        Me.spreadPreload_Sheet1.Columns.Get(52).CellType = TextCellType53
        Me.spreadPreload_Sheet1.Columns.Get(53).CellType = TextCellType54
        Me.spreadPreload_Sheet1.Columns.Get(54).CellType = TextCellType55
        Me.spreadPreload_Sheet1.Columns.Get(55).CellType = TextCellType56
        Me.spreadPreload_Sheet1.Columns.Get(56).CellType = TextCellType57
        Me.spreadPreload_Sheet1.Columns.Get(57).CellType = TextCellType58
        Me.spreadPreload_Sheet1.Columns.Get(58).CellType = TextCellType59
        Me.spreadPreload_Sheet1.Columns.Get(59).CellType = TextCellType60
        Me.spreadPreload_Sheet1.Columns.Get(60).CellType = TextCellType61
        Me.spreadPreload_Sheet1.Columns.Get(61).CellType = TextCellType62
        Me.spreadPreload_Sheet1.Columns.Get(62).CellType = TextCellType63
        Me.spreadPreload_Sheet1.Columns.Get(63).CellType = TextCellType64
        Me.spreadPreload_Sheet1.Columns.Get(64).CellType = TextCellType65
        Me.spreadPreload_Sheet1.Columns.Get(65).CellType = TextCellType66
        Me.spreadPreload_Sheet1.Columns.Get(66).CellType = TextCellType67
        Me.spreadPreload_Sheet1.Columns.Get(67).CellType = TextCellType68
        Me.spreadPreload_Sheet1.Columns.Get(68).CellType = TextCellType69
        Me.spreadPreload_Sheet1.Columns.Get(69).CellType = TextCellType70
        Me.spreadPreload_Sheet1.Columns.Get(70).CellType = TextCellType71
        Me.spreadPreload_Sheet1.Columns.Get(71).CellType = TextCellType72
        Me.spreadPreload_Sheet1.Columns.Get(72).CellType = TextCellType73
        Me.spreadPreload_Sheet1.Columns.Get(73).CellType = TextCellType74
        Me.spreadPreload_Sheet1.Columns.Get(74).CellType = TextCellType75
        Me.spreadPreload_Sheet1.Columns.Get(75).CellType = TextCellType76
        Me.spreadPreload_Sheet1.Columns.Get(76).CellType = TextCellType77
        Me.spreadPreload_Sheet1.Columns.Get(77).CellType = TextCellType78
        Me.spreadPreload_Sheet1.Columns.Get(78).CellType = TextCellType79
        Me.spreadPreload_Sheet1.Columns.Get(79).CellType = TextCellType80
        Me.spreadPreload_Sheet1.Columns.Get(80).CellType = TextCellType81
        Me.spreadPreload_Sheet1.Columns.Get(81).CellType = TextCellType82
        Me.spreadPreload_Sheet1.Columns.Get(82).CellType = TextCellType83
        Me.spreadPreload_Sheet1.Columns.Get(83).CellType = TextCellType84
        Me.spreadPreload_Sheet1.Columns.Get(84).CellType = TextCellType85
        Me.spreadPreload_Sheet1.Columns.Get(85).CellType = TextCellType86
        Me.spreadPreload_Sheet1.Columns.Get(86).CellType = TextCellType87
        Me.spreadPreload_Sheet1.Columns.Get(87).CellType = TextCellType88
        Me.spreadPreload_Sheet1.Columns.Get(88).CellType = TextCellType89
        Me.spreadPreload_Sheet1.Columns.Get(89).CellType = TextCellType90
        Me.spreadPreload_Sheet1.Columns.Get(90).CellType = TextCellType91
        Me.spreadPreload_Sheet1.Columns.Get(91).CellType = TextCellType92
        Me.spreadPreload_Sheet1.Columns.Get(92).CellType = TextCellType93
        Me.spreadPreload_Sheet1.Columns.Get(93).CellType = TextCellType94
        Me.spreadPreload_Sheet1.Columns.Get(94).CellType = TextCellType95
        Me.spreadPreload_Sheet1.Columns.Get(95).CellType = TextCellType96
        Me.spreadPreload_Sheet1.Columns.Get(96).CellType = TextCellType97
        Me.spreadPreload_Sheet1.Columns.Get(97).CellType = TextCellType98
        Me.spreadPreload_Sheet1.Columns.Get(98).CellType = TextCellType99
        Me.spreadPreload_Sheet1.Columns.Get(99).CellType = TextCellType100
        Me.spreadPreload_Sheet1.Columns.Get(100).CellType = TextCellType101
        Me.spreadPreload_Sheet1.Columns.Get(101).CellType = TextCellType102
        Me.spreadPreload_Sheet1.Columns.Get(102).CellType = TextCellType103
        Me.spreadPreload_Sheet1.Columns.Get(103).CellType = TextCellType104
        Me.spreadPreload_Sheet1.Columns.Get(104).CellType = TextCellType105
        Me.spreadPreload_Sheet1.Columns.Get(105).CellType = TextCellType106
        Me.spreadPreload_Sheet1.Columns.Get(106).CellType = TextCellType107
        Me.spreadPreload_Sheet1.Columns.Get(107).CellType = TextCellType108
        Me.spreadPreload_Sheet1.Columns.Get(108).CellType = TextCellType109
        Me.spreadPreload_Sheet1.Columns.Get(109).CellType = TextCellType110
        Me.spreadPreload_Sheet1.Columns.Get(110).CellType = TextCellType111
        Me.spreadPreload_Sheet1.Columns.Get(111).CellType = TextCellType112
        Me.spreadPreload_Sheet1.Columns.Get(112).CellType = TextCellType113
        Me.spreadPreload_Sheet1.Columns.Get(113).CellType = TextCellType114
        Me.spreadPreload_Sheet1.Columns.Get(114).CellType = TextCellType115
        Me.spreadPreload_Sheet1.Columns.Get(115).CellType = TextCellType116
        Me.spreadPreload_Sheet1.Columns.Get(116).CellType = TextCellType117
        Me.spreadPreload_Sheet1.Columns.Get(117).CellType = TextCellType118
        Me.spreadPreload_Sheet1.Columns.Get(118).CellType = TextCellType119
        Me.spreadPreload_Sheet1.Columns.Get(119).CellType = TextCellType120
        Me.spreadPreload_Sheet1.Columns.Get(120).CellType = TextCellType121
        Me.spreadPreload_Sheet1.Columns.Get(121).CellType = TextCellType122
        Me.spreadPreload_Sheet1.Columns.Get(122).CellType = TextCellType123
        Me.spreadPreload_Sheet1.Columns.Get(123).CellType = TextCellType124
        Me.spreadPreload_Sheet1.Columns.Get(124).CellType = TextCellType125
        Me.spreadPreload_Sheet1.Columns.Get(125).CellType = TextCellType126
        Me.spreadPreload_Sheet1.Columns.Get(126).CellType = TextCellType127
        Me.spreadPreload_Sheet1.Columns.Get(127).CellType = TextCellType128
        Me.spreadPreload_Sheet1.Columns.Get(128).CellType = TextCellType129
        Me.spreadPreload_Sheet1.Columns.Get(129).CellType = TextCellType130
        Me.spreadPreload_Sheet1.Columns.Get(130).CellType = TextCellType131
        Me.spreadPreload_Sheet1.Columns.Get(131).CellType = TextCellType132
        Me.spreadPreload_Sheet1.Columns.Get(132).CellType = TextCellType133
        Me.spreadPreload_Sheet1.Columns.Get(133).CellType = TextCellType134
        Me.spreadPreload_Sheet1.Columns.Get(134).CellType = TextCellType135
        Me.spreadPreload_Sheet1.Columns.Get(135).CellType = TextCellType136
        Me.spreadPreload_Sheet1.Columns.Get(136).CellType = TextCellType137
        Me.spreadPreload_Sheet1.Columns.Get(137).CellType = TextCellType138
        Me.spreadPreload_Sheet1.Columns.Get(138).CellType = TextCellType139
        Me.spreadPreload_Sheet1.Columns.Get(139).CellType = TextCellType140
        Me.spreadPreload_Sheet1.Columns.Get(140).CellType = TextCellType141
        Me.spreadPreload_Sheet1.Columns.Get(141).CellType = TextCellType142
        Me.spreadPreload_Sheet1.Columns.Get(142).CellType = TextCellType143
        Me.spreadPreload_Sheet1.Columns.Get(143).CellType = TextCellType144
        Me.spreadPreload_Sheet1.Columns.Get(144).CellType = TextCellType145
        Me.spreadPreload_Sheet1.Columns.Get(145).CellType = TextCellType146
        Me.spreadPreload_Sheet1.Columns.Get(146).CellType = TextCellType147
        Me.spreadPreload_Sheet1.Columns.Get(147).CellType = TextCellType148
        Me.spreadPreload_Sheet1.Columns.Get(148).CellType = TextCellType149
        Me.spreadPreload_Sheet1.Columns.Get(149).CellType = TextCellType150
        Me.spreadPreload_Sheet1.Columns.Get(150).CellType = TextCellType151
        Me.spreadPreload_Sheet1.Columns.Get(151).CellType = TextCellType152
        Me.spreadPreload_Sheet1.Columns.Get(152).CellType = TextCellType153
        Me.spreadPreload_Sheet1.Columns.Get(153).CellType = TextCellType154
        Me.spreadPreload_Sheet1.Columns.Get(154).CellType = TextCellType155
        Me.spreadPreload_Sheet1.Columns.Get(155).CellType = TextCellType156
        Me.spreadPreload_Sheet1.Columns.Get(156).CellType = TextCellType157
        Me.spreadPreload_Sheet1.Columns.Get(157).CellType = TextCellType158
        Me.spreadPreload_Sheet1.Columns.Get(158).CellType = TextCellType159
        Me.spreadPreload_Sheet1.Columns.Get(159).CellType = TextCellType160
        Me.spreadPreload_Sheet1.Columns.Get(160).CellType = TextCellType161
        Me.spreadPreload_Sheet1.Columns.Get(161).CellType = TextCellType162
        Me.spreadPreload_Sheet1.Columns.Get(162).CellType = TextCellType163
        Me.spreadPreload_Sheet1.Columns.Get(163).CellType = TextCellType164
        Me.spreadPreload_Sheet1.Columns.Get(164).CellType = TextCellType165
        Me.spreadPreload_Sheet1.Columns.Get(165).CellType = TextCellType166
        Me.spreadPreload_Sheet1.Columns.Get(166).CellType = TextCellType167
        Me.spreadPreload_Sheet1.Columns.Get(167).CellType = TextCellType168
        Me.spreadPreload_Sheet1.Columns.Get(168).CellType = TextCellType169
        Me.spreadPreload_Sheet1.Columns.Get(169).CellType = TextCellType170
        Me.spreadPreload_Sheet1.Columns.Get(170).CellType = TextCellType171
        Me.spreadPreload_Sheet1.Columns.Get(171).CellType = TextCellType172
        Me.spreadPreload_Sheet1.Columns.Get(172).CellType = TextCellType173
        Me.spreadPreload_Sheet1.Columns.Get(173).CellType = TextCellType174
        Me.spreadPreload_Sheet1.Columns.Get(174).CellType = TextCellType175
        Me.spreadPreload_Sheet1.Columns.Get(175).CellType = TextCellType176
        Me.spreadPreload_Sheet1.Columns.Get(176).CellType = TextCellType177
        Me.spreadPreload_Sheet1.Columns.Get(177).CellType = TextCellType178
        Me.spreadPreload_Sheet1.Columns.Get(178).CellType = TextCellType179
        Me.spreadPreload_Sheet1.Columns.Get(179).CellType = TextCellType180
        Me.spreadPreload_Sheet1.Columns.Get(180).CellType = TextCellType181
        Me.spreadPreload_Sheet1.Columns.Get(181).CellType = TextCellType182
        Me.spreadPreload_Sheet1.Columns.Get(182).CellType = TextCellType183
        Me.spreadPreload_Sheet1.Columns.Get(183).CellType = TextCellType184
        Me.spreadPreload_Sheet1.Columns.Get(184).CellType = TextCellType185
        Me.spreadPreload_Sheet1.Columns.Get(185).CellType = TextCellType186
        Me.spreadPreload_Sheet1.Columns.Get(186).CellType = TextCellType187
        Me.spreadPreload_Sheet1.Columns.Get(187).CellType = TextCellType188
        Me.spreadPreload_Sheet1.Columns.Get(188).CellType = TextCellType189
        Me.spreadPreload_Sheet1.Columns.Get(189).CellType = TextCellType190
        Me.spreadPreload_Sheet1.Columns.Get(190).CellType = TextCellType191
        Me.spreadPreload_Sheet1.Columns.Get(191).CellType = TextCellType192
        Me.spreadPreload_Sheet1.Columns.Get(192).CellType = TextCellType193
        Me.spreadPreload_Sheet1.Columns.Get(193).CellType = TextCellType194
        Me.spreadPreload_Sheet1.Columns.Get(194).CellType = TextCellType195
        Me.spreadPreload_Sheet1.Columns.Get(195).CellType = TextCellType196
        Me.spreadPreload_Sheet1.Columns.Get(196).CellType = TextCellType197
        Me.spreadPreload_Sheet1.Columns.Get(197).CellType = TextCellType198
        Me.spreadPreload_Sheet1.Columns.Get(198).CellType = TextCellType199
        Me.spreadPreload_Sheet1.Columns.Get(199).CellType = TextCellType200
        Me.spreadPreload_Sheet1.Columns.Get(200).CellType = TextCellType201
        Me.spreadPreload_Sheet1.Columns.Get(201).CellType = TextCellType202
        Me.spreadPreload_Sheet1.Columns.Get(202).CellType = TextCellType203
        Me.spreadPreload_Sheet1.Columns.Get(203).CellType = TextCellType204
        Me.spreadPreload_Sheet1.Columns.Get(204).CellType = TextCellType205
        Me.spreadPreload_Sheet1.Columns.Get(205).CellType = TextCellType206
        Me.spreadPreload_Sheet1.Columns.Get(206).CellType = TextCellType207
        Me.spreadPreload_Sheet1.Columns.Get(207).CellType = TextCellType208
        Me.spreadPreload_Sheet1.Columns.Get(208).CellType = TextCellType209
        Me.spreadPreload_Sheet1.Columns.Get(209).CellType = TextCellType210
        Me.spreadPreload_Sheet1.Columns.Get(210).CellType = TextCellType211
        Me.spreadPreload_Sheet1.Columns.Get(211).CellType = TextCellType212
        Me.spreadPreload_Sheet1.Columns.Get(212).CellType = TextCellType213
        Me.spreadPreload_Sheet1.Columns.Get(213).CellType = TextCellType214
        Me.spreadPreload_Sheet1.Columns.Get(214).CellType = TextCellType215
        Me.spreadPreload_Sheet1.Columns.Get(215).CellType = TextCellType216
        Me.spreadPreload_Sheet1.Columns.Get(216).CellType = TextCellType217
        Me.spreadPreload_Sheet1.Columns.Get(217).CellType = TextCellType218
        Me.spreadPreload_Sheet1.Columns.Get(218).CellType = TextCellType219
        Me.spreadPreload_Sheet1.Columns.Get(219).CellType = TextCellType220
        Me.spreadPreload_Sheet1.Columns.Get(220).CellType = TextCellType221
        Me.spreadPreload_Sheet1.Columns.Get(221).CellType = TextCellType222
        Me.spreadPreload_Sheet1.Columns.Get(222).CellType = TextCellType223
        Me.spreadPreload_Sheet1.Columns.Get(223).CellType = TextCellType224
        Me.spreadPreload_Sheet1.Columns.Get(224).CellType = TextCellType225
        Me.spreadPreload_Sheet1.Columns.Get(225).CellType = TextCellType226
        Me.spreadPreload_Sheet1.Columns.Get(226).CellType = TextCellType227
        Me.spreadPreload_Sheet1.Columns.Get(227).CellType = TextCellType228
        Me.spreadPreload_Sheet1.Columns.Get(228).CellType = TextCellType229
        Me.spreadPreload_Sheet1.Columns.Get(229).CellType = TextCellType230
        Me.spreadPreload_Sheet1.Columns.Get(230).CellType = TextCellType231
        Me.spreadPreload_Sheet1.Columns.Get(231).CellType = TextCellType232
        Me.spreadPreload_Sheet1.Columns.Get(232).CellType = TextCellType233
        Me.spreadPreload_Sheet1.Columns.Get(233).CellType = TextCellType234
        Me.spreadPreload_Sheet1.Columns.Get(234).CellType = TextCellType235
        Me.spreadPreload_Sheet1.Columns.Get(235).CellType = TextCellType236
        Me.spreadPreload_Sheet1.Columns.Get(236).CellType = TextCellType237
        Me.spreadPreload_Sheet1.Columns.Get(237).CellType = TextCellType238
        Me.spreadPreload_Sheet1.Columns.Get(238).CellType = TextCellType239
        Me.spreadPreload_Sheet1.Columns.Get(239).CellType = TextCellType240
        Me.spreadPreload_Sheet1.Columns.Get(240).CellType = TextCellType241
        Me.spreadPreload_Sheet1.Columns.Get(241).CellType = TextCellType242
        Me.spreadPreload_Sheet1.Columns.Get(242).CellType = TextCellType243
        Me.spreadPreload_Sheet1.Columns.Get(243).CellType = TextCellType244
        Me.spreadPreload_Sheet1.Columns.Get(244).CellType = TextCellType245
        Me.spreadPreload_Sheet1.Columns.Get(245).CellType = TextCellType246
        Me.spreadPreload_Sheet1.Columns.Get(246).CellType = TextCellType247
        Me.spreadPreload_Sheet1.Columns.Get(247).CellType = TextCellType248
        Me.spreadPreload_Sheet1.Columns.Get(248).CellType = TextCellType249
        Me.spreadPreload_Sheet1.Columns.Get(249).CellType = TextCellType250
        Me.spreadPreload_Sheet1.Columns.Get(250).CellType = TextCellType251
        Me.spreadPreload_Sheet1.Columns.Get(251).CellType = TextCellType252
        Me.spreadPreload_Sheet1.Columns.Get(252).CellType = TextCellType253
        Me.spreadPreload_Sheet1.Columns.Get(253).CellType = TextCellType254
        Me.spreadPreload_Sheet1.Columns.Get(254).CellType = TextCellType255
        Me.spreadPreload_Sheet1.Columns.Get(255).CellType = TextCellType256
        Me.spreadPreload_Sheet1.Columns.Get(256).CellType = TextCellType257
        Me.spreadPreload_Sheet1.Columns.Get(257).CellType = TextCellType258
        Me.spreadPreload_Sheet1.Columns.Get(258).CellType = TextCellType259
        Me.spreadPreload_Sheet1.Columns.Get(259).CellType = TextCellType260
        Me.spreadPreload_Sheet1.Columns.Get(260).CellType = TextCellType261
        Me.spreadPreload_Sheet1.Columns.Get(261).CellType = TextCellType262
        Me.spreadPreload_Sheet1.Columns.Get(262).CellType = TextCellType263
        Me.spreadPreload_Sheet1.Columns.Get(263).CellType = TextCellType264
        Me.spreadPreload_Sheet1.Columns.Get(264).CellType = TextCellType265
        Me.spreadPreload_Sheet1.Columns.Get(265).CellType = TextCellType266
        Me.spreadPreload_Sheet1.Columns.Get(266).CellType = TextCellType267
        Me.spreadPreload_Sheet1.Columns.Get(267).CellType = TextCellType268
        Me.spreadPreload_Sheet1.Columns.Get(268).CellType = TextCellType269
        Me.spreadPreload_Sheet1.Columns.Get(269).CellType = TextCellType270
        Me.spreadPreload_Sheet1.Columns.Get(270).CellType = TextCellType271
        Me.spreadPreload_Sheet1.Columns.Get(271).CellType = TextCellType272
        Me.spreadPreload_Sheet1.Columns.Get(272).CellType = TextCellType273
        Me.spreadPreload_Sheet1.Columns.Get(273).CellType = TextCellType274
        Me.spreadPreload_Sheet1.Columns.Get(274).CellType = TextCellType275
        Me.spreadPreload_Sheet1.Columns.Get(275).CellType = TextCellType276
        Me.spreadPreload_Sheet1.Columns.Get(276).CellType = TextCellType277
        Me.spreadPreload_Sheet1.Columns.Get(277).CellType = TextCellType278
        Me.spreadPreload_Sheet1.Columns.Get(278).CellType = TextCellType279
        Me.spreadPreload_Sheet1.Columns.Get(279).CellType = TextCellType280
        Me.spreadPreload_Sheet1.Columns.Get(280).CellType = TextCellType281
        Me.spreadPreload_Sheet1.Columns.Get(281).CellType = TextCellType282
        Me.spreadPreload_Sheet1.Columns.Get(282).CellType = TextCellType283
        Me.spreadPreload_Sheet1.Columns.Get(283).CellType = TextCellType284
        Me.spreadPreload_Sheet1.Columns.Get(284).CellType = TextCellType285
        Me.spreadPreload_Sheet1.Columns.Get(285).CellType = TextCellType286
        Me.spreadPreload_Sheet1.Columns.Get(286).CellType = TextCellType287
        Me.spreadPreload_Sheet1.Columns.Get(287).CellType = TextCellType288
        Me.spreadPreload_Sheet1.Columns.Get(288).CellType = TextCellType289
        Me.spreadPreload_Sheet1.Columns.Get(289).CellType = TextCellType290
        Me.spreadPreload_Sheet1.Columns.Get(290).CellType = TextCellType291
        Me.spreadPreload_Sheet1.Columns.Get(291).CellType = TextCellType292
        Me.spreadPreload_Sheet1.Columns.Get(292).CellType = TextCellType293
        Me.spreadPreload_Sheet1.Columns.Get(293).CellType = TextCellType294
        Me.spreadPreload_Sheet1.Columns.Get(294).CellType = TextCellType295
        Me.spreadPreload_Sheet1.Columns.Get(295).CellType = TextCellType296
        Me.spreadPreload_Sheet1.Columns.Get(296).CellType = TextCellType297
        Me.spreadPreload_Sheet1.Columns.Get(297).CellType = TextCellType298
        Me.spreadPreload_Sheet1.Columns.Get(298).CellType = TextCellType299
        Me.spreadPreload_Sheet1.Columns.Get(299).CellType = TextCellType300
        Me.spreadPreload_Sheet1.Columns.Get(300).CellType = TextCellType301
        Me.spreadPreload_Sheet1.Columns.Get(301).CellType = TextCellType302
        Me.spreadPreload_Sheet1.Columns.Get(302).CellType = TextCellType303
        Me.spreadPreload_Sheet1.Columns.Get(303).CellType = TextCellType304
        Me.spreadPreload_Sheet1.Columns.Get(304).CellType = TextCellType305
        Me.spreadPreload_Sheet1.Columns.Get(305).CellType = TextCellType306
        Me.spreadPreload_Sheet1.Columns.Get(306).CellType = TextCellType307
        Me.spreadPreload_Sheet1.Columns.Get(307).CellType = TextCellType308
        Me.spreadPreload_Sheet1.Columns.Get(308).CellType = TextCellType309
        Me.spreadPreload_Sheet1.Columns.Get(309).CellType = TextCellType310
        Me.spreadPreload_Sheet1.Columns.Get(310).CellType = TextCellType311
        Me.spreadPreload_Sheet1.Columns.Get(311).CellType = TextCellType312
        Me.spreadPreload_Sheet1.Columns.Get(312).CellType = TextCellType313
        Me.spreadPreload_Sheet1.Columns.Get(313).CellType = TextCellType314
        Me.spreadPreload_Sheet1.Columns.Get(314).CellType = TextCellType315
        Me.spreadPreload_Sheet1.Columns.Get(315).CellType = TextCellType316
        Me.spreadPreload_Sheet1.Columns.Get(316).CellType = TextCellType317
        Me.spreadPreload_Sheet1.Columns.Get(317).CellType = TextCellType318
        Me.spreadPreload_Sheet1.Columns.Get(318).CellType = TextCellType319
        Me.spreadPreload_Sheet1.Columns.Get(319).CellType = TextCellType320
        Me.spreadPreload_Sheet1.Columns.Get(320).CellType = TextCellType321
        Me.spreadPreload_Sheet1.Columns.Get(321).CellType = TextCellType322
        Me.spreadPreload_Sheet1.Columns.Get(322).CellType = TextCellType323
        Me.spreadPreload_Sheet1.Columns.Get(323).CellType = TextCellType324
        Me.spreadPreload_Sheet1.Columns.Get(324).CellType = TextCellType325
        Me.spreadPreload_Sheet1.Columns.Get(325).CellType = TextCellType326
        Me.spreadPreload_Sheet1.Columns.Get(326).CellType = TextCellType327
        Me.spreadPreload_Sheet1.Columns.Get(327).CellType = TextCellType328
        Me.spreadPreload_Sheet1.Columns.Get(328).CellType = TextCellType329
        Me.spreadPreload_Sheet1.Columns.Get(329).CellType = TextCellType330
        Me.spreadPreload_Sheet1.Columns.Get(330).CellType = TextCellType331
        Me.spreadPreload_Sheet1.Columns.Get(331).CellType = TextCellType332
        Me.spreadPreload_Sheet1.Columns.Get(332).CellType = TextCellType333
        Me.spreadPreload_Sheet1.Columns.Get(333).CellType = TextCellType334
        Me.spreadPreload_Sheet1.Columns.Get(334).CellType = TextCellType335
        Me.spreadPreload_Sheet1.Columns.Get(335).CellType = TextCellType336
        Me.spreadPreload_Sheet1.Columns.Get(336).CellType = TextCellType337
        Me.spreadPreload_Sheet1.Columns.Get(337).CellType = TextCellType338
        Me.spreadPreload_Sheet1.Columns.Get(338).CellType = TextCellType339
        Me.spreadPreload_Sheet1.Columns.Get(339).CellType = TextCellType340
        Me.spreadPreload_Sheet1.Columns.Get(340).CellType = TextCellType341
        Me.spreadPreload_Sheet1.Columns.Get(341).CellType = TextCellType342
        Me.spreadPreload_Sheet1.Columns.Get(342).CellType = TextCellType343
        Me.spreadPreload_Sheet1.Columns.Get(343).CellType = TextCellType344
        Me.spreadPreload_Sheet1.Columns.Get(344).CellType = TextCellType345
        Me.spreadPreload_Sheet1.Columns.Get(345).CellType = TextCellType346
        Me.spreadPreload_Sheet1.Columns.Get(346).CellType = TextCellType347
        Me.spreadPreload_Sheet1.Columns.Get(347).CellType = TextCellType348
        Me.spreadPreload_Sheet1.Columns.Get(348).CellType = TextCellType349
        Me.spreadPreload_Sheet1.Columns.Get(349).CellType = TextCellType350
        Me.spreadPreload_Sheet1.Columns.Get(350).CellType = TextCellType351
        Me.spreadPreload_Sheet1.Columns.Get(351).CellType = TextCellType352
        Me.spreadPreload_Sheet1.Columns.Get(352).CellType = TextCellType353
        Me.spreadPreload_Sheet1.Columns.Get(353).CellType = TextCellType354
        Me.spreadPreload_Sheet1.Columns.Get(354).CellType = TextCellType355
        Me.spreadPreload_Sheet1.Columns.Get(355).CellType = TextCellType356
        Me.spreadPreload_Sheet1.Columns.Get(356).CellType = TextCellType357
        Me.spreadPreload_Sheet1.Columns.Get(357).CellType = TextCellType358
        Me.spreadPreload_Sheet1.Columns.Get(358).CellType = TextCellType359
        Me.spreadPreload_Sheet1.Columns.Get(359).CellType = TextCellType360
        Me.spreadPreload_Sheet1.Columns.Get(360).CellType = TextCellType361
        Me.spreadPreload_Sheet1.Columns.Get(361).CellType = TextCellType362
        Me.spreadPreload_Sheet1.Columns.Get(362).CellType = TextCellType363
        Me.spreadPreload_Sheet1.Columns.Get(363).CellType = TextCellType364
        Me.spreadPreload_Sheet1.Columns.Get(364).CellType = TextCellType365
        Me.spreadPreload_Sheet1.Columns.Get(365).CellType = TextCellType366
        Me.spreadPreload_Sheet1.Columns.Get(366).CellType = TextCellType367
        Me.spreadPreload_Sheet1.Columns.Get(367).CellType = TextCellType368
        Me.spreadPreload_Sheet1.Columns.Get(368).CellType = TextCellType369
        Me.spreadPreload_Sheet1.Columns.Get(369).CellType = TextCellType370
        Me.spreadPreload_Sheet1.Columns.Get(370).CellType = TextCellType371
        Me.spreadPreload_Sheet1.Columns.Get(371).CellType = TextCellType372
        Me.spreadPreload_Sheet1.Columns.Get(372).CellType = TextCellType373
        Me.spreadPreload_Sheet1.Columns.Get(373).CellType = TextCellType374
        Me.spreadPreload_Sheet1.Columns.Get(374).CellType = TextCellType375
        Me.spreadPreload_Sheet1.Columns.Get(375).CellType = TextCellType376
        Me.spreadPreload_Sheet1.Columns.Get(376).CellType = TextCellType377
        Me.spreadPreload_Sheet1.Columns.Get(377).CellType = TextCellType378
        Me.spreadPreload_Sheet1.Columns.Get(378).CellType = TextCellType379
        Me.spreadPreload_Sheet1.Columns.Get(379).CellType = TextCellType380
        Me.spreadPreload_Sheet1.Columns.Get(380).CellType = TextCellType381
        Me.spreadPreload_Sheet1.Columns.Get(381).CellType = TextCellType382
        Me.spreadPreload_Sheet1.Columns.Get(382).CellType = TextCellType383
        Me.spreadPreload_Sheet1.Columns.Get(383).CellType = TextCellType384
        Me.spreadPreload_Sheet1.Columns.Get(384).CellType = TextCellType385
        Me.spreadPreload_Sheet1.Columns.Get(385).CellType = TextCellType386
        Me.spreadPreload_Sheet1.Columns.Get(386).CellType = TextCellType387
        Me.spreadPreload_Sheet1.Columns.Get(387).CellType = TextCellType388
        Me.spreadPreload_Sheet1.Columns.Get(388).CellType = TextCellType389
        Me.spreadPreload_Sheet1.Columns.Get(389).CellType = TextCellType390
        Me.spreadPreload_Sheet1.Columns.Get(390).CellType = TextCellType391
        Me.spreadPreload_Sheet1.Columns.Get(391).CellType = TextCellType392
        Me.spreadPreload_Sheet1.Columns.Get(392).CellType = TextCellType393
        Me.spreadPreload_Sheet1.Columns.Get(393).CellType = TextCellType394
        Me.spreadPreload_Sheet1.Columns.Get(394).CellType = TextCellType395
        Me.spreadPreload_Sheet1.Columns.Get(395).CellType = TextCellType396
        Me.spreadPreload_Sheet1.Columns.Get(396).CellType = TextCellType397
        Me.spreadPreload_Sheet1.Columns.Get(397).CellType = TextCellType398
        Me.spreadPreload_Sheet1.Columns.Get(398).CellType = TextCellType399
        Me.spreadPreload_Sheet1.Columns.Get(399).CellType = TextCellType400
        Me.spreadPreload_Sheet1.Columns.Get(400).CellType = TextCellType401
        Me.spreadPreload_Sheet1.Columns.Get(401).CellType = TextCellType402
        Me.spreadPreload_Sheet1.Columns.Get(402).CellType = TextCellType403
        Me.spreadPreload_Sheet1.Columns.Get(403).CellType = TextCellType404
        Me.spreadPreload_Sheet1.Columns.Get(404).CellType = TextCellType405
        Me.spreadPreload_Sheet1.Columns.Get(405).CellType = TextCellType406
        Me.spreadPreload_Sheet1.Columns.Get(406).CellType = TextCellType407
        Me.spreadPreload_Sheet1.Columns.Get(407).CellType = TextCellType408
        Me.spreadPreload_Sheet1.Columns.Get(408).CellType = TextCellType409
        Me.spreadPreload_Sheet1.Columns.Get(409).CellType = TextCellType410
        Me.spreadPreload_Sheet1.Columns.Get(410).CellType = TextCellType411
        Me.spreadPreload_Sheet1.Columns.Get(411).CellType = TextCellType412
        Me.spreadPreload_Sheet1.Columns.Get(412).CellType = TextCellType413
        Me.spreadPreload_Sheet1.Columns.Get(413).CellType = TextCellType414
        Me.spreadPreload_Sheet1.Columns.Get(414).CellType = TextCellType415
        Me.spreadPreload_Sheet1.Columns.Get(415).CellType = TextCellType416
        Me.spreadPreload_Sheet1.Columns.Get(416).CellType = TextCellType417
        Me.spreadPreload_Sheet1.Columns.Get(417).CellType = TextCellType418
        Me.spreadPreload_Sheet1.Columns.Get(418).CellType = TextCellType419
        Me.spreadPreload_Sheet1.Columns.Get(419).CellType = TextCellType420
        Me.spreadPreload_Sheet1.Columns.Get(420).CellType = TextCellType421
        Me.spreadPreload_Sheet1.Columns.Get(421).CellType = TextCellType422
        Me.spreadPreload_Sheet1.Columns.Get(422).CellType = TextCellType423
        Me.spreadPreload_Sheet1.Columns.Get(423).CellType = TextCellType424
        Me.spreadPreload_Sheet1.Columns.Get(424).CellType = TextCellType425
        Me.spreadPreload_Sheet1.Columns.Get(425).CellType = TextCellType426
        Me.spreadPreload_Sheet1.Columns.Get(426).CellType = TextCellType427
        Me.spreadPreload_Sheet1.Columns.Get(427).CellType = TextCellType428
        Me.spreadPreload_Sheet1.Columns.Get(428).CellType = TextCellType429
        Me.spreadPreload_Sheet1.Columns.Get(429).CellType = TextCellType430
        Me.spreadPreload_Sheet1.Columns.Get(430).CellType = TextCellType431
        Me.spreadPreload_Sheet1.Columns.Get(431).CellType = TextCellType432
        Me.spreadPreload_Sheet1.Columns.Get(432).CellType = TextCellType433
        Me.spreadPreload_Sheet1.Columns.Get(433).CellType = TextCellType434
        Me.spreadPreload_Sheet1.Columns.Get(434).CellType = TextCellType435
        Me.spreadPreload_Sheet1.Columns.Get(435).CellType = TextCellType436
        Me.spreadPreload_Sheet1.Columns.Get(436).CellType = TextCellType437
        Me.spreadPreload_Sheet1.Columns.Get(437).CellType = TextCellType438
        Me.spreadPreload_Sheet1.Columns.Get(438).CellType = TextCellType439
        Me.spreadPreload_Sheet1.Columns.Get(439).CellType = TextCellType440
        Me.spreadPreload_Sheet1.Columns.Get(440).CellType = TextCellType441
        Me.spreadPreload_Sheet1.Columns.Get(441).CellType = TextCellType442
        Me.spreadPreload_Sheet1.Columns.Get(442).CellType = TextCellType443
        Me.spreadPreload_Sheet1.Columns.Get(443).CellType = TextCellType444
        Me.spreadPreload_Sheet1.Columns.Get(444).CellType = TextCellType445
        Me.spreadPreload_Sheet1.Columns.Get(445).CellType = TextCellType446
        Me.spreadPreload_Sheet1.Columns.Get(446).CellType = TextCellType447
        Me.spreadPreload_Sheet1.Columns.Get(447).CellType = TextCellType448
        Me.spreadPreload_Sheet1.Columns.Get(448).CellType = TextCellType449
        Me.spreadPreload_Sheet1.Columns.Get(449).CellType = TextCellType450
        Me.spreadPreload_Sheet1.Columns.Get(450).CellType = TextCellType451
        Me.spreadPreload_Sheet1.Columns.Get(451).CellType = TextCellType452
        Me.spreadPreload_Sheet1.Columns.Get(452).CellType = TextCellType453
        Me.spreadPreload_Sheet1.Columns.Get(453).CellType = TextCellType454
        Me.spreadPreload_Sheet1.Columns.Get(454).CellType = TextCellType455
        Me.spreadPreload_Sheet1.Columns.Get(455).CellType = TextCellType456
        Me.spreadPreload_Sheet1.Columns.Get(456).CellType = TextCellType457
        Me.spreadPreload_Sheet1.Columns.Get(457).CellType = TextCellType458
        Me.spreadPreload_Sheet1.Columns.Get(458).CellType = TextCellType459
        Me.spreadPreload_Sheet1.Columns.Get(459).CellType = TextCellType460
        Me.spreadPreload_Sheet1.Columns.Get(460).CellType = TextCellType461
        Me.spreadPreload_Sheet1.Columns.Get(461).CellType = TextCellType462
        Me.spreadPreload_Sheet1.Columns.Get(462).CellType = TextCellType463
        Me.spreadPreload_Sheet1.Columns.Get(463).CellType = TextCellType464
        Me.spreadPreload_Sheet1.Columns.Get(464).CellType = TextCellType465
        Me.spreadPreload_Sheet1.Columns.Get(465).CellType = TextCellType466
        Me.spreadPreload_Sheet1.Columns.Get(466).CellType = TextCellType467
        Me.spreadPreload_Sheet1.Columns.Get(467).CellType = TextCellType468
        Me.spreadPreload_Sheet1.Columns.Get(468).CellType = TextCellType469
        Me.spreadPreload_Sheet1.Columns.Get(469).CellType = TextCellType470
        Me.spreadPreload_Sheet1.Columns.Get(470).CellType = TextCellType471
        Me.spreadPreload_Sheet1.Columns.Get(471).CellType = TextCellType472
        Me.spreadPreload_Sheet1.Columns.Get(472).CellType = TextCellType473
        Me.spreadPreload_Sheet1.Columns.Get(473).CellType = TextCellType474
        Me.spreadPreload_Sheet1.Columns.Get(474).CellType = TextCellType475
        Me.spreadPreload_Sheet1.Columns.Get(475).CellType = TextCellType476
        Me.spreadPreload_Sheet1.Columns.Get(476).CellType = TextCellType477
        Me.spreadPreload_Sheet1.Columns.Get(477).CellType = TextCellType478
        Me.spreadPreload_Sheet1.Columns.Get(478).CellType = TextCellType479
        Me.spreadPreload_Sheet1.Columns.Get(479).CellType = TextCellType480
        Me.spreadPreload_Sheet1.Columns.Get(480).CellType = TextCellType481
        Me.spreadPreload_Sheet1.Columns.Get(481).CellType = TextCellType482
        Me.spreadPreload_Sheet1.Columns.Get(482).CellType = TextCellType483
        Me.spreadPreload_Sheet1.Columns.Get(483).CellType = TextCellType484
        Me.spreadPreload_Sheet1.Columns.Get(484).CellType = TextCellType485
        Me.spreadPreload_Sheet1.Columns.Get(485).CellType = TextCellType486
        Me.spreadPreload_Sheet1.Columns.Get(486).CellType = TextCellType487
        Me.spreadPreload_Sheet1.Columns.Get(487).CellType = TextCellType488
        Me.spreadPreload_Sheet1.Columns.Get(488).CellType = TextCellType489
        Me.spreadPreload_Sheet1.Columns.Get(489).CellType = TextCellType490
        Me.spreadPreload_Sheet1.Columns.Get(490).CellType = TextCellType491
        Me.spreadPreload_Sheet1.Columns.Get(491).CellType = TextCellType492
        Me.spreadPreload_Sheet1.Columns.Get(492).CellType = TextCellType493
        Me.spreadPreload_Sheet1.Columns.Get(493).CellType = TextCellType494
        Me.spreadPreload_Sheet1.Columns.Get(494).CellType = TextCellType495
        Me.spreadPreload_Sheet1.Columns.Get(495).CellType = TextCellType496
        Me.spreadPreload_Sheet1.Columns.Get(496).CellType = TextCellType497
        Me.spreadPreload_Sheet1.Columns.Get(497).CellType = TextCellType498
        Me.spreadPreload_Sheet1.Columns.Get(498).CellType = TextCellType499
        Me.spreadPreload_Sheet1.Columns.Get(499).CellType = TextCellType500
        Me.spreadPreload_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spreadPreload_Sheet1.SheetName = "Sheet1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'chk상품코드
        '
        Me.chk상품코드.ForeColor = System.Drawing.Color.Green
        Me.chk상품코드.Location = New System.Drawing.Point(224, 8)
        Me.chk상품코드.Name = "chk상품코드"
        Me.chk상품코드.Size = New System.Drawing.Size(76, 20)
        Me.chk상품코드.TabIndex = 32
        Me.chk상품코드.Text = "상품코드"
        Me.ToolTip1.SetToolTip(Me.chk상품코드, "상품코드 열의 표시 여부를 지정합니다.")
        '
        'splitterTemp
        '
        Me.splitterTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splitterTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitterTemp.Location = New System.Drawing.Point(0, 240)
        Me.splitterTemp.Name = "splitterTemp"
        Me.splitterTemp.Size = New System.Drawing.Size(1112, 6)
        Me.splitterTemp.TabIndex = 33
        Me.splitterTemp.TabStop = False
        Me.splitterTemp.Visible = False
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk주문번호)
        Me.pnl고급.Controls.Add(Me.chk접수일)
        Me.pnl고급.Controls.Add(Me.chk가입자명)
        Me.pnl고급.Controls.Add(Me.chk상품코드)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 88)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1112, 36)
        Me.pnl고급.TabIndex = 38
        '
        'OrderSettlementForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1112, 653)
        Me.Controls.Add(Me.spread주문서)
        Me.Controls.Add(Me.splitterTemp)
        Me.Controls.Add(Me.spreadPreload)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.spread주문상품)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lb승인처리방법)
        Me.Controls.Add(Me._frm2710_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2710_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2710_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2710_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2710"
        Me.Text = Me.ScreenId
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb정산상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ucb계산서상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread주문상품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread주문상품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
