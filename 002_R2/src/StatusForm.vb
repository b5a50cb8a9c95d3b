''' <summary>
''' Titles the status window as screen ID, a dash, then the given title.
''' </summary>
Public Class StatusForm
	
	Public Const SCR_ID As String = "0097-작업상태"
	
	Public Sub set제목(ByVal str제목 As String)
		Me.Text = cls공통.getScrId(SCR_ID) & "-" & str제목
	End Sub
End Class
