Option Strict Off
Option Explicit On

Imports System.Reflection

''' <summary>
''' 0093: the help window (도움말) of the entry screens. Shown with an entry screen as its Owner, it lists
''' the help (tooltip) text of each item of that screen. The screen that owns it hides it through
''' dispose0093 when it closes, and EnsureDialog0093 hands the same window out again.
''' </summary>
Partial Public Class DialogForm0093
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "0093-도움말"

    Public m_b오류발생 As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>The items of the owner screen that have a help text, as "항목: 설명" lines.</summary>
    Private Sub display도움말()
        Dim lines As New List(Of String)
        For Each fi As FieldInfo In Owner.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If fi.FieldType Is GetType(ToolTip) AndAlso fi.GetValue(Owner) IsNot Nothing Then
                add도움말(CType(fi.GetValue(Owner), ToolTip), Owner, lines)
            End If
        Next
        Me.Text = SCR_ID & " - " & Owner.Text
        ed도움말.Text = String.Join(vbCrLf, lines.ToArray())
    End Sub

    Private Sub add도움말(ByVal tt As ToolTip, ByVal parent As Control, ByVal lines As List(Of String))
        For Each c As Control In parent.Controls
            Dim str도움말 As String = tt.GetToolTip(c)
            ' The item is named after the control without its type prefix (cb거래처코드 -> 거래처코드).
            If str도움말 <> "" Then lines.Add(System.Text.RegularExpressions.Regex.Replace(c.Name, "^[a-zA-Z_]+", "") & ": " & str도움말.Replace(vbCrLf, " "))
            add도움말(tt, c, lines)
        Next
    End Sub

    Private Sub DialogForm0093_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load, MyBase.VisibleChanged
        Try
            If Visible AndAlso Owner IsNot Nothing Then display도움말()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub DialogForm0093_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Visible = False
    End Sub

    ''' <summary>Closing it by hand only hides the window, so that EnsureDialog0093 can hand it out again.</summary>
    Private Sub DialogForm0093_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Visible = False
    End Sub
End Class
