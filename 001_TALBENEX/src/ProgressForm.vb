''' <summary>
''' 0092 작업 진행 안내창: shows a message while work runs; with bExit it hides itself after the set
''' time (setTime, 1 second unless set).
''' </summary>
Public Class ProgressForm
    Public Const SCR_ID As String = "0092-작업 진행"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' bExit: hide after the set time; bWait: show the moving bar for long work.
    ''' </summary>
    Public Sub setMsg(ByVal strMsg As String, ByVal bExit As Boolean, ByVal bWait As Boolean)
        lbMsg.Text = strMsg
        pbWait.Visible = bWait
        timerExit.Enabled = False
        timerExit.Enabled = bExit
        lbMsg.Refresh()
    End Sub

    Public Sub setTime(ByVal dSeconds As Double)
        timerExit.Interval = CInt(Math.Max(dSeconds, 0.1) * 1000)
    End Sub

    ''' <summary>
    ''' Places the window at the right edge of the caller's window.
    ''' </summary>
    Public Sub setRightPostion(ByVal nLeft As Integer, ByVal nTop As Integer, ByVal nWidth As Integer)
        StartPosition = FormStartPosition.Manual
        Left = nLeft + nWidth - Width
        Top = nTop
    End Sub

    Private Sub timerExit_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerExit.Tick
        timerExit.Enabled = False
        Visible = False
    End Sub
End Class
