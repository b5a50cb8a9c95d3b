' Searches records by the text in ed검색어, shows the matches in the spread grid spread거래처리스트 through
' m_cls거래처마스터.loadSpread거래처리스트, and lets the user pick one. On Load, initForms runs initFirst
' (window title, saved column-visibility settings, permission check), then initspread거래처리스트 and
' initDialogItems, then a first search using m_str거래처명, which may already hold a value before
' Load. A search with no hits opens ClientQuickRegisterForm and closes this form; a single hit is
' chosen automatically when m_b자동선택 is True. The outcome is left in m_bSelected, m_str거래처코드 and
' m_str거래처명, and the checkbox states are saved on Closing for getConfig to restore later. The
' search, select, add and checkbox handlers do nothing until m_bDoEvents turns True at the end of
' Load.
Imports FarPoint.Win
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.ComponentModel

Public Class CustomerSearchForm

    ''' <summary>
    ''' Column indexes of the grid; strFieldArray lists one field name per column in the same order,
    ''' so the two must change together. COUNT (13) is the column count passed to loadSpread거래처리스트.
    ''' </summary>
    Public Enum COL_LIST As Integer
        거래처구분 = 0
        거래처명 = 1
        아이디 = 2
        상호 = 3
        사업자번호 = 4
        대표자명 = 5
        상가명 = 6
        긴급전화 = 7
        담당자명 = 8
        외상매출금 = 9
        외상매입금 = 10
        주소 = 11
        거래처코드 = 12
        COUNT = 13
    End Enum

#Region "Field"
    Public Const ScreenId As String = "5120-거래처 선택"
    ''' <summary>
    ''' Position i feeds column i of COL_LIST; entries are not always the enum names, e.g. 아이디 pairs
    ''' with "사용자아이디" and 상가명 with "상가명_동".
    ''' </summary>
    Public strFieldArray() As String = {"거래처구분", "거래처명", "사용자아이디", "상호", "사업자번호", "대표자명", "상가명_동", "긴급전화", "담당자명", "외상매출금", "외상매입금", "주소", "거래처코드"}
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' m_bSelected becomes True only after process선택 succeeds or ClientQuickRegisterForm reports a
    ''' selection; m_str거래처코드 then holds the chosen code.
    ''' </summary>
    Public m_bSelected As Boolean = False
    Public m_str거래처코드 As String = ""
    ''' <summary>
    ''' Also the search term: a value present before Load becomes the text of ed검색어 and the first
    ''' query, and process검색 overwrites it with the trimmed box text.
    ''' </summary>
    Public m_str거래처명 As String = ""
    Public m_str거래처구분 As String = ""
    Public m_str전표종류 As String = ""

    Public m_cls거래처마스터 As New cls거래처마스터("")
    ''' <summary>
    ''' When True, any search that returns exactly one row selects it and closes the form without
    ''' user input, including the first search run during Load.
    ''' </summary>
    Public m_b자동선택 As Boolean = True
    ''' <summary>
    ''' Stays False while initForms runs, so checkbox changes made by setTrueFalse in getConfig, or
    ''' an early key or click, do not act on a half-built form.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Config keys, one per optional column checkbox, read by getConfig and written by setConfig
    ''' under getScrId(ScreenId).
    ''' </summary>
    Private Const def_거래처명_표시 As String = "거래처명_표시"
    Private Const def_아이디_표시 As String = "아이디_표시"
    Private Const def_상호_표시 As String = "상호_표시"
    Private Const def_사업자번호_표시 As String = "사업자번호_표시"
    Private Const def_대표자명_표시 As String = "대표자명_표시"
    Private Const def_상가명_표시 As String = "상가명_표시"
    Private Const def_자사담당자_표시 As String = "자사담당자_표시"
    Private Const def_주소_표시 As String = "주소_표시"
    ''' <summary>
    ''' Lets Activated set the IME and initial focus on the first activation only, not each time the
    ''' window regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

#End Region

