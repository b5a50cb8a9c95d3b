' Declares eight form check boxes as Friend WithEvents fields, so code in the same assembly can
' read them and Handles clauses can bind their events.
Partial Public Class ItemSearchForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The next five check boxes share the chk검색항목_ prefix; the last three do not.
	''' </summary>
	Friend WithEvents chk검색항목_제조사 As System.Windows.Forms.CheckBox


	Friend WithEvents chk검색항목_모델명 As System.Windows.Forms.CheckBox


	Friend WithEvents chk검색항목_품명 As System.Windows.Forms.CheckBox


	Friend WithEvents chk검색항목_규격 As System.Windows.Forms.CheckBox


	Friend WithEvents chk검색항목_품번 As System.Windows.Forms.CheckBox


	Friend WithEvents chk고급 As System.Windows.Forms.CheckBox


	Friend WithEvents chk사업장입고 As System.Windows.Forms.CheckBox


	Friend WithEvents chk사업장출고 As System.Windows.Forms.CheckBox

End Class
