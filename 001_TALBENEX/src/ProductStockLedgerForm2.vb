' Shows a combined product stock ledger in a grid, with totals and stock value shown above it. The
' load handler fills the combo boxes and runs one search while m_bDoEvents is False, then sets it
' True so later control changes and clicks take effect. process검색 copies every search field into
' one shared cls상품현재고 object and has it fill the grid. It then reads that object's result totals
' into the labels. The toolbar exports, previews or prints that same grid.
Imports sdPBCS
Imports sdCOD.ElDate
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ProductStockLedgerForm2
    Inherits System.Windows.Forms.Form

    Public Const ScreenId As String = "4102-상품 재고장(통합)"

    ''' <summary>
    ''' Handlers return at once while this is False. It is False until loading ends and during each
    ''' search, so the combo boxes set in initForm and changed during a search start no extra
    ''' search.
    ''' </summary>
    Private m_bDoEvents As Boolean

    ''' <summary>
    ''' Set to True only when loading fails, just before the form closes.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Private Const FSIZE_DEMO As Integer = 50
    Private Const 행자료_개수 As Integer = 20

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

        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub cb창고_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb창고.SelectedIndexChanged
        If (Not m_bDoEvents) Then Return '모든 이벤트는 다된후이므로 DoEvents이후에 이벤트를 손보도록 한다.

        Try
            Me.process검색()
        Catch oExcept As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", oExcept, 0)
        End Try
    End Sub

    Private Sub cb사업장_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb사업장.SelectedIndexChanged
        If (Not m_bDoEvents) Then Return '모든 이벤트는 다된후이므로 DoEvents이후에 이벤트를 손보도록 한다.

        ' No Try is needed here because process검색 catches and reports its own errors.
        Call Me.process검색()
    End Sub

    ''' <summary>
    ''' One instance for the form's lifetime; each search overwrites its conditions and then reads
    ''' its results.
    ''' </summary>
    Private m_cls상품현재고 As New cls상품현재고(ScreenId)

    ''' <summary>
    ''' 검색조건을 m_cls상품현재고의 조건으로 옮겨 고른 사업장(전체면 모든 사업장)의 재고를 읽고,
    ''' 자료개수, 합계수량과 재고 평가금액을 표시한다. 자료개수는 검색어 없이 수량=0을 포함할 때의 최대 행 수이다.
    ''' </summary>
    Private Sub process검색()
        ' The old flag is kept and put back in Finally. From Load it stays False until Load sets
        ' it True. From a handler it returns to True even after an error.
        Dim bDoEvents As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            StatusBar.Panels(0).Text = ""

            With m_cls상품현재고
                .조건_b기준일자 = dt기준일자.Checked
                .조건_기준일자 = dt기준일자.Value.Date
                .조건_사업장코드 = Trim(cls공통.getSplitValue(cb사업장.Text, 1))
                ' Val gives 0 for text that does not start with a number, so such a warehouse
                ' entry becomes warehouse 0 rather than raising an error.
                .조건_창고번호 = CInt(Val(cls공통.getSplitValue(cb창고.Text, 1)))
                .조건_상품분류코드 = Trim(cls공통.getSplitValue(scb상품분류.Text, 1))
                .조건_str검색어 = Trim(ed검색어.Text)
                .조건_b수량0포함 = chk수량0포함.Checked
                .조건_b세액포함 = chk세액포함.Checked
                .조건_b단종포함 = chk단종포함.Checked
                .조건_b폐기여부 = chk폐기여부.Checked
                .조건_b위탁출고수량차감 = chk위탁출고수량차감.Checked
                .조건_b재고일괄조정 = False
                ' 이 화면은 A/S, 데모수탁, 판매수탁 재고 열을 늘 가진다.
                .조건_기타재고포함 = True
                ' An empty or non-numeric count field likewise becomes 0.
                .조건_n자료개수 = CInt(Val(ed자료개수.Text))
                .조건_정렬1 = Trim(cb분류정렬.Text)
                .조건_정렬2 = Trim(cb제조사정렬.Text)
                .조건_정렬3 = Trim(cb상품정렬.Text)

                .loadSpread상품재고장_통합(spread상품재고장)

                ' Results are valid only after the load call above; for example, 12345 rows show
                ' as "12,345".
                lb자료개수.Text = Format(.결과_n자료개수, "#,##0")
                lb합계수량.Text = cls작업환경.format_internal_qty(.결과_n합계수량)
                lb재고금액세액미포함.Text = cls작업환경.format_internal(.결과_d재고금액세액미포함)
                lb재고금액세액포함.Text = cls작업환경.format_internal(.결과_d재고금액세액포함)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
            m_bDoEvents = bDoEvents
        End Try
    End Sub

    ' 화면을 준비한다: 제목과 색, 사업장, 창고와 상품분류 목록, 기준일자.
    Private Function initForm() As Boolean
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급.BackColor = g_작업환경.검색조건_배경색상
        pnl고급.Visible = chk고급.Checked

        cb사업장.Items.Clear()
        cb사업장.Items.Add("전체")
        cls사업장정보.load목록(cb사업장)
        ' Setting SelectedIndex raises SelectedIndexChanged, but m_bDoEvents is still False, so no
        ' search runs yet.
        cb사업장.SelectedIndex = 0
        cb창고.Items.Clear()
        cls창고정보.load창고리스트(cb창고)
        cb창고.SelectedIndex = 0
        scb상품분류.Items.Clear()
        scb상품분류.Items.Add("전체")
        cls상품분류.makeComboItems상품분류(scb상품분류, False)
        scb상품분류.SelectedIndex = 0

        ed검색어.Text = ""
        dt기준일자.Value = g_작업환경.작업일자
        ' Left unchecked, so the first search runs with 조건_b기준일자 False while the date already
        ' holds the work date.
        dt기준일자.Checked = False
        cls공통.spread키재정의(spread상품재고장, False)
        Return True
    End Function

    Private Sub frm4102_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            cls작업상태.update작업상태(ScreenId, "")
            initForm()
            process검색()
            m_bDoEvents = True
        Catch ex As Exception
            ' Reached mainly through initForm or status update failures, since process검색 handles
            ' its own; m_bDoEvents then stays False.
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Return
        process검색()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Return
        Try
            Select Case e.Tool.Key
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread상품재고장, ScreenId)
                ' Preview and print make the same call and differ only by the final flag, which is
                ' True under the 미리보기 key.
                Case "미리보기" : cls인쇄.printSpread(spread상품재고장, ScreenId, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, True)
                Case "인쇄" : cls인쇄.printSpread(spread상품재고장, ScreenId, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, False)
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