#Region "Init Form"
    ''' <summary>
    ''' Every column becomes a locked, auto-sortable, vertically centred text column; the two 외상
    ''' columns then get a number cell type, which must come after the loop or the loop would
    ''' overwrite it.
    ''' </summary>
    Private Sub initspread거래처리스트()
        Try
            With spread거래처리스트
                Dim obj文字셀 As New TextCellType
                .ActiveSheet.RowHeader.DefaultStyle.CellType = obj文字셀

                With .ActiveSheet
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White
                End With

                Dim i As Integer
                ' COL_LIST.거래처코드 is the last column (12), so the loop covers all COUNT columns.
                For i = 0 To COL_LIST.거래처코드
                    .ActiveSheet.Columns(i).Locked = True
                    .ActiveSheet.Columns(i).CellType = obj文字셀
                    .ActiveSheet.Columns(i).AllowAutoSort = True
                    .ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next

                Dim obj숫자셀 As New NumberCellType
                setNumCellValue(obj숫자셀, 0)
                .ActiveSheet.Columns(COL_LIST.외상매입금).CellType = obj숫자셀
                .ActiveSheet.Columns(COL_LIST.외상매출금).CellType = obj숫자셀

                ' Applies checkbox states that getConfig already loaded in initFirst, which is why
                ' initFirst must run before this method.
                Call setVisibleSpread()

                Call spread키재정의(spread거래처리스트, False)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Only the eight columns with a checkbox are toggled; 거래처구분, 긴급전화, 외상매출금, 외상매입금 and 거래처코드 keep
    ''' the visibility the grid already has.
    ''' </summary>
    Private Sub setVisibleSpread()
        With spread거래처리스트.ActiveSheet
            .Columns(COL_LIST.거래처명).Visible = chk거래처명.Checked
            .Columns(COL_LIST.아이디).Visible = chk아이디.Checked
            .Columns(COL_LIST.상호).Visible = chk상호.Checked
            .Columns(COL_LIST.사업자번호).Visible = chk사업자번호.Checked
            .Columns(COL_LIST.대표자명).Visible = chk대표자.Checked
            .Columns(COL_LIST.상가명).Visible = chk상가명.Checked
            .Columns(COL_LIST.담당자명).Visible = chk자사담당.Checked
            .Columns(COL_LIST.주소).Visible = chk주소.Checked
        End With
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
    End Sub


    ''' <summary>
    ''' A 거부 permission throws; initForms catches it and returns False, so Load closes the form. If
    ''' read사용권한레코드 returns False, nothing is thrown and the form opens.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한() Then
                        Call enableAllButton(True)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each saved value is trimmed and handed to setTrueFalse for its checkbox; setConfig writes
    ''' the same keys back on Closing.
    ''' </summary>
    Private Sub getConfig()
        Dim strVal As String = Trim(cls환경설정.getConfigString폴더별(def_거래처명_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk거래처명, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_아이디_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk아이디, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_상호_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk상호, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_사업자번호_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk사업자번호, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_대표자명_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk대표자, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_상가명_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk상가명, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_자사담당자_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk자사담당, strVal)

        strVal = Trim(cls환경설정.getConfigString폴더별(def_주소_표시, getScrId(ScreenId)))
        Call setTrueFalse(chk주소, strVal)
    End Sub

    Private Sub setConfig()
        Call cls환경설정.setConfigString폴더별(def_거래처명_표시, chk거래처명.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_아이디_표시, chk아이디.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_상호_표시, chk상호.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_사업자번호_표시, chk사업자번호.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_대표자명_표시, chk대표자.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_상가명_표시, chk상가명.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_자사담당자_표시, chk자사담당.Checked, getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별(def_주소_표시, chk주소.Checked, getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' ed검색어 receives m_str거래처명 here so the box shows the same term the first search uses.
    ''' </summary>
    Private Sub initFirst()
        Call set윈도우제목(Me, ScreenId)
        ed검색어.Text = m_str거래처명

        Me.BackColor = g_작업환경.윈도우_배경색상

        Call getConfig()
        Call setAuthority()
    End Sub

    ''' <summary>
    ''' Clears any earlier result flag and rows before the first search fills the grid.
    ''' </summary>
    Private Sub initDialogItems()
        Try
            m_bSelected = False
            spread거래처리스트.ActiveSheet.RowCount = 0
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Decides the next step by hit count: an empty term only clears the grid and returns True,
    ''' zero hits opens ClientQuickRegisterForm and closes this form, and exactly one hit with
    ''' m_b자동선택 selects it. Returns False only when a load call returns False or an exception is
    ''' caught.
    ''' </summary>
    Private Function displaySpread거래처리스트() As Boolean
        displaySpread거래처리스트 = True

        Try
            lb자료개수.Text = ""
            If Trim(m_str거래처명) = "" Then
                spread거래처리스트.ActiveSheet.RowCount = 0
                Exit Function
            End If

            Dim lngVal As Integer = 0
            displaySpread거래처리스트 = m_cls거래처마스터.loadSpread거래처리스트(spread거래처리스트, strFieldArray, COL_LIST.COUNT, m_str거래처명, lngVal, False)
            If displaySpread거래처리스트 = False Then
                Exit Function
            End If

            ' With no rows and a term for which 한글문자포함 is False, the term is converted by CHangul
            ' and searched again; a retry that finds rows puts the converted text into ed검색어 and
            ' switches its IME to Hangul, while m_str거래처명 keeps the original term.
            If spread거래처리스트.ActiveSheet.RowCount <= 0 And (Not 한글문자포함(m_str거래처명)) Then
                Dim str내용 As String = CHangul(m_str거래처명)
                displaySpread거래처리스트 = m_cls거래처마스터.loadSpread거래처리스트(spread거래처리스트, strFieldArray, COL_LIST.COUNT, str내용, lngVal, False)
                If displaySpread거래처리스트 = False Then
                    Exit Function
                End If
                If spread거래처리스트.ActiveSheet.RowCount > 0 Then
                    ed검색어.Text = str내용
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If

            ' Shows lngVal with thousands separators, e.g. 1234 becomes "1,234".
            lb자료개수.Text = Format(lngVal, "#,##0")
            ' No hits after both attempts: this form closes whether or not the registration dialog
            ' selected something, so m_bSelected reflects only that dialog's result.
            If spread거래처리스트.ActiveSheet.RowCount <= 0 Then
                Dim frm As New ClientQuickRegisterForm
                With frm
                    .m_str거래처코드 = ""
                    .m_str거래처명 = m_str거래처명
                    .m_str거래처구분 = m_str거래처구분
                    .ShowDialog()
                    If .m_bSelected Then
                        m_bSelected = True
                        m_str거래처코드 = .m_str거래처코드
                    End If
                End With
                Call Me.Close()
                Exit Function
            End If

            ' Row 0 is made active so process선택 reads it; this can close the form while Load is
            ' still running.
            If spread거래처리스트.ActiveSheet.RowCount = 1 And m_b자동선택 Then
                spread거래처리스트.ActiveSheet.ActiveRowIndex = 0
                Call process선택()
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the result of the first search, so a False from displaySpread거래처리스트 makes Load close
    ''' the form.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        Try
            initFirst()
            initspread거래처리스트()
            initDialogItems()

            initForms = displaySpread거래처리스트()
        Catch ex As Exception
            initForms = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

#End Region


#Region "Definition Of Process"

    ''' <summary>
    ''' Re-runs the whole display flow, so a search from the box that finds nothing also opens
    ''' ClientQuickRegisterForm and closes this form.
    ''' </summary>
    Private Sub process검색()
        Try
            m_str거래처명 = Trim(ed검색어.Text)
            Call displaySpread거래처리스트()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the no-hit path in displaySpread거래처리스트, this form stays open when the registration
    ''' dialog returns without a selection; the last searched term prefills the dialog.
    ''' </summary>
    Private Sub process추가()
        Try
            Dim frm As New ClientQuickRegisterForm
            With frm
                .m_str거래처코드 = ""
                .m_str거래처명 = m_str거래처명
                .m_str거래처구분 = m_str거래처구분
                .ShowDialog()
                If .m_bSelected Then
                    m_str거래처코드 = .m_str거래처코드
                    m_bSelected = True
                    Call Me.Close()
                End If
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Copies code and name from the active row. An empty grid does nothing and leaves the form
    ''' open, and a caught exception forces m_bSelected back to False.
    ''' </summary>
    Private Sub process선택()
        Try
            If spread거래처리스트.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If
            With spread거래처리스트.ActiveSheet
                Dim nRow As Integer = .ActiveRowIndex
                m_str거래처코드 = .Cells(nRow, COL_LIST.거래처코드).Text
                m_str거래처명 = .Cells(nRow, COL_LIST.거래처명).Text
                m_bSelected = True
                Call Me.Close()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            m_bSelected = False
        End Try
    End Sub

    Private Sub process종료()
        Try
            Call Me.Close()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region



    ''' <summary>
    ''' scrid defaults to empty; its getScrId result is kept in m_strCallerID.
    ''' </summary>
    Public Sub New(Optional ByVal scrid As String = "")
        InitializeComponent()
        m_strCallerID = getScrId(scrid)
    End Sub

    ''' <summary>
    ''' Saves the checkbox states for getConfig and reports ScreenId to cls작업상태.update작업상태 with an
    ''' empty second argument.
    ''' </summary>
    Private Sub CustomerSearchForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call setConfig()
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub CustomerSearchForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Mouse movement over the form refreshes g_작업환경.화면보호기_시작시간; Activated and the grid's LeaveCell
    ''' do the same.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub CustomerSearchForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Call cls작업상태.update작업상태(ScreenId, "")

        ' Focus goes to ed검색어 when there was no initial term, otherwise to the grid so Enter or
        ' F12 can pick a row at once.
        If m_bFirstRun Then
            If g_작업환경.b한글IME Then
                ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
            End If

            If Trim(m_str거래처명) = "" Then
                ed검색어.Focus()
            Else
                spread거래처리스트.Focus()
            End If
            m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' m_bDoEvents is set True only after initForms succeeds; on failure the form closes with the
    ''' handlers still gated off.
    ''' </summary>
    Private Sub CustomerSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            If initForms() = False Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub spread거래처리스트_DoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread거래처리스트.CellDoubleClick
        If Not m_bDoEvents Then Exit Sub
        Call process선택()
    End Sub

    ''' <summary>
    ''' Enter on an empty grid opens the registration dialog instead of selecting; Ctrl+N adds, F12
    ''' selects, Escape closes.
    ''' </summary>
    Private Sub spread거래처리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처리스트.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                If spread거래처리스트.ActiveSheet.RowCount <= 0 Then
                    Call process추가()
                Else
                    Call process선택()
                End If
            Case Keys.N
                If e.Control Then
                    Call process추가()
                End If
            Case Keys.F12
                Call process선택()
            Case Keys.Escape
                Call process종료()
        End Select
    End Sub

    ''' <summary>
    ''' In the search box Enter searches rather than selects; the other keys match the grid's
    ''' shortcuts.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Enter
                    Call process검색()

                Case Keys.N
                    If e.Control Then
                        Call process추가()
                    End If

                Case Keys.F12
                    Call process선택()

                Case Keys.Escape
                    Call process종료()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same shortcuts as the search box, without Enter.
    ''' </summary>
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.N
                    If e.Control Then
                        Call process추가()
                    End If

                Case Keys.F12
                    Call process선택()

                Case Keys.Escape
                    Call process종료()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level copy of the search-box shortcuts, with Enter running a search.
    ''' </summary>
    Private Sub CustomerSearchForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Enter
                    Call process검색()

                Case Keys.N
                    If e.Control Then
                        Call process추가()
                    End If

                Case Keys.F12
                    Call process선택()

                Case Keys.Escape
                    Call process종료()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub pm선택하기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm선택하기.Click
        If Not m_bDoEvents Then Exit Sub
        Call process선택()
    End Sub

    Private Sub pm거래처주가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm거래처주가.Click
        If Not m_bDoEvents Then Exit Sub
        Call process추가()
    End Sub


    ''' <summary>
    ''' Dispatches on the button's Tag string; a Tag matching none of the three cases does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(sender As System.Object, e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.Button.Tag
                Case "선택"
                    Call process선택()

                Case "추가"
                    Call process추가()

                Case "닫기"
                    Call process종료()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs)
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Each CheckedChanged handler toggles one column, matching setVisibleSpread; during Load they
    ''' are skipped and setVisibleSpread applies the loaded states instead.
    ''' </summary>
    Private Sub chk거래처명_CheckedChanged(sender As Object, e As EventArgs) Handles chk거래처명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.거래처명).Visible = chk거래처명.Checked
    End Sub

    Private Sub chk아이디_CheckedChanged(sender As Object, e As EventArgs) Handles chk아이디.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.아이디).Visible = chk아이디.Checked
    End Sub

    Private Sub chk상호_CheckedChanged(sender As Object, e As EventArgs) Handles chk상호.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.상호).Visible = chk상호.Checked
    End Sub

    Private Sub chk사업자번호_CheckedChanged(sender As Object, e As EventArgs) Handles chk사업자번호.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.사업자번호).Visible = chk사업자번호.Checked
    End Sub

    Private Sub chk대표자_CheckedChanged(sender As Object, e As EventArgs) Handles chk대표자.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.대표자명).Visible = chk대표자.Checked
    End Sub

    Private Sub chk상가명_CheckedChanged(sender As Object, e As EventArgs) Handles chk상가명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.상가명).Visible = chk상가명.Checked
    End Sub

    Private Sub chk자사담당_CheckedChanged(sender As Object, e As EventArgs) Handles chk자사담당.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.담당자명).Visible = chk자사담당.Checked
    End Sub

    Private Sub chk주소_CheckedChanged(sender As Object, e As EventArgs) Handles chk주소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        spread거래처리스트.ActiveSheet.Columns(COL_LIST.주소).Visible = chk주소.Checked
    End Sub

    Private Sub btn검색_Click(sender As Object, e As EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        Call process검색()
    End Sub

    Private Sub spread거래처리스트_LeaveCell(sender As Object, e As LeaveCellEventArgs) Handles spread거래처리스트.LeaveCell
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
End Class
