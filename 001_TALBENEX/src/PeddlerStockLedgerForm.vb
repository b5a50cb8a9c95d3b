' A Windows form that lists stock items in a spreadsheet grid, filtered by item kind, search text
' and whether zero-quantity items are included. From a selected row it opens a StockLedgerForm,
' and it can also export the grid to an Excel file or open the environment settings dialog. On
' load, initForms builds the toolbar state from the user's permission record, sets up the grid
' columns and fills the kind combo, then process검색 runs the first search. The m_bDoEvents flag
' stays False during that sequence, so control events raised while the form is being filled are
' ignored. m_통합계정 carries the search conditions, the result count and the record read for the
' selected row.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread.CellType

Public Class PeddlerStockLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the window title, as the source of the permission screen id through getScrId, as the
    ''' screen id given to the data objects, and as the prefix of exported file names.
    ''' </summary>
    Public Shared ScreenId As String = "9530-장돌뱅이 상품재고장"

    ''' <summary>
    ''' Set to True only when loading fails, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    Public m_bSuccess As Boolean = False

    Public m_str계정분류 As String = "품목"
    Public m_str검색어 As String = ""

    ''' <summary>
    ''' Event handlers return at once while this is False; it becomes True only after frm9530_Load
    ''' finishes without an exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Holds the search conditions and result count for process검색, and the current record when the
    ''' version kind is "W".
    ''' </summary>
    Private m_통합계정 As New cls장돌상품재고장(Common.g_장돌환경, ScreenId)
    Private m_단일품목 As New cls장돌단일상품정보(Common.g_장돌환경, ScreenId)
    Private m_조립품목 As New cls장돌조립상품정보(Common.g_장돌환경, ScreenId)

    ''' <summary>
    ''' The display texts and the keys are parallel arrays read by the same index, so both must keep
    ''' the same length and order; index 0 shows "전체" and carries the key "품목".
    ''' </summary>
    Private strList품목구분() As String = New String() {"전체", "단일품", "조립품"}
    Private strList품목구분Key() As String = New String() {"품목", "단일상품", "조립상품"}

    Private Sub setToolTips()
        Dim bVal As Boolean = False
        With ToolbarsManager
            .Tools("재고수불부").SharedProps.ToolTipText = "상품재고수불부를 조회합니다."
            .Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
            .Tools("미리보기").SharedProps.ToolTipText = "인쇄하기 전에 미리보기를 수행합니다."
            .Tools("인쇄").SharedProps.ToolTipText = "자료를 인쇄합니다."
            .Tools("환경설정").SharedProps.ToolTipText = "장돌뷰어의 실행환경을 설정합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With

        ToolTip1.SetToolTip(sucb품목구분, "단일품목 또는 조립품목을 지정합니다.")
        ToolTip1.SetToolTip(sed검색어, "검색할 문자열을 지정합니다.")
        ToolTip1.SetToolTip(btn검색, "검색을 실행합니다.")
    End Sub

    Private Sub setTitle()
        Me.Text = ScreenId
    End Sub

    ''' <summary>
    ''' Columns 0 and 5 follow the 품번 and 기초재고 checkboxes, while columns 7 and 8 stay hidden
    ''' whatever is checked.
    ''' </summary>
    Private Sub setVisible통합계정()
        With spread통합계정.ActiveSheet
            .Columns(0).Visible = chk품번.Checked
            .Columns(5).Visible = chk기초재고.Checked
            .Columns(7).Visible = False
            .Columns(8).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Sets all nine columns 0 to 8 to locked, sortable text cells, then makes columns 5 and 6
    ''' numeric; the header labels depend on m_str계정분류.
    ''' </summary>
    Private Sub initSpread()
        Dim tCell As New TextCellType
        Dim nCell As NumberCellType = New NumberCellType
        Call setNumCellValue(nCell, 0)

        Dim cTypeHeader As New TextCellType
        spread통합계정.ActiveSheet.RowHeader.DefaultStyle.CellType = cTypeHeader

        With spread통합계정.ActiveSheet
            .RowCount = 0

            Dim nCol As Integer = 0
            For nCol = 0 To 8
                .Columns(nCol).AllowAutoSort = True
                .Columns(nCol).CellType = tCell
                .Columns(nCol).Locked = True
                .Columns(nCol).VerticalAlignment = CellVerticalAlignment.Center
            Next nCol

            .Columns(5).CellType = nCell
            .Columns(6).CellType = nCell

            Call setVisible통합계정()

            ' m_str계정분류 starts as "품목", so unless it is changed before loading, the item labels
            ' are the ones applied.
            Select Case m_str계정분류
                Case "품목", "단일상품", "조립상품"
                    .Columns(0).Label = "품번"
                    .Columns(1).Label = "분류명"
                    .Columns(2).Label = "품명"
                    ' With version kind "W", column 3 is labelled "구분"; any other kind gets "모델명".
                    If g_장돌환경.m_str버전종류 = "W" Then
                        .Columns(3).Label = "구분"
                    Else
                        .Columns(3).Label = "모델명"
                    End If
                    .Columns(4).Label = "비고"
                    .Columns(5).Label = "기초재고"
                    .Columns(6).Label = "현재고"
                Case "거래처", "소비자", "내부고정거래처"
                    .Columns(0).Label = "거래처코드"
                    .Columns(1).Label = "검색코드"
                    .Columns(2).Label = "거래처명"
                    .Columns(3).Label = "구분"
                    .Columns(4).Label = "비고"
                    .Columns(5).Label = "기초외상잔액"
                    .Columns(6).Label = "외상잔액"
                Case "고정비용", "소모비용", "기타계정", "은행"
                Case "신용카드"
            End Select
        End With

        Call spread키재정의(spread통합계정, False)
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("재고수불부").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Starts with every data tool disabled and then enables tools group by group from the
    ''' permission record. The administrator id skips the record and gets all four tools.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()

        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If g_작업환경.작업자아이디 = 관리자ID() Then
                Call enableAllButton(True)
                Exit Sub
            End If
            ' When no permission record is read, the tools stay disabled and no exception is
            ' raised.
            If .read사용권한레코드 Then
                If .have거부권한 Then
                    ' This exception is not caught here; it reaches frm9530_Load, which reports
                    ' it, sets m_b오류발생 and closes the form.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have조회권한 Then
                    ToolbarsManager.Tools("재고수불부").SharedProps.Enabled = True
                End If
                If .have인쇄권한 Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                End If
                ' Runs after the view and print checks, so a full-rights record enables all four
                ' tools whatever the earlier checks set.
                If .have모든권한 Then
                    Call enableAllButton(True)
                End If
            End If
        End With
    End Sub

    Private Sub disable미구현기능()
        Dim bVal As Boolean = False
        With ToolbarsManager
            bVal = False
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub

    Private Sub initFirst()
        Call set윈도우제목(Me, ScreenId)

        Call setTitle()
        Call setAuthority()

        ' Must run after setAuthority, otherwise the permission checks would turn the preview and
        ' print tools back on, even for the administrator.
        Call disable미구현기능()

        Call initSpread()

        Call makeList품목구분(sucb품목구분)

        ' When the environment settings are not valid, the settings dialog opens modally before
        ' the first search runs.
        If g_장돌환경.valid환경설정 = False Then
            Dim oForm As EnvironmentSettingsForm2 = New EnvironmentSettingsForm2
            Call oForm.ShowDialog()
        End If
    End Sub

    Private Sub makeList품목구분(ByRef cb구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        With cb구분.Items
            Call .Clear()
            ' Each entry is added with its key as the data value and its display text as the
            ' caption, so get검색조건 reads the key, for example "단일상품" for "단일품".
            For ix As Integer = 0 To UBound(strList품목구분)
                Call .Add(strList품목구분Key(ix), strList품목구분(ix))
            Next ix
        End With
    End Sub

    Private Sub initDialogItems()
        sucb품목구분.SelectedIndex = 0
        sed검색어.Text = ""
        sed자료개수.Text = ""
    End Sub

    Private Sub initForms()
        Call initFirst()
        Call initDialogItems()
    End Sub

    ''' <summary>
    ''' Throws if nothing is selected in the combo, because SelectedItem would be Nothing; process검색
    ''' catches that. The count is reset so that a failed load shows 0.
    ''' </summary>
    Private Sub get검색조건()
        With m_통합계정
            .조건_계정분류 = sucb품목구분.SelectedItem.DataValue
            .조건_b수량0포함 = chk수량0포함.Checked
            .조건_검색어 = Trim(sed검색어.Text)
            .결과_자료개수 = 0
        End With
    End Sub

    Private Sub getValueSpread(ByVal row As Integer)
        Dim sheet As FarPoint.Win.Spread.SheetView = spread통합계정.ActiveSheet

        ' Reads the code in column 0 of the given row into the data object for the current version
        ' kind, "W" into m_통합계정 and "D" into m_단일품목; any other kind reads nothing.
        Select Case g_장돌환경.m_str버전종류
            Case "W"
                With m_통합계정
                    .계정코드 = sheet.GetValue(row, 0)
                    Call .read레코드()
                End With
            Case "D"
                With m_단일품목
                    .품번 = sheet.GetValue(row, 0)
                    Call .read레코드()
                End With
        End Select
    End Sub

    Private Sub setDialogItems()
        Dim str코드 As String = ""
    End Sub

    Private Sub init검색결과()
        sed자료개수.Text = ""

        spread통합계정.ActiveSheet.RowCount = 0
    End Sub

    Private Sub set검색결과()
        ' For example, a count of 1234 is shown as "1,234".
        sed자료개수.Text = Format(m_통합계정.결과_자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' Runs in this order: read the conditions, clear the grid, fill it through loadSpread, and
    ''' load the first row's record. Errors are shown in a message box instead of being thrown.
    ''' </summary>
    Private Sub process검색()
        Try
            Me.Cursor = Cursors.WaitCursor

            Call get검색조건()

            Call init검색결과()

            With m_통합계정
                Call .loadSpread(spread통합계정)
            End With

            With spread통합계정.ActiveSheet
                If .RowCount > 0 Then
                    ' Row 0 is read before sorting, so the record loaded is the first row as
                    ' loadSpread wrote it, not the first row after sorting.
                    Call getValueSpread(0)
                    Call setDialogItems()

                    ' Sorts all rows by column 1 in ascending order.
                    Call spread통합계정.ActiveSheet.SortRows(1, True, True)
                End If
            End With

            Call set검색결과()

        Catch ex As Exception
            MsgBox(ex.ToString(), vbCritical)

        End Try

        ' Placed after the Try block, so the wait cursor is cleared whether the search succeeded
        ' or failed.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process재고수불부()
        With spread통합계정.ActiveSheet
            ' With an empty grid, nothing is read and no form opens.
            If .RowCount <= 0 Then
                Exit Sub
            End If

            Call getValueSpread(.ActiveRowIndex)

            Dim oForm As StockLedgerForm = New StockLedgerForm
            Select Case g_장돌환경.m_str버전종류
                Case "W"
                    oForm.m_str분류명 = m_통합계정.검색코드
                    oForm.m_str품번 = m_통합계정.계정코드
                    oForm.m_str품명 = m_통합계정.계정명

                Case "D"
                    oForm.m_str분류명 = m_단일품목.분류명
                    oForm.m_str품번 = m_단일품목.품번
                    oForm.m_str품명 = m_단일품목.품명

                ' For an unknown version kind, the new StockLedgerForm is never shown.
                Case Else
                    Exit Sub

            End Select
            Call oForm.Show()
        End With
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            ' Skips the export when the permission checks left this tool disabled.
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If
            '
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim str메시지 As String
                ' An empty key and a rejected key produce different messages; either way the
                ' exception goes to disErrMsg below.
                If g_작업환경.인증키 = "" Then
                    str메시지 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf _
                                    + "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str메시지 = "잘못된 인증키입니다." + vbCrLf _
                                    + "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                '
                Throw New Exception(str메시지)
            End If
            '
            Dim str파일명 As String = g_작업환경.출력문서폴더 + "\" + _
                                       ScreenId + "_" + _
                                       getStr현재시각() + _
                                       ".xls"
            ' Protection is turned off on every sheet before SaveExcel writes the file, which is
            ' named from the output folder, ScreenId, an underscore and the current time with an
            ' ".xls" extension.
            With spread통합계정
                Dim ix As Integer = 0
                For ix = 0 To .Sheets.Count - 1
                    .Sheets(ix).Protect = False
                Next ix
            End With

            Call spread통합계정.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.BothCustomOnly)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub

    Private Sub process미리보기()

    End Sub

    Private Sub process인쇄()

    End Sub

    ''' <summary>
    ''' The dialog is modal, so the search runs only after the dialog closes; the grid is then
    ''' reloaded under the new settings.
    ''' </summary>
    Private Sub process환경설정()
        Dim oForm As EnvironmentSettingsForm2 = New EnvironmentSettingsForm2
        Call oForm.ShowDialog()
        Call oForm.Dispose()
        Call process검색()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    '=========================================================================
    Private Sub frm9530_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Kept False through initForms and the first search, so selection and checkbox changes
            ' made during setup do not fire handlers.
            m_bDoEvents = False

            Call initForms()

            Call process검색()
            '
        Catch ex As Exception
            ' Any failure during setup, including a denied permission, closes the form, and
            ' m_bDoEvents stays False.
            m_b오류발생 = True
            MsgBox(ex.ToString(), vbCritical)
            Me.Close()
            Exit Sub
            '
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Every handler opens with this same guard, so clicks made before loading finishes are
        ' dropped.
        If m_bDoEvents = False Then
            Exit Sub
        End If
        '
        Select Case e.Tool.Key
            Case "재고수불부"
                Call process재고수불부()

            Case "엑셀파일로저장"
                Call process엑셀파일로저장()

            Case "미리보기"
                Call process미리보기()

            Case "인쇄"
                Call process인쇄()

            Case "환경설정"
                Call process환경설정()

            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call process검색()
    End Sub

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    Private Sub chk세액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk기초재고.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    Private Sub chk어음_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    Private Sub chk매출손익_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    ''' <summary>
    ''' Enter runs the search, Escape closes the form, and PageUp or PageDown moves focus back to
    ''' the kind combo or on to the search box.
    ''' </summary>
    Private Sub chk수량0포함_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk수량0포함.KeyDown
        If m_bDoEvents = False Then
            Exit Sub
        End If
        '
        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()
            Case Keys.PageUp
                sucb품목구분.Focus()
            Case Keys.PageDown
                sed검색어.Focus()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' In the search box, PageUp goes back to the zero-quantity checkbox and PageDown moves to the
    ''' search button.
    ''' </summary>
    Private Sub sed검색어_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        If m_bDoEvents = False Then
            Exit Sub
        End If
        '
        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()
            Case Keys.PageUp
                chk수량0포함.Focus()
            Case Keys.PageDown
                btn검색.Focus()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub spread통합계정_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs)
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call getValueSpread(e.NewRow)
        Call setDialogItems()
    End Sub

    Private Sub chk품번_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    Private Sub chk단위_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setVisible통합계정()
    End Sub

    ''' <summary>
    ''' Pressing Space in the grid opens the stock ledger for the active row, the same as the 재고수불부
    ''' toolbar tool.
    ''' </summary>
    Private Sub spread통합계정_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread통합계정.KeyUp
        If m_bDoEvents = False Then
            Exit Sub
        End If
        '
        Select Case e.KeyValue
            Case Keys.Space
                Call process재고수불부()
        End Select
    End Sub

End Class
