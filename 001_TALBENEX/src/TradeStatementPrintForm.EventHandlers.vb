Option Strict Off
Option Explicit On

Partial Public Class TradeStatementPrintForm
    Inherits System.Windows.Forms.Form

#Region " 변 수 "

#End Region

#Region " Form Event "
    ''' <summary>
    ''' Runs initMe with the m_bDoEvents guard off, so handlers that check the flag ignore events
    ''' raised during setup.
    ''' </summary>
    Private Sub frm2105_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Call initMe()
        ' Set only after initMe, so setup never triggers closing or printing.
        m_bDoEvents = True
    End Sub
#End Region

#Region " Control Events ============================================================================================"
    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        ' While m_bDoEvents is False, as during load, the click returns without closing.
        If Not m_bDoEvents Then Exit Sub
        Call process닫기()
    End Sub

    Private Sub btn인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn인쇄.Click
        If Not m_bDoEvents Then Exit Sub
        ' Printing goes through process인쇄_양식지, while the preview button calls PrintSheet on the
        ' spread directly.
        Call process인쇄_양식지()
    End Sub

    Private Sub FpSpread1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread거래명세서인쇄.Click

    End Sub

    Private Sub btn미리보기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn미리보기.Click
        ' The same load guard applies here, so no sheet prints before initMe has finished.
        If Not m_bDoEvents Then Exit Sub
        ' Sends only the active sheet to print, not every sheet.
        Me.spread거래명세서인쇄.PrintSheet(Me.spread거래명세서인쇄.ActiveSheetIndex)
    End Sub
#End Region
End Class
