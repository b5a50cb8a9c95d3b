Partial Class PurchaseSalesVoucherForm2
	Inherits System.Windows.Forms.Form

	Friend WithEvents llb대체계정 As System.Windows.Forms.LinkLabel
	Friend WithEvents lb영업담당자 As System.Windows.Forms.Label
	Friend WithEvents lb적요 As System.Windows.Forms.Label
	Friend WithEvents lb비고 As System.Windows.Forms.Label
	Friend WithEvents lb전달사항 As System.Windows.Forms.Label
	Friend WithEvents lb운반비 As System.Windows.Forms.Label
	Friend WithEvents grp운반비 As System.Windows.Forms.GroupBox
	Friend WithEvents cb운반비부담 As System.Windows.Forms.ComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lb은행명 As System.Windows.Forms.Label
	Friend WithEvents lb카드은행명 As System.Windows.Forms.Label
	Friend WithEvents lb공급가액 As System.Windows.Forms.Label
	Friend WithEvents lb세액 As System.Windows.Forms.Label
	Friend WithEvents lb합계금액 As System.Windows.Forms.Label
	Friend WithEvents pnl고급 As System.Windows.Forms.Panel
	Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
	Friend WithEvents lb창고번호 As System.Windows.Forms.Label
	Friend WithEvents cb창고번호 As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents cb창고번호2 As System.Windows.Forms.ComboBox
	Friend WithEvents lb창고번호2 As System.Windows.Forms.Label
	Friend WithEvents chk바코드사용 As System.Windows.Forms.CheckBox
	Friend WithEvents chk단가열에서다음행으로이동 As System.Windows.Forms.CheckBox
	Friend WithEvents lb재고이동안내 As System.Windows.Forms.Label
	Friend WithEvents pm전표속성 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents chk저장후명세서출력 As System.Windows.Forms.CheckBox
	Friend WithEvents lb카드수수료 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents chk이전단가 As System.Windows.Forms.CheckBox
	Friend WithEvents chk미처리 As System.Windows.Forms.CheckBox
End Class
