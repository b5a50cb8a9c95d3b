' Keyboard navigation for the client master form. Each KeyDown handler maps Escape, F4, F9 and F12
' to the same four form-wide actions and moves focus to a fixed previous or next control. The
' controls therefore form two linked chains that are walked with Enter, the arrow keys and the
' page keys. One chain runs from ucb결제은행 through chk이메일전송여부, and the other runs from ed상호 through
' ed대표자전자우편 toward ed담당자명. The two chains meet at btnAppend or btnWrite, chosen by
' btnAppend.Enabled. The handlers keep no state of their own, and every exception is shown in a
' message box instead of being raised.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

    '*******************************************************************************************************
    'Page : ucb결제은행_KeyDown
    '기능 : Control key event
    '*******************************************************************************************************
    Private Sub ucb결제은행_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb결제은행.KeyDown
        ' Wrapping the whole dispatch catches an exception from any process call or Focus call
        ' here. The KeyDown event then returns normally and the form stays open.
        Try
            ' KeyValue is the Windows virtual-key code: 27 Escape, 115 F4, 120 F9, 123 F12, 38 Up,
            ' 33 PageUp, 13 Enter, 40 Down, 34 PageDown. Any other key matches no Case and does
            ' nothing. e.Handled is never set, so this handler does not suppress the keystroke.
            Select Case e.KeyValue
                ' The four action keys come first and are identical in every handler in this file,
                ' so each shortcut works from whichever of these controls has focus.
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                ' Up and PageUp step backward. From ucb결제은행 that leads to ed여신일수, the control just
                ' before this chain.
                Case 38, 33 : ed여신일수.Focus()
                ' Enter, Down and PageDown all step forward, so Enter works like Tab along this
                ' fixed order rather than the form's tab order.
                Case 13, 40, 34 : ed결제계좌.Focus()
            End Select
        Catch ex As Exception
            ' ex.ToString shows the exception type and stack trace, not only the message. The
            ' exception is swallowed once the box closes.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Each forward target sends its backward keys to the control it came from. Down here reaches
    ''' ed예금주, and Up there returns to ed결제계좌, so the chain can be walked both ways.
    ''' </summary>
    Private Sub ed결제계좌_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed결제계좌.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                ' Backward returns to ucb결제은행, matching its forward target.
                Case 38, 33 : ucb결제은행.Focus()
                Case 13, 40, 34 : ed예금주.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed예금주 sits between ed결제계좌 and the first balance field.
    ''' </summary>
    Private Sub ed예금주_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed예금주.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed결제계좌.Focus()
                ' Forward continues into the three amount fields, which follow one another in a
                ' fixed order.
                Case 13, 40, 34 : ed기초외상매입금액.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' First amount field. Up comes back to ed예금주, and Enter goes on to ed기초외상매출금액.
    ''' </summary>
    Private Sub ed기초외상매입금액_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초외상매입금액.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed예금주.Focus()
                Case 13, 40, 34 : ed기초외상매출금액.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Middle amount field, linked to ed기초외상매입금액 behind it and ed기초카드외상매출금액 ahead of it.
    ''' </summary>
    Private Sub ed기초외상매출금액_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초외상매출금액.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed기초외상매입금액.Focus()
                Case 13, 40, 34 : ed기초카드외상매출금액.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Last amount field. Forward leaves the amounts for the cb고객담당자 combo box.
    ''' </summary>
    Private Sub ed기초카드외상매출금액_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초카드외상매출금액.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed기초외상매출금액.Focus()
                ' A combo box can also use Up and Down itself. Because e.Handled stays False, this
                ' handler only adds the focus move.
                Case 13, 40, 34 : cb고객담당자.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' cb고객담당자 links ed기초카드외상매출금액 behind it and cb가격등급 ahead of it.
    ''' </summary>
    Private Sub cb고객담당자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb고객담당자.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed기초카드외상매출금액.Focus()
                Case 13, 40, 34 : cb가격등급.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' cb가격등급 sits between the two combo-box steps and the date fields.
    ''' </summary>
    Private Sub cb가격등급_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb가격등급.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : cb고객담당자.Focus()
                ' Forward moves into ed결제일자, the first of two consecutive date-related fields.
                Case 13, 40, 34 : ed결제일자.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Example: Down in ed결제일자 goes to ed약정결제일, and PageUp there returns to ed결제일자.
    ''' </summary>
    Private Sub ed결제일자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed결제일자.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : cb가격등급.Focus()
                Case 13, 40, 34 : ed약정결제일.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed약정결제일 is the last text entry before the check box that closes this chain.
    ''' </summary>
    Private Sub ed약정결제일_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed약정결제일.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed결제일자.Focus()
                Case 13, 40, 34 : chk이메일전송여부.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the first chain. The forward step leaves the fields and goes to a command button.
    ''' </summary>
    Private Sub chk이메일전송여부_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk이메일전송여부.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed약정결제일.Focus()
                ' btnAppend gets focus when enabled, otherwise btnWrite. With btnAppend.Enabled =
                ' False, Down lands on btnWrite. If btnWrite is also disabled, Focus returns False
                ' and focus stays on the check box.
                Case 13, 40, 34 : If (btnAppend.Enabled = True) Then btnAppend.Focus() Else btnWrite.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the second chain. Its backward keys apply the same btnAppend.Enabled test as
    ''' chk이메일전송여부's forward keys, so both reach the same button.
    ''' </summary>
    Private Sub ed상호_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상호.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : If (btnAppend.Enabled = True) Then btnAppend.Focus() Else btnWrite.Focus()
                ' Forward goes to ed사업자번호, then through the business address fields in order.
                Case 13, 40, 34 : ed사업자번호.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업자번호 links ed상호 behind it and ed사업장우편번호 ahead of it.
    ''' </summary>
    Private Sub ed사업자번호_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업자번호.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed상호.Focus()
                Case 13, 40, 34 : ed사업장우편번호.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장우편번호 precedes ed사업장주소 in the forward order.
    ''' </summary>
    Private Sub ed사업장우편번호_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장우편번호.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed사업자번호.Focus()
                Case 13, 40, 34 : ed사업장주소.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장주소 links ed사업장우편번호 behind it and ed사업장상가명_동 ahead of it.
    ''' </summary>
    Private Sub ed사업장주소_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장주소.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed사업장우편번호.Focus()
                Case 13, 40, 34 : ed사업장상가명_동.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장상가명_동 is the last address-related field. Forward leaves the address group for ed업태.
    ''' </summary>
    Private Sub ed사업장상가명_동_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장상가명_동.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed사업장주소.Focus()
                Case 13, 40, 34 : ed업태.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed업태 and ed업종 are consecutive steps, each pointing back to the other.
    ''' </summary>
    Private Sub ed업태_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed업태.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed사업장상가명_동.Focus()
                Case 13, 40, 34 : ed업종.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed업종 goes forward to ed주거래품목.
    ''' </summary>
    Private Sub ed업종_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed업종.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed업태.Focus()
                Case 13, 40, 34 : ed주거래품목.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed주거래품목 links ed업종 behind it and the ed상품DC율 control ahead of it.
    ''' </summary>
    Private Sub ed주거래품목_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed주거래품목.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed업종.Focus()
                Case 13, 40, 34 : ed상품DC율.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The handler name uses lowercase dc while the control is ed상품DC율. VB identifiers are
    ''' case-insensitive, and the Handles clause is what wires the event.
    ''' </summary>
    Private Sub ed상품dc율_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품DC율.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed주거래품목.Focus()
                Case 13, 40, 34 : ed홈페이지.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed홈페이지 links ed상품DC율 behind it and ed비고 ahead of it.
    ''' </summary>
    Private Sub ed홈페이지_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed홈페이지.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed상품DC율.Focus()
                Case 13, 40, 34 : ed비고.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Forward from ed비고 enters the group of ed대표자 fields.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed홈페이지.Focus()
                Case 13, 40, 34 : ed대표자명.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' First of four consecutive ed대표자 fields. Up returns to ed비고.
    ''' </summary>
    Private Sub ed대표자명_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자명.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed비고.Focus()
                Case 13, 40, 34 : ed대표자내선번호.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed대표자내선번호 links ed대표자명 behind it and ed대표자긴급전화 ahead of it.
    ''' </summary>
    Private Sub ed대표자내선번호_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자내선번호.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed대표자명.Focus()
                Case 13, 40, 34 : ed대표자긴급전화.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed대표자긴급전화 is the third ed대표자 step. Forward continues to ed대표자전자우편.
    ''' </summary>
    Private Sub ed대표자긴급전화_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자긴급전화.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed대표자내선번호.Focus()
                Case 13, 40, 34 : ed대표자전자우편.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Last ed대표자 field. Forward keys leave the group for ed담당자명, and backward keys return to
    ''' ed대표자긴급전화.
    ''' </summary>
    Private Sub ed대표자전자우편_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자전자우편.KeyDown
        Try
            Select Case e.KeyValue
                Case 27 : process종료()
                Case 115 : process폐기()
                Case 120 : process거래처정보인쇄()
                Case 123 : process기록()
                Case 38, 33 : ed대표자긴급전화.Focus()
                ' The chain continues past this file's handlers at ed담당자명.
                Case 13, 40, 34 : ed담당자명.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
