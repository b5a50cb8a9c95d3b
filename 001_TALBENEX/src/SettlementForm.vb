' Shows open-market settlement data in a spread grid and exports the grid to an Excel file. On
' load, initForms sets the window title, redefines the spread's key handling and clears the three
' count boxes. If loading throws, the error is shown, m_b오류발생 is set and the form closes. Toolbar
' clicks run the Excel export or close the form, and the exit button also closes it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class SettlementForm
    Inherits System.Windows.Forms.Form

    Public ScreenId As String = "2033-오픈마켓 정산자료"
    Public m_strCallerID As String = "" '호출자 ID
    Public m_b오류발생 As Boolean = False

    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' False while the form is loading and set to True only after initForms finishes without an
    ''' exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    '*******************************************************************************
    '   Name(Path) : Public Sub initForms()
    '   Function   : 이번 폼에사용 되는 변수나 각종 초기값 설정
    '*******************************************************************************
    Sub initForms()
        With Me
            Call cls공통.set윈도우제목(Me, ScreenId)
            Call cls공통.spread키재정의(spread, False)

            edTotalCnt.Text = ""
            edFoundCnt.Text = ""
            edNotFoundCnt.Text = ""
        End With
    End Sub

    Private Sub frm2033_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            '폼요소 초기화
            Call initForms()
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            ' The flag is set before Close so that code holding this form can see that loading
            ' failed.
            m_b오류발생 = True

            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub spread_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread.Click

    End Sub

    '*******************************************************************************
    '   Name(Path) : Private Sub process엑셀저장()
    '   Function   : 오픈마켓 정산자료 엑셀파일로 저장
    '*******************************************************************************
    Private Sub process엑셀저장()
        ' The path is the configured output-document folder plus a fixed prefix, a timestamp of
        ' the current time and the .xls extension.
        Dim saveFile As String = cls작업환경.출력문서폴더 & "\오픈마켓정산파일_" & cls공통.getStrDateTime2(Date.Now, False) & ".xls"
        Dim bSuccess As Boolean = False

        Try
            With Me.spread
                ' Protection is lifted only for the save and then set to True whatever it was
                ' before, even if SaveExcel throws.
                .ActiveSheet.Protect = False
                Try
                    ' SaveExcel reports failure through its Boolean result, which selects the
                    ' message below; exceptions instead go to the outer Catch.
                    bSuccess = .SaveExcel(saveFile, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
                Finally
                    .ActiveSheet.Protect = True
                End Try
            End With

            If bSuccess Then
                MsgBox("[" & saveFile & "] 파일에 저장되었습니다.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
            Else
                MsgBox("엑셀 저장에 실패하였습니다.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Try
            ' Tool keys other than these two do nothing.
            Select Case e.Tool.Key
                Case "엑셀저장"
                    Call process엑셀저장()
                Case "닫기"
                    Me.Close()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn종료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn종료.Click
        Me.Close()
    End Sub

End Class
