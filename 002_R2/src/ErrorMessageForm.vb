' Shows a message dialog whose public fields the caller fills before display. Load puts the
' message into a label at a short height. The details button switches between that view and a
' taller one showing the full text of the first exception that is set.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc

Public Class ErrorMessageForm
	
	Public Const SCR_ID As String = "0099-오류 메시지"
	Public m_SCR_ID As String
	
	Public m_strMsg As String
	Public m_ex As System.Exception
	Public m_ex1 As OdbcException
	Public m_ex2 As DataException
	Public m_nMsgKind As Integer = 0
	''' <summary>
	''' Stays False until Load finishes, so the details button ignores clicks during setup.
	''' </summary>
	Dim m_bDoEvents As Boolean = False
	Dim m_bExpand As Boolean = False
	
	Private Sub btn자세히_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn자세히.Click
		Try
			If m_bDoEvents <> True Then
				Exit Sub
			End If
			
			m_bExpand = Not m_bExpand
			If m_bExpand = True Then
				Me.btn자세히.Text = "자세히 <<"
				Me.Size = New Size(Me.Width, 350)
				' Checked in the order m_ex, m_ex1, m_ex2; only the first one that is set is
				' shown.
				If m_ex Is Nothing = False Then
					reMsg.Text = m_ex.ToString
				ElseIf m_ex1 Is Nothing = False Then 
					reMsg.Text = m_ex1.ToString
				ElseIf m_ex2 Is Nothing = False Then 
					reMsg.Text = m_ex2.ToString
				Else
					reMsg.Text = ""
				End If
			Else
				Me.btn자세히.Text = "자세히 >>"
				Me.Size = New Size(Me.Width, 160)
			End If
		Catch ex As Exception
			MsgBox(ex.ToString, vbCritical)
		End Try
	End Sub
	
	Private Sub ErrorMessageForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		m_bDoEvents = False
		' A blank or whitespace-only caller title falls back to the fixed SCR_ID.
		If Trim(m_SCR_ID) = "" Then
			Me.Text = SCR_ID
		Else
			Me.Text = m_SCR_ID
		End If
		btn자세히.Text = "자세히 >>"
		Me.Height = 160
		
		lbMsg.Text = m_strMsg
		
		' With no exception of any kind there are no details to show, so the button is disabled.
		If m_ex Is Nothing = True And m_ex1 Is Nothing = True And m_ex2 Is Nothing = True Then
			btn자세히.Enabled = False
		End If
		m_bDoEvents = True
	End Sub
	
	Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
		Me.Close()
	End Sub
End Class
