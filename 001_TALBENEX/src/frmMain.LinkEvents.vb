' Event handlers on the main form copy the decimal-place editors into the shared work-environment
' settings, open the postal-code and customer search dialogs, switch the logged-in user, start an
' update check and show a work-log cell in a text box. Every handler first returns when
' m_bDoEvents is False, so changes made by code while that flag is cleared do not trigger these
' actions. The two login handlers clear the flag and call disableThread before calling
' processLogin, then restore both afterwards.
Imports Microsoft.VisualBasic.Compatibility
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "소수점관련 설정"
    Private Sub ed수량소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed수량소수점.ValueChanged
        ' Returning here keeps values written into the editor by code while m_bDoEvents is False
        ' from overwriting the stored setting.
        If Not m_bDoEvents Then Exit Sub
        ' 수량 소수점
        g_작업환경.n소수점자릿수_수량 = CInt(cls공통.checknull(ed수량소수점.Text, "N"))
    End Sub
    Private Sub ed단가소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed단가소수점.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        '소수점
        g_작업환경.n소수점자릿수_단가 = CInt(cls공통.checknull(ed단가소수점.Text, "N"))

    End Sub
    Private Sub ed금액소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed금액소수점.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        ' Updates the amount precision, which is kept separately from the quantity and unit-price
        ' precisions set above.
        g_작업환경.n소수점자릿수 = CInt(cls공통.checknull(ed금액소수점.Text, "N"))
    End Sub
#End Region

    Private Sub llb우편번호_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb우편번호.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Try
            Dim frm As New PostalCodeSearchForm
            frm.ShowDialog()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb거래처_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb거래처.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Try
            ' The dialog is opened with automatic selection off and an empty customer-name value.
            Dim frm As New CustomerSearchForm(ScreenId)
            frm.m_b자동선택 = False
            frm.m_str거래처명 = ""
            frm.ShowDialog()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub llb인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb인증키요청.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        open링크("http://www.vendor.example/MyPage/code_preinsert.asp")
    End Sub
    Private Sub spread작업로그_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread작업로그.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        With spread작업로그.ActiveSheet
            ' When a cell is left, column 6 of the row being entered (e.NewRow) is shown in the
            ' work-content box, read through checknull with the "S" mode.
            ed작업내용_작업로그.Text = cls공통.checknull(.GetValue(e.NewRow, 6), "S")
        End With
    End Sub

    Private Sub llb로그아웃_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb로그아웃.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Try
            ' The flag is cleared first so that every guarded handler ignores events raised while
            ' logging in and re-initialising the forms.
            m_bDoEvents = False
            disableThread()
            ' Forms are re-initialised only when processLogin returns True; the other-ID handler
            ' below differs only by passing False.
            If processLogin(True) Then initForms()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' These calls come after the Try block, so the thread and the event flag are restored
        ' whether login succeeds, fails or throws.
        enableThread()
        m_bDoEvents = True
    End Sub

    Private Sub llb업데이트검사_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb업데이트검사.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Marks this check as requested by the user before the update-check thread is started;
            ' errors here go to a plain message box instead of disErrMsg.
            m_bExplicitUpdateCheck = True
            createUpdateCheckThread()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub


    Private Sub llb다른ID로그인_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb다른ID로그인.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            disableThread()
            If processLogin(False) Then initForms()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        enableThread()
        m_bDoEvents = True

    End Sub

End Class
