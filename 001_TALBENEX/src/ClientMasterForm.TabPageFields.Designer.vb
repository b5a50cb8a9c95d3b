Partial Class ClientMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tp사업자정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cb고객담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ed여신한도수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents ed여신한도수정자 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents chk계산서발행여부 As System.Windows.Forms.CheckBox
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents scb영업담당 As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents cb운반비부담자 As System.Windows.Forms.ComboBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents scb운반비부담자 As System.Windows.Forms.ComboBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents cb가격등급 As System.Windows.Forms.ComboBox
    Friend WithEvents ed결제일자 As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents ed약정결제일 As System.Windows.Forms.TextBox
    Friend WithEvents chk미수금포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk이메일전송여부 As System.Windows.Forms.CheckBox

End Class
