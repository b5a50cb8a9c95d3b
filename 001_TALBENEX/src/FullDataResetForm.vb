' Holds the screen identifier constant, a caller identifier and an error flag.
Option Strict Off
Option Explicit On

Public Class FullDataResetForm
	
	Public Const SCR_ID As String = "8001-기초잔액 초기화"
	Public m_strCallerID As String = ""
	Public m_b오류발생 As Boolean = False
End Class
