' Handles edits in the spread상품분류 grid, where column 0 holds a value and column 1 names its field.
' A committed value is copied into the matching edit box, the spread회사환경 grid and g_작업환경. It is
' then stored through m_상품분류필드, and btn적용 is enabled.
Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

    Private Sub spread상품분류_EditModeOff1(ByVal sender As Object, ByVal e As EventArgs) Handles spread상품분류.EditModeOff
        Dim cnt1 As Integer
        Dim 필드명, 내용 As String
        ' When m_bDoEvents is False, the whole handler is skipped.
        If Not Me.m_bDoEvents Then Exit Sub
        With Me.spread상품분류.ActiveSheet
            cnt1 = .ActiveRowIndex
            ' Only edits to the value column 0 are processed, and column 1 supplies the field
            ' name.
            If .ActiveColumnIndex <> 0 Then Exit Sub

            필드명 = Trim(.Cells(cnt1, 1).Text)
            내용 = Trim(.Cells(cnt1, 0).Text)

            If 필드명 = "" Then
                Exit Sub
            End If
            ' Matching uses the upper-cased name, so "db명" also matches "DB명". Unmatched names
            ' skip the copies but are still saved below.
            Select Case 필드명.ToUpper
                Case "DB명"
                    Me.edDB명_상품분류.Text = cls공통.checknull(내용, "S")
                    Me.updateSpreadValue(Me.spread회사환경, "DB명_상품분류", 내용)
                    g_작업환경.DB명_상품분류 = 내용
                Case "DB소유자"

                    ' Under MySQL, a non-empty owner is cleared in the cell and in everything
                    ' saved below.
                    If g_작업환경.DB종류 = "MYSQL" And cls공통.checknull(내용, "S") <> "" Then
                        MsgBox("MySQL사용 시 DB소유자는 지정하지 않습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        내용 = ""
                        .SetValue(cnt1, 0, 내용)
                    End If

                    Me.edDB소유자_상품분류.Text = cls공통.checknull(내용, "S")

                    Me.updateSpreadValue(Me.spread회사환경, "DB소유자_상품분류", 내용)
                    g_작업환경.DB소유자_상품분류 = 내용
                Case "테이블명"
                    Me.ed테이블명_상품분류.Text = cls공통.checknull(내용, "S")

                    Me.updateSpreadValue(Me.spread회사환경, "테이블명_상품분류", 내용)
                    g_작업환경.테이블명_상품분류 = 내용
                ' 사용여부 returns early, so update필드값 is not called and btn적용 is left unchanged.
                Case "사용여부"
                    Exit Sub
            End Select
            m_상품분류필드.update필드값(ScreenId, 필드명, 내용)
            Me.btn적용.Enabled = True
        End With
    End Sub

    Private Sub edDB소유자_사업장정보_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edDB소유자_사업장정보.TextChanged

    End Sub

    Private Sub edDB소유자_사업장정보_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles edDB소유자_사업장정보.Leave

    End Sub

    Private Sub edDB명_사업장정보_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edDB명_사업장정보.TextChanged

    End Sub

End Class
