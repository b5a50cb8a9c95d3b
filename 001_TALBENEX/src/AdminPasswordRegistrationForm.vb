' Makes the operator set the administrator password before this window may close. Load clears both
' entry boxes and then enables the confirm handler. The confirm handler checks the entries, asks
' before accepting an empty password, and writes the password for the administrator ID inside a
' database transaction. The completion and error flags are shared with the Closing handler, which
' refuses to close until one of them is set. Mouse movement and activation reset the screen-saver
' start time.
#Region "0096-관리자 암호 등록"
Imports System.ComponentModel

Public Class AdminPasswordRegistrationForm

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        'InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.
    End Sub

    Public SCR_ID As String = "0096-관리자 암호 등록"
    Dim m_cls테이블 As New cls데이터테이블("")
    ''' <summary>
    ''' Stays False until Load has run initForms without error, so clicks on the confirm button
    ''' before then do nothing.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_b암호등록완료 As Boolean = False   '관리자 암호를 지정하지 않으면 종료하지 못하게 한다.
    '
    Private m_bFirstRun As Boolean = True

    Public m_b오류발생 As Boolean = False

    '--------------------------------------------------------------------------------
    Private Sub initForms()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.ed암호.Text = ""
        Me.ed암호확인.Text = ""
        '------------------------------------------------------------------------
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub AdminPasswordRegistrationForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Blocks every close, including Me.Close(), until a save has been attempted; the form also
        ' has no control box. Only Load's Me.Close() after a failed initForms goes through.
        If Not m_b암호등록완료 And Not m_b오류발생 Then
            MsgBox("관리자 암호를 등록하지 않은 상태로 등록화면을 종료하려고 하였습니다." & vbCrLf & _
                    "관리자 암호를 입력한 후 <확인> 버튼을 클릭하여주십시오.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub AdminPasswordRegistrationForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub AdminPasswordRegistrationForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Common.g_작업환경.화면보호기_시작시간 = Date.Now
        ' Focus moves to the password box only on the first activation, so coming back to the
        ' window later leaves the caret where it was.
        If m_bFirstRun Then
            Me.ed암호.Focus()
            m_bFirstRun = False
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub AdminPasswordRegistrationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True

    End Sub

    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If Not m_bDoEvents Then Exit Sub

        ' Only this blank test trims the text; the match test and the saved value use the raw
        ' text, so a single space in both boxes reaches this prompt and, on Yes, is stored as " ".
        If Trim(Me.ed암호.Text) = "" And _
            Trim(Me.ed암호확인.Text) = "" Then
            If MsgBox("암호를 입력하지 않았습니다." & vbCrLf & vbCrLf & _
                        "관리자의 암호를 지정하지 않으면" & vbCrLf & _
                        "관리권한이 노출되어 허가되지 않" & vbCrLf & _
                        "은 사용자가 자료를 조작할 수 있" & vbCrLf & _
                        "습니다." & vbCrLf & vbCrLf & _
                        "암호 없이 사용하시겠습니까?" & vbCrLf & vbCrLf, _
                        MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub
        End If

        If Me.ed암호.Text <> Me.ed암호확인.Text Then
            MsgBox("입력한 암호가 일치하지 않습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Me.ed암호확인.Focus()
            Exit Sub
        End If

        Dim bOK As Boolean = False
        Dim bTrans As Boolean = False
        Try
            If Not DatabaseManager.g_canDoQuery(SCR_ID) Then
                MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If
            ' bTrans records that a transaction is open, so the catch block and the final check
            ' know whether a rollback is still owed.
            DatabaseManager.beginTrans() : bTrans = True
            bOK = Me.m_cls테이블.update사용자암호(SCR_ID, Common.관리자ID(), Me.ed암호.Text)
            If Not bOK Then Exit Try

            bOK = DatabaseManager.commitTrans()
            m_b암호등록완료 = True

        Catch ex As Exception
            bOK = False
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached when update사용자암호 returns False, because Exit Try skips the commit, or when
        ' commitTrans returns False; the transaction is rolled back and the form stays open.
        If bTrans And Not bOK Then DatabaseManager.rollbackTrans()
        bTrans = False
        ' Closing now passes the Closing check, because bOK can only be True here after the
        ' completion flag was set.
        If bOK Then Me.Close()
    End Sub

End Class
#End Region
