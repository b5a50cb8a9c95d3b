Imports sdPBCS
Imports sdCOD.ElDate
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ProductStockLedgerForm2
    Inherits System.Windows.Forms.Form

    Public Const ScreenId As String = "4102-상품 재고장(통합)"

    ''' <summary>
    ''' While False, the checkbox and combo handlers return at once, so selection changes made
    ''' before it is set neither show the panel nor rerun the search.
    ''' </summary>
    Private m_bDoEvents As Boolean

    Private Class cls열명칭
        Public Const 분류코드표시 As String = "분류코드표시"
        Public Const 분류명표시 As String = "분류명표시"
        Public Const 모델명표시 As String = "모델명표시"
        Public Const 품번표시 As String = "품번표시"
        Public Const 규격표시 As String = "규격표시"
        Public Const 단위표시 As String = "단위표시"
        Public Const 재고금액표시 As String = "재고금액표시"
        Public Const 기타재고표시 As String = "기타재고표시"
        Public Const 등록일자표시 As String = "등록일자표시"
        Public Const 소매출가표시 As String = "소매출가표시"
    End Class
    Private Class cls항목명칭
        Public Const 위탁출고수량차감 As String = "위탁출고수량포함"
        Public Const 분류별인쇄 As String = "분류별인쇄"
        Public Const 가로줄인쇄 As String = "가로줄인쇄"
    End Class

    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If (Not m_bDoEvents) Then Return '모든 이벤트는 다된후이므로 DoEvents이후에 이벤트를 손보도록 한다.

        ' Panel visibility follows the checkbox both ways; unticking hides it.
        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub cb창고_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb창고.SelectedIndexChanged
        If (Not m_bDoEvents) Then Return '모든 이벤트는 다된후이므로 DoEvents이후에 이벤트를 손보도록 한다.

        Try
            Me.process검색()
        Catch oExcept As System.Exception
            ' Search errors are reported under ScreenId and not rethrown, so a failed search
            ' leaves the form open with the new warehouse still selected.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", oExcept, 0)
        End Try
    End Sub

    Private Sub cb사업장_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb사업장.SelectedIndexChanged
        If (Not m_bDoEvents) Then Return '모든 이벤트는 다된후이므로 DoEvents이후에 이벤트를 손보도록 한다.

        Call Me.process검색()
    End Sub

End Class
