Imports Microsoft.VisualBasic
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Partial Public Class ItemSearchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SCR_ID serves as the window title, the work-status key and the error caption. Through
    ''' getScrId it also scopes the saved settings and becomes the caller ID passed to every screen
    ''' opened from here.
    ''' </summary>
    Public Const SCR_ID As String = "4220-상품별 매출손익 집계표"

    ''' <summary>
    ''' A caller fills these public fields before Show. m_dt시작일자 and m_dt종료일자 replace the default
    ''' period in initForm only when the start date's year is not 1, which is the year of an unset
    ''' DateTime.
    ''' </summary>
    Public m_strCallerID As String
    Public m_dt시작일자 As DateTime
    Public m_dt종료일자 As DateTime
    ''' <summary>
    ''' Set when Load fails and the form closes itself, so a caller can check afterward whether the
    ''' screen opened.
    ''' </summary>
    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' Gate for the event handlers: while it is False, they return at once. It is False during
    ''' initForm and while code changes controls or runs a search, so those changes do not re-enter
    ''' the handlers.
    ''' </summary>
    Protected m_bDoEvents As Boolean
    Private Const FSIZE_DEMO As Integer = 50

    ''' <summary>
    ''' Created in initForm. It fills the grid, and it holds the product code and name of the row
    ''' last read by getValueSpreadRow기간별입출고집계표, which the detail screens use.
    ''' </summary>
    Dim m_cls매입매출장 As cls매입매출장

    ''' <summary>
    ''' Makes the first Activated event after Load run the initial search once.
    ''' </summary>
    Dim m_bFirstRun As Boolean = True

    ''' <summary>
    ''' The member order must match the grid's column order. The names from Enum.GetNames and the
    ''' value of COUNT are handed to the loader in process검색.
    ''' </summary>
    Public Enum COL_LIST As Integer
        상품분류명 = 0
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        매입수량
        평균매입단가
        매입금액
        매출수량
        평균매출단가
        매출금액
        매출원가
        매출이익
        매출이익율
        매출이익세액미포함
        매출이익율2
        비고
        상품코드
        ''' <summary>
        ''' COUNT follows 상품코드, whose value is 18, so COUNT equals 19, the number of data columns.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Saves the checkbox settings before the form goes away. process닫기 and every Escape shortcut
    ''' reach this point through Me.Close.
    ''' </summary>
    Private Sub frm4220_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        setConfigValue()

        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm4220_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Each mouse move over the form restarts 화면보호기_시작시간, as the activation and grid-navigation
    ''' handlers also do.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now()
    End Sub

    ''' <summary>
    ''' Load has already run initForm, so the restored dates and checkboxes are in place when the
    ''' first search runs. m_bFirstRun is cleared first, so later activations only refresh the work
    ''' status. Focus goes to the grid when it has rows and to the search box otherwise.
    ''' </summary>
    Private Sub frm4220_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now()

        cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun = True Then
            m_bFirstRun = False

            If g_작업환경.b한글IME = True Then ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul

            cls공통.setMaximize(Me)

            process검색()

            If spread집계표.ActiveSheet.RowCount > 0 Then spread집계표.Focus() Else ed검색어.Focus()
        End If
    End Sub
    ''' <summary>
    ''' m_bDoEvents stays False while initForm restores the checkbox states, so the CheckedChanged
    ''' handlers do not run during setup. On failure or on an exception, the form sets m_b오류발생 and
    ''' closes.
    ''' </summary>
    Private Sub frm4220_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False

            If initForm() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If

            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' e.NewRow is the row being entered, so the name label follows the cursor. A row outside the
    ''' sheet leaves the previous selection in place.
    ''' </summary>
    Private Sub spread집계표_LeaveCellEvent(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread집계표.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Date.Now()

            If getValueSpreadRow기간별입출고집계표(e.NewRow) = True Then setDialogItems()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The clicked row is read first, so the detail screen opens for that product and not for the
    ''' product selected before.
    ''' </summary>
    Private Sub spread집계표_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread집계표.CellDoubleClick
        Try
            If m_bDoEvents = False Then Exit Sub

            If getValueSpreadRow기간별입출고집계표(e.Row) = True Then process상품별입출고내역()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' When the grid is empty, every key is ignored here, Escape included. Space opens the detail
    ''' screen for the product read when the current row was entered.
    ''' </summary>
    Private Sub spread집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread집계표.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            With spread집계표.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
            End With

            Select Case e.KeyValue
                Case Keys.Space
                    process상품별입출고내역()
                Case Keys.Escape
                    process닫기()
                Case Keys.F7 : process분류별집계표()
                Case Keys.F9 : process인쇄(False)
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub frm4100_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.F7 : process분류별집계표()
                Case Keys.F9 : process인쇄(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.F7 : process분류별집계표()
                Case Keys.F9 : process인쇄(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Enter runs the search from the search box. The other keys match the form-level shortcuts.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Enter : process검색()
                Case Keys.F7 : process분류별집계표()
                Case Keys.F9 : process인쇄(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub pm상품별입출고현황_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm상품별입출고내역.Click
        If m_bDoEvents = False Then Exit Sub

        process상품별입출고내역()
    End Sub
    Private Sub pm분류별집계표_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process분류별집계표()
    End Sub
    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process인쇄(False)
    End Sub
    Private Sub pm닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process닫기()
    End Sub
    ''' <summary>
    ''' Each column checkbox reapplies every column-visibility rule at once rather than toggling a
    ''' single column.
    ''' </summary>
    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub chk수량_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk수량.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub

        process검색()
    End Sub
    ''' <summary>
    ''' The report opens with the end date of this screen's period as its base date.
    ''' </summary>
    Private Sub process일결산보고서()
        Try
            Dim Frm2510일결산보고서 As New SettlementReportForm()
            Frm2510일결산보고서.m_strCallerID = cls공통.getScrId(SCR_ID)
            Frm2510일결산보고서.m_str작업종류 = "5"
            Frm2510일결산보고서.m_dt기준일 = Me.dt종료일자.Value

            Frm2510일결산보고서.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The opened screen receives this screen's current start and end dates.
    ''' </summary>
    Private Sub process거래처별상품별집계표()
        Try
            Dim frm5700 As New DialogForm5700
            frm5700.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm5700.m_dt시작일자 = Me.dt시작일자.Value
            frm5700.m_dt종료일자 = Me.dt종료일자.Value

            frm5700.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process상품정보관리()
        Try
            Dim frm6100 As New ProductMasterForm
            frm6100.m_strCallerID = cls공통.getScrId(SCR_ID)

            frm6100.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the grid is empty. Otherwise it opens the ledger for the product code last
    ''' read from the grid, passing warehouse number 0.
    ''' </summary>
    Private Sub process상품별재고수불부()
        Try
            With spread집계표.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
            End With

            Dim frm4110 As New StockLedgerByProductForm
            frm4110.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4110.m_str재고종류 = cls재고종류.상품
            frm4110.m_str상품코드 = m_cls매입매출장.상품코드
            frm4110.m_n창고번호 = 0

            frm4110.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process조립품목관리()
        Try
            Dim frm6160 As New AssemblyInfoForm
            frm6160.m_strCallerID = cls공통.getScrId(SCR_ID)

            frm6160.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process상품재고장()
        Try
            Dim frm4100 As New ProductStockLedgerForm()
            frm4100.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4100.m_n창고번호 = 0

            frm4100.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process상품별입출고집계표()
        Try
            Dim frm4200 As New DialogForm4200()
            frm4200.m_strCallerID = cls공통.getScrId(SCR_ID)

            frm4200.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens a second, independent instance of this same form type, which runs its own Load and its
    ''' own first search.
    ''' </summary>
    Private Sub process상품별매출손익집계표()
        Try
            Dim frm4220 As New ItemSearchForm()
            frm4220.m_strCallerID = cls공통.getScrId(SCR_ID)

            frm4220.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process상품별AS집계표()
        Try
            Dim frm4300 As New ProductAsSummaryForm
            frm4300.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4300.m_n창고번호 = 0

            frm4300.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' This method and the three after it open the same dialog type and differ only in the 전표종류
    ''' value they pass.
    ''' </summary>
    Private Sub process데모위탁상품집계표()
        Try
            Dim frm4330 As New DialogForm4330()
            frm4330.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4330.m_str전표종류 = cls전표종류.데모위탁
            frm4330.m_n창고번호 = 0

            frm4330.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process판매위탁상품집계표()
        Try
            Dim frm4330 As New DialogForm4330()
            frm4330.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4330.m_str전표종류 = cls전표종류.판매위탁
            frm4330.m_n창고번호 = 0

            frm4330.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process데모수탁상품재고장()
        Try
            Dim frm4330 As New DialogForm4330()
            frm4330.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4330.m_str전표종류 = cls전표종류.데모수탁
            frm4330.m_n창고번호 = 0

            frm4330.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub process판매수탁상품재고장()
        Try
            Dim frm4330 As New DialogForm4330()
            frm4330.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4330.m_str전표종류 = cls전표종류.판매수탁
            frm4330.m_n창고번호 = 0

            frm4330.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Tools are matched by key: literal strings for this screen's own actions, and clsMenuKey
    ''' constants for the other screens.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.Tool.Key
                Case "매출원가재계산" : process매출원가재계산()
                Case "상품별입출고내역" : process상품별입출고내역()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "닫기" : process닫기()

                Case clsMenuKey.일결산보고서 : process일결산보고서()
                Case clsMenuKey.거래처별상품별집계표 : process거래처별상품별집계표()
                Case clsMenuKey.상품별입출고집계표 : process상품별입출고집계표()
                Case clsMenuKey.상품정보관리 : process상품정보관리()
                Case clsMenuKey.조립품목관리 : process조립품목관리()
                Case clsMenuKey.상품재고장 : process상품재고장()
                Case clsMenuKey.상품별AS집계표 : process상품별AS집계표()
                Case clsMenuKey.데모위탁상품집계표 : process데모위탁상품집계표()
                Case clsMenuKey.판매위탁상품집계표 : process판매위탁상품집계표()
                Case clsMenuKey.데모수탁상품재고장 : process데모수탁상품재고장()
                Case clsMenuKey.판매수탁상품재고장 : process판매수탁상품재고장()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub dt시작일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt시작일자.ValueChanged
    End Sub
    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    ''' <summary>
    ''' Unchecking 매입 forces 매출 on, and the 매출 handler does the reverse. While the handlers are
    ''' active, at least one side therefore stays checked.
    ''' </summary>
    Private Sub chk매입_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매입.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        If chk매입.Checked = False Then chk매출.Checked = True

        setSpreadColumnVisible()
    End Sub
    Private Sub chk매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        If chk매출.Checked = False Then chk매입.Checked = True

        setSpreadColumnVisible()
    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl검색조건.Paint

    End Sub
    Private Sub chk단가_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk단가.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        setSpreadColumnVisible()
    End Sub
    Private Sub dt시작일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter : dt종료일자.Focus()
            Case Keys.Escape : process닫기()
        End Select
    End Sub
    Private Sub dt종료일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter : ed검색어.Focus()
            Case Keys.Escape : process닫기()
        End Select
    End Sub
    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        pnl고급.Visible = chk고급.Checked
    End Sub
    ''' <summary>
    ''' Handlers are switched off while the boxes change. The 매입 and 매출 handlers therefore do not
    ''' run, including their keep-one-checked rule and their column refresh, and both boxes can end
    ''' up unchecked. When neither 사업장 box stays checked, 매출 is turned back on. m_bDoEvents is
    ''' restored after the Try, so an error does not leave events off.
    ''' </summary>
    Private Sub chk사업장입고_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사업장입고.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Try
            m_bDoEvents = False

            If chk사업장입고.Checked = True Then
                chk매입.Checked = False
                chk매출.Checked = False
            Else
                If chk사업장출고.Checked = False Then chk매출.Checked = True
            End If
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Mirrors the chk사업장입고 handler with the two boxes swapped.
    ''' </summary>
    Private Sub chk사업장출고_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사업장출고.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Try
            m_bDoEvents = False

            If chk사업장출고.Checked = True Then
                chk매입.Checked = False
                chk매출.Checked = False
            Else
                If chk사업장입고.Checked = False Then chk매출.Checked = True
            End If
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
#Region " 조회 및 처리 "
    ' 열 표시와 검색 조건의 체크박스: 화면별 환경설정에 이름으로 저장한다.
    Private Function get설정항목() As CheckBox()
        ' initForm and setConfigValue share this list, and each checkbox's Name is its settings
        ' key. Renaming a checkbox, or removing it from this list, therefore loses its saved
        ' value.
        Return New CheckBox() {chk분류명, chk제조사, chk모델명, chk규격, chk수량, chk단가, chk매입, chk매출, chk분류별집계, chk검색항목_분류명, chk검색항목_제조사, chk검색항목_모델명, chk검색항목_품명, chk검색항목_규격, chk검색항목_품번}
    End Function

    Private Function initForm() As Boolean
        Me.Text = SCR_ID
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급.Visible = Me.chk고급.Checked
        ed검색어.Text = ""

        m_cls매입매출장 = New cls매입매출장(SCR_ID)

        ' 호출한 화면이 기간을 넘기지 않았으면 작업월의 1일부터 작업일자까지이다.
        dt종료일자.Value = g_작업환경.작업일자
        ' For example, a work date on the 15th gives a start date on the 1st of the same month and
        ' year.
        dt시작일자.Value = New Date(dt종료일자.Value.Year, dt종료일자.Value.Month, 1)
        ' Only the start date is tested. When it is set, both caller dates replace the defaults.
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If

        For Each chk As CheckBox In get설정항목()
            ' A blank stored value leaves the checkbox in its designer state. Otherwise
            ' setTrueFalse applies the stored text, which setConfigValue writes as the CStr of
            ' Checked.
            If cls환경설정.getConfigString폴더별(chk.Name, cls공통.getScrId(SCR_ID)) <> "" Then
                cls공통.setTrueFalse(chk, cls환경설정.getConfigString폴더별(chk.Name, cls공통.getScrId(SCR_ID)))
            End If
        Next
        ' Called directly because the CheckedChanged handlers were suppressed while the settings
        ' were restored.
        Call setSpreadColumnVisible()
        cls공통.spread키재정의(spread집계표, False)
        Return True
    End Function

    Private Sub setConfigValue()
        For Each chk As CheckBox In get설정항목()
            cls환경설정.setConfigString폴더별(chk.Name, CStr(chk.Checked), cls공통.getScrId(SCR_ID))
        Next
    End Sub

    ' 매입, 매출과 항목별 체크박스로 보이는 열을 정한다.
    Private Sub setSpreadColumnVisible()
        With spread집계표.ActiveSheet
            .Columns(COL_LIST.상품분류명).Visible = chk분류명.Checked
            .Columns(COL_LIST.상품제조사).Visible = chk제조사.Checked
            .Columns(COL_LIST.상품모델명).Visible = chk모델명.Checked
            .Columns(COL_LIST.상품규격).Visible = chk규격.Checked
            ' The unit column follows the 규격 checkbox, not a checkbox of its own.
            .Columns(COL_LIST.상품단위).Visible = chk규격.Checked
            ' Quantity and unit-price columns need both their side (매입 or 매출) and the 수량 or 단가
            ' box. For example, with 매입 on and 수량 off, 매입수량 is hidden but 매입금액 stays visible.
            .Columns(COL_LIST.매입수량).Visible = chk매입.Checked And chk수량.Checked
            .Columns(COL_LIST.평균매입단가).Visible = chk매입.Checked And chk단가.Checked
            .Columns(COL_LIST.매입금액).Visible = chk매입.Checked
            .Columns(COL_LIST.매출수량).Visible = chk매출.Checked And chk수량.Checked
            .Columns(COL_LIST.평균매출단가).Visible = chk매출.Checked And chk단가.Checked
            ' Covers the six columns from 매출금액 through 매출이익율2, values 11 to 16. 비고 is not touched
            ' here and keeps whatever visibility it already has.
            For col As Integer = COL_LIST.매출금액 To COL_LIST.매출이익율2
                .Columns(col).Visible = chk매출.Checked
            Next
            ' The column stays hidden but is still filled, because getValueSpreadRow기간별입출고집계표
            ' reads the product code from it.
            .Columns(COL_LIST.상품코드).Visible = False
        End With
    End Sub

    ' row행을 m_cls매입매출장에 옮긴다. 자료가 없는 행이면 False.
    Private Function getValueSpreadRow기간별입출고집계표(ByVal row As Integer) As Boolean
        With spread집계표.ActiveSheet
            ' Any row below 0 or at or past RowCount returns False and leaves the held product
            ' unchanged. Row 0 of an empty sheet is one such case.
            If row < 0 Or row >= .RowCount Then Return False
            m_cls매입매출장.상품코드 = Trim(.Cells(row, COL_LIST.상품코드).Text)
            m_cls매입매출장.상품마스터.상품명 = Trim(.Cells(row, COL_LIST.상품명).Text)
        End With
        Return True
    End Function

    Private Sub setDialogItems()
        lb상품명.Text = m_cls매입매출장.상품마스터.상품명
    End Sub

    ''' <summary>
    ''' Collects the on-screen conditions into 검색조건 and lets m_cls매입매출장 fill the grid. It then reads
    ''' the count and totals back from the same 검색조건 object to fill the summary labels. Events stay
    ''' off throughout, so grid changes do not trigger LeaveCell.
    ''' </summary>
    Private Sub process검색()
        Dim 검색조건 As New cls매입매출장검색조건
        Dim 검색항목 As New List(Of String)
        Dim d카드수수료 As Double = 0

        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            g_작업환경.화면보호기_시작시간 = Date.Now()

            With 검색조건
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
                .b매입 = chk매입.Checked
                .b매출 = chk매출.Checked
                .b분류별집계 = chk분류별집계.Checked
                For Each chk As CheckBox In New CheckBox() {chk검색항목_분류명, chk검색항목_제조사, chk검색항목_모델명, chk검색항목_품명, chk검색항목_규격, chk검색항목_품번}
                    ' Strips the prefix from the checkbox name, so chk검색항목_품명 contributes "품명".
                    ' These checkbox names therefore decide the search field values sent to the
                    ' loader.
                    If chk.Checked Then 검색항목.Add(chk.Name.Replace("chk검색항목_", ""))
                Next
                .검색항목 = 검색항목.ToArray()
            End With

            ' Passes the enum names and COUNT so the loader builds the columns in COL_LIST order.
            m_cls매입매출장.loadSpread상품별매출손익집계표(SCR_ID, StatusBar, spread집계표, [Enum].GetNames(GetType(COL_LIST)), COL_LIST.COUNT, 검색조건)
            ' d카드수수료 starts at 0 and is handed to get카드수수료집계 for the same period. The value it
            ' holds after the call feeds the three card-related labels.
            Call New cls전표(SCR_ID).get카드수수료집계(검색조건.시작일자, 검색조건.종료일자, d카드수수료)
            lb자료개수.Text = Format(검색조건.n자료개수, "#,##0")
            lb매입금액합계.Text = cls작업환경.format_internal(검색조건.매입금액합계)
            lb매출금액합계.Text = cls작업환경.format_internal(검색조건.매출금액합계)
            lb매출원가합계.Text = cls작업환경.format_internal(검색조건.매출원가합계)
            lb매출손익합계.Text = cls작업환경.format_internal(검색조건.매출손익합계)
            ' Every ratio label here is profit divided by cost, not profit divided by sales.
            lb매출손익율.Text = get손익율(검색조건.매출손익합계, 검색조건.매출원가합계)
            lb매출금액합계2.Text = cls작업환경.format_internal(검색조건.매출금액합계2)
            lb매출원가합계2.Text = cls작업환경.format_internal(검색조건.매출원가합계2)
            lb매출손익합계2.Text = cls작업환경.format_internal(검색조건.매출손익합계2)
            lb매출손익율2.Text = get손익율(검색조건.매출손익합계2, 검색조건.매출원가합계2)
            lb카드수수료합계.Text = cls작업환경.format_internal(d카드수수료)
            ' Example: 매출손익합계 of 1,000,000, 매출원가합계 of 4,000,000 and a card fee of 200,000 give
            ' 800,000 here. 손익율 is then 25 percent and 손익율3 is 20 percent.
            lb매출손익카드적용.Text = cls작업환경.format_internal(검색조건.매출손익합계 - d카드수수료)
            lb매출손익율3.Text = get손익율(검색조건.매출손익합계 - d카드수수료, 검색조건.매출원가합계)

            ' Reads the first row into the selection so the detail actions have a product right
            ' after a search. An empty result keeps the previous product.
            If getValueSpreadRow기간별입출고집계표(0) Then Call setDialogItems()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' These lines sit outside the Try, so the cursor and the event gate are restored even when
        ' loading fails.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ' 매출원가 대비 매출손익의 비율(%)
    Private Function get손익율(ByVal d손익 As Double, ByVal d원가 As Double) As String
        ' A zero cost gives a blank ratio instead of a division by zero. Abs makes the sign follow
        ' the profit alone: a profit of 100 over a cost of -500 gives 20 percent.
        If d원가 = 0 Then Return ""
        Return cls작업환경.format_internal(d손익 / Math.Abs(d원가) * 100, 2) & "%"
    End Function

    ' 분류별로 모아 본다.
    Private Sub process분류별집계표()
        ' The box is set with events off, so its handlers are skipped. Nothing here clears the
        ' box, so later searches stay grouped until the user unchecks it.
        m_bDoEvents = False
        chk분류별집계.Checked = True
        m_bDoEvents = True
        Call process검색()
    End Sub

    ' 기간의 매출원가를 다시 계산한 뒤 조회한다.
    Private Sub process매출원가재계산()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The grid is reloaded only when the recalculation returns True.
            If New cls계정원장(SCR_ID).매출원가재계산(SCR_ID, dt시작일자.Value.Date, dt종료일자.Value.Date, True, True) Then
                Call process검색()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Restores the cursor on every path, since process검색 does not run when the recalculation
        ' fails.
        Me.Cursor = Cursors.Default
    End Sub

    ' 선택한 상품의 입출고 내역(상품별 재고수불부)을 연다.
    Private Sub process상품별입출고내역()
        Try
            ' The code stays empty until a grid row has been read, so before any selection this
            ' action does nothing.
            If m_cls매입매출장.상품코드 = "" Then Exit Sub
            Dim frm4110 As New StockLedgerByProductForm
            frm4110.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4110.m_str재고종류 = cls재고종류.상품
            frm4110.m_str상품코드 = m_cls매입매출장.상품코드
            frm4110.m_n창고번호 = 0
            frm4110.Show()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            ' Errors are shown in a message instead of being thrown, so a failed export leaves the
            ' screen open.
            cls인쇄.save엑셀파일(spread집계표, SCR_ID)
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' b미리보기 selects the preview path. F9 and the 인쇄 tool pass False, and only the 미리보기 tool passes
    ''' True.
    ''' </summary>
    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        Try
            cls인쇄.printSpread(spread집계표, SCR_ID, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        ' Closing raises the form's Closing event, which saves the checkbox settings and clears
        ' the work status.
        Me.Close()
    End Sub
#End Region
End Class
