<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettlementReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder26 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder27 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder28 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder29 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder30 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder31 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder32 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder33 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder34 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder35 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder36 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder37 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder38 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder39 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder40 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder41 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder42 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder43 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder44 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder45 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder46 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder47 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder48 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder49 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder50 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder51 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder52 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder53 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder54 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder55 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder56 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder57 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder58 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder59 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder60 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder61 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder62 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder63 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder64 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder65 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder66 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder67 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder68 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder69 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder70 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder71 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder72 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder73 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder74 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder75 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder76 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder77 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder78 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder79 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder80 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder81 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder82 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder83 As FarPoint.Win.ComplexBorder
        Dim ComplexBorder84 As FarPoint.Win.ComplexBorder
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType13 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType14 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType15 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType16 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType17 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType18 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType19 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType20 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType21 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType22 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType23 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType24 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType25 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType26 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType27 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType28 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType29 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType30 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType31 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType32 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType33 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType34 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType35 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType36 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType37 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType38 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType39 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType40 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType41 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType42 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType43 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType44 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType45 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType46 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType47 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType48 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType49 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType50 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType51 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType52 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType53 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType54 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType55 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType56 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType57 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType58 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType59 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType60 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType61 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType62 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType63 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType64 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType65 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType66 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType67 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType68 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType69 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType70 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType71 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType72 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType73 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType74 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType75 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType76 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType77 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType78 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType79 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType80 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType81 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType82 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType83 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType84 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType85 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType86 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType87 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType88 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType89 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType90 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType91 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType92 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType93 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType94 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType95 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType96 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType97 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType98 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType99 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType100 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType101 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType102 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType103 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType104 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType105 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType106 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType107 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType108 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType109 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType110 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType111 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType112 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType113 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType114 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType115 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType116 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType117 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType118 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType119 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType120 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType121 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType122 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType123 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType124 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType125 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType126 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType127 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType128 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType129 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType130 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType131 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType132 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType133 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType134 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType135 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType136 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType137 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType138 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType139 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType140 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType141 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType142 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType143 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType144 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType145 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType146 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType147 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType148 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType149 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType150 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType151 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType152 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SettlementReportForm))
        ComplexBorder1 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder2 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder3 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder4 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder5 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder6 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder7 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder8 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder9 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder10 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder11 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder12 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder13 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder14 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder15 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder16 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder17 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder18 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder19 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder20 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder21 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder22 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder23 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder24 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder25 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder26 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder27 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder28 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder29 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder30 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder31 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder32 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder33 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder34 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder35 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder36 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder37 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder38 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder39 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder40 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder41 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder42 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder43 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder44 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder45 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder46 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder47 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder48 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder49 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder50 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder51 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder52 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder53 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder54 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder55 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder56 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder57 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder58 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder59 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder60 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder61 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder62 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder63 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder64 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder65 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder66 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder67 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder68 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder69 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder70 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder71 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder72 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder73 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder74 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder75 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder76 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder77 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder78 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder79 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder80 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder81 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder82 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder83 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        ComplexBorder84 = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Appearance1 = New Infragistics.Win.Appearance()
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Appearance2 = New Infragistics.Win.Appearance()
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Appearance3 = New Infragistics.Win.Appearance()
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance4 = New Infragistics.Win.Appearance()
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance5 = New Infragistics.Win.Appearance()
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance6 = New Infragistics.Win.Appearance()
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance7 = New Infragistics.Win.Appearance()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.ed명칭 = New System.Windows.Forms.TextBox()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.rb일 = New System.Windows.Forms.RadioButton()
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.lb기준일자 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb전표개수 = New System.Windows.Forms.Label()
        Me.rb월 = New System.Windows.Forms.RadioButton()
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb기간 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.spread결산 = New FarPoint.Win.Spread.FpSpread()
        Me.spread결산_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm시재인쇄 = New System.Windows.Forms.MenuItem()
        Me.pm엑셀파일로저장 = New System.Windows.Forms.MenuItem()
        Me.StatusBar2 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.spread결산인쇄 = New FarPoint.Win.Spread.FpSpread()
        Me.spread결산인쇄_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2510_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread결산, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산인쇄, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산인쇄_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl검색조건.Controls.Add(Me.ed명칭)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.rb일)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.lb기준일자)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.rb월)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.rb기간)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 33)
        Me.pnl검색조건.TabIndex = 1
        '
        'ed명칭
        '
        Me.ed명칭.Location = New System.Drawing.Point(220, 4)
        Me.ed명칭.Name = "ed명칭"
        Me.ed명칭.Size = New System.Drawing.Size(64, 21)
        Me.ed명칭.TabIndex = 7
        Me.ed명칭.Text = "TextBox1"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(568, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'rb일
        '
        Me.rb일.Location = New System.Drawing.Point(12, 4)
        Me.rb일.Name = "rb일"
        Me.rb일.Size = New System.Drawing.Size(48, 20)
        Me.rb일.TabIndex = 4
        Me.rb일.Text = "일간"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(356, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt시작일자.TabIndex = 8
        '
        'lb기준일자
        '
        Me.lb기준일자.Location = New System.Drawing.Point(296, 8)
        Me.lb기준일자.Name = "lb기준일자"
        Me.lb기준일자.Size = New System.Drawing.Size(60, 16)
        Me.lb기준일자.TabIndex = 0
        Me.lb기준일자.Text = "검색기간:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(652, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "전표개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(716, 8)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(56, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'rb월
        '
        Me.rb월.Location = New System.Drawing.Point(64, 4)
        Me.rb월.Name = "rb월"
        Me.rb월.Size = New System.Drawing.Size(48, 20)
        Me.rb월.TabIndex = 5
        Me.rb월.Text = "월간"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(468, 4)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(96, 21)
        Me.dt종료일자.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(452, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "~"
        '
        'rb기간
        '
        Me.rb기간.Location = New System.Drawing.Point(116, 4)
        Me.rb기간.Name = "rb기간"
        Me.rb기간.Size = New System.Drawing.Size(48, 20)
        Me.rb기간.TabIndex = 4
        Me.rb기간.Text = "기간"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(180, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "명칭:"
        '
        'spread결산
        '
        Me.spread결산.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread결산.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.spread결산.Location = New System.Drawing.Point(0, 60)
        Me.spread결산.Name = "spread결산"
        Me.spread결산.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread결산_Sheet1})
        Me.spread결산.Size = New System.Drawing.Size(1016, 651)
        Me.spread결산.TabIndex = 2
        Me.spread결산.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        '
        'spread결산_Sheet1
        '
        Me.spread결산_Sheet1.Reset()
        Me.spread결산_Sheet1.ColumnCount = 11
        Me.spread결산_Sheet1.RowCount = 56
        Me.spread결산_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(0, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(0, 0).Text = "상품 매입계"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 999999999999.99R
        NumberCellType1.MinimumValue = -999999999999.99R
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 1).CellType = NumberCellType1
        Me.spread결산_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(0, 1).Text = "12,345,678,901"
        NumberCellType2 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.MaximumValue = 999999999999.99R
        NumberCellType2.MinimumValue = -999999999999.99R
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 2).CellType = NumberCellType2
        Me.spread결산_Sheet1.Cells.Get(0, 2).Text = "123,456,789,012"
        NumberCellType3 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.MaximumValue = 999999999999.99R
        NumberCellType3.MinimumValue = -999999999999.99R
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 3).CellType = NumberCellType3
        Me.spread결산_Sheet1.Cells.Get(0, 3).Text = "12,345,678,901"
        NumberCellType4 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.MaximumValue = 999999999999.99R
        NumberCellType4.MinimumValue = -999999999999.99R
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 4).CellType = NumberCellType4
        Me.spread결산_Sheet1.Cells.Get(0, 4).Text = "123,456,789,012"
        NumberCellType5 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.MaximumValue = 999999999999.99R
        NumberCellType5.MinimumValue = -999999999999.99R
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 5).CellType = NumberCellType5
        Me.spread결산_Sheet1.Cells.Get(0, 5).Text = "123,456,789,012"
        NumberCellType6 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.MaximumValue = 999999999999.99R
        NumberCellType6.MinimumValue = -999999999999.99R
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 6).CellType = NumberCellType6
        Me.spread결산_Sheet1.Cells.Get(0, 6).Text = "123,456,789,012"
        NumberCellType7 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.MaximumValue = 999999999999.99R
        NumberCellType7.MinimumValue = -999999999999.99R
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 7).CellType = NumberCellType7
        Me.spread결산_Sheet1.Cells.Get(0, 7).Text = "123,456,789,012"
        NumberCellType8 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.MaximumValue = 999999999999.99R
        NumberCellType8.MinimumValue = -999999999999.99R
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 8).CellType = NumberCellType8
        Me.spread결산_Sheet1.Cells.Get(0, 8).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(1, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(1, 0).Text = "상품 매출계"
        NumberCellType9 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.MaximumValue = 999999999999.99R
        NumberCellType9.MinimumValue = -999999999999.99R
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 1).CellType = NumberCellType9
        Me.spread결산_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.Color.Red
        NumberCellType10 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.MaximumValue = 999999999999.99R
        NumberCellType10.MinimumValue = -999999999999.99R
        NumberCellType10.Separator = ","
        NumberCellType10.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 2).CellType = NumberCellType10
        NumberCellType11 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.MaximumValue = 999999999999.99R
        NumberCellType11.MinimumValue = -999999999999.99R
        NumberCellType11.Separator = ","
        NumberCellType11.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 3).CellType = NumberCellType11
        NumberCellType12 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.MaximumValue = 999999999999.99R
        NumberCellType12.MinimumValue = -999999999999.99R
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 4).CellType = NumberCellType12
        NumberCellType13 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType13.DecimalPlaces = 0
        NumberCellType13.MaximumValue = 999999999999.99R
        NumberCellType13.MinimumValue = -999999999999.99R
        NumberCellType13.Separator = ","
        NumberCellType13.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 5).CellType = NumberCellType13
        NumberCellType14 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType14.DecimalPlaces = 0
        NumberCellType14.MaximumValue = 999999999999.99R
        NumberCellType14.MinimumValue = -999999999999.99R
        NumberCellType14.Separator = ","
        NumberCellType14.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 6).CellType = NumberCellType14
        NumberCellType15 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType15.DecimalPlaces = 0
        NumberCellType15.MaximumValue = 999999999999.99R
        NumberCellType15.MinimumValue = -999999999999.99R
        NumberCellType15.Separator = ","
        NumberCellType15.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 7).CellType = NumberCellType15
        NumberCellType16 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType16.DecimalPlaces = 0
        NumberCellType16.MaximumValue = 999999999999.99R
        NumberCellType16.MinimumValue = -999999999999.99R
        NumberCellType16.Separator = ","
        NumberCellType16.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 8).CellType = NumberCellType16
        Me.spread결산_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(2, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(2, 0).Text = "(상품 A/S선출고계)"
        Me.spread결산_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(3, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(3, 0).Text = "용역 매출계"
        Me.spread결산_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(4, 0).ForeColor = System.Drawing.Color.Green
        Me.spread결산_Sheet1.Cells.Get(4, 0).Text = "상품 매출원가"
        NumberCellType17 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType17.DecimalPlaces = 0
        NumberCellType17.MaximumValue = 999999999999.99R
        NumberCellType17.MinimumValue = -999999999999.99R
        NumberCellType17.Separator = ","
        NumberCellType17.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 1).CellType = NumberCellType17
        Me.spread결산_Sheet1.Cells.Get(4, 1).ForeColor = System.Drawing.Color.Blue
        NumberCellType18 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType18.DecimalPlaces = 0
        NumberCellType18.MaximumValue = 999999999999.99R
        NumberCellType18.MinimumValue = -999999999999.99R
        NumberCellType18.Separator = ","
        NumberCellType18.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 2).CellType = NumberCellType18
        Me.spread결산_Sheet1.Cells.Get(4, 2).ForeColor = System.Drawing.Color.Blue
        NumberCellType19 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType19.DecimalPlaces = 0
        NumberCellType19.MaximumValue = 999999999999.99R
        NumberCellType19.MinimumValue = -999999999999.99R
        NumberCellType19.Separator = ","
        NumberCellType19.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 3).CellType = NumberCellType19
        NumberCellType20 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType20.DecimalPlaces = 0
        NumberCellType20.MaximumValue = 999999999999.99R
        NumberCellType20.MinimumValue = -999999999999.99R
        NumberCellType20.Separator = ","
        NumberCellType20.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 4).CellType = NumberCellType20
        NumberCellType21 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType21.DecimalPlaces = 0
        NumberCellType21.MaximumValue = 999999999999.99R
        NumberCellType21.MinimumValue = -999999999999.99R
        NumberCellType21.Separator = ","
        NumberCellType21.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 5).CellType = NumberCellType21
        NumberCellType22 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType22.DecimalPlaces = 0
        NumberCellType22.MaximumValue = 999999999999.99R
        NumberCellType22.MinimumValue = -999999999999.99R
        NumberCellType22.Separator = ","
        NumberCellType22.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 6).CellType = NumberCellType22
        NumberCellType23 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType23.DecimalPlaces = 0
        NumberCellType23.MaximumValue = 999999999999.99R
        NumberCellType23.MinimumValue = -999999999999.99R
        NumberCellType23.Separator = ","
        NumberCellType23.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 7).CellType = NumberCellType23
        NumberCellType24 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType24.DecimalPlaces = 0
        NumberCellType24.MaximumValue = 999999999999.99R
        NumberCellType24.MinimumValue = -999999999999.99R
        NumberCellType24.Separator = ","
        NumberCellType24.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(4, 8).CellType = NumberCellType24
        Me.spread결산_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(5, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(5, 0).Text = "상품 매출이익"
        NumberCellType25 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType25.DecimalPlaces = 0
        NumberCellType25.MaximumValue = 999999999999.99R
        NumberCellType25.MinimumValue = -999999999999.99R
        NumberCellType25.Separator = ","
        NumberCellType25.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 1).CellType = NumberCellType25
        Me.spread결산_Sheet1.Cells.Get(5, 1).ForeColor = System.Drawing.Color.Red
        NumberCellType26 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType26.DecimalPlaces = 0
        NumberCellType26.MaximumValue = 999999999999.99R
        NumberCellType26.MinimumValue = -999999999999.99R
        NumberCellType26.Separator = ","
        NumberCellType26.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 2).CellType = NumberCellType26
        Me.spread결산_Sheet1.Cells.Get(5, 2).ForeColor = System.Drawing.Color.Red
        NumberCellType27 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType27.DecimalPlaces = 0
        NumberCellType27.MaximumValue = 999999999999.99R
        NumberCellType27.MinimumValue = -999999999999.99R
        NumberCellType27.Separator = ","
        NumberCellType27.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 3).CellType = NumberCellType27
        NumberCellType28 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType28.DecimalPlaces = 0
        NumberCellType28.MaximumValue = 999999999999.99R
        NumberCellType28.MinimumValue = -999999999999.99R
        NumberCellType28.Separator = ","
        NumberCellType28.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 4).CellType = NumberCellType28
        NumberCellType29 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType29.DecimalPlaces = 0
        NumberCellType29.MaximumValue = 999999999999.99R
        NumberCellType29.MinimumValue = -999999999999.99R
        NumberCellType29.Separator = ","
        NumberCellType29.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 5).CellType = NumberCellType29
        NumberCellType30 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType30.DecimalPlaces = 0
        NumberCellType30.MaximumValue = 999999999999.99R
        NumberCellType30.MinimumValue = -999999999999.99R
        NumberCellType30.Separator = ","
        NumberCellType30.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 6).CellType = NumberCellType30
        NumberCellType31 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType31.DecimalPlaces = 0
        NumberCellType31.MaximumValue = 999999999999.99R
        NumberCellType31.MinimumValue = -999999999999.99R
        NumberCellType31.Separator = ","
        NumberCellType31.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 7).CellType = NumberCellType31
        NumberCellType32 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType32.DecimalPlaces = 0
        NumberCellType32.MaximumValue = 999999999999.99R
        NumberCellType32.MinimumValue = -999999999999.99R
        NumberCellType32.Separator = ","
        NumberCellType32.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(5, 8).CellType = NumberCellType32
        Me.spread결산_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        TextCellType1.WordWrap = True
        Me.spread결산_Sheet1.Cells.Get(6, 0).CellType = TextCellType1
        Me.spread결산_Sheet1.Cells.Get(6, 0).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(6, 0).Text = "상품 매출이익2"
        Me.spread결산_Sheet1.Cells.Get(6, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(6, 1).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(6, 2).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(6, 3).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(6, 3).Text = "(카드수수료 차감)"
        Me.spread결산_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(7, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(7, 0).Text = "상품 사업장입고계"
        Me.spread결산_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(8, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(8, 0).Text = "상품 사업장출고계"
        Me.spread결산_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 0).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 1).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(9, 2).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 2).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(9, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 3).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(9, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 4).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(9, 5).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 5).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(9, 6).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 6).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(9, 7).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(9, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(9, 7).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(10, 0).Text = "*매출액(상품+용역+기타)"
        NumberCellType33 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType33.DecimalPlaces = 0
        NumberCellType33.MaximumValue = 999999999999.99R
        NumberCellType33.MinimumValue = -999999999999.99R
        NumberCellType33.Separator = ","
        NumberCellType33.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 1).CellType = NumberCellType33
        NumberCellType34 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType34.DecimalPlaces = 0
        NumberCellType34.MaximumValue = 999999999999.99R
        NumberCellType34.MinimumValue = -999999999999.99R
        NumberCellType34.Separator = ","
        NumberCellType34.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 2).CellType = NumberCellType34
        NumberCellType35 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType35.DecimalPlaces = 0
        NumberCellType35.MaximumValue = 999999999999.99R
        NumberCellType35.MinimumValue = -999999999999.99R
        NumberCellType35.Separator = ","
        NumberCellType35.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 3).CellType = NumberCellType35
        Me.spread결산_Sheet1.Cells.Get(10, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(10, 4).Text = "현금입금계"
        NumberCellType36 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType36.DecimalPlaces = 0
        NumberCellType36.MaximumValue = 999999999999.99R
        NumberCellType36.MinimumValue = -999999999999.99R
        NumberCellType36.Separator = ","
        NumberCellType36.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 5).CellType = NumberCellType36
        NumberCellType37 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType37.DecimalPlaces = 0
        NumberCellType37.MaximumValue = 999999999999.99R
        NumberCellType37.MinimumValue = -999999999999.99R
        NumberCellType37.Separator = ","
        NumberCellType37.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 6).CellType = NumberCellType37
        NumberCellType38 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType38.DecimalPlaces = 0
        NumberCellType38.MaximumValue = 999999999999.99R
        NumberCellType38.MinimumValue = -999999999999.99R
        NumberCellType38.Separator = ","
        NumberCellType38.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 7).CellType = NumberCellType38
        Me.spread결산_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(11, 0).Text = "매출원가"
        NumberCellType39 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType39.DecimalPlaces = 0
        NumberCellType39.MaximumValue = 999999999999.99R
        NumberCellType39.MinimumValue = -999999999999.99R
        NumberCellType39.Separator = ","
        NumberCellType39.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 1).CellType = NumberCellType39
        NumberCellType40 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType40.DecimalPlaces = 0
        NumberCellType40.MaximumValue = 999999999999.99R
        NumberCellType40.MinimumValue = -999999999999.99R
        NumberCellType40.Separator = ","
        NumberCellType40.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 2).CellType = NumberCellType40
        NumberCellType41 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType41.DecimalPlaces = 0
        NumberCellType41.MaximumValue = 999999999999.99R
        NumberCellType41.MinimumValue = -999999999999.99R
        NumberCellType41.Separator = ","
        NumberCellType41.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 3).CellType = NumberCellType41
        Me.spread결산_Sheet1.Cells.Get(11, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(11, 4).Text = "현금출금계"
        NumberCellType42 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType42.DecimalPlaces = 0
        NumberCellType42.MaximumValue = 999999999999.99R
        NumberCellType42.MinimumValue = -999999999999.99R
        NumberCellType42.Separator = ","
        NumberCellType42.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 5).CellType = NumberCellType42
        NumberCellType43 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType43.DecimalPlaces = 0
        NumberCellType43.MaximumValue = 999999999999.99R
        NumberCellType43.MinimumValue = -999999999999.99R
        NumberCellType43.Separator = ","
        NumberCellType43.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 6).CellType = NumberCellType43
        NumberCellType44 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType44.DecimalPlaces = 0
        NumberCellType44.MaximumValue = 999999999999.99R
        NumberCellType44.MinimumValue = -999999999999.99R
        NumberCellType44.Separator = ","
        NumberCellType44.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 7).CellType = NumberCellType44
        Me.spread결산_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(12, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(12, 0).Text = "매출이익"
        Me.spread결산_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType45 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType45.DecimalPlaces = 0
        NumberCellType45.MaximumValue = 999999999999.99R
        NumberCellType45.MinimumValue = -999999999999.99R
        NumberCellType45.Separator = ","
        NumberCellType45.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 1).CellType = NumberCellType45
        Me.spread결산_Sheet1.Cells.Get(12, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType46 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType46.DecimalPlaces = 0
        NumberCellType46.MaximumValue = 999999999999.99R
        NumberCellType46.MinimumValue = -999999999999.99R
        NumberCellType46.Separator = ","
        NumberCellType46.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 2).CellType = NumberCellType46
        Me.spread결산_Sheet1.Cells.Get(12, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType47 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType47.DecimalPlaces = 0
        NumberCellType47.MaximumValue = 999999999999.99R
        NumberCellType47.MinimumValue = -999999999999.99R
        NumberCellType47.Separator = ","
        NumberCellType47.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 3).CellType = NumberCellType47
        Me.spread결산_Sheet1.Cells.Get(12, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(12, 4).Text = "외상입금계"
        NumberCellType48 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType48.DecimalPlaces = 0
        NumberCellType48.MaximumValue = 999999999999.99R
        NumberCellType48.MinimumValue = -999999999999.99R
        NumberCellType48.Separator = ","
        NumberCellType48.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 5).CellType = NumberCellType48
        NumberCellType49 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType49.DecimalPlaces = 0
        NumberCellType49.MaximumValue = 999999999999.99R
        NumberCellType49.MinimumValue = -999999999999.99R
        NumberCellType49.Separator = ","
        NumberCellType49.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 6).CellType = NumberCellType49
        NumberCellType50 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType50.DecimalPlaces = 0
        NumberCellType50.MaximumValue = 999999999999.99R
        NumberCellType50.MinimumValue = -999999999999.99R
        NumberCellType50.Separator = ","
        NumberCellType50.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 7).CellType = NumberCellType50
        Me.spread결산_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(13, 0).Text = "판매비와관리비"
        NumberCellType51 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType51.DecimalPlaces = 0
        NumberCellType51.MaximumValue = 999999999999.99R
        NumberCellType51.MinimumValue = -999999999999.99R
        NumberCellType51.Separator = ","
        NumberCellType51.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 1).CellType = NumberCellType51
        NumberCellType52 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType52.DecimalPlaces = 0
        NumberCellType52.MaximumValue = 999999999999.99R
        NumberCellType52.MinimumValue = -999999999999.99R
        NumberCellType52.Separator = ","
        NumberCellType52.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 2).CellType = NumberCellType52
        NumberCellType53 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType53.DecimalPlaces = 0
        NumberCellType53.MaximumValue = 999999999999.99R
        NumberCellType53.MinimumValue = -999999999999.99R
        NumberCellType53.Separator = ","
        NumberCellType53.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 3).CellType = NumberCellType53
        Me.spread결산_Sheet1.Cells.Get(13, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(13, 4).Text = "외상출금계"
        NumberCellType54 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType54.DecimalPlaces = 0
        NumberCellType54.MaximumValue = 999999999999.99R
        NumberCellType54.MinimumValue = -999999999999.99R
        NumberCellType54.Separator = ","
        NumberCellType54.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 5).CellType = NumberCellType54
        NumberCellType55 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType55.DecimalPlaces = 0
        NumberCellType55.MaximumValue = 999999999999.99R
        NumberCellType55.MinimumValue = -999999999999.99R
        NumberCellType55.Separator = ","
        NumberCellType55.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 6).CellType = NumberCellType55
        NumberCellType56 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType56.DecimalPlaces = 0
        NumberCellType56.MaximumValue = 999999999999.99R
        NumberCellType56.MinimumValue = -999999999999.99R
        NumberCellType56.Separator = ","
        NumberCellType56.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(13, 7).CellType = NumberCellType56
        Me.spread결산_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(14, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(14, 0).Text = "영업이익"
        Me.spread결산_Sheet1.Cells.Get(14, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType57 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType57.DecimalPlaces = 0
        NumberCellType57.MaximumValue = 999999999999.99R
        NumberCellType57.MinimumValue = -999999999999.99R
        NumberCellType57.Separator = ","
        NumberCellType57.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 1).CellType = NumberCellType57
        Me.spread결산_Sheet1.Cells.Get(14, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType58 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType58.DecimalPlaces = 0
        NumberCellType58.MaximumValue = 999999999999.99R
        NumberCellType58.MinimumValue = -999999999999.99R
        NumberCellType58.Separator = ","
        NumberCellType58.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 2).CellType = NumberCellType58
        Me.spread결산_Sheet1.Cells.Get(14, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType59 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType59.DecimalPlaces = 0
        NumberCellType59.MaximumValue = 999999999999.99R
        NumberCellType59.MinimumValue = -999999999999.99R
        NumberCellType59.Separator = ","
        NumberCellType59.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 3).CellType = NumberCellType59
        Me.spread결산_Sheet1.Cells.Get(14, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(14, 4).Text = "카드입금계"
        NumberCellType60 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType60.DecimalPlaces = 0
        NumberCellType60.MaximumValue = 999999999999.99R
        NumberCellType60.MinimumValue = -999999999999.99R
        NumberCellType60.Separator = ","
        NumberCellType60.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 5).CellType = NumberCellType60
        NumberCellType61 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType61.DecimalPlaces = 0
        NumberCellType61.MaximumValue = 999999999999.99R
        NumberCellType61.MinimumValue = -999999999999.99R
        NumberCellType61.Separator = ","
        NumberCellType61.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 6).CellType = NumberCellType61
        NumberCellType62 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType62.DecimalPlaces = 0
        NumberCellType62.MaximumValue = 999999999999.99R
        NumberCellType62.MinimumValue = -999999999999.99R
        NumberCellType62.Separator = ","
        NumberCellType62.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(14, 7).CellType = NumberCellType62
        Me.spread결산_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType1 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        CheckBoxCellType1.Caption = "영업외 수익"
        Me.spread결산_Sheet1.Cells.Get(15, 0).CellType = CheckBoxCellType1
        Me.spread결산_Sheet1.Cells.Get(15, 0).Text = "영업외 수익"
        NumberCellType63 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType63.DecimalPlaces = 0
        NumberCellType63.MaximumValue = 999999999999.99R
        NumberCellType63.MinimumValue = -999999999999.99R
        NumberCellType63.Separator = ","
        NumberCellType63.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 1).CellType = NumberCellType63
        NumberCellType64 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType64.DecimalPlaces = 0
        NumberCellType64.MaximumValue = 999999999999.99R
        NumberCellType64.MinimumValue = -999999999999.99R
        NumberCellType64.Separator = ","
        NumberCellType64.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 2).CellType = NumberCellType64
        NumberCellType65 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType65.DecimalPlaces = 0
        NumberCellType65.MaximumValue = 999999999999.99R
        NumberCellType65.MinimumValue = -999999999999.99R
        NumberCellType65.Separator = ","
        NumberCellType65.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 3).CellType = NumberCellType65
        Me.spread결산_Sheet1.Cells.Get(15, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(15, 4).Text = "카드출금계"
        NumberCellType66 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType66.DecimalPlaces = 0
        NumberCellType66.MaximumValue = 999999999999.99R
        NumberCellType66.MinimumValue = -999999999999.99R
        NumberCellType66.Separator = ","
        NumberCellType66.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 5).CellType = NumberCellType66
        NumberCellType67 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType67.DecimalPlaces = 0
        NumberCellType67.MaximumValue = 999999999999.99R
        NumberCellType67.MinimumValue = -999999999999.99R
        NumberCellType67.Separator = ","
        NumberCellType67.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 6).CellType = NumberCellType67
        NumberCellType68 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType68.DecimalPlaces = 0
        NumberCellType68.MaximumValue = 999999999999.99R
        NumberCellType68.MinimumValue = -999999999999.99R
        NumberCellType68.Separator = ","
        NumberCellType68.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(15, 7).CellType = NumberCellType68
        Me.spread결산_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType2 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        CheckBoxCellType2.Caption = "영업외 비용"
        Me.spread결산_Sheet1.Cells.Get(16, 0).CellType = CheckBoxCellType2
        Me.spread결산_Sheet1.Cells.Get(16, 0).Text = "영업외 비용"
        NumberCellType69 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType69.DecimalPlaces = 0
        NumberCellType69.MaximumValue = 999999999999.99R
        NumberCellType69.MinimumValue = -999999999999.99R
        NumberCellType69.Separator = ","
        NumberCellType69.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 1).CellType = NumberCellType69
        NumberCellType70 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType70.DecimalPlaces = 0
        NumberCellType70.MaximumValue = 999999999999.99R
        NumberCellType70.MinimumValue = -999999999999.99R
        NumberCellType70.Separator = ","
        NumberCellType70.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 2).CellType = NumberCellType70
        NumberCellType71 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType71.DecimalPlaces = 0
        NumberCellType71.MaximumValue = 999999999999.99R
        NumberCellType71.MinimumValue = -999999999999.99R
        NumberCellType71.Separator = ","
        NumberCellType71.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 3).CellType = NumberCellType71
        Me.spread결산_Sheet1.Cells.Get(16, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        NumberCellType72 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType72.DecimalPlaces = 0
        NumberCellType72.MaximumValue = 999999999999.99R
        NumberCellType72.MinimumValue = -999999999999.99R
        NumberCellType72.Separator = ","
        NumberCellType72.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 5).CellType = NumberCellType72
        NumberCellType73 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType73.DecimalPlaces = 0
        NumberCellType73.MaximumValue = 999999999999.99R
        NumberCellType73.MinimumValue = -999999999999.99R
        NumberCellType73.Separator = ","
        NumberCellType73.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 6).CellType = NumberCellType73
        NumberCellType74 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType74.DecimalPlaces = 0
        NumberCellType74.MaximumValue = 999999999999.99R
        NumberCellType74.MinimumValue = -999999999999.99R
        NumberCellType74.Separator = ","
        NumberCellType74.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 7).CellType = NumberCellType74
        Me.spread결산_Sheet1.Cells.Get(17, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(17, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(17, 0).Text = "경상이익"
        Me.spread결산_Sheet1.Cells.Get(17, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType75 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType75.DecimalPlaces = 0
        NumberCellType75.MaximumValue = 999999999999.99R
        NumberCellType75.MinimumValue = -999999999999.99R
        NumberCellType75.Separator = ","
        NumberCellType75.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 1).CellType = NumberCellType75
        Me.spread결산_Sheet1.Cells.Get(17, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType76 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType76.DecimalPlaces = 0
        NumberCellType76.MaximumValue = 999999999999.99R
        NumberCellType76.MinimumValue = -999999999999.99R
        NumberCellType76.Separator = ","
        NumberCellType76.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 2).CellType = NumberCellType76
        Me.spread결산_Sheet1.Cells.Get(17, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType77 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType77.DecimalPlaces = 0
        NumberCellType77.MaximumValue = 999999999999.99R
        NumberCellType77.MinimumValue = -999999999999.99R
        NumberCellType77.Separator = ","
        NumberCellType77.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 3).CellType = NumberCellType77
        Me.spread결산_Sheet1.Cells.Get(17, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        NumberCellType78 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType78.DecimalPlaces = 0
        NumberCellType78.MaximumValue = 999999999999.99R
        NumberCellType78.MinimumValue = -999999999999.99R
        NumberCellType78.Separator = ","
        NumberCellType78.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 5).CellType = NumberCellType78
        NumberCellType79 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType79.DecimalPlaces = 0
        NumberCellType79.MaximumValue = 999999999999.99R
        NumberCellType79.MinimumValue = -999999999999.99R
        NumberCellType79.Separator = ","
        NumberCellType79.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 6).CellType = NumberCellType79
        NumberCellType80 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType80.DecimalPlaces = 0
        NumberCellType80.MaximumValue = 999999999999.99R
        NumberCellType80.MinimumValue = -999999999999.99R
        NumberCellType80.Separator = ","
        NumberCellType80.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 7).CellType = NumberCellType80
        Me.spread결산_Sheet1.Cells.Get(18, 0).BackColor = System.Drawing.Color.RoyalBlue
        Me.spread결산_Sheet1.Cells.Get(18, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(18, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(18, 0).Text = "항목설명: 매출이익 = 매출액 - 매출원가, 영업이익 = 매출이익 - 판매비와관리비, 경상" &
    "이익 = 영업이익 + 영업외수익 - 영업외비용"
        Me.spread결산_Sheet1.Cells.Get(19, 0).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 0).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(19, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 1).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(19, 2).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 2).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(19, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 3).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(19, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 4).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(19, 5).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 5).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(19, 6).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 6).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(19, 7).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(19, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(19, 7).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(20, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(20, 0).Text = "현금잔액"
        NumberCellType81 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType81.DecimalPlaces = 0
        NumberCellType81.MaximumValue = 999999999999.99R
        NumberCellType81.MinimumValue = -999999999999.99R
        NumberCellType81.Separator = ","
        NumberCellType81.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 1).CellType = NumberCellType81
        NumberCellType82 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType82.DecimalPlaces = 0
        NumberCellType82.MaximumValue = 999999999999.99R
        NumberCellType82.MinimumValue = -999999999999.99R
        NumberCellType82.Separator = ","
        NumberCellType82.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 2).CellType = NumberCellType82
        NumberCellType83 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType83.DecimalPlaces = 0
        NumberCellType83.MaximumValue = 999999999999.99R
        NumberCellType83.MinimumValue = -999999999999.99R
        NumberCellType83.Separator = ","
        NumberCellType83.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 3).CellType = NumberCellType83
        Me.spread결산_Sheet1.Cells.Get(20, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(20, 4).Text = "외상매입금"
        NumberCellType84 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType84.DecimalPlaces = 0
        NumberCellType84.MaximumValue = 999999999999.99R
        NumberCellType84.MinimumValue = -999999999999.99R
        NumberCellType84.Separator = ","
        NumberCellType84.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 5).CellType = NumberCellType84
        NumberCellType85 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType85.DecimalPlaces = 0
        NumberCellType85.MaximumValue = 999999999999.99R
        NumberCellType85.MinimumValue = -999999999999.99R
        NumberCellType85.Separator = ","
        NumberCellType85.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 6).CellType = NumberCellType85
        NumberCellType86 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType86.DecimalPlaces = 0
        NumberCellType86.MaximumValue = 999999999999.99R
        NumberCellType86.MinimumValue = -999999999999.99R
        NumberCellType86.Separator = ","
        NumberCellType86.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 7).CellType = NumberCellType86
        Me.spread결산_Sheet1.Cells.Get(21, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(21, 0).Text = "은행잔액(보통+당좌)"
        NumberCellType87 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType87.DecimalPlaces = 0
        NumberCellType87.MaximumValue = 999999999999.99R
        NumberCellType87.MinimumValue = -999999999999.99R
        NumberCellType87.Separator = ","
        NumberCellType87.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 1).CellType = NumberCellType87
        NumberCellType88 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType88.DecimalPlaces = 0
        NumberCellType88.MaximumValue = 999999999999.99R
        NumberCellType88.MinimumValue = -999999999999.99R
        NumberCellType88.Separator = ","
        NumberCellType88.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 2).CellType = NumberCellType88
        NumberCellType89 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType89.DecimalPlaces = 0
        NumberCellType89.MaximumValue = 999999999999.99R
        NumberCellType89.MinimumValue = -999999999999.99R
        NumberCellType89.Separator = ","
        NumberCellType89.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 3).CellType = NumberCellType89
        Me.spread결산_Sheet1.Cells.Get(21, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(21, 4).Text = "지급어음"
        NumberCellType90 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType90.DecimalPlaces = 0
        NumberCellType90.MaximumValue = 999999999999.99R
        NumberCellType90.MinimumValue = -999999999999.99R
        NumberCellType90.Separator = ","
        NumberCellType90.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 5).CellType = NumberCellType90
        NumberCellType91 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType91.DecimalPlaces = 0
        NumberCellType91.MaximumValue = 999999999999.99R
        NumberCellType91.MinimumValue = -999999999999.99R
        NumberCellType91.Separator = ","
        NumberCellType91.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 6).CellType = NumberCellType91
        NumberCellType92 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType92.DecimalPlaces = 0
        NumberCellType92.MaximumValue = 999999999999.99R
        NumberCellType92.MinimumValue = -999999999999.99R
        NumberCellType92.Separator = ","
        NumberCellType92.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 7).CellType = NumberCellType92
        Me.spread결산_Sheet1.Cells.Get(22, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(22, 0).Text = "외상매출금"
        NumberCellType93 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType93.DecimalPlaces = 0
        NumberCellType93.MaximumValue = 999999999999.99R
        NumberCellType93.MinimumValue = -999999999999.99R
        NumberCellType93.Separator = ","
        NumberCellType93.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 1).CellType = NumberCellType93
        NumberCellType94 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType94.DecimalPlaces = 0
        NumberCellType94.MaximumValue = 999999999999.99R
        NumberCellType94.MinimumValue = -999999999999.99R
        NumberCellType94.Separator = ","
        NumberCellType94.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 2).CellType = NumberCellType94
        NumberCellType95 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType95.DecimalPlaces = 0
        NumberCellType95.MaximumValue = 999999999999.99R
        NumberCellType95.MinimumValue = -999999999999.99R
        NumberCellType95.Separator = ","
        NumberCellType95.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 3).CellType = NumberCellType95
        Me.spread결산_Sheet1.Cells.Get(22, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(22, 4).Text = "미지급금"
        NumberCellType96 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType96.DecimalPlaces = 0
        NumberCellType96.MaximumValue = 999999999999.99R
        NumberCellType96.MinimumValue = -999999999999.99R
        NumberCellType96.Separator = ","
        NumberCellType96.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 5).CellType = NumberCellType96
        NumberCellType97 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType97.DecimalPlaces = 0
        NumberCellType97.MaximumValue = 999999999999.99R
        NumberCellType97.MinimumValue = -999999999999.99R
        NumberCellType97.Separator = ","
        NumberCellType97.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 6).CellType = NumberCellType97
        NumberCellType98 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType98.DecimalPlaces = 0
        NumberCellType98.MaximumValue = 999999999999.99R
        NumberCellType98.MinimumValue = -999999999999.99R
        NumberCellType98.Separator = ","
        NumberCellType98.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 7).CellType = NumberCellType98
        Me.spread결산_Sheet1.Cells.Get(23, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(23, 0).Text = "(카드잔고)"
        NumberCellType99 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType99.DecimalPlaces = 0
        NumberCellType99.MaximumValue = 999999999999.99R
        NumberCellType99.MinimumValue = -999999999999.99R
        NumberCellType99.Separator = ","
        NumberCellType99.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 1).CellType = NumberCellType99
        NumberCellType100 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType100.DecimalPlaces = 0
        NumberCellType100.MaximumValue = 999999999999.99R
        NumberCellType100.MinimumValue = -999999999999.99R
        NumberCellType100.Separator = ","
        NumberCellType100.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 2).CellType = NumberCellType100
        NumberCellType101 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType101.DecimalPlaces = 0
        NumberCellType101.MaximumValue = 999999999999.99R
        NumberCellType101.MinimumValue = -999999999999.99R
        NumberCellType101.Separator = ","
        NumberCellType101.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 3).CellType = NumberCellType101
        Me.spread결산_Sheet1.Cells.Get(23, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(23, 4).Text = "단기차입금"
        NumberCellType102 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType102.DecimalPlaces = 0
        NumberCellType102.MaximumValue = 999999999999.99R
        NumberCellType102.MinimumValue = -999999999999.99R
        NumberCellType102.Separator = ","
        NumberCellType102.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 5).CellType = NumberCellType102
        NumberCellType103 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType103.DecimalPlaces = 0
        NumberCellType103.MaximumValue = 999999999999.99R
        NumberCellType103.MinimumValue = -999999999999.99R
        NumberCellType103.Separator = ","
        NumberCellType103.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 6).CellType = NumberCellType103
        NumberCellType104 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType104.DecimalPlaces = 0
        NumberCellType104.MaximumValue = 999999999999.99R
        NumberCellType104.MinimumValue = -999999999999.99R
        NumberCellType104.Separator = ","
        NumberCellType104.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 7).CellType = NumberCellType104
        Me.spread결산_Sheet1.Cells.Get(24, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(24, 0).Text = "받을어음"
        NumberCellType105 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType105.DecimalPlaces = 0
        NumberCellType105.MaximumValue = 999999999999.99R
        NumberCellType105.MinimumValue = -999999999999.99R
        NumberCellType105.Separator = ","
        NumberCellType105.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 1).CellType = NumberCellType105
        NumberCellType106 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType106.DecimalPlaces = 0
        NumberCellType106.MaximumValue = 999999999999.99R
        NumberCellType106.MinimumValue = -999999999999.99R
        NumberCellType106.Separator = ","
        NumberCellType106.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 2).CellType = NumberCellType106
        NumberCellType107 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType107.DecimalPlaces = 0
        NumberCellType107.MaximumValue = 999999999999.99R
        NumberCellType107.MinimumValue = -999999999999.99R
        NumberCellType107.Separator = ","
        NumberCellType107.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 3).CellType = NumberCellType107
        Me.spread결산_Sheet1.Cells.Get(24, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(24, 4).Text = "선수금"
        NumberCellType108 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType108.DecimalPlaces = 0
        NumberCellType108.MaximumValue = 999999999999.99R
        NumberCellType108.MinimumValue = -999999999999.99R
        NumberCellType108.Separator = ","
        NumberCellType108.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 5).CellType = NumberCellType108
        NumberCellType109 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType109.DecimalPlaces = 0
        NumberCellType109.MaximumValue = 999999999999.99R
        NumberCellType109.MinimumValue = -999999999999.99R
        NumberCellType109.Separator = ","
        NumberCellType109.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 6).CellType = NumberCellType109
        NumberCellType110 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType110.DecimalPlaces = 0
        NumberCellType110.MaximumValue = 999999999999.99R
        NumberCellType110.MinimumValue = -999999999999.99R
        NumberCellType110.Separator = ","
        NumberCellType110.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 7).CellType = NumberCellType110
        Me.spread결산_Sheet1.Cells.Get(25, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(25, 0).Text = "단기대여금"
        NumberCellType111 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType111.DecimalPlaces = 0
        NumberCellType111.MaximumValue = 999999999999.99R
        NumberCellType111.MinimumValue = -999999999999.99R
        NumberCellType111.Separator = ","
        NumberCellType111.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 1).CellType = NumberCellType111
        NumberCellType112 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType112.DecimalPlaces = 0
        NumberCellType112.MaximumValue = 999999999999.99R
        NumberCellType112.MinimumValue = -999999999999.99R
        NumberCellType112.Separator = ","
        NumberCellType112.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 2).CellType = NumberCellType112
        NumberCellType113 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType113.DecimalPlaces = 0
        NumberCellType113.MaximumValue = 999999999999.99R
        NumberCellType113.MinimumValue = -999999999999.99R
        NumberCellType113.Separator = ","
        NumberCellType113.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 3).CellType = NumberCellType113
        Me.spread결산_Sheet1.Cells.Get(25, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType3 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        CheckBoxCellType3.Caption = "예수금"
        Me.spread결산_Sheet1.Cells.Get(25, 4).CellType = CheckBoxCellType3
        NumberCellType114 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType114.DecimalPlaces = 0
        NumberCellType114.MaximumValue = 999999999999.99R
        NumberCellType114.MinimumValue = -999999999999.99R
        NumberCellType114.Separator = ","
        NumberCellType114.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 5).CellType = NumberCellType114
        NumberCellType115 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType115.DecimalPlaces = 0
        NumberCellType115.MaximumValue = 999999999999.99R
        NumberCellType115.MinimumValue = -999999999999.99R
        NumberCellType115.Separator = ","
        NumberCellType115.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 6).CellType = NumberCellType115
        NumberCellType116 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType116.DecimalPlaces = 0
        NumberCellType116.MaximumValue = 999999999999.99R
        NumberCellType116.MinimumValue = -999999999999.99R
        NumberCellType116.Separator = ","
        NumberCellType116.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 7).CellType = NumberCellType116
        Me.spread결산_Sheet1.Cells.Get(25, 10).Text = "예수금"
        Me.spread결산_Sheet1.Cells.Get(26, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType4 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        CheckBoxCellType4.Caption = "기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(26, 0).CellType = CheckBoxCellType4
        NumberCellType117 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType117.DecimalPlaces = 0
        NumberCellType117.MaximumValue = 999999999999.99R
        NumberCellType117.MinimumValue = -999999999999.99R
        NumberCellType117.Separator = ","
        NumberCellType117.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 1).CellType = NumberCellType117
        NumberCellType118 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType118.DecimalPlaces = 0
        NumberCellType118.MaximumValue = 999999999999.99R
        NumberCellType118.MinimumValue = -999999999999.99R
        NumberCellType118.Separator = ","
        NumberCellType118.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 2).CellType = NumberCellType118
        NumberCellType119 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType119.DecimalPlaces = 0
        NumberCellType119.MaximumValue = 999999999999.99R
        NumberCellType119.MinimumValue = -999999999999.99R
        NumberCellType119.Separator = ","
        NumberCellType119.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 3).CellType = NumberCellType119
        Me.spread결산_Sheet1.Cells.Get(26, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(26, 4).Text = "가수금"
        NumberCellType120 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType120.DecimalPlaces = 0
        NumberCellType120.MaximumValue = 999999999999.99R
        NumberCellType120.MinimumValue = -999999999999.99R
        NumberCellType120.Separator = ","
        NumberCellType120.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 5).CellType = NumberCellType120
        NumberCellType121 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType121.DecimalPlaces = 0
        NumberCellType121.MaximumValue = 999999999999.99R
        NumberCellType121.MinimumValue = -999999999999.99R
        NumberCellType121.Separator = ","
        NumberCellType121.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 6).CellType = NumberCellType121
        NumberCellType122 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType122.DecimalPlaces = 0
        NumberCellType122.MaximumValue = 999999999999.99R
        NumberCellType122.MinimumValue = -999999999999.99R
        NumberCellType122.Separator = ","
        NumberCellType122.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 7).CellType = NumberCellType122
        Me.spread결산_Sheet1.Cells.Get(26, 9).Text = "기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(27, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(27, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(27, 0).Text = "(당좌자산합계)"
        NumberCellType123 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType123.DecimalPlaces = 0
        NumberCellType123.MaximumValue = 999999999999.99R
        NumberCellType123.MinimumValue = -999999999999.99R
        NumberCellType123.Separator = ","
        NumberCellType123.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 1).CellType = NumberCellType123
        NumberCellType124 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType124.DecimalPlaces = 0
        NumberCellType124.MaximumValue = 999999999999.99R
        NumberCellType124.MinimumValue = -999999999999.99R
        NumberCellType124.Separator = ","
        NumberCellType124.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 2).CellType = NumberCellType124
        NumberCellType125 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType125.DecimalPlaces = 0
        NumberCellType125.MaximumValue = 999999999999.99R
        NumberCellType125.MinimumValue = -999999999999.99R
        NumberCellType125.Separator = ","
        NumberCellType125.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 3).CellType = NumberCellType125
        Me.spread결산_Sheet1.Cells.Get(27, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType5 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        CheckBoxCellType5.Caption = "기타유동부채"
        Me.spread결산_Sheet1.Cells.Get(27, 4).CellType = CheckBoxCellType5
        NumberCellType126 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType126.DecimalPlaces = 0
        NumberCellType126.MaximumValue = 999999999999.99R
        NumberCellType126.MinimumValue = -999999999999.99R
        NumberCellType126.Separator = ","
        NumberCellType126.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 5).CellType = NumberCellType126
        NumberCellType127 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType127.DecimalPlaces = 0
        NumberCellType127.MaximumValue = 999999999999.99R
        NumberCellType127.MinimumValue = -999999999999.99R
        NumberCellType127.Separator = ","
        NumberCellType127.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 6).CellType = NumberCellType127
        NumberCellType128 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType128.DecimalPlaces = 0
        NumberCellType128.MaximumValue = 999999999999.99R
        NumberCellType128.MinimumValue = -999999999999.99R
        NumberCellType128.Separator = ","
        NumberCellType128.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 7).CellType = NumberCellType128
        Me.spread결산_Sheet1.Cells.Get(27, 10).Text = "기타유동부채"
        Me.spread결산_Sheet1.Cells.Get(28, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(28, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(28, 0).Text = "재고자산"
        NumberCellType129 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType129.DecimalPlaces = 0
        NumberCellType129.MaximumValue = 999999999999.99R
        NumberCellType129.MinimumValue = -999999999999.99R
        NumberCellType129.Separator = ","
        NumberCellType129.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 1).CellType = NumberCellType129
        NumberCellType130 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType130.DecimalPlaces = 0
        NumberCellType130.MaximumValue = 999999999999.99R
        NumberCellType130.MinimumValue = -999999999999.99R
        NumberCellType130.Separator = ","
        NumberCellType130.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 2).CellType = NumberCellType130
        NumberCellType131 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType131.DecimalPlaces = 0
        NumberCellType131.MaximumValue = 999999999999.99R
        NumberCellType131.MinimumValue = -999999999999.99R
        NumberCellType131.Separator = ","
        NumberCellType131.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 3).CellType = NumberCellType131
        Me.spread결산_Sheet1.Cells.Get(28, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(28, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(28, 4).Text = "(유동부채합계)"
        NumberCellType132 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType132.DecimalPlaces = 0
        NumberCellType132.MaximumValue = 999999999999.99R
        NumberCellType132.MinimumValue = -999999999999.99R
        NumberCellType132.Separator = ","
        NumberCellType132.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 5).CellType = NumberCellType132
        NumberCellType133 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType133.DecimalPlaces = 0
        NumberCellType133.MaximumValue = 999999999999.99R
        NumberCellType133.MinimumValue = -999999999999.99R
        NumberCellType133.Separator = ","
        NumberCellType133.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 6).CellType = NumberCellType133
        NumberCellType134 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType134.DecimalPlaces = 0
        NumberCellType134.MaximumValue = 999999999999.99R
        NumberCellType134.MinimumValue = -999999999999.99R
        NumberCellType134.Separator = ","
        NumberCellType134.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(28, 7).CellType = NumberCellType134
        Me.spread결산_Sheet1.Cells.Get(29, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(29, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(29, 0).Text = "비유동자산(투자+비유동)"
        NumberCellType135 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType135.DecimalPlaces = 0
        NumberCellType135.MaximumValue = 999999999999.99R
        NumberCellType135.MinimumValue = -999999999999.99R
        NumberCellType135.Separator = ","
        NumberCellType135.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 1).CellType = NumberCellType135
        NumberCellType136 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType136.DecimalPlaces = 0
        NumberCellType136.MaximumValue = 999999999999.99R
        NumberCellType136.MinimumValue = -999999999999.99R
        NumberCellType136.Separator = ","
        NumberCellType136.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 2).CellType = NumberCellType136
        NumberCellType137 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType137.DecimalPlaces = 0
        NumberCellType137.MaximumValue = 999999999999.99R
        NumberCellType137.MinimumValue = -999999999999.99R
        NumberCellType137.Separator = ","
        NumberCellType137.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 3).CellType = NumberCellType137
        Me.spread결산_Sheet1.Cells.Get(29, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(29, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(29, 4).Text = "비유동부채"
        NumberCellType138 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType138.DecimalPlaces = 0
        NumberCellType138.MaximumValue = 999999999999.99R
        NumberCellType138.MinimumValue = -999999999999.99R
        NumberCellType138.Separator = ","
        NumberCellType138.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 5).CellType = NumberCellType138
        NumberCellType139 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType139.DecimalPlaces = 0
        NumberCellType139.MaximumValue = 999999999999.99R
        NumberCellType139.MinimumValue = -999999999999.99R
        NumberCellType139.Separator = ","
        NumberCellType139.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 6).CellType = NumberCellType139
        NumberCellType140 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType140.DecimalPlaces = 0
        NumberCellType140.MaximumValue = 999999999999.99R
        NumberCellType140.MinimumValue = -999999999999.99R
        NumberCellType140.Separator = ","
        NumberCellType140.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(29, 7).CellType = NumberCellType140
        Me.spread결산_Sheet1.Cells.Get(30, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(30, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(30, 0).Text = "기타비유동자산"
        NumberCellType141 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType141.DecimalPlaces = 0
        NumberCellType141.MaximumValue = 999999999999.99R
        NumberCellType141.MinimumValue = -999999999999.99R
        NumberCellType141.Separator = ","
        NumberCellType141.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 1).CellType = NumberCellType141
        NumberCellType142 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType142.DecimalPlaces = 0
        NumberCellType142.MaximumValue = 999999999999.99R
        NumberCellType142.MinimumValue = -999999999999.99R
        NumberCellType142.Separator = ","
        NumberCellType142.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 2).CellType = NumberCellType142
        NumberCellType143 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType143.DecimalPlaces = 0
        NumberCellType143.MaximumValue = 999999999999.99R
        NumberCellType143.MinimumValue = -999999999999.99R
        NumberCellType143.Separator = ","
        NumberCellType143.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 3).CellType = NumberCellType143
        Me.spread결산_Sheet1.Cells.Get(30, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(30, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(30, 4).Text = "(부채총계)"
        Me.spread결산_Sheet1.Cells.Get(30, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType144 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType144.DecimalPlaces = 0
        NumberCellType144.MaximumValue = 999999999999.99R
        NumberCellType144.MinimumValue = -999999999999.99R
        NumberCellType144.Separator = ","
        NumberCellType144.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 5).CellType = NumberCellType144
        Me.spread결산_Sheet1.Cells.Get(30, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType145 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType145.DecimalPlaces = 0
        NumberCellType145.MaximumValue = 999999999999.99R
        NumberCellType145.MinimumValue = -999999999999.99R
        NumberCellType145.Separator = ","
        NumberCellType145.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 6).CellType = NumberCellType145
        Me.spread결산_Sheet1.Cells.Get(30, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType146 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType146.DecimalPlaces = 0
        NumberCellType146.MaximumValue = 999999999999.99R
        NumberCellType146.MinimumValue = -999999999999.99R
        NumberCellType146.Separator = ","
        NumberCellType146.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(30, 7).CellType = NumberCellType146
        Me.spread결산_Sheet1.Cells.Get(31, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(31, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(31, 0).Text = "(자산총계)"
        Me.spread결산_Sheet1.Cells.Get(31, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType147 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType147.DecimalPlaces = 0
        NumberCellType147.MaximumValue = 999999999999.99R
        NumberCellType147.MinimumValue = -999999999999.99R
        NumberCellType147.Separator = ","
        NumberCellType147.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 1).CellType = NumberCellType147
        Me.spread결산_Sheet1.Cells.Get(31, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType148 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType148.DecimalPlaces = 0
        NumberCellType148.MaximumValue = 999999999999.99R
        NumberCellType148.MinimumValue = -999999999999.99R
        NumberCellType148.Separator = ","
        NumberCellType148.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 2).CellType = NumberCellType148
        Me.spread결산_Sheet1.Cells.Get(31, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType149 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType149.DecimalPlaces = 0
        NumberCellType149.MaximumValue = 999999999999.99R
        NumberCellType149.MinimumValue = -999999999999.99R
        NumberCellType149.Separator = ","
        NumberCellType149.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 3).CellType = NumberCellType149
        Me.spread결산_Sheet1.Cells.Get(31, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(31, 4).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(31, 4).Text = "(순자산)"
        Me.spread결산_Sheet1.Cells.Get(31, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType150 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType150.DecimalPlaces = 0
        NumberCellType150.MaximumValue = 999999999999.99R
        NumberCellType150.MinimumValue = -999999999999.99R
        NumberCellType150.Separator = ","
        NumberCellType150.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 5).CellType = NumberCellType150
        Me.spread결산_Sheet1.Cells.Get(31, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType151 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType151.DecimalPlaces = 0
        NumberCellType151.MaximumValue = 999999999999.99R
        NumberCellType151.MinimumValue = -999999999999.99R
        NumberCellType151.Separator = ","
        NumberCellType151.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 6).CellType = NumberCellType151
        Me.spread결산_Sheet1.Cells.Get(31, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType152 = New FarPoint.Win.Spread.CellType.NumberCellType()
        NumberCellType152.DecimalPlaces = 0
        NumberCellType152.MaximumValue = 999999999999.99R
        NumberCellType152.MinimumValue = -999999999999.99R
        NumberCellType152.Separator = ","
        NumberCellType152.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(31, 7).CellType = NumberCellType152
        Me.spread결산_Sheet1.Cells.Get(31, 8).Text = "(자산-부채)"
        Me.spread결산_Sheet1.Cells.Get(32, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(32, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(32, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(32, 0).Text = "항목설명: 자산총계 = 당좌자산합계 + 재고자산 + 비유동자산 + 기타비유동자산, 당좌" &
    "자산합계 = 현금잔액 + 은행잔고 + 외상매출금 + 받을어음 + 대여금 + 기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(33, 0).BackColor = System.Drawing.Color.RoyalBlue
        Me.spread결산_Sheet1.Cells.Get(33, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(33, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(33, 0).Text = "          부채총계 = 유동부채합계 + 비유동부채, 유동부채합계 = 외상매입금 + 지" &
    "급어음 + 미지급금 + 차입금 + 선수금 + 예수금 + 가수금 + 기타유동부채"
        Me.spread결산_Sheet1.Cells.Get(34, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(34, 0).Text = "*매출액 = 상품매출 - (상품매출할인) - (상품매출에누리) + 용역매출 + 기타매출액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "합계금액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "공급가액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "부가세액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "외상"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "현금"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "은행"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "카드"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "어음"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "라벨1"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "라벨2"
        Me.spread결산_Sheet1.Columns.Get(0).Label = "항목"
        Me.spread결산_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(0).Width = 147.0!
        Me.spread결산_Sheet1.Columns.Get(1).Label = "합계금액"
        Me.spread결산_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(1).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(2).Label = "공급가액"
        Me.spread결산_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(2).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(3).Label = "부가세액"
        Me.spread결산_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(3).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(4).Label = "외상"
        Me.spread결산_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(4).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(5).Label = "현금"
        Me.spread결산_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(6).Label = "은행"
        Me.spread결산_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(6).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(7).Label = "카드"
        Me.spread결산_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(7).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(8).Label = "어음"
        Me.spread결산_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(8).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(9).Label = "라벨1"
        Me.spread결산_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread결산_Sheet1.Columns.Get(10).Label = "라벨2"
        Me.spread결산_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread결산_Sheet1.OperationMode = CType(2, FarPoint.Win.Spread.OperationMode)
        Me.spread결산_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread결산_Sheet1.RowHeader.DefaultStyle.CellType = TextCellType2
        Me.spread결산_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread결산_Sheet1.Rows.Get(0).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Rows.Get(1).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Rows.Get(2).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(4).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(5).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(6).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(9).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(10).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(11).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(12).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(13).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(14).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(15).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(16).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(17).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(18).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(19).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(20).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(21).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(22).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(23).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(24).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(25).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(26).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(27).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(28).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(29).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(30).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(31).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(32).Height = 17.0!
        Me.spread결산_Sheet1.Rows.Get(33).Height = 17.0!
        Me.spread결산_Sheet1.SheetName = "Sheet1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm시재인쇄, Me.pm엑셀파일로저장})
        '
        'pm시재인쇄
        '
        Me.pm시재인쇄.Index = 0
        Me.pm시재인쇄.Text = "인쇄"
        '
        'pm엑셀파일로저장
        '
        Me.pm엑셀파일로저장.Index = 1
        Me.pm엑셀파일로저장.Text = "엑셀파일로저장"
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 711)
        Me.StatusBar2.Name = "sb1"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar2.TabIndex = 7
        Me.StatusBar2.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 1000
        '
        'spread결산인쇄
        '
        Me.spread결산인쇄.Location = New System.Drawing.Point(696, 440)
        Me.spread결산인쇄.Name = "spread결산인쇄"
        Me.spread결산인쇄.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread결산인쇄_Sheet1})
        Me.spread결산인쇄.Size = New System.Drawing.Size(228, 112)
        Me.spread결산인쇄.TabIndex = 8
        Me.spread결산인쇄.Visible = False
        '
        'spread결산인쇄_Sheet1
        '
        Me.spread결산인쇄_Sheet1.Reset()
        Me.spread결산인쇄_Sheet1.ColumnCount = 5
        Me.spread결산인쇄_Sheet1.RowCount = 25
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).CellType = TextCellType3
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("굴림", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).Text = "과목별 시재"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).Text = "거래일자:"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).Text = "인쇄일자:"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).Border = ComplexBorder1
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).Text = "과   목"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).Border = ComplexBorder2
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).Text = "당   일"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).Border = ComplexBorder3
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).Text = "전   일"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).Border = ComplexBorder4
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).Text = "증   감"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 0).Border = ComplexBorder5
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 1).Border = ComplexBorder6
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 2).Border = ComplexBorder7
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 3).Border = ComplexBorder8
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 0).Border = ComplexBorder9
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 1).Border = ComplexBorder10
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 2).Border = ComplexBorder11
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 3).Border = ComplexBorder12
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 0).Border = ComplexBorder13
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 1).Border = ComplexBorder14
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 2).Border = ComplexBorder15
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 3).Border = ComplexBorder16
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 0).Border = ComplexBorder17
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 1).Border = ComplexBorder18
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 2).Border = ComplexBorder19
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 3).Border = ComplexBorder20
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 0).Border = ComplexBorder21
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 1).Border = ComplexBorder22
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 2).Border = ComplexBorder23
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 3).Border = ComplexBorder24
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 0).Border = ComplexBorder25
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 1).Border = ComplexBorder26
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 2).Border = ComplexBorder27
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 3).Border = ComplexBorder28
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 0).Border = ComplexBorder29
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 1).Border = ComplexBorder30
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 2).Border = ComplexBorder31
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 3).Border = ComplexBorder32
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 0).Border = ComplexBorder33
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 1).Border = ComplexBorder34
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 2).Border = ComplexBorder35
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 3).Border = ComplexBorder36
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 0).Border = ComplexBorder37
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 1).Border = ComplexBorder38
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 2).Border = ComplexBorder39
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 3).Border = ComplexBorder40
        Me.spread결산인쇄_Sheet1.Cells.Get(13, 0).Border = ComplexBorder41
        Me.spread결산인쇄_Sheet1.Cells.Get(13, 1).Border = ComplexBorder42
        Me.spread결산인쇄_Sheet1.Cells.Get(13, 2).Border = ComplexBorder43
        Me.spread결산인쇄_Sheet1.Cells.Get(13, 3).Border = ComplexBorder44
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 0).Border = ComplexBorder45
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 1).Border = ComplexBorder46
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 2).Border = ComplexBorder47
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 3).Border = ComplexBorder48
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 0).Border = ComplexBorder49
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 1).Border = ComplexBorder50
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 2).Border = ComplexBorder51
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 3).Border = ComplexBorder52
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 0).Border = ComplexBorder53
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 1).Border = ComplexBorder54
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 2).Border = ComplexBorder55
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 3).Border = ComplexBorder56
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 0).Border = ComplexBorder57
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 1).Border = ComplexBorder58
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 2).Border = ComplexBorder59
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 3).Border = ComplexBorder60
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 0).Border = ComplexBorder61
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 1).Border = ComplexBorder62
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 2).Border = ComplexBorder63
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 3).Border = ComplexBorder64
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 0).Border = ComplexBorder65
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 1).Border = ComplexBorder66
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 2).Border = ComplexBorder67
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 3).Border = ComplexBorder68
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 0).Border = ComplexBorder69
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 1).Border = ComplexBorder70
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 2).Border = ComplexBorder71
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 3).Border = ComplexBorder72
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 0).Border = ComplexBorder73
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 1).Border = ComplexBorder74
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 2).Border = ComplexBorder75
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 3).Border = ComplexBorder76
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 0).Border = ComplexBorder77
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 1).Border = ComplexBorder78
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 2).Border = ComplexBorder79
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 3).Border = ComplexBorder80
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 0).Border = ComplexBorder81
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 1).Border = ComplexBorder82
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 2).Border = ComplexBorder83
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 3).Border = ComplexBorder84
        Me.spread결산인쇄_Sheet1.Columns.Get(0).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(1).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(2).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(3).Width = 120.0!
        Me.spread결산인쇄_Sheet1.PrintInfo.Margin.Left = 100
        Me.spread결산인쇄_Sheet1.PrintInfo.Margin.Top = 100
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowBorder = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowColumnHeaders = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowGrid = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowPrintDialog = True
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowRowHeaders = False
        Me.spread결산인쇄_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread결산인쇄_Sheet1.Rows.Get(0).Height = 35.0!
        Me.spread결산인쇄_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = CType(3, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "utbm1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool6.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool7.SharedProps.Caption = "매출원가재계산"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool8.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool9.SharedProps.Caption = "인쇄"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool11.SharedProps.Caption = "미리보기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        '
        '_frm2510_Toolbars_Dock_Area_Left
        '
        Me._frm2510_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2510_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2510_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2510_Toolbars_Dock_Area_Left.Name = "_frm2510_Toolbars_Dock_Area_Left"
        Me._frm2510_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 684)
        Me._frm2510_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Right
        '
        Me._frm2510_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2510_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2510_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 27)
        Me._frm2510_Toolbars_Dock_Area_Right.Name = "_frm2510_Toolbars_Dock_Area_Right"
        Me._frm2510_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 684)
        Me._frm2510_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Top
        '
        Me._frm2510_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2510_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2510_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2510_Toolbars_Dock_Area_Top.Name = "_frm2510_Toolbars_Dock_Area_Top"
        Me._frm2510_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 27)
        Me._frm2510_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Bottom
        '
        Me._frm2510_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2510_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2510_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 711)
        Me._frm2510_Toolbars_Dock_Area_Bottom.Name = "_frm2510_Toolbars_Dock_Area_Bottom"
        Me._frm2510_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm2510_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(198, 198)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'SettlementReportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 733)
        Me.Controls.Add(Me.spread결산인쇄)
        Me.Controls.Add(Me.spread결산)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2510"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2510-결산보고서"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread결산, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산인쇄, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산인쇄_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents rb일 As System.Windows.Forms.RadioButton
    Friend WithEvents lb기준일자 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb전표개수 As System.Windows.Forms.Label
    Friend WithEvents rb월 As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm시재인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents pm엑셀파일로저장 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
