Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("직원정보")
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품정보")
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("종료")
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("1000")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1100")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1110")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1120")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2000")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2102")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2710")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2720")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2810")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2820")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2920")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2010")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2020")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2030")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2032")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2200")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2300")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3000")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3001")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3005")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3006")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2310")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2320")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2330")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2520")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2530")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3010")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3020")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3030")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3040")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3240")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3160")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3170")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3180")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3100")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3210")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3220")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3230")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3310")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3320")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3330")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3340")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3350")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("4000")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6170")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6171")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6172")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4102")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4110")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4120")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4222")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4232")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4240")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("5000")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5302")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5320")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5604")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5606")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5622")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5621")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5642")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5650")
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5710")
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6000")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6010")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6012")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6500")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7011")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6300")
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6400")
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3001")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("7000")
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7010")
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7011")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7012")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7020")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("8000")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8100")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8110")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8004")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8001")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8002")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8003")
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8005")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("기본자료가져오기")
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8080")
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8081")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("타제품 기초자료 가져오기")
        Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9003")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9000")
        Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8003")
        Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8035")
        Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8037")
        Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8038")
        Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8039")
        Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9001")
        Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9002")
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9004")
        Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9005")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9006")
        Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("주문서")
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1100")
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2010")
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2020")
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2030")
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool164 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool165 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2310")
        Dim ButtonTool166 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2320")
        Dim ButtonTool167 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2330")
        Dim ButtonTool168 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool169 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2520")
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool170 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3001")
        Dim ButtonTool171 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3005")
        Dim ButtonTool172 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3010")
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool173 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3020")
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool174 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3030")
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool175 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3040")
        Dim ButtonTool176 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3050")
        Dim ButtonTool177 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3060")
        Dim ButtonTool178 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool179 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3210")
        Dim ButtonTool180 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3220")
        Dim ButtonTool181 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3230")
        Dim ButtonTool182 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3240")
        Dim ButtonTool183 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3310")
        Dim ButtonTool184 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3320")
        Dim ButtonTool185 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3330")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3100")
        Dim ButtonTool186 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3110")
        Dim ButtonTool187 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3115")
        Dim ButtonTool188 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3120")
        Dim ButtonTool189 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3130")
        Dim ButtonTool190 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3140")
        Dim ButtonTool191 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3150")
        Dim ButtonTool192 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3110")
        Dim ButtonTool193 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3120")
        Dim ButtonTool194 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3130")
        Dim ButtonTool195 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3140")
        Dim ButtonTool196 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3150")
        Dim ButtonTool197 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3160")
        Dim ButtonTool198 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3170")
        Dim ButtonTool199 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3180")
        Dim ButtonTool200 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool201 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4110")
        Dim ButtonTool202 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool203 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool204 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool205 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool206 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool207 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool208 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool209 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool210 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5200")
        Dim ButtonTool211 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool212 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool213 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5320")
        Dim ButtonTool214 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool215 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool216 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool217 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5710")
        Dim ButtonTool218 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool219 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool220 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6300")
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool221 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6400")
        Dim ButtonTool222 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6500")
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool223 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7010")
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool224 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7020")
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool225 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8120")
        Dim ButtonTool226 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8130")
        Dim ButtonTool227 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8001")
        Dim ButtonTool228 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8002")
        Dim ButtonTool229 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8003")
        Dim ButtonTool230 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8100")
        Dim ButtonTool231 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8110")
        Dim ButtonTool232 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9001")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("-", "")
        Dim ButtonTool233 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8034")
        Dim ButtonTool234 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8035")
        Dim ButtonTool235 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8036")
        Dim ButtonTool236 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7011")
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool237 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8037")
        Dim ButtonTool238 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8038")
        Dim ButtonTool239 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8039")
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool240 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8004")
        Dim ButtonTool241 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8040")
        Dim ButtonTool242 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9002")
        Dim ButtonTool243 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9003")
        Dim ButtonTool244 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9004")
        Dim ButtonTool245 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3115")
        Dim ButtonTool246 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool247 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9005")
        Dim ButtonTool248 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3006")
        Dim ButtonTool249 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8041")
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool250 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표입력")
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance119 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool251 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일결산")
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance121 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("10000")
        Dim ButtonTool252 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10001")
        Dim ButtonTool253 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10098")
        Dim ButtonTool254 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10099")
        Dim ButtonTool255 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10001")
        Dim Appearance122 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool256 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10099")
        Dim Appearance123 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool257 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim Appearance124 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance125 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool258 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim Appearance126 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance127 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool259 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄매입")
        Dim Appearance128 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance129 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool260 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄매출")
        Dim Appearance130 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance131 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool261 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄카드")
        Dim Appearance132 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance133 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool262 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품현재고")
        Dim Appearance134 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance135 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool263 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim Appearance136 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance137 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool264 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2910")
        Dim Appearance138 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool265 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2920")
        Dim Appearance139 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool266 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2930")
        Dim Appearance140 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool267 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2919")
        Dim Appearance141 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool268 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2929")
        Dim Appearance142 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool269 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2939")
        Dim Appearance143 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool270 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8042")
        Dim Appearance144 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool271 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8043")
        Dim Appearance145 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool272 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8044")
        Dim Appearance146 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool273 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7012")
        Dim Appearance147 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool274 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("10098")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("기본자료가져오기")
        Dim ButtonTool275 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8036")
        Dim ButtonTool276 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8037")
        Dim ButtonTool277 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8038")
        Dim ButtonTool278 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8040")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("타제품 기초자료 가져오기")
        Dim ButtonTool279 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8041")
        Dim ButtonTool280 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8042")
        Dim ButtonTool281 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8043")
        Dim ButtonTool282 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8044")
        Dim ButtonTool283 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool284 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9510")
        Dim ButtonTool285 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9520")
        Dim ButtonTool286 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9521")
        Dim ButtonTool287 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9530")
        Dim ButtonTool288 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9531")
        Dim ButtonTool289 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9590")
        Dim ButtonTool290 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("장돌뷰어설명")
        Dim Appearance148 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool291 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim Appearance149 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool292 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool293 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool294 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool295 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2810")
        Dim Appearance150 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool296 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감작업")
        Dim Appearance151 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance152 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool297 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8080")
        Dim Appearance153 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool298 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8081")
        Dim Appearance154 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool299 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2200")
        Dim Appearance155 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2199")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9500")
        Dim ButtonTool300 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9510")
        Dim ButtonTool301 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9520")
        Dim ButtonTool302 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9521")
        Dim ButtonTool303 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9530")
        Dim ButtonTool304 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9531")
        Dim ButtonTool305 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9590")
        Dim ButtonTool306 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool307 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8005")
        Dim ButtonTool308 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool309 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool310 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3340")
        Dim ButtonTool311 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3350")
        Dim ButtonTool312 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출실적")
        Dim Appearance156 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool313 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("월결산")
        Dim Appearance157 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance158 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool314 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6012")
        Dim Appearance159 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool315 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4230")
        Dim ButtonTool316 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4240")
        Dim ButtonTool317 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5640")
        Dim ButtonTool318 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5650")
        Dim ButtonTool319 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5621")
        Dim ButtonTool320 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2710")
        Dim Appearance160 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool321 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6010")
        Dim Appearance161 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool322 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4102")
        Dim Appearance162 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool323 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4222")
        Dim ButtonTool324 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2530")
        Dim Appearance163 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool325 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4232")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6800")
        Dim ButtonTool326 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6810")
        Dim ButtonTool327 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6815")
        Dim ButtonTool328 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6820")
        Dim ButtonTool329 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6825")
        Dim ButtonTool330 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6810")
        Dim ButtonTool331 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6820")
        Dim ButtonTool332 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6815")
        Dim ButtonTool333 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6825")
        Dim ButtonTool334 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5604")
        Dim ButtonTool335 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5606")
        Dim ButtonTool336 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5622")
        Dim ButtonTool337 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5642")
        Dim ButtonTool338 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5302")
        Dim Appearance164 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool339 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1110")
        Dim ButtonTool340 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1120")
        Dim ButtonTool341 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9006")
        Dim ButtonTool342 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2720")
        Dim Appearance165 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool343 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim Appearance166 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance167 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool344 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2820")
        Dim Appearance168 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool345 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2032")
        Dim ButtonTool346 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("오픈마켓입금")
        Dim Appearance169 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance170 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool347 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4120")
        Dim ButtonTool348 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2102")
        Dim Appearance171 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool349 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표입력2")
        Dim Appearance172 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool350 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6170")
        Dim ButtonTool351 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6171")
        Dim ButtonTool352 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6172")
        Appearance78.Image = resources.GetObject("Appearance78.Image")
        ButtonTool1.SharedProps.AppearancesLarge.Appearance = Appearance78
        Appearance79.Image = 4
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance79
        ButtonTool1.SharedProps.Caption = "환경설정"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "이 프로그램이 실행하는데 필요한 환경 및 업무규칙등을 설정합니다."
        Appearance80.Image = resources.GetObject("Appearance80.Image")
        ButtonTool2.SharedProps.AppearancesLarge.Appearance = Appearance80
        Appearance81.Image = 0
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance81
        ButtonTool2.SharedProps.Caption = "직원정보"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance82.Image = resources.GetObject("Appearance82.Image")
        ButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance82
        Appearance83.Image = 2
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance83
        ButtonTool3.SharedProps.Caption = "거래처정보"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance84.Image = resources.GetObject("Appearance84.Image")
        ButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance84
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = New Infragistics.Win.LinkedAppearance(38460172)
        ButtonTool4.SharedProps.Caption = "상품정보"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance85.Image = resources.GetObject("Appearance85.Image")
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance85
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = New Infragistics.Win.LinkedAppearance(38498938)
        ButtonTool5.SharedProps.Caption = "종료하기"
        ButtonTool5.SharedProps.ToolTipText = "만상을 종료합니다."
        PopupMenuTool1.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool1.SharedProps.Caption = "수.발주관리(&Q)"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool41, ButtonTool42, ButtonTool43})
        PopupMenuTool2.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool2.SharedProps.Caption = "거래입력(&S)"
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        ButtonTool51.InstanceProps.IsFirstInGroup = True
        ButtonTool55.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55})
        PopupMenuTool3.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool3.SharedProps.Caption = "일보/실적(&P)"
        PopupMenuTool4.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool4.SharedProps.Caption = "장부관리(&B)"
        ButtonTool59.InstanceProps.IsFirstInGroup = True
        ButtonTool65.InstanceProps.IsFirstInGroup = True
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        ButtonTool70.InstanceProps.IsFirstInGroup = True
        ButtonTool74.InstanceProps.IsFirstInGroup = True
        ButtonTool77.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, PopupMenuTool5, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81})
        PopupMenuTool6.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool6.SharedProps.Caption = "상품관리(&G)"
        ButtonTool84.InstanceProps.IsFirstInGroup = True
        ButtonTool87.InstanceProps.IsFirstInGroup = True
        ButtonTool91.InstanceProps.IsFirstInGroup = True
        ButtonTool95.InstanceProps.IsFirstInGroup = True
        ButtonTool98.InstanceProps.IsFirstInGroup = True
        ButtonTool99.InstanceProps.IsFirstInGroup = True
        ButtonTool101.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, ButtonTool102})
        PopupMenuTool7.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool7.SharedProps.Caption = "거래처관리(&C)"
        ButtonTool103.InstanceProps.IsFirstInGroup = True
        ButtonTool104.InstanceProps.IsFirstInGroup = True
        ButtonTool105.InstanceProps.IsFirstInGroup = True
        ButtonTool109.InstanceProps.IsFirstInGroup = True
        ButtonTool117.InstanceProps.IsFirstInGroup = True
        ButtonTool120.InstanceProps.IsFirstInGroup = True
        ButtonTool122.InstanceProps.IsFirstInGroup = True
        ButtonTool123.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118, ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123})
        PopupMenuTool8.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool8.SharedProps.Caption = "기초정보관리(&M)"
        ButtonTool128.InstanceProps.IsFirstInGroup = True
        ButtonTool134.InstanceProps.IsFirstInGroup = True
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134})
        PopupMenuTool9.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool9.SharedProps.Caption = "설정(&T)"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138})
        PopupMenuTool10.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool10.SharedProps.Caption = "데이터관리(&D)"
        ButtonTool141.InstanceProps.IsFirstInGroup = True
        ButtonTool142.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool146.InstanceProps.IsFirstInGroup = True
        PopupMenuTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool148.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool139, ButtonTool140, ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144, ButtonTool145, PopupMenuTool11, ButtonTool146, ButtonTool147, PopupMenuTool12, ButtonTool148})
        PopupMenuTool13.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool13.SharedProps.Caption = "Admin(&A)"
        ButtonTool150.InstanceProps.IsFirstInGroup = True
        ButtonTool154.InstanceProps.IsFirstInGroup = True
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool149, ButtonTool150, ButtonTool151, ButtonTool152, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ButtonTool157, ButtonTool158})
        ButtonTool159.SharedProps.Caption = "주문서"
        ButtonTool160.SharedProps.Caption = "견적서관리(1100)"
        Appearance86.Image = 1
        ButtonTool161.SharedProps.AppearancesLarge.Appearance = Appearance86
        Appearance87.Image = 9
        ButtonTool161.SharedProps.AppearancesSmall.Appearance = Appearance87
        ButtonTool161.SharedProps.Caption = "매입거래 일괄처리(2010)"
        Appearance88.Image = 2
        ButtonTool162.SharedProps.AppearancesLarge.Appearance = Appearance88
        Appearance89.Image = 10
        ButtonTool162.SharedProps.AppearancesSmall.Appearance = Appearance89
        ButtonTool162.SharedProps.Caption = "매출거래 일괄처리(2020)"
        Appearance90.Image = 3
        ButtonTool163.SharedProps.AppearancesLarge.Appearance = Appearance90
        Appearance91.Image = 11
        ButtonTool163.SharedProps.AppearancesSmall.Appearance = Appearance91
        ButtonTool163.SharedProps.Caption = "카드미수금 일괄입금(2030)"
        Appearance92.Image = 0
        ButtonTool164.SharedProps.AppearancesLarge.Appearance = Appearance92
        Appearance93.Image = 8
        ButtonTool164.SharedProps.AppearancesSmall.Appearance = Appearance93
        ButtonTool164.SharedProps.Caption = "거래 입력 및 조회(2100)"
        ButtonTool164.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool165.SharedProps.Caption = "거래 일보(2310)"
        ButtonTool166.SharedProps.Caption = "거래처 일보(2320)"
        ButtonTool167.SharedProps.Caption = "현금 일보(2330)"
        Appearance94.Image = 4
        ButtonTool168.SharedProps.AppearancesLarge.Appearance = Appearance94
        Appearance95.Image = 12
        ButtonTool168.SharedProps.AppearancesSmall.Appearance = Appearance95
        ButtonTool168.SharedProps.Caption = "일결산 보고서(2510)"
        ButtonTool168.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance96.Image = 4
        ButtonTool169.SharedProps.AppearancesLarge.Appearance = Appearance96
        Appearance97.Image = 12
        ButtonTool169.SharedProps.AppearancesSmall.Appearance = Appearance97
        ButtonTool169.SharedProps.Caption = "월결산 보고서(2520)"
        ButtonTool170.SharedProps.Caption = "계정별 기초잔액 등록(3001)"
        ButtonTool171.SharedProps.Caption = "일마감 일괄처리(3005)"
        Appearance98.Image = 5
        ButtonTool172.SharedProps.AppearancesLarge.Appearance = Appearance98
        Appearance99.Image = 13
        ButtonTool172.SharedProps.AppearancesSmall.Appearance = Appearance99
        ButtonTool172.SharedProps.Caption = "현금출납장(3010)"
        Appearance100.Image = 6
        ButtonTool173.SharedProps.AppearancesLarge.Appearance = Appearance100
        Appearance101.Image = 14
        ButtonTool173.SharedProps.AppearancesSmall.Appearance = Appearance101
        ButtonTool173.SharedProps.Caption = "은행계좌 잔액(3020)"
        Appearance102.Image = 6
        ButtonTool174.SharedProps.AppearancesLarge.Appearance = Appearance102
        Appearance103.Image = 11
        ButtonTool174.SharedProps.AppearancesSmall.Appearance = Appearance103
        ButtonTool174.SharedProps.Caption = "신용카드 잔액(3030)"
        ButtonTool175.SharedProps.Caption = "어음기입장(3040)"
        ButtonTool176.SharedProps.Caption = "매입장(3050)"
        ButtonTool177.SharedProps.Caption = "매출장(3060)"
        ButtonTool178.SharedProps.Caption = "계정별 원장(3070)"
        ButtonTool179.SharedProps.Caption = "일계표(3210)"
        ButtonTool180.SharedProps.Caption = "월계표(3220)"
        ButtonTool181.SharedProps.Caption = "합계잔액시산표(3230)"
        ButtonTool182.SharedProps.Caption = "분개장(3240)"
        ButtonTool183.SharedProps.Caption = "대차대조표(3310)"
        ButtonTool184.SharedProps.Caption = "손익계산서(3320)"
        ButtonTool185.SharedProps.Caption = "이익잉여분처분/결손금처리계산서(3330)"
        PopupMenuTool14.SharedProps.Caption = "기타 보조부(3100)"
        ButtonTool190.InstanceProps.IsFirstInGroup = True
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool186, ButtonTool187, ButtonTool188, ButtonTool189, ButtonTool190, ButtonTool191})
        ButtonTool192.SharedProps.Caption = "유형자산대장(3110)"
        ButtonTool193.SharedProps.Caption = "투자자산대장(3120)"
        ButtonTool194.SharedProps.Caption = "재고자산대장(3130)"
        ButtonTool195.SharedProps.Caption = "지급어음만기일대장(3140)"
        ButtonTool196.SharedProps.Caption = "받을어음만기일대장(3150)"
        ButtonTool197.SharedProps.Caption = "차입금대장(3160)"
        ButtonTool198.SharedProps.Caption = "대여금대장(3170)"
        ButtonTool199.SharedProps.Caption = "소모품비대장(3180)"
        Appearance104.Image = 7
        ButtonTool200.SharedProps.AppearancesLarge.Appearance = Appearance104
        Appearance105.Image = 15
        ButtonTool200.SharedProps.AppearancesSmall.Appearance = Appearance105
        ButtonTool200.SharedProps.Caption = "상품 재고장(4100)"
        ButtonTool201.SharedProps.Caption = "상품별 재고 수불부(4110)"
        ButtonTool202.SharedProps.Caption = "상품별 입출고 집계표(4200)"
        ButtonTool203.SharedProps.Caption = "상품별 입출고 내역(4210)"
        ButtonTool204.SharedProps.Caption = "상품별 A/S 집계표(4300)"
        ButtonTool205.SharedProps.Caption = "데모용 위탁상품 집계표(4310)"
        ButtonTool206.SharedProps.Caption = "판매용 위탁상품 집계표(4320)"
        ButtonTool207.SharedProps.Caption = "데모용 수탁상품 재고장(4330)"
        ButtonTool208.SharedProps.Caption = "판매용 수탁상품 재고장(4340)"
        Appearance106.Image = 2
        ButtonTool209.SharedProps.AppearancesSmall.Appearance = Appearance106
        ButtonTool209.SharedProps.Caption = "거래처정보 관리(5100)"
        ButtonTool210.SharedProps.Caption = "세금계산서 발행 대장(5200)"
        Appearance107.Image = 8
        ButtonTool211.SharedProps.AppearancesLarge.Appearance = Appearance107
        Appearance108.Image = 16
        ButtonTool211.SharedProps.AppearancesSmall.Appearance = Appearance108
        ButtonTool211.SharedProps.Caption = "거래처 외상잔액(5300)"
        ButtonTool212.SharedProps.Caption = "거래처 원장(5310)"
        ButtonTool213.SharedProps.Caption = "계정별 거래처 원장(5320)"
        ButtonTool214.SharedProps.Caption = "거래처별 매입매출 집계표(5600)"
        ButtonTool215.SharedProps.Caption = "거래처별 매입매출 내역(5610)"
        ButtonTool216.SharedProps.Caption = "거래처별 상품별 집계표(5700)"
        ButtonTool217.SharedProps.Caption = "거래처별 상품별 거래내역(5710)"
        Appearance109.Image = 15
        ButtonTool218.SharedProps.AppearancesSmall.Appearance = Appearance109
        ButtonTool218.SharedProps.Caption = "상품정보 관리(6100)"
        Appearance110.Image = resources.GetObject("Appearance110.Image")
        ButtonTool219.SharedProps.AppearancesSmall.Appearance = Appearance110
        ButtonTool219.SharedProps.Caption = "은행계좌 관리(6200)"
        Appearance111.Image = resources.GetObject("Appearance111.Image")
        ButtonTool220.SharedProps.AppearancesSmall.Appearance = Appearance111
        ButtonTool220.SharedProps.Caption = "신용카드 관리(6300)"
        ButtonTool221.SharedProps.Caption = "계정과목 관리(6400)"
        Appearance112.Image = resources.GetObject("Appearance112.Image")
        ButtonTool222.SharedProps.AppearancesSmall.Appearance = Appearance112
        ButtonTool222.SharedProps.Caption = "직원정보 관리(6500)"
        Appearance113.Image = resources.GetObject("Appearance113.Image")
        ButtonTool223.SharedProps.AppearancesSmall.Appearance = Appearance113
        ButtonTool223.SharedProps.Caption = "환경 설정(7010)"
        Appearance114.Image = resources.GetObject("Appearance114.Image")
        ButtonTool224.SharedProps.AppearancesSmall.Appearance = Appearance114
        ButtonTool224.SharedProps.Caption = "프린터 설정(7020)"
        ButtonTool225.SharedProps.Caption = "장부 분리작업(8120)"
        ButtonTool226.SharedProps.Caption = "분리된 장부 연결작업(8130)"
        ButtonTool227.SharedProps.Caption = "전체자료 초기화(8001)"
        ButtonTool228.SharedProps.Caption = "거래내역 초기화(8002)"
        ButtonTool229.SharedProps.Caption = "기초잔액 초기화(8003)"
        ButtonTool230.SharedProps.Caption = "자료 백업(8100)"
        ButtonTool231.SharedProps.Caption = "자료 복원(8110)"
        ButtonTool232.SharedProps.Caption = "Test(9001)"
        StateButtonTool1.SharedProps.Caption = "-"
        ButtonTool233.SharedProps.Caption = "기본제공 상품정보 가져오기(8034)"
        ButtonTool234.SharedProps.Caption = "기본자료(거래처마스터) 가져오기(8035)"
        ButtonTool235.SharedProps.Caption = "화면정보 복구(8036)"
        Appearance115.Image = resources.GetObject("Appearance115.Image")
        ButtonTool236.SharedProps.AppearancesSmall.Appearance = Appearance115
        ButtonTool236.SharedProps.Caption = "사용권한 설정(7011)"
        ButtonTool237.SharedProps.Caption = "계정과목 복구(8037)"
        ButtonTool238.SharedProps.Caption = "기타(8038)"
        Appearance116.Image = resources.GetObject("Appearance116.Image")
        ButtonTool239.SharedProps.AppearancesSmall.Appearance = Appearance116
        ButtonTool239.SharedProps.Caption = "관리자 보안설정(8039)"
        ButtonTool240.SharedProps.Caption = "차기이월(8004)"
        ButtonTool241.SharedProps.Caption = "회사환경변수 복구(8040)"
        ButtonTool242.SharedProps.Caption = "전표중복검사(9002)"
        ButtonTool243.SharedProps.Caption = "쿼리실행(9003)"
        ButtonTool244.SharedProps.Caption = "테이블생성(9004)"
        ButtonTool245.SharedProps.Caption = "무형자산대장(3115)"
        ButtonTool246.SharedProps.Caption = "세금계산서 발행 내역(5210)"
        ButtonTool247.SharedProps.Caption = "인쇄시험(9005)"
        ButtonTool248.SharedProps.Caption = "월마감 작업(3006)"
        Appearance117.Image = resources.GetObject("Appearance117.Image")
        ButtonTool249.SharedProps.AppearancesSmall.Appearance = Appearance117
        ButtonTool249.SharedProps.Caption = "장돌뱅이 자료 가져오기(8041)"
        Appearance118.Image = resources.GetObject("Appearance118.Image")
        ButtonTool250.SharedProps.AppearancesLarge.Appearance = Appearance118
        Appearance119.Image = resources.GetObject("Appearance119.Image")
        ButtonTool250.SharedProps.AppearancesSmall.Appearance = Appearance119
        ButtonTool250.SharedProps.Caption = "거래입력"
        ButtonTool250.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F2
        ButtonTool250.SharedProps.ToolTipText = "전표입력 및 조회 작업입니다."
        Appearance120.Image = resources.GetObject("Appearance120.Image")
        ButtonTool251.SharedProps.AppearancesLarge.Appearance = Appearance120
        Appearance121.Image = resources.GetObject("Appearance121.Image")
        ButtonTool251.SharedProps.AppearancesSmall.Appearance = Appearance121
        ButtonTool251.SharedProps.Caption = "일결산"
        ButtonTool251.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        ButtonTool251.SharedProps.ToolTipText = "일일 결산실적을 조회합니다."
        PopupMenuTool15.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool15.SharedProps.Caption = "도움말(&H)"
        ButtonTool253.InstanceProps.IsFirstInGroup = True
        ButtonTool254.InstanceProps.IsFirstInGroup = True
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool252, ButtonTool253, ButtonTool254})
        Appearance122.Image = resources.GetObject("Appearance122.Image")
        ButtonTool255.SharedProps.AppearancesSmall.Appearance = Appearance122
        ButtonTool255.SharedProps.Caption = "도움말"
        Appearance123.Image = resources.GetObject("Appearance123.Image")
        ButtonTool256.SharedProps.AppearancesSmall.Appearance = Appearance123
        ButtonTool256.SharedProps.Caption = "만상 정보"
        Appearance124.Image = resources.GetObject("Appearance124.Image")
        ButtonTool257.SharedProps.AppearancesLarge.Appearance = Appearance124
        Appearance125.Image = resources.GetObject("Appearance125.Image")
        ButtonTool257.SharedProps.AppearancesSmall.Appearance = Appearance125
        ButtonTool257.SharedProps.Caption = "현금출납장"
        ButtonTool257.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        ButtonTool257.SharedProps.ToolTipText = "현금출납장을 조회합니다."
        Appearance126.Image = resources.GetObject("Appearance126.Image")
        ButtonTool258.SharedProps.AppearancesLarge.Appearance = Appearance126
        Appearance127.Image = resources.GetObject("Appearance127.Image")
        ButtonTool258.SharedProps.AppearancesSmall.Appearance = Appearance127
        ButtonTool258.SharedProps.Caption = "계좌잔액"
        ButtonTool258.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool258.SharedProps.ToolTipText = "은행계좌의 잔액을 조회합니다."
        Appearance128.Image = resources.GetObject("Appearance128.Image")
        ButtonTool259.SharedProps.AppearancesLarge.Appearance = Appearance128
        Appearance129.Image = resources.GetObject("Appearance129.Image")
        ButtonTool259.SharedProps.AppearancesSmall.Appearance = Appearance129
        ButtonTool259.SharedProps.Caption = "일괄매입"
        ButtonTool259.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F3
        ButtonTool259.SharedProps.ToolTipText = "매입자료를 일괄처리합니다."
        Appearance130.Image = resources.GetObject("Appearance130.Image")
        ButtonTool260.SharedProps.AppearancesLarge.Appearance = Appearance130
        Appearance131.Image = resources.GetObject("Appearance131.Image")
        ButtonTool260.SharedProps.AppearancesSmall.Appearance = Appearance131
        ButtonTool260.SharedProps.Caption = "일괄매출"
        ButtonTool260.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool260.SharedProps.ToolTipText = "매출자료를 일괄처리합니다."
        Appearance132.Image = resources.GetObject("Appearance132.Image")
        ButtonTool261.SharedProps.AppearancesLarge.Appearance = Appearance132
        Appearance133.Image = resources.GetObject("Appearance133.Image")
        ButtonTool261.SharedProps.AppearancesSmall.Appearance = Appearance133
        ButtonTool261.SharedProps.Caption = "카드입금"
        ButtonTool261.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool261.SharedProps.ToolTipText = "카드대금 일괄입금 작업입니다."
        Appearance134.Image = resources.GetObject("Appearance134.Image")
        ButtonTool262.SharedProps.AppearancesLarge.Appearance = Appearance134
        Appearance135.Image = resources.GetObject("Appearance135.Image")
        ButtonTool262.SharedProps.AppearancesSmall.Appearance = Appearance135
        ButtonTool262.SharedProps.Caption = "상품현재고"
        ButtonTool262.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool262.SharedProps.ToolTipText = "상품의 현재고 수량을 조회합니다."
        Appearance136.Image = resources.GetObject("Appearance136.Image")
        ButtonTool263.SharedProps.AppearancesLarge.Appearance = Appearance136
        Appearance137.Image = resources.GetObject("Appearance137.Image")
        ButtonTool263.SharedProps.AppearancesSmall.Appearance = Appearance137
        ButtonTool263.SharedProps.Caption = "외상잔액"
        ButtonTool263.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool263.SharedProps.ToolTipText = "거래처의 현 외상잔액을 조회합니다."
        Appearance138.Image = 10
        ButtonTool264.SharedProps.AppearancesSmall.Appearance = Appearance138
        ButtonTool264.SharedProps.Caption = "G마켓 매출관리(2910)"
        Appearance139.Image = 10
        ButtonTool265.SharedProps.AppearancesSmall.Appearance = Appearance139
        ButtonTool265.SharedProps.Caption = "다나와 매출관리(2920)"
        Appearance140.Image = 10
        ButtonTool266.SharedProps.AppearancesSmall.Appearance = Appearance140
        ButtonTool266.SharedProps.Caption = "에누리 매출관리(2930)"
        Appearance141.Image = resources.GetObject("Appearance141.Image")
        ButtonTool267.SharedProps.AppearancesSmall.Appearance = Appearance141
        ButtonTool267.SharedProps.Caption = "G마켓 활성화(2919)"
        Appearance142.Image = resources.GetObject("Appearance142.Image")
        ButtonTool268.SharedProps.AppearancesSmall.Appearance = Appearance142
        ButtonTool268.SharedProps.Caption = "다나와 활성화(2929)"
        Appearance143.Image = resources.GetObject("Appearance143.Image")
        ButtonTool269.SharedProps.AppearancesSmall.Appearance = Appearance143
        ButtonTool269.SharedProps.Caption = "에누리 활성화(2939)"
        Appearance144.Image = resources.GetObject("Appearance144.Image")
        ButtonTool270.SharedProps.AppearancesSmall.Appearance = Appearance144
        ButtonTool270.SharedProps.Caption = "경영박사 자료 가져오기(8042)"
        Appearance145.Image = resources.GetObject("Appearance145.Image")
        ButtonTool271.SharedProps.AppearancesSmall.Appearance = Appearance145
        ButtonTool271.SharedProps.Caption = "이지판매재고 자료 가져오기(8043)"
        Appearance146.Image = resources.GetObject("Appearance146.Image")
        ButtonTool272.SharedProps.AppearancesSmall.Appearance = Appearance146
        ButtonTool272.SharedProps.Caption = "자린고비 자료 가져오기(8044)"
        Appearance147.Image = resources.GetObject("Appearance147.Image")
        ButtonTool273.SharedProps.AppearancesSmall.Appearance = Appearance147
        ButtonTool273.SharedProps.Caption = "로컬 MSDE 관리(7012)"
        ButtonTool274.SharedProps.Caption = "만상 웹사이트로 가기"
        ButtonTool274.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool16.SharedProps.Caption = "기본자료 복구"
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool275, ButtonTool276, ButtonTool277, ButtonTool278})
        PopupMenuTool17.SharedProps.Caption = "타제품 기초자료 가져오기"
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool279, ButtonTool280, ButtonTool281, ButtonTool282})
        ButtonTool283.SharedProps.Caption = "상품별 매출손익 집계표(4220)"
        ButtonTool284.SharedProps.Caption = "전표 조회(9510)"
        ButtonTool285.SharedProps.Caption = "거래처 외상잔액(9520)"
        ButtonTool286.SharedProps.Caption = "거래처원장(9521)"
        ButtonTool287.SharedProps.Caption = "상품재고장(9530)"
        ButtonTool288.SharedProps.Caption = "상품 재고수불부(9531)"
        ButtonTool289.SharedProps.Caption = "장돌 환경설정(9590)"
        Appearance148.ForeColor = System.Drawing.Color.Red
        ButtonTool290.SharedProps.AppearancesSmall.Appearance = Appearance148
        ButtonTool290.SharedProps.Caption = "장돌뷰어를 표시되지 않게 하려면 [환경설정]의 개인환경에서 [장돌뷰어_사용여부]를 False로 지정하면됩니다."
        Appearance149.Image = resources.GetObject("Appearance149.Image")
        ButtonTool291.SharedProps.AppearancesSmall.Appearance = Appearance149
        ButtonTool291.SharedProps.Caption = "조립품목 관리(6160)"
        ButtonTool292.SharedProps.Caption = "영업사원별 거래처 외상잔액(5330)"
        ButtonTool293.SharedProps.Caption = "영업사원별 매입매출 집계표(5620)"
        ButtonTool294.SharedProps.Caption = "영업사원별 매출손익 집계표(5630)"
        ButtonTool294.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance150.Image = 10
        ButtonTool295.SharedProps.AppearancesSmall.Appearance = Appearance150
        ButtonTool295.SharedProps.Caption = "디어몰 매출관리(2810)"
        Appearance151.Image = resources.GetObject("Appearance151.Image")
        ButtonTool296.SharedProps.AppearancesLarge.Appearance = Appearance151
        Appearance152.Image = resources.GetObject("Appearance152.Image")
        ButtonTool296.SharedProps.AppearancesSmall.Appearance = Appearance152
        ButtonTool296.SharedProps.Caption = "일마감 작업"
        ButtonTool296.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool296.SharedProps.ToolTipText = "입력된 전표를 집계하여 일계 및 누계를 재계산합니다. 당일의 모든 전표가 입력된 후에 실행합니다."
        Appearance153.Image = 15
        ButtonTool297.SharedProps.AppearancesSmall.Appearance = Appearance153
        ButtonTool297.SharedProps.Caption = "상품정보 엑셀파일 가져오기(8080)"
        Appearance154.Image = 2
        ButtonTool298.SharedProps.AppearancesSmall.Appearance = Appearance154
        ButtonTool298.SharedProps.Caption = "거래처정보 엑셀파일 가져오기(8081)"
        Appearance155.Image = resources.GetObject("Appearance155.Image")
        ButtonTool299.SharedProps.AppearancesSmall.Appearance = Appearance155
        ButtonTool299.SharedProps.Caption = "A/S 관리대장(2200)"
        PopupMenuTool18.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool18.SharedProps.Caption = "A/S관리(&A)"
        PopupMenuTool19.DropDownArrowStyle = Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.None
        PopupMenuTool19.SharedProps.Caption = "장돌뷰어(&J)"
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool300, ButtonTool301, ButtonTool302, ButtonTool303, ButtonTool304, ButtonTool305})
        ButtonTool306.SharedProps.Caption = "거래처별 상품별 A/S 집계표(5800)"
        ButtonTool307.SharedProps.Caption = "지난자료 삭제(8005)"
        ButtonTool308.SharedProps.Caption = "거래처별 매출손익 집계표(5602)"
        ButtonTool309.SharedProps.Caption = "거래처별 위수탁상품 집계표(5720)"
        ButtonTool310.SharedProps.Caption = "현금흐름표(3340)"
        ButtonTool311.SharedProps.Caption = "자본변동표(3350)"
        Appearance156.Image = 5
        ButtonTool312.SharedProps.AppearancesLarge.Appearance = Appearance156
        ButtonTool312.SharedProps.Caption = "매출실적"
        Appearance157.Image = 4
        ButtonTool313.SharedProps.AppearancesLarge.Appearance = Appearance157
        Appearance158.Image = 12
        ButtonTool313.SharedProps.AppearancesSmall.Appearance = Appearance158
        ButtonTool313.SharedProps.Caption = "월결산"
        ButtonTool313.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Appearance159.Image = resources.GetObject("Appearance159.Image")
        ButtonTool314.SharedProps.AppearancesSmall.Appearance = Appearance159
        ButtonTool314.SharedProps.Caption = "창고정보 관리(6012)"
        ButtonTool315.SharedProps.Caption = "상품별 월별 집계표(4230)"
        ButtonTool316.SharedProps.Caption = "상품별 월별 매출손익 집계표(4240)"
        ButtonTool317.SharedProps.Caption = "거래처별 월별 집계표(5640)"
        ButtonTool318.SharedProps.Caption = "거래처별 월별 매출손익 집계표(5650)"
        ButtonTool319.SharedProps.Caption = "영업사원별 거래내역(5621)"
        Appearance160.Image = 10
        ButtonTool320.SharedProps.AppearancesSmall.Appearance = Appearance160
        ButtonTool320.SharedProps.Caption = "허브메카 정산관리(2710)"
        Appearance161.Image = resources.GetObject("Appearance161.Image")
        ButtonTool321.SharedProps.AppearancesSmall.Appearance = Appearance161
        ButtonTool321.SharedProps.Caption = "사업장정보 관리(6010)"
        Appearance162.Image = 15
        ButtonTool322.SharedProps.AppearancesSmall.Appearance = Appearance162
        ButtonTool322.SharedProps.Caption = "상품 재고장(통합)(4102)"
        ButtonTool323.SharedProps.Caption = "상품별 매출손익 집계표(통합)(4222)"
        Appearance163.Image = 12
        ButtonTool324.SharedProps.AppearancesSmall.Appearance = Appearance163
        ButtonTool324.SharedProps.Caption = "결산 보고서(통합)(2530)"
        ButtonTool325.SharedProps.Caption = "상품별 월별 집계표(통합)(4232)"
        PopupMenuTool20.SharedProps.Caption = "자료통계"
        PopupMenuTool20.SharedProps.Enabled = False
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool326, ButtonTool327, ButtonTool328, ButtonTool329})
        ButtonTool330.SharedProps.Caption = "월별 매입.매출 집계표(6810)"
        ButtonTool331.SharedProps.Caption = "영업사원별 월별 매입.매출 집계표(6820)"
        ButtonTool332.SharedProps.Caption = "월별 매출손익 집계표(6815)"
        ButtonTool333.SharedProps.Caption = "영업사원별 월별 매출손익 집계표(6825)"
        ButtonTool334.SharedProps.Caption = "거래처별 매입매출 집계표(통합)(5604)"
        ButtonTool335.SharedProps.Caption = "거래처별 매출손익 집계표(통합)(5606)"
        ButtonTool336.SharedProps.Caption = "영업사원별 매입매출 집계표(통합)(5622)"
        ButtonTool337.SharedProps.Caption = "거래처별 월별 집계표(통합)(5642)"
        Appearance164.Image = 16
        ButtonTool338.SharedProps.AppearancesSmall.Appearance = Appearance164
        ButtonTool338.SharedProps.Caption = "거래처 외상잔액(통합)(5302)"
        ButtonTool339.SharedProps.Caption = "수주관리(1110)"
        ButtonTool340.SharedProps.Caption = "발주관리(1120)"
        ButtonTool341.SharedProps.Caption = "상품코드정리(9006)"
        Appearance165.Image = 10
        ButtonTool342.SharedProps.AppearancesSmall.Appearance = Appearance165
        ButtonTool342.SharedProps.Caption = "오픈마켓 매출관리(2720)"
        Appearance166.Image = 5
        ButtonTool343.SharedProps.AppearancesLarge.Appearance = Appearance166
        Appearance167.Image = 11
        ButtonTool343.SharedProps.AppearancesSmall.Appearance = Appearance167
        ButtonTool343.SharedProps.Caption = "카드잔액"
        Appearance168.Image = 8
        ButtonTool344.SharedProps.AppearancesSmall.Appearance = Appearance168
        ButtonTool344.SharedProps.Caption = "샵킬러 매입/매출관리(2820)"
        ButtonTool345.SharedProps.Caption = "오픈마켓 일괄입금(2032)"
        Appearance169.Image = 3
        ButtonTool346.SharedProps.AppearancesLarge.Appearance = Appearance169
        Appearance170.Image = 11
        ButtonTool346.SharedProps.AppearancesSmall.Appearance = Appearance170
        ButtonTool346.SharedProps.Caption = "오픈마켓입금"
        ButtonTool347.SharedProps.Caption = "상품 재고 비교(4120)"
        Appearance171.Image = 15
        ButtonTool348.SharedProps.AppearancesSmall.Appearance = Appearance171
        ButtonTool348.SharedProps.Caption = "거래 입력 및 조회(상품관련 거래)(2102)"
        ButtonTool348.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance172.Image = 7
        ButtonTool349.SharedProps.AppearancesLarge.Appearance = Appearance172
        ButtonTool349.SharedProps.Caption = "거래입력(상품)"
        ButtonTool350.SharedProps.Caption = "상품 가격등급 관리(6170)"
        ButtonTool351.SharedProps.Caption = "상품분류별 가격등급 관리(6171)"
        ButtonTool352.SharedProps.Caption = "상품별 가격등급 관리(6172)"
        Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, PopupMenuTool10, PopupMenuTool13, ButtonTool159, ButtonTool160, ButtonTool161, ButtonTool162, ButtonTool163, ButtonTool164, ButtonTool165, ButtonTool166, ButtonTool167, ButtonTool168, ButtonTool169, ButtonTool170, ButtonTool171, ButtonTool172, ButtonTool173, ButtonTool174, ButtonTool175, ButtonTool176, ButtonTool177, ButtonTool178, ButtonTool179, ButtonTool180, ButtonTool181, ButtonTool182, ButtonTool183, ButtonTool184, ButtonTool185, PopupMenuTool14, ButtonTool192, ButtonTool193, ButtonTool194, ButtonTool195, ButtonTool196, ButtonTool197, ButtonTool198, ButtonTool199, ButtonTool200, ButtonTool201, ButtonTool202, ButtonTool203, ButtonTool204, ButtonTool205, ButtonTool206, ButtonTool207, ButtonTool208, ButtonTool209, ButtonTool210, ButtonTool211, ButtonTool212, ButtonTool213, ButtonTool214, ButtonTool215, ButtonTool216, ButtonTool217, ButtonTool218, ButtonTool219, ButtonTool220, ButtonTool221, ButtonTool222, ButtonTool223, ButtonTool224, ButtonTool225, ButtonTool226, ButtonTool227, ButtonTool228, ButtonTool229, ButtonTool230, ButtonTool231, ButtonTool232, StateButtonTool1, ButtonTool233, ButtonTool234, ButtonTool235, ButtonTool236, ButtonTool237, ButtonTool238, ButtonTool239, ButtonTool240, ButtonTool241, ButtonTool242, ButtonTool243, ButtonTool244, ButtonTool245, ButtonTool246, ButtonTool247, ButtonTool248, ButtonTool249, ButtonTool250, ButtonTool251, PopupMenuTool15, ButtonTool255, ButtonTool256, ButtonTool257, ButtonTool258, ButtonTool259, ButtonTool260, ButtonTool261, ButtonTool262, ButtonTool263, ButtonTool264, ButtonTool265, ButtonTool266, ButtonTool267, ButtonTool268, ButtonTool269, ButtonTool270, ButtonTool271, ButtonTool272, ButtonTool273, ButtonTool274, PopupMenuTool16, PopupMenuTool17, ButtonTool283, ButtonTool284, ButtonTool285, ButtonTool286, ButtonTool287, ButtonTool288, ButtonTool289, ButtonTool290, ButtonTool291, ButtonTool292, ButtonTool293, ButtonTool294, ButtonTool295, ButtonTool296, ButtonTool297, ButtonTool298, ButtonTool299, PopupMenuTool18, PopupMenuTool19, ButtonTool306, ButtonTool307, ButtonTool308, ButtonTool309, ButtonTool310, ButtonTool311, ButtonTool312, ButtonTool313, ButtonTool314, ButtonTool315, ButtonTool316, ButtonTool317, ButtonTool318, ButtonTool319, ButtonTool320, ButtonTool321, ButtonTool322, ButtonTool323, ButtonTool324, ButtonTool325, PopupMenuTool20, ButtonTool330, ButtonTool331, ButtonTool332, ButtonTool333, ButtonTool334, ButtonTool335, ButtonTool336, ButtonTool337, ButtonTool338, ButtonTool339, ButtonTool340, ButtonTool341, ButtonTool342, ButtonTool343, ButtonTool344, ButtonTool345, ButtonTool346, ButtonTool347, ButtonTool348, ButtonTool349, ButtonTool350, ButtonTool351, ButtonTool352})
        Me.ToolbarManager.UseLargeImagesOnToolbar = True
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 644)
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1092, 0)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 83)
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 561)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1092, 83)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 561)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
        '
        'timer_작업상태갱신
        '
        Me.timer_작업상태갱신.Enabled = True
        Me.timer_작업상태갱신.Interval = 300000
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1092, 666)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = Me.ScreenId
        Me.tp사내게시판.ResumeLayout(False)
        Me.pnl사내게시판_제목.ResumeLayout(False)
        CType(Me.cb사내게시판_자료종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread사내게시판, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread사내게시판_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl사내게시판_검색조건.ResumeLayout(False)
        CType(Me.scb사내게시판_자료종류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUpdateInfo.ResumeLayout(False)
        Me.tp작업설정.ResumeLayout(False)
        Me.pnl라이센스안내.ResumeLayout(False)
        Me.pnl업데이트알림.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.edDB서버, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ed수량소수점, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed단가소수점, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed금액소수점, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed계산서소수점, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.ed세금계산서프린터명, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed세금계산서기본품명, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.ed거래명세서프린터명, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed거래명세서출력양식종류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.ed일반보고서프린터명, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed일반보고서글꼴이름, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed일반보고서글꼴크기, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed엑셀파일저장위치, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp작업통계.ResumeLayout(False)
        CType(Me.spread작업통계, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread작업통계_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp당일시재.ResumeLayout(False)
        CType(Me.spread시재, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread시재_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp작업상태.ResumeLayout(False)
        CType(Me.spread작업상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread작업상태_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl작업상태_검색조건.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.spread작업로그, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread작업로그_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl작업로그_검색조건.ResumeLayout(False)
        Me.tp인증키.ResumeLayout(False)
        CType(Me.ed인증키, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDebug.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabs.ResumeLayout(False)
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
