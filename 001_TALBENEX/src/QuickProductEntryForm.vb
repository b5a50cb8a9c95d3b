''' <summary>
''' Adds one new product master record through a modal dialog. It loads the category list, proposes
''' a product code for the chosen category, checks the entered fields and writes the record inside a
''' database transaction. On Load, initForms checks permissions, clears the fields, fills the
''' category combo and then branches on m_str작업종류: add (or an empty value) unlocks category and code
''' entry and generates a code, while edit and view load an existing product through displayData.
''' F12 runs do추가, which copies the controls into the shared m_상품 and, after a commit, closes with
''' m_bSelected and m_str상품코드 set for the caller. m_bDoEvents makes the click and selection handlers
''' do nothing while the form is being filled or saved, and the grid helpers work on the grid of
''' _productListForm.
''' </summary>
Public Class QuickProductEntryForm
    ''' <summary>
    ''' Used as the window title and as the screen key for work-status updates, event logging and
    ''' error messages.
    ''' </summary>
    Public Shared ScreenId As String = "6150-신규상품 빠른 등록"

    ''' <summary>
    ''' Compared with the DatabaseManager.cls작업종류 values in initForms, where an empty string is
    ''' handled the same as add.
    ''' </summary>
    Public m_str작업종류 As String = ""
    ''' <summary>
    ''' The grid update helpers return at once unless this equals "6100".
    ''' </summary>
    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Category currently chosen, kept as separate name and code. initForms sets it to the
    ''' temporary category when it is empty, and get신규상품코드 passes the code to 신규상품코드구함.
    ''' </summary>
    Public m_str상품분류코드 As String = ""
    Public m_str상품분류명 As String = ""
    ''' <summary>
    ''' Input in edit and view modes (the product to load) and output after a committed add (the
    ''' code just written).
    ''' </summary>
    Public m_str상품코드 As String = ""
    ''' <summary>
    ''' Only this value pre-fills a field in initDialogItems, so a caller can seed the product name
    ''' before showing the form.
    ''' </summary>
    Public m_str상품명 As String = ""
    ''' <summary>
    ''' Copied into m_상품 before each record read and before each write.
    ''' </summary>
    Public m_n창고번호 As Integer = 1 ' 창고번호
    ''' <summary>
    ''' Result flag for the caller: set True only after a committed add, and set False by process닫기.
    ''' </summary>
    Public m_bSelected As Boolean = False
    Public _productListForm As ProductMasterForm
    ''' <summary>
    ''' False until Load succeeds and while do추가 is saving. For example, initForms steps
    ''' SelectedIndex through the combo while this is still False, so SelectedIndexChanged does not
    ''' regenerate the code at each step.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Shared record: displayData fills it from the database, getDialogItems fills it from the
    ''' controls, and do추가 writes it.
    ''' </summary>
    Public m_상품 As New cls상품마스터("")
    Private odbcCmd As System.Data.Odbc.OdbcCommand
    Private oleReader As System.Data.Odbc.OdbcDataReader
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Set only by setAuthority. do추가 exits at once when this is False, so F12 obeys the same
    ''' permission as the add button.
    ''' </summary>
    Private m_b추가권한 As Boolean = False

    '폼 초기화
    Private Sub initDialogItems()
        '빈 문자열로 만들어서 초기화
        cb상품분류.Text = ""
        ' Clearing the items here leaves the combo empty until load상품분류 refills it in initForms.
        cb상품분류.Items.Clear()
        ed상품코드.Text = ""
        ed상품제조사.Text = ""
        ed상품모델명.Text = ""
        ' Every other text box is blanked, but the name comes from m_str상품명.
        ed상품명.Text = m_str상품명
        ed상품규격.Text = ""
        ed상품단위.Text = ""
        ed매입가격.Text = ""
        ed상품도매출가격.Text = ""
        ed상품소매출가격.Text = ""
        ' When the product master lives in a separate database, each field whose mapped column
        ' name in m_cls상품마스터_필드정보 is empty is locked; the combo is disabled instead of made
        ' read-only. initForms runs after this and, in add mode, re-enables the combo and the code
        ' box.
        If g_작업환경.DB분리여부_상품마스터 Then
            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then
                cb상품분류.Enabled = False
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then
                ed상품코드.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then
                ed상품제조사.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then
                ed상품모델명.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품명 = "" Then
                ed상품명.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then
                ed상품규격.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then
                ed상품단위.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품도매출가격 = "" Then
                ed상품도매출가격.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품소매출가격 = "" Then
                ed상품소매출가격.ReadOnly = True
            End If
        End If

        ' Blue marks the manufacturer as required under the same setting that do추가 checks before
        ' saving.
        If g_작업환경.상품제조사_필수입력여부 Then
            lb제조사.ForeColor = Color.Blue
        Else
            lb제조사.ForeColor = Color.Black
        End If
    End Sub

    '사용자가 입력한 정보를 모두 취출한다.
    Private Sub getDialogItems()
        Dim astr분류 As String() = cb상품분류.Text.Split("="c)

        ' Properties of m_상품 that are not assigned here keep whatever an earlier displayData
        ' loaded.
        With m_상품
            ' Combo text has the form "name=code", as built in displayData and initForms, so index
            ' 1 gives the code and index 0 the name; for "Drinks=A01" that is A01 and Drinks.
            .상품분류코드 = cls공통.getSplitValue(cb상품분류.Text, 1)
            .상품분류명 = cls공통.getSplitValue(cb상품분류.Text, 0)
            .상품코드 = Trim(ed상품코드.Text)
            .창고번호 = m_n창고번호
            .상품제조사 = Trim(ed상품제조사.Text)
            .상품모델명 = Trim(ed상품모델명.Text)
            .상품명 = Trim(ed상품명.Text)
            .상품규격 = Trim(ed상품규격.Text)
            .상품단위 = Trim(ed상품단위.Text)
            ' Each price passes through checknull with "D" and then CDbl. An exception from the
            ' conversion reaches the Catch in do추가.
            .매입가격 = CDbl(cls공통.checknull(ed매입가격.Text, "D"))
            .매입가격세액포함여부 = "N"
            ' The VAT-included flag comes from the global purchase-price setting, not from any
            ' control.
            If g_작업환경.b부가세포함매입단가 Then .매입가격세액포함여부 = "Y"
            .상품도매출가격 = CDbl(cls공통.checknull(ed상품도매출가격.Text, "D"))
            .상품소매출가격 = CDbl(cls공통.checknull(ed상품소매출가격.Text, "D"))
            ' Records built here are saved as neither discontinued nor disposed.
            .상품단종여부 = "N"
            .상품폐기여부 = "N"
        End With
    End Sub

    '주어진 품목에 대한 정보를 화면에 표시한다.
    Private Function displayData(ByVal str상품코드 As String) As Boolean
        ' Returns True on success. It returns False for a missing code, a failed record read or an
        ' exception.
        displayData = True

        ' Nothing and a blank code both clear the form and show the same message before returning
        ' False.
        If str상품코드 Is Nothing Then
            initDialogItems()
            MsgBox("6150-displayData(): 상품코드가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

            Return False
        ElseIf Trim(str상품코드) = "" Then
            initDialogItems()
            MsgBox("6150-displayData(): 상품코드가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

            Return False
        End If


        Try
            With m_상품
                .상품코드 = str상품코드
                .창고번호 = m_n창고번호
                ' get레코드 fills m_상품 using the code and warehouse just set. On failure it returns
                ' before any control is changed, so the form keeps its previous contents.
                If .get레코드(False) = False Then Return False
                ' Keeping the loaded category means later code generation and the
                ' category-registration button work from this product's category.
                m_str상품분류코드 = .상품분류코드
                m_str상품분류명 = .상품분류명

                Dim str분류 As String
                ' Rebuilt in the "name=code" form that the combo items and getDialogItems use.
                str분류 = .상품분류명 & "=" & .상품분류코드
                cb상품분류.Text = str분류

                ed상품코드.Text = .상품코드
                ed상품제조사.Text = .상품제조사
                ed상품모델명.Text = .상품모델명
                ed상품명.Text = .상품명
                ed상품규격.Text = .상품규격
                ed상품단위.Text = .상품단위
                ' The boxes hold formatted price text, which getDialogItems turns back into
                ' numbers with CDbl.
                ed매입가격.Text = cls작업환경.format_internal_price(.매입가격)
                ed상품도매출가격.Text = cls작업환경.format_internal_price(.상품도매출가격)
                ed상품소매출가격.Text = cls작업환경.format_internal_price(.상품소매출가격)
            End With
        Catch ex As Exception
            ' Any exception shows its full text and makes the function return False.
            displayData = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
    End Function

    ''' <summary>
    ''' Switches editing of all the text boxes and the add button together; the category combo is
    ''' not touched.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        ed상품코드.Enabled = bVal
        ed상품제조사.Enabled = bVal
        ed상품모델명.Enabled = bVal
        ed상품명.Enabled = bVal
        ed상품규격.Enabled = bVal
        ed상품단위.Enabled = bVal
        ed매입가격.Enabled = bVal
        ed상품도매출가격.Enabled = bVal
        ed상품소매출가격.Enabled = bVal

        btnAppend.Enabled = bVal
    End Sub

    '분류목록을 DB에서 읽어들인다. 
    Private Function load상품분류() As Boolean
        ' Returns False with a message when makeComboItems상품분류 fails or throws; initForms then
        ' stops and Load closes the form.
        load상품분류 = True

        Try
            cb상품분류.Items.Clear()
            ' The temporary category goes in first, so add mode always has a default item to match
            ' even when the database holds no categories.
            cb상품분류.Items.Add(cls상품분류.임시분류명 & "=" & cls상품분류.임시분류코드)
            load상품분류 = cls상품분류.makeComboItems상품분류(cb상품분류, False)
            If Not load상품분류 Then
                load상품분류 = False
                MsgBox("load상품분류(): 상품분류를 로드하는 중 오류가 발생되어 더이상 작업을 진행할 수 없습니다.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            load상품분류 = False
        End Try
    End Function

    '신규품목코드 생성
    Private Sub get신규상품코드()
        ' Falls back to the temporary category code when no category is set, then puts the code
        ' from 신규상품코드구함 in the code box, replacing anything typed there.
        Dim str코드 As String = Trim(m_str상품분류코드)

        If str코드 = "" Then str코드 = cls상품분류.임시분류코드
        ed상품코드.Text = m_상품.신규상품코드구함(str코드)
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Only the add button is affected.
        btnAppend.Enabled = bVal
    End Sub

    '사용권한 설정
    Private Sub setAuthority()
        ' Starts from no permission and a disabled button, then reads the record for screen "6140"
        ' and the current user. A missing record or a deny permission throws; initForms does not
        ' catch it, so Load's Catch shows it and closes the form. A record with neither deny nor
        ' add leaves the form open with adding blocked.
        Dim bEnabled As Boolean = True

        m_b추가권한 = False
        enableAllButton(False)

        With m_사용권한
            .화면번호 = "6140"
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                ElseIf .have추가권한() Then
                    m_b추가권한 = True
                    btnAppend.Enabled = bEnabled
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when the category load or displayData fails. Exceptions, including the
    ''' permission exception, go up to Load.
    ''' </summary>
    Private Function initForms() As Boolean
        Me.Text = ScreenId

        Me.BackColor = g_작업환경.윈도우_배경색상

        '사용권한 설정
        setAuthority()

        '초기화
        initDialogItems()

        If Not load상품분류() Then Return False

        ' Everything is locked first, so only the add branch below unlocks the category, the code
        ' and the code-generation controls. Edit and view keep them locked, with no add button.
        btnAppend.Enabled = False
        cb상품분류.Enabled = False
        ed상품코드.ReadOnly = True
        btn상품분류등록.Enabled = False
        btn코드생성.Enabled = False

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가, ""
                btn상품분류등록.Enabled = True
                btn코드생성.Enabled = True
                cb상품분류.Enabled = True
                ed상품코드.ReadOnly = False

                '기본 분류값 설정
                If m_str상품분류코드 = "" Then
                    ' With no category from the caller, the temporary category becomes the default
                    ' and is written into the combo text.
                    m_str상품분류코드 = cls상품분류.임시분류코드
                    m_str상품분류명 = cls상품분류.임시분류명
                    cb상품분류.Text = m_str상품분류명 & "=" & m_str상품분류코드
                End If

                '기본 분류값 선택
                Dim i As Integer

                ' Selects each item in turn until its code part equals m_str상품분류코드. If none
                ' matches, the last item stays selected, while get신규상품코드 still uses m_str상품분류코드.
                For i = 0 To cb상품분류.Items.Count - 1
                    cb상품분류.SelectedIndex = i
                    If cls공통.getSplitValue(cb상품분류.Text, 1) = m_str상품분류코드 Then
                        Exit For
                    End If
                Next

                get신규상품코드()

                ' After the earlier lock, the add button comes back only with add permission.
                btnAppend.Enabled = m_b추가권한
            Case DatabaseManager.cls작업종류.수정
                ' Edit and view both just load m_str상품코드; a failed load makes Load close the form.
                If displayData(m_str상품코드) = False Then Return False
            Case DatabaseManager.cls작업종류.조회
                If displayData(m_str상품코드) = False Then Return False
        End Select

        Return True
    End Function

    'Spread 행 변경
    Private Sub updateRowSpread상품마스터(ByVal row As Integer, ByVal 상품 As cls상품마스터)
        ' Writes the product into a grid row by column index. Columns 0–7, 9, 11, 12, 17, 19 and
        ' 20 are set, and columns 8, 10, 13–16 and 18 keep their existing text.
        Try
            If m_strCallerID <> "6100" Then Exit Sub
            ' Checks the row against the row count: with 5 rows, rows 0–4 pass and row 5 only
            ' shows a message.
            If _productListForm.spread상품마스터.ActiveSheet.RowCount < row + 1 Then
                MsgBox("updateRowSpread상품마스터: 잘못된 행 번호입니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            With 상품
                Dim i As Integer
                ' The Select maps each column index to its field. Case Else clears bOk, so those
                ' columns are skipped rather than blanked.
                For i = 0 To 20
                    Dim bOk As Boolean = True
                    Dim str셀내용 As String

                    Select Case i
                        Case 0 : str셀내용 = .상품분류명
                        Case 1 : str셀내용 = .상품코드
                        Case 2 : str셀내용 = .상품제조사
                        Case 3 : str셀내용 = .상품모델명
                        Case 4 : str셀내용 = .상품명
                        Case 7 : str셀내용 = .상품설명
                        Case 5 : str셀내용 = .상품규격
                        Case 6 : str셀내용 = .상품단위
                        Case 9 : str셀내용 = cls작업환경.format_internal_price(.매입가격)
                        Case 11 : str셀내용 = cls작업환경.format_internal_price(.상품도매출가격)
                        Case 12 : str셀내용 = cls작업환경.format_internal_price(.상품소매출가격)
                        Case 17 : str셀내용 = cls작업환경.format_internal_qty(.상품기초재고)
                        Case 19 : str셀내용 = .상품분류코드
                        Case 20 : str셀내용 = .ID
                        Case Else
                            bOk = False
                            str셀내용 = ""
                    End Select

                    If bOk Then
                        _productListForm.spread상품마스터.ActiveSheet.Cells(row, i).Text = str셀내용
                    End If
                Next
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    'Spread 행 변경
    Private Sub updateCurrentRowSpread상품마스터(ByVal cls상품 As cls상품마스터)
        Try
            If m_strCallerID <> "6100" Then Exit Sub

            ' Rewrites whichever row is active in the grid of _productListForm.
            updateRowSpread상품마스터(_productListForm.spread상품마스터.ActiveSheet.ActiveRowIndex, cls상품)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    'Spread에 행 추가
    Private Sub appendRowSpread상품마스터(ByVal cls상품 As cls상품마스터)
        Try
            If m_strCallerID <> "6100" Then Exit Sub

            Dim row As Integer

            ' Inserts the new row just below the active row, or at 0 in an empty grid. For
            ' example, with row 3 active the product goes into a new row 4.
            If _productListForm.spread상품마스터.ActiveSheet.RowCount > 0 Then
                row = _productListForm.spread상품마스터.ActiveSheet.ActiveRowIndex + 1
            Else
                row = 0
            End If

            _productListForm.spread상품마스터.ActiveSheet.AddRows(row, 1)

            updateRowSpread상품마스터(row, cls상품)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '이전 자료
    Private Sub process이전자료()
        Try
            With _productListForm
                ' Moves the active grid row up one and reloads the form from that row's column 1,
                ' which updateRowSpread상품마스터 fills with the product code. Nothing happens on row
                ' 0.
                Dim row As Integer = .spread상품마스터.ActiveSheet.ActiveRowIndex
                If row <= 0 Then Exit Sub

                row -= 1
                .spread상품마스터.ActiveSheet.ActiveRowIndex = row

                displayData(.spread상품마스터.ActiveSheet.Cells(row, 1).Text)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '다음 자료
    Private Sub process다음자료()
        Try
            With _productListForm
                Dim row As Integer = .spread상품마스터.ActiveSheet.ActiveRowIndex
                ' Stops at the last row: with 5 rows, row 4 does nothing, and row 3 moves to 4 and
                ' loads it.
                If row >= .spread상품마스터.ActiveSheet.RowCount - 1 Then Exit Sub

                row += 1
                .spread상품마스터.ActiveSheet.ActiveRowIndex = row

                displayData(.spread상품마스터.ActiveSheet.Cells(row, 1).Text)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '창을 닫는다.
    Private Sub process닫기()
        ' The False result tells the caller nothing was added. do추가 calls Close directly, so its
        ' True result is kept.
        m_bSelected = False

        Me.Close()
    End Sub

    '추가 그룹 버튼들
    Private Sub processF12()
        Try
            ' Any exception that escapes do추가 gets the standard error message.
            do추가()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region " Windows Form 디자이너에서 생성한 코드 "
    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        'InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.
    End Sub

#End Region

    Private Sub QuickProductEntryForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, deactivation and activation all pass this screen with an empty status to
        ' update작업상태.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub QuickProductEntryForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Mouse movement here, and typing in the name and price boxes further down, reset the
        ' screensaver start time.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub QuickProductEntryForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(ScreenId, "")

        ' Only on the first activation: focus goes to the manufacturer box, with the Korean IME if
        ' the setting asks for it.
        If m_bFirstRun Then
            ed상품제조사.Focus()
            If g_작업환경.b한글IME Then ed상품제조사.ImeMode = System.Windows.Forms.ImeMode.Hangul
            m_bFirstRun = False
        End If
    End Sub

    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Saved by each field's Enter handler and restored by its Leave handler. One shared pair is
    ''' enough because only one control has focus at a time.
    ''' </summary>
    Private m_old배경 As Color
    Private m_old전경 As Color

    Private Sub QuickProductEntryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any False result or exception from initForms closes the form. m_bDoEvents becomes
            ' True only after a successful init.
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

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        process닫기()
    End Sub

    ''' <summary>
    ''' Validation goes in order: code, name, then the manufacturer when it is required. The first
    ''' failure shows a message, focuses that box and returns before any database work. With logging
    ''' on, "시작" is logged before the write, "성공" after the commit and "실패" on an exception.
    ''' </summary>
    Private Sub do추가()
        Dim bOk As Boolean = False
        Dim bTrans As Boolean = False
        Dim 기록종류, 사건내용 As String

        If Not m_b추가권한 Then Exit Sub

        Try
            '사용자가 입력한 정보를 모두 취출한다.
            getDialogItems()

            If m_상품.상품코드 = "" Then
                MsgBox("상품코드가 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                ed상품코드.Focus()
                Exit Sub
            ElseIf m_상품.상품명 = "" Then
                MsgBox("상품명이 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                ed상품명.Focus()
                Exit Sub
            ElseIf g_작업환경.상품제조사_필수입력여부 And m_상품.상품제조사 = "" Then
                MsgBox("제조사가 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                ed상품제조사.Focus()
                Exit Sub
            End If

            If g_작업환경.b로그기록여부_등록 Then
                기록종류 = "자료 추가"
                사건내용 = "품목 빠른 추가[" & m_상품.상품명 & "," & m_상품.상품코드 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, 사건내용 & " 시작", 기록종류, "1", "", 0)
            End If

            ' Blocks the click and selection handlers during the save. On success it is restored
            ' before Close, otherwise at the end of the method.
            m_bDoEvents = False

            DatabaseManager.beginTrans()
            bTrans = True

            ' The write runs inside the transaction just opened. On True the method commits,
            ' records the new code for the caller and closes. On False no exception is raised, and
            ' control falls through to the rollback below.
            If m_상품.write상품마스터레코드(m_상품, DatabaseManager.cls기록종류.추가, True, False, True, True) Then
                If bTrans Then bOk = DatabaseManager.commitTrans()

                m_bSelected = True
                m_str상품코드 = m_상품.상품코드
                m_bDoEvents = True

                If g_작업환경.b로그기록여부_등록 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, 사건내용 & " 성공", 기록종류, "1", "", 0)
                Close()
                Exit Sub
            End If
        Catch ex As Exception
            ' Rolling back here and clearing bTrans keeps the check below from rolling back a
            ' second time.
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            If g_작업환경.b로그기록여부_등록 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, 사건내용 & " 실패", 기록종류, "1", "", 0)
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached only when the write returned False: bTrans is still True and bOk is still False.
        If bTrans And Not bOk Then
            DatabaseManager.rollbackTrans()
        End If

        m_bDoEvents = True
    End Sub

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        ' Ignored during initialization and while a save is running.
        If Not m_bDoEvents Then Exit Sub
        do추가()
    End Sub

    Private Sub cb상품분류_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상품분류.Enter
        m_old배경 = cb상품분류.BackColor
        m_old전경 = cb상품분류.ForeColor
        ' Highlights the focused control with the cursor colours from the work environment, as
        ' every Enter handler below does.
        cb상품분류.BackColor = g_작업환경.커서_배경색상
        cb상품분류.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb상품분류_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상품분류.Leave
        cb상품분류.BackColor = m_old배경
        cb상품분류.ForeColor = m_old전경
    End Sub

    Private Sub cb상품분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb상품분류.KeyDown
        Try
            ' Page Up wraps to the retail price box, the last box in the focus chain.
            Select Case e.KeyValue
                Case 33 'pg up
                    ed상품소매출가격.Focus()
                Case 34 'pg dn
                    ed상품코드.Focus()
                Case 13 'enter
                    ' Text that already contains "=" is a full item, so Enter just moves on. Other
                    ' text is taken as a search name for ProductCategoryForm.
                    If InStr(Trim(cb상품분류.Text), "=", CompareMethod.Binary) <> 0 Then
                        ed상품코드.Focus()
                        Exit Sub
                    End If
                    Dim i As Integer
                    Dim str분류명 As String

                    i = 0 : str분류명 = Trim(cb상품분류.Text)

                    Dim fr6125 As New ProductCategoryForm

                    fr6125.m_str상품분류명 = str분류명
                    fr6125.ShowDialog(Me)

                    If Not fr6125.m_bSelected Then Exit Sub

                    str분류명 = fr6125.m_str상품분류명

                    ' Selects the first item whose name part contains the returned name, using a
                    ' case-sensitive Binary match. Setting SelectedIndex raises
                    ' SelectedIndexChanged, which may regenerate the code.
                    For i = 0 To cb상품분류.Items.Count - 1
                        If InStr(cls공통.getSplitValue(CStr(cb상품분류.Items(i)), 0), str분류명, CompareMethod.Binary) <> 0 Then
                            cb상품분류.SelectedIndex = i

                            cb상품분류.Text = CStr(cb상품분류.Items(i))

                            Exit Sub
                        End If
                    Next
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품코드.Enter
        m_old배경 = ed상품코드.BackColor
        m_old전경 = ed상품코드.ForeColor
        ed상품코드.BackColor = g_작업환경.커서_배경색상
        ed상품코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품코드.Leave
        ed상품코드.BackColor = m_old배경
        ed상품코드.ForeColor = m_old전경
    End Sub

    Private Sub ed상품코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품코드.KeyDown
        Try
            Select Case e.KeyValue
                ' Up and Page Up move to the previous box; Down, Page Down and Enter move to the
                ' next. Each box below keeps this pattern, with F12 to add and ESC to close.
                Case 38, 33 'up, pg up
                    cb상품분류.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품제조사.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품제조사_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품제조사.Enter
        m_old배경 = ed상품제조사.BackColor
        m_old전경 = ed상품제조사.ForeColor
        ed상품제조사.BackColor = g_작업환경.커서_배경색상
        ed상품제조사.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품제조사_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품제조사.Leave
        ed상품제조사.BackColor = m_old배경
        ed상품제조사.ForeColor = m_old전경
    End Sub

    Private Sub ed상품제조사_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품제조사.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품코드.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품모델명.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품모델명_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품모델명.Enter
        m_old배경 = ed상품모델명.BackColor
        m_old전경 = ed상품모델명.ForeColor
        ed상품모델명.BackColor = g_작업환경.커서_배경색상
        ed상품모델명.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품모델명_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품모델명.Leave
        ed상품모델명.BackColor = m_old배경
        ed상품모델명.ForeColor = m_old전경
    End Sub

    Private Sub ed상품모델명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품모델명.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품제조사.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품명.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품명_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품명.Enter
        m_old배경 = ed상품명.BackColor
        m_old전경 = ed상품명.ForeColor
        ed상품명.BackColor = g_작업환경.커서_배경색상
        ed상품명.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품명_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품명.Leave
        ed상품명.BackColor = m_old배경
        ed상품명.ForeColor = m_old전경
    End Sub

    Private Sub ed상품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품명.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품모델명.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품규격.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품규격_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품규격.Enter
        m_old배경 = ed상품규격.BackColor
        m_old전경 = ed상품규격.ForeColor
        ed상품규격.BackColor = g_작업환경.커서_배경색상
        ed상품규격.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품규격_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품규격.Leave
        ed상품규격.BackColor = m_old배경
        ed상품규격.ForeColor = m_old전경
    End Sub

    Private Sub ed상품규격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품규격.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품명.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품단위.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품단위_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품단위.Enter
        m_old배경 = ed상품단위.BackColor
        m_old전경 = ed상품단위.ForeColor
        ed상품단위.BackColor = g_작업환경.커서_배경색상
        ed상품단위.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품단위_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품단위.Leave
        ed상품단위.BackColor = m_old배경
        ed상품단위.ForeColor = m_old전경
    End Sub

    Private Sub ed상품단위_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품단위.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품규격.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ' The unit box hands on to the purchase price, then wholesale, then retail.
                    ed매입가격.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed매입가격_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed매입가격.Enter
        m_old배경 = ed매입가격.BackColor
        m_old전경 = ed매입가격.ForeColor
        ed매입가격.BackColor = g_작업환경.커서_배경색상
        ed매입가격.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed매입가격_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed매입가격.Leave
        ed매입가격.BackColor = m_old배경
        ed매입가격.ForeColor = m_old전경
    End Sub
    Private Sub ed매입가격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed매입가격.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품단위.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품도매출가격.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed상품도매출가격_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품도매출가격.Enter
        m_old배경 = ed상품도매출가격.BackColor
        m_old전경 = ed상품도매출가격.ForeColor
        ed상품도매출가격.BackColor = g_작업환경.커서_배경색상
        ed상품도매출가격.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품도매출가격_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품도매출가격.Leave
        ed상품도매출가격.BackColor = m_old배경
        ed상품도매출가격.ForeColor = m_old전경
    End Sub

    Private Sub ed상품도매출가격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품도매출가격.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed매입가격.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ed상품소매출가격.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품소매출가격_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품소매출가격.Enter
        m_old배경 = ed상품소매출가격.BackColor
        m_old전경 = ed상품소매출가격.ForeColor
        ed상품소매출가격.BackColor = g_작업환경.커서_배경색상
        ed상품소매출가격.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상품소매출가격_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품소매출가격.Leave
        ed상품소매출가격.BackColor = m_old배경
        ed상품소매출가격.ForeColor = m_old전경
    End Sub

    Private Sub ed상품소매출가격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품소매출가격.KeyDown
        Try
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품도매출가격.Focus()
                Case 40, 34, 13 'down, pg dn, enter
                    ' From the retail price, forward movement wraps back to the category combo.
                    cb상품분류.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
        Try
            ' Enter is not mapped here; Down and Page Down move from the add button to the close
            ' button.
            Select Case e.KeyValue
                Case 38, 33 'up, pg up
                    ed상품소매출가격.Focus()
                Case 40, 34 'down, pg dn
                    btnClose.Focus()
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub QuickProductEntryForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Gives F12 and ESC the same meaning in the form's own KeyDown.
            Select Case e.KeyValue
                Case 123 'F12
                    processF12()
                Case 27 ' ESC
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn코드생성_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn코드생성.Click
        ' Regenerates the code on request, replacing anything typed in the code box.
        If Not m_bDoEvents Then Exit Sub
        get신규상품코드()
    End Sub

    Private Sub cb상품분류_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb상품분류.SelectedIndexChanged
        ' Ignored during initialization and while saving.
        If Not m_bDoEvents Then Exit Sub

        ' Keeps the stored category name and code in line with the combo.
        m_str상품분류명 = cls공통.getSplitValue(cb상품분류.Text, 0)
        m_str상품분류코드 = cls공통.getSplitValue(cb상품분류.Text, 1)

        ' The code is regenerated only when m_str작업종류 equals the add value exactly; an empty
        ' value, which initForms handles as add, does not regenerate it here.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            get신규상품코드()
            ed상품제조사.Focus()
        End If
    End Sub

    Private Sub btn상품분류등록_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn상품분류등록.Click
        If Not m_bDoEvents Then Exit Sub

        ' Categories added in ProductListForm6110 appear once the list is reloaded. Reloading
        ' clears the items, so the earlier selection is written back from the stored name and
        ' code.
        Dim fr6110 As New ProductListForm6110

        fr6110.ShowDialog()

        '새로생긴것 반영해준다.
        load상품분류()

        cb상품분류.Text = m_str상품분류명 & "=" & m_str상품분류코드
    End Sub

    Private Sub ed상품명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품명.TextChanged
        ' Typing in the name or a price box resets the screensaver start time.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub ed매입가격_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed매입가격.TextChanged
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
    Private Sub ed상품도매출가격_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품도매출가격.TextChanged
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
    Private Sub ed상품소매출가격_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품소매출가격.TextChanged
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
End Class
