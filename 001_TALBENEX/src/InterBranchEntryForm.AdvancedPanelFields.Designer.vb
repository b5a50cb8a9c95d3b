Partial Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lb비고 As System.Windows.Forms.Label
    Friend WithEvents lb전달사항 As System.Windows.Forms.Label
    Friend WithEvents lb운반비 As System.Windows.Forms.Label
    Friend WithEvents grp운반비 As System.Windows.Forms.GroupBox
    Friend WithEvents cb운반비부담 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb공급가액 As System.Windows.Forms.Label
    Friend WithEvents lb세액 As System.Windows.Forms.Label
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents lb합계금액 As System.Windows.Forms.Label
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents lb창고번호 As System.Windows.Forms.Label
    Friend WithEvents cb창고번호 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb창고번호2 As System.Windows.Forms.ComboBox
    Friend WithEvents lb창고번호2 As System.Windows.Forms.Label
    Friend WithEvents chk바코드사용 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단가열에서다음행으로이동 As System.Windows.Forms.CheckBox
    Friend WithEvents lbArrow As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
