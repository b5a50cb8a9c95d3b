''' <summary>
''' Status window for long-running work. The caller sets a title, which also switches the form to
''' the wait cursor. The caller then updates the message label and can show the progress bar, fixed
''' to a 0–100 range, and feed it values. Values given to setPBValue should stay within the range
''' that setPBVisible sets. Closing the form restores the default cursor.
''' </summary>
Public Class StatusProgressForm

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        'InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.

    End Sub

    Public Const SCR_ID As String = "0097-작업상태"
    '
    Public Sub set제목(ByVal str제목 As String)
        Me.Text = cls공통.getScrId(SCR_ID) & "-" & str제목
        cls공통.set윈도우제목(Me, Me.Text)
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub setMsg(ByVal strMsg As String)
        lbMsg.Text = strMsg
    End Sub

    Public Sub setPBVisible()
        ProgressIndicator.Visible = True
        ProgressIndicator.Value = 0
        ProgressIndicator.Minimum = 0
        ProgressIndicator.Maximum = 100
    End Sub
    Public Sub resetPBVisible()
        ProgressIndicator.Visible = False
    End Sub
    Public Sub setPBValue(ByVal val As Integer)
        ProgressIndicator.Value = val
    End Sub

    Private Sub StatusBarControl_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBarControl.PanelClick

    End Sub

    Private Sub StatusProgressForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub StatusProgressForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Cursor = Cursors.Default
    End Sub
End Class
