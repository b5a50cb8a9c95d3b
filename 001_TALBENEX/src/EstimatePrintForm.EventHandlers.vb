' Routes the form's load and button clicks to its processing routines, with every button handler
' gated on m_bDoEvents. Close and print hand off to separate routines, while preview passes the
' active sheet index straight to the spread's PrintSheet.
Partial Public Class EstimatePrintForm
    Inherits System.Windows.Forms.Form

    Private Sub frm1103_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Held False while initMe runs so the button handlers ignore events raised during setup,
        ' then set True again once it returns.
        m_bDoEvents = False
        initMe()
        m_bDoEvents = True
    End Sub

    Private Sub btn닫기_Click(sender As System.Object, e As System.EventArgs) Handles btn닫기.Click
        If m_bDoEvents = False Then Exit Sub

        process닫기()
    End Sub

    Private Sub btn인쇄_Click(sender As System.Object, e As System.EventArgs) Handles btn인쇄.Click
        If m_bDoEvents = False Then Exit Sub

        process인쇄_양식지()
    End Sub

    Private Sub FpSpread1_Click(sender As System.Object, e As System.EventArgs) Handles spread견적서인쇄.Click

    End Sub

    Private Sub btn미리보기_Click(sender As System.Object, e As System.EventArgs) Handles btn미리보기.Click
        If m_bDoEvents = False Then Exit Sub

        spread견적서인쇄.PrintSheet(spread견적서인쇄.ActiveSheetIndex)
    End Sub


    Private Sub spread견적서인쇄_Click(sender As System.Object, e As System.EventArgs) Handles spread견적서인쇄.Click

    End Sub
End Class
