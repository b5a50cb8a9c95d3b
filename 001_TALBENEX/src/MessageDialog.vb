' Shows an error message whose title, text and optional exception objects the caller sets in the
' public fields before the form loads. Load picks the window title, shows the short message and
' collapses the form to 160 pixels high. The details button then switches between that size and
' 350 pixels, filling the detail box with exception text. The button does nothing until Load has
' finished.
Imports System.Data.Odbc

Public Class MessageDialog

    Public Const ScreenId As String = "0099-오류 메시지"

    Public ScreenTitle As String
    Public m_strMsg As String
    Public Exception As System.Exception
    Public OdbcError As OdbcException
    Public DataError As DataException
    Public m_nMsgKind As Integer = 0

    ''' <summary>
    ''' Stays False until Load has set the initial layout, so a details click during loading is
    ''' ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bExpand As Boolean = False

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub btn자세히_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn자세히.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            m_bExpand = Not m_bExpand
            If m_bExpand = True Then
                Me.btn자세히.Text = "자세히 <<"
                Me.Size = New System.Drawing.Size(Me.Width, 350)

                ' TypeOf is False for Nothing, so the first exception field that is set wins, in
                ' the order Exception, OdbcError, DataError; if none is set, the plain message is
                ' shown.
                If TypeOf Exception Is System.Exception Then
                    Me.reMsg.Text = Exception.ToString
                ElseIf TypeOf OdbcError Is OdbcException Then
                    Me.reMsg.Text = OdbcError.ToString
                ElseIf TypeOf DataError Is DataException Then
                    Me.reMsg.Text = DataError.ToString
                Else
                    Me.reMsg.Text = m_strMsg
                End If

            Else
                Me.btn자세히.Text = "자세히 >>"
                Me.Size = New System.Drawing.Size(Me.Width, 160)
            End If

        Catch exThrough As System.Exception
            MsgBox(exThrough.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MessageDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False


        ' Trim turns Nothing into an empty string, so an unset title also falls back to ScreenId.
        If Trim(ScreenTitle) = "" Then   '화면 ID가 없으면.-현재폼의 이름이 스크린ID가 된다.
            Me.Text = ScreenId
        Else
            Me.Text = ScreenTitle
        End If
        cls공통.set윈도우제목(Me, Me.Text)

        Me.btn자세히.Text = "자세히 >>"
        Me.Height = 160

        Me.lbMsg.Text = m_strMsg

        m_bDoEvents = True
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        Me.Close()
    End Sub

End Class
