' Shows a grid with one row per kind of master data and runs the toolbar commands for it. On load,
' initForms resets the COL_상태 cell of every grid row; if that fails, m_b오류발생 is set and the form
' closes. m_bDoEvents stays False until loading succeeds, so toolbar clicks are ignored until
' then; afterwards each click is dispatched by the button's Tag.
Imports System.Data.Odbc

Public Class ImportMasterForm
    Public Const SCR_ID As String = "8003-기초데이터 가져오기"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Column indexes into spread테이블; COL_COUNT is one past the last index, 3.
    ''' </summary>
    Public Const COL_상태 As Integer = 0
    Public Const COL_항목 As Integer = 1
    Public Const COL_처리결과 As Integer = 2
    Public Const COL_처리여부 As Integer = 3
    Public Const COL_COUNT As Integer = 4

    ''' <summary>
    ''' Row indexes for the nine categories; ROW_COUNT is one past the last index, 8.
    ''' </summary>
    Public Const ROW_상품마스터 As Integer = 0
    Public Const ROW_상품현재고 As Integer = 1
    Public Const ROW_거래처마스터 As Integer = 2
    Public Const ROW_거래처외상잔액 As Integer = 3
    Public Const ROW_직원마스터 As Integer = 4
    Public Const ROW_은행계좌 As Integer = 5
    Public Const ROW_신용카드 As Integer = 6
    Public Const ROW_어음대장 As Integer = 7
    Public Const ROW_계정과목 As Integer = 8
    Public Const ROW_COUNT As Integer = 9

    ''' <summary>
    ''' Gate for ToolBar1_ButtonClick, set True only at the end of a successful load.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Dim odbcCmd As OdbcCommand
    Dim odbcRd As OdbcDataReader

    Private Sub reset상태()
        Try
            ' 초기화 : 가져오지 않기(false) 로...
            Dim i As Integer
            ' Uses the sheet's own RowCount rather than ROW_COUNT; an empty sheet makes the loop
            ' do nothing.
            For i = 0 To spread테이블.ActiveSheet.RowCount - 1
                spread테이블.ActiveSheet.Cells(i, COL_상태).Formula = "False"
            Next
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Function initForms() As Boolean
        Try
            reset상태()

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        ' Returned only after an exception was caught and shown; the Load handler treats False as
        ' a load failure.
        Return False
    End Function

    Private Sub process가져오기()

    End Sub

    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        '이 호출은 디자이너에 필요합니다.
        InitializeComponent()
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''
    ' Code Start
    ''''''''''''''''''''''''''''''''''''''''''''

    Private Sub frm8003_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            If Not initForms() Then
                ' The error flag is public, so other code can read it to learn that loading
                ' failed.
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
        Catch ex As System.Exception
            m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If m_bDoEvents = False Then Exit Sub

        Try
            ' Tags other than these two fall through without any action.
            Select Case e.Button.Tag
                Case "가져오기"
                    process가져오기()
                Case "닫기"
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
