' Handles field-level events of the business-place form, and each handler returns at once when
' m_bDoEvents is False, so clearing that flag mutes them all. The handlers save the reset-items
' checkbox setting, fill postal code and address from a search dialog, refresh the grid when the
' in-use filter changes, and check whether a typed code already exists.
Partial Public Class BusinessPlaceInfoForm
    Inherits System.Windows.Forms.Form


    Enum enum인쇄종류
        사업장정보 = 1
    End Enum

    Private Sub chk항목초기화_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk항목초기화.CheckedChanged

        If m_bDoEvents = False Then Exit Sub
        ' The checked state is saved as text under this screen's ID.
        cls환경설정.write공용변수값(BusinessPlaceInfoForm.SCR_ID, "거래처_신규추가시_항목초기화여부", CStr(chk항목초기화.Checked))

    End Sub

    Private Sub btn우편번호_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn우편번호.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            Using f As New PostalCodeSearchForm
            f.ShowDialog()
            ' An empty code means nothing was picked, so both fields stay unchanged.
            If f.m_str우편번호 <> "" Then
                ed우편번호.Text = f.m_str우편번호
                ed주소.Text = f.m_str주소
                ed주소.Focus()
                ' The caret goes to the end of the address so typing continues after it.
                ed주소.SelectionStart = Len(ed주소.Text)
            End If
            End Using

        Catch ex As Exception
            Call disErrMsg(BusinessPlaceInfoForm.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub schk사용여부_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk사용여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        displaySpread사업장정보()
    End Sub

    Private Sub btn중복검사_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn중복검사.Click
        If m_bDoEvents = False Then Exit Sub
        Try

            Dim strID As String = Trim(ed사업장코드.Text)


            ' Only an unused code disables the button, marking the check as passed, while a taken
            ' code leaves it enabled for another try.
            If m_사업장정보.exist레코드(strID) = False Then
                btn중복검사.Enabled = False
            Else
                MsgBox("사용할 수 없는 아이디 입니다.", 64)
                ed사업장코드.Focus()
            End If

        Catch ex As Exception
            Call disErrMsg(BusinessPlaceInfoForm.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
End Class
