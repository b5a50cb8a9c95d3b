Partial Public Class ProductInfoForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reports ScreenId to cls작업상태.update작업상태 with an empty status string. The Deactivate and
    ''' Activated handlers make the same call, so the status is sent each time the form gains or
    ''' loses focus and when it closes.
    ''' </summary>
    Private Sub frm6140_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6140_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Each mouse move over the form stores the current time in g_작업환경.화면보호기_시작시간. Activation and
    ''' both save routines refresh the same stamp.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Runs on every activation. The initial-focus block below runs only once, because m_bFirstTime
    ''' guards it.
    ''' </summary>
    Private Sub frm6140_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' Hides the confirmation dialog that do기록 shows after a successful update, so it is not
        ' left visible when the user comes back to the form.
        If Not (m_dlg0092 Is Nothing) Then
            m_dlg0092.Visible = False
        End If

        cls작업상태.update작업상태(ScreenId, "")
        If m_bFirstTime = True Then
            ' When the Korean IME option is set, the manufacturer box starts in Hangul input mode.
            If g_작업환경.b한글IME = True Then
                ed상품제조사.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            ' The first focus depends on the job type. Adding with a category already passed in
            ' skips the category combo and starts at the manufacturer. Adding without one starts
            ' at the category combo. Editing starts at the manufacturer, and any other job type
            ' starts at the product code.
            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    If m_str상품분류코드 <> "" Then
                        ed상품제조사.Focus()
                    Else
                        cb상품분류.Focus()
                    End If
                Case DatabaseManager.cls작업종류.수정
                    ed상품제조사.Focus()
                Case Else
                    ed상품코드.Focus()
            End Select
            ' Cleared so that later activations, such as returning from another window, leave
            ' focus where the user left it.
            m_bFirstTime = False
        End If
    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False until initialization finishes, so the append and write buttons
    ''' ignore clicks while the form loads. If initForms returns False or throws, the form closes
    ''' and the flag is never set.
    ''' </summary>
    Private Sub frm6140_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        process닫기()
    End Sub

    ''' <summary>
    ''' Inserts the entered product as a new master record inside a transaction. The steps are: read
    ''' the controls into m_상품, check the required fields, log the start, write, and on success
    ''' commit, add the row to the list and prepare the next code. A write that returns False drops
    ''' out of the If and is rolled back after the Try block. An exception is rolled back in the
    ''' Catch, which clears txnActive so the later rollback does not run.
    ''' </summary>
    Private Sub do추가()
        Dim txnActive As Boolean = False
        Dim strLogMsg, strDesc As String

        Try
            g_작업환경.화면보호기_시작시간 = Now
            ' When a 6100 form is attached, a change to opening stock or purchase price is flagged
            ' on it through m_b기초재고변경됨. The flag is set even if the checks below then stop the
            ' save.
            If Not (m_frm6100 Is Nothing) And (ed상품기초재고.Modified = True Or ed상품매입가격.Modified = True) Then
                m_frm6100.m_b기초재고변경됨 = True
            End If
            ' Copies the controls into m_상품. Every check and the write below read m_상품, not the
            ' controls.
            getDialogItems()
            ' Each failed check shows a message, focuses the field and returns before a
            ' transaction is opened. Nothing needs rolling back, and m_bDoEvents is still True.
            If m_상품.상품코드 = "" Then
                MsgBox("품번이 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed상품코드.Focus()
                Exit Sub
            End If
            If m_상품.상품명 = "" Then
                MsgBox("품명이 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed상품명.Focus()
                Exit Sub
            End If
            ' The manufacturer is required only when 상품제조사_필수입력여부 is set.
            If g_작업환경.상품제조사_필수입력여부 = True Then
                If m_상품.상품제조사 = "" Then
                    MsgBox("제조사가 입력되지 않았습니다.", MsgBoxStyle.Information)
                    ed상품제조사.Focus()
                    Exit Sub
                End If
            End If
            ' strLogMsg and strDesc are assigned only here, so with 등록 logging off they stay
            ' Nothing. Every later use of them sits behind the same flag.
            If g_작업환경.b로그기록여부_등록 = True Then
                strDesc = "자료 추가"
                strLogMsg = "품목 추가[" _
                            & m_상품.상품명 & "," & m_상품.상품코드 _
                            & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 시작", strDesc, "1", "", 0)
            End If

            ' Cleared before the transaction so the button handlers ignore further clicks until
            ' the save ends.
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            txnActive = True
            ' m_상품 is passed as its own record in add mode. The boolean result decides between
            ' commit and rollback.
            If m_상품.write상품마스터레코드(m_상품, DatabaseManager.cls기록종류.추가, True, False, True, True) Then
                ' Commit happens before the grid and code updates, and txnActive is cleared right
                ' after. An exception from those updates reaches the Catch without trying to roll
                ' back a committed transaction. If commit itself throws, txnActive is still True
                ' and the Catch rolls back.
                If txnActive Then DatabaseManager.commitTrans()
                txnActive = False
                m_bModified = True
                appendRowSpread상품마스터(m_상품)
                ' get신규상품코드 prepares the next code and focus moves to the model field, so the form
                ' is ready for the next entry.
                get신규상품코드()
                ed상품모델명.Focus()
                m_bDoEvents = True
                If g_작업환경.b로그기록여부_등록 = True Then
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 성공", strDesc, "1", "", 0)
                End If
                ' Returns on success, skipping the rollback and flag reset after the Try block.
                ' m_bDoEvents was already restored above.
                Exit Sub
            End If
        Catch ex As Exception
            ' Rolls back only if the transaction is still open, then logs the failure when logging
            ' is on and shows the error.
            If txnActive Then DatabaseManager.rollbackTrans()
            txnActive = False
            If g_작업환경.b로그기록여부_등록 = True Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 실패", strDesc, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached after a write that returned False or after the Catch. Only the first case still
        ' has txnActive set, so only it rolls back here.
        If txnActive Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Follows the same flow as do추가, but writes the entered product over its existing master
    ''' record in update mode. It refreshes the current grid row instead of appending one and leaves
    ''' the fields as entered. Success is confirmed through m_dlg0092. Failure paths that reach the
    ''' end of the method hide that dialog again.
    ''' </summary>
    Private Sub do기록()
        Dim txnActive As Boolean = False
        Dim strLogMsg, strDesc As String

        Try
            g_작업환경.화면보호기_시작시간 = Now
            If Not (m_frm6100 Is Nothing) And (ed상품기초재고.Modified = True Or ed상품매입가격.Modified = True) Then
                m_frm6100.m_b기초재고변경됨 = True
            End If
            getDialogItems()
            If m_상품.상품코드 = "" Then
                MsgBox("상품코드가 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed상품코드.Focus()
                Exit Sub
            End If
            If m_상품.상품명 = "" Then
                MsgBox("상품명이 입력되지 않았습니다.", MsgBoxStyle.Information)
                ed상품명.Focus()
                Exit Sub
            End If
            If g_작업환경.상품제조사_필수입력여부 = True Then
                If m_상품.상품제조사 = "" Then
                    MsgBox("제조사가 입력되지 않았습니다.", MsgBoxStyle.Information)
                    ed상품제조사.Focus()
                    Exit Sub
                End If
            End If
            If g_작업환경.b로그기록여부_등록 = True Then
                strDesc = "자료 갱신"
                strLogMsg = "품목 갱신[" _
                            & m_상품.상품명 & "," & m_상품.상품코드 _
                            & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 시작", strDesc, "1", "", 0)
            End If

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            txnActive = True
            ' Update mode (cls기록종류.갱신). The other arguments match those do추가 passes.
            If m_상품.write상품마스터레코드(m_상품, DatabaseManager.cls기록종류.갱신, True, False, True, True) Then
                If txnActive Then DatabaseManager.commitTrans()
                txnActive = False
                m_bModified = True
                ' The list is refreshed through updateCurrentRowSpread상품마스터 rather than by
                ' appending a row.
                updateCurrentRowSpread상품마스터(m_상품)
                m_bDoEvents = True

                ' Centres the dialog over this form. For a form at Left 100 and Width 800 and a
                ' dialog 300 wide, Left = 100 + (800 - 300) / 2 = 350. Top comes from the heights
                ' the same way.
                With m_dlg0092
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height) / 2
                    .setMsg("정상적으로 기록되었습니다.", True, False)
                    ' Shown modeless with setTime(0.8). Activated hides it if the form is
                    ' re-entered while it is still visible.
                    .setTime(0.8)
                    .Show()
                End With
                If g_작업환경.b로그기록여부_등록 = True Then
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 성공", strDesc, "1", "", 0)
                End If
                Exit Sub
            End If
        Catch ex As Exception
            If txnActive Then DatabaseManager.rollbackTrans()
            txnActive = False
            If g_작업환경.b로그기록여부_등록 = True Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 실패", strDesc, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If txnActive Then DatabaseManager.rollbackTrans()
        ' Hides the confirmation dialog on the failure paths that end here.
        m_dlg0092.Visible = False

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Ignored while m_bDoEvents is False, that is during loading and while a save is running.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        If m_bDoEvents = False Then
            Exit Sub
        End If
        do추가()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If m_bDoEvents = False Then
            Exit Sub
        End If
        do기록()
    End Sub

    ''' <summary>
    ''' Selects the first combo item whose trimmed text begins with the typed text, ignoring case,
    ''' and stops at that hit. For example, typed "ab" matches an item "Abc 01". Empty input, or
    ''' input that matches no item, leaves the selection as it was. An item shorter than the input
    ''' cannot match, because Mid then returns the whole shorter item.
    ''' </summary>
    Private Sub process분류검색및설정()
        Dim i As Integer
        Dim str상품분류 As String
        str상품분류 = cb상품분류.Text
        str상품분류 = Trim(cb상품분류.Text)
        If str상품분류 = "" Then
            Exit Sub
        End If
        For i = 0 To cb상품분류.Items.Count - 1
            If Mid(Trim(cb상품분류.Items(i)), 1, str상품분류.Length).ToLower = str상품분류.ToLower Then
                cb상품분류.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Enter completes the typed category instead of moving on. The category combo is the top of
    ''' the field chain, so PageUp wraps to the bottom: the append button if enabled, else the write
    ''' button, else the retail price field.
    ''' </summary>
    Private Sub cb상품분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb상품분류.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Enter
                    process분류검색및설정()
                Case Keys.PageUp
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled Then
                        btnWrite.Focus()
                    Else
                        ed상품소매출가격.Focus()
                    End If
                Case Keys.PageDown
                    ed상품코드.Focus()
                ' F12 and Escape do the same thing in every field handler: processF12 and
                ' process닫기.
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Each field handler below follows one pattern. PageUp or Up focuses the previous field, and
    ''' Enter, PageDown or Down focus the next, so Enter walks the form top to bottom in the order
    ''' of these handlers. Changing that order means editing the next-field line of one handler and
    ''' the previous-field line of the handler after it.
    ''' </summary>
    Private Sub ed상품코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품코드.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    cb상품분류.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품제조사.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품제조사_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품제조사.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품코드.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품모델명.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품모델명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품모델명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품제조사.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품명.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품모델명.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품규격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품규격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품규격.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품명.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품단위.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품단위_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품단위.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품규격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품설명.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품설명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품설명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품단위.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품검색키워드.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품검색키워드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품검색키워드.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품설명.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품매출계정.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품매출계정_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품매출계정.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품검색키워드.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품카드부가율.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품카드부가율_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품카드부가율.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품매출계정.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품최대주문허용수량.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품최대주문허용수량_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품최대주문허용수량.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품카드부가율.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품매입가격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품매입가격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품매입가격.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품최대주문허용수량.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품도매출가격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The checkbox goes back to the purchase price and forward to the wholesale price. That is the
    ''' same target the purchase-price field's Enter uses, so walking with Enter does not land on
    ''' the checkbox.
    ''' </summary>
    Private Sub chk매입가세액포함_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk매입가격세액포함.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품매입가격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품도매출가격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Up from the wholesale price goes to the purchase-price field, not to the checkbox.
    ''' </summary>
    Private Sub ed상품도매출가_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품도매출가격.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품매입가격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품소매출가격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품소매출가_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품소매출가격.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품도매출가격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed기초매입가격.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed기초매입가격_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초매입가격.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품소매출가격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed상품기초재고.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' From here the chain runs through the opening quantities by kind (AS, 데모 and 수탁 입고, then
    ''' 데모출고) before it goes on.
    ''' </summary>
    Private Sub ed상품기초재고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품기초재고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed기초매입가격.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    edAS입고기초재고.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub edAS입고기초재고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles edAS입고기초재고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed상품기초재고.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed데모입고기초재고.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed데모입고기초재고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed데모입고기초재고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    edAS입고기초재고.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed수탁입고기초재고.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed수탁입고기초재고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed수탁입고기초재고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed데모입고기초재고.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed데모출고기초수량.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed데모출고기초수량_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed데모출고기초수량.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp, Keys.Up
                    ed수탁입고기초재고.Focus()
                Case Keys.Enter, Keys.PageDown, Keys.Down
                    ed위탁출고기초수량.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
