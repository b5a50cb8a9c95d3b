' Handles keyboard, toolbar, checkbox and grid events for the product form. The key handlers move
' focus between fields with Up/PageUp and Down/PageDown/Return, send F12 to processF12 and Escape
' to process닫기, and report any exception through disErrMsg. Many handlers return at once while
' m_bDoEvents is False, so that changes made by code are not treated as user edits. The spread매출단가
' grid is saved one row at a time: getRowValueSpread copies a row into the shared m_cls상품매출가격,
' write레코드 stores it inside a transaction, and updateRowValueSpread copies the stored values back.
' Both of these methods rely on the same column layout, from ID in column 0 to 수정자 in column 8.
Partial Public Class ProductInfoForm2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Up/PageUp moves back to ed데모출고기초수량, and Down/PageDown/Return moves on to cb상품분류.
    ''' </summary>
    Private Sub ed위탁출고기초수량_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed위탁출고기초수량.KeyDown
        Try
            Select Case (e.KeyValue)
                Case Keys.Up, Keys.PageUp
                    ed데모출고기초수량.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Return
                    cb상품분류.Focus()
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
        Try
            Select Case (e.KeyValue)
                Case Keys.Up, Keys.PageUp
                    ed위탁출고기초수량.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Return
                    ' Down or Return moves to the first enabled button, btnAppend and then
                    ' btnWrite, and falls back to cb상품분류 when both are disabled.
                    If (Me.btnAppend.Enabled) Then
                        Me.btnAppend.Focus()
                    ElseIf (Me.btnWrite.Enabled) Then
                        Me.btnWrite.Focus()
                    Else
                        cb상품분류.Focus()
                    End If
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btnWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnWrite.KeyDown
        Try
            Select Case (e.KeyValue)
                Case Keys.Up, Keys.PageUp
                    ed위탁출고기초수량.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Return
                    ' Uses the same focus order as the btnAppend handler, so either button leads
                    ' to the same next control.
                    If (Me.btnAppend.Enabled) Then
                        Me.btnAppend.Focus()
                    ElseIf (Me.btnWrite.Enabled) Then
                        Me.btnWrite.Focus()
                    Else
                        cb상품분류.Focus()
                    End If
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk상품단종여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk상품단종여부.KeyDown
        Try
            Select Case (e.KeyValue)
                ' Plain Down is not in this list, so only PageDown or Return moves on to
                ' ed상품도매출가격.
                Case Keys.PageUp, Keys.Up
                    ed상품소매출가격.Focus()
                Case Keys.PageDown, Keys.Return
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
    ''' Form-level keys. Only F12 and Escape are handled here, and no focus moves take place.
    ''' </summary>
    Private Sub frm6140_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case (e.KeyValue)
                Case Keys.F12
                    processF12()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk상품단종여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상품단종여부.CheckedChanged
        If (Not m_bDoEvents) Then Exit Sub
        Try
            If (Me.chk상품단종여부.Checked) Then
                ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ" without converting the local time.
                ' Removing the Z leaves a plain "yyyy-MM-dd HH:mm:ss" string.
                Me.ed상품단종일자.Text = DateTime.Now.ToString("u").Replace("Z", "")
                ' Checking the box records the current 작업자아이디 as 상품단종자. Unchecking it clears both
                ' the date and the user.
                m_상품.상품단종자 = g_작업환경.작업자아이디
            Else
                Me.ed상품단종일자.Text = ""
                m_상품.상품단종자 = ""
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn코드생성_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn코드생성.Click
        If (Not m_bDoEvents) Then Exit Sub

        get신규상품코드()
    End Sub

    Private Sub cb상품분류_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상품분류.SelectedIndexChanged
        If (Not m_bDoEvents) Then Exit Sub

        ' The combo text holds two parts: split index 0 becomes m_str상품분류명 and index 1 becomes
        ' m_str상품분류코드.
        m_str상품분류명 = Trim(cls공통.getSplitValue(cb상품분류.Text, 0))
        m_str상품분류코드 = Trim(cls공통.getSplitValue(cb상품분류.Text, 1))

        ' If either part is blank, a warning is shown, but the member fields keep the blank values
        ' that were just assigned.
        If m_str상품분류명 = "" Or m_str상품분류코드 = "" Then
            MsgBox("선택한 상품분류는 잘못된 상품분류입니다." & vbCrLf & "다른 상품분류를 선택하십시오.", vbExclamation)
            Exit Sub
        End If

        ' The product code is regenerated only in 추가 mode. After that, focus moves to ed상품제조사 with
        ' the Hangul IME switched on.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            get신규상품코드()
            ed상품제조사.Focus()
            ed상품제조사.ImeMode = Windows.Forms.ImeMode.Hangul
        End If
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            ' Tools are matched by their string key. Any tool key not listed here is ignored.
            Select Case e.Tool.Key
                Case "이전자료" : process이전자료()
                Case "다음자료" : process다음자료()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn상품분류등록_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn상품분류등록.Click
        If (Not m_bDoEvents) Then Exit Sub

        ' The dialog is modal. Categories are reloaded with load상품분류(False) only after it closes,
        ' so entries added or changed in it appear in cb상품분류.
        Dim frm As ProductListForm6110 = New ProductListForm6110
        frm.ShowDialog()

        load상품분류(False)
    End Sub

    Private Sub chk매입가격세액포함_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk매입가격세액포함.CheckedChanged
        If (Not m_bDoEvents) Then Exit Sub

        ' The purchase price text itself does not change, so it is flagged as Modified. Code that
        ' checks Modified then treats the price as edited when only the tax flag changed.
        ed상품매입가격.Modified = True
    End Sub

    Private Sub pm매출가격자료추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm매출가격자료추가.Click
        If (Not m_bDoEvents) Then Exit Sub

        With spread매출단가.ActiveSheet
            ' Appends a row at the end, makes it active and places the cursor on column 2, which
            ' getRowValueSpread reads as 매출가격.
            .AddRows(.RowCount, 1)
            .ActiveRowIndex = .RowCount - 1
            .ActiveColumnIndex = 2

        End With
    End Sub

    Private Sub spread매출단가_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매출단가.EditModeOn
        If (Not m_bDoEvents) Then Exit Sub

        With spread매출단가.ActiveSheet
            Dim row As Integer
            row = .ActiveRowIndex
            ' Editing the last row appends a blank row below it, so a spare row always stays at
            ' the end. For example, with RowCount 3, editing row 2 adds row 3.
            If row = .RowCount - 1 Then .AddRows(row + 1, 1)

            ' An ID of 0 marks a row that has not been saved yet. Its column 3 is defaulted to
            ' CStr(b부가세포함단가), which is "True" or "False", and column 4 is defaulted to "True".
            If CLng(cls공통.checknull(.GetValue(row, 0), "L")) = 0 Then
                Dim str As String

                str = CStr(g_작업환경.b부가세포함단가)
                .SetFormula(row, 3, str)

                .SetFormula(row, 4, "True")
            End If
        End With
    End Sub

    Private Sub getRowValueSpread(ByVal row As Integer)
        Dim str As String

        With spread매출단가.ActiveSheet
            ' initAll runs before the bounds check, so a row past the end leaves m_cls상품매출가격 empty
            ' rather than holding values from the previous row.
            m_cls상품매출가격.initAll()

            If row >= .RowCount Then Exit Sub

            m_cls상품매출가격.ID = CLng(cls공통.checknull(.GetValue(row, 0), "L"))
            m_cls상품매출가격.사업장코드 = g_작업환경.사업장코드
            m_cls상품매출가격.품번 = m_상품.상품코드
            m_cls상품매출가격.자료순서 = CInt(cls공통.checknull(.GetValue(row, 1), "N"))
            m_cls상품매출가격.매출가격 = CDbl(cls공통.checknull(.GetValue(row, 2), "D"))
            ' The checkbox columns are read as text, and only the exact string "True" gives "1".
            ' Any other value, including empty, gives "0".
            m_cls상품매출가격.세액포함여부 = "0"
            str = cls공통.checknull(.GetValue(row, 3), "S")
            If str = "True" Then
                m_cls상품매출가격.세액포함여부 = "1"
            End If
            m_cls상품매출가격.사용여부 = "0"
            str = cls공통.checknull(.GetValue(row, 4), "S")
            If str = "True" Then
                m_cls상품매출가격.사용여부 = "1"
            End If
            str = cls공통.checknull(.GetValue(row, 5), "S")
            ' An empty date cell becomes "0001-01-01", so Date.Parse does not throw on new rows.
            ' Non-empty text that is not a date would still throw.
            If str = "" Then str = "0001-01-01"
            m_cls상품매출가격.등록일시 = Date.Parse(str)
            m_cls상품매출가격.등록자 = cls공통.checknull(.GetValue(row, 6), "S")
            str = cls공통.checknull(.GetValue(row, 7), "S")
            If str = "" Then str = "0001-01-01"
            m_cls상품매출가격.수정일시 = Date.Parse(str)
            m_cls상품매출가격.수정자 = cls공통.checknull(.GetValue(row, 8), "S")

        End With
    End Sub

    Private Sub updateRowValueSpread(ByVal row As Integer)
        Dim str As String
        With spread매출단가.ActiveSheet
            If row >= .RowCount Then Exit Sub

            ' Writes back the values held after write레코드, so the grid shows the stored ID and
            ' audit fields. The dates use the same "u"-without-Z form that getRowValueSpread
            ' parses.
            .SetValue(row, 0, m_cls상품매출가격.ID)
            .SetValue(row, 1, m_cls상품매출가격.자료순서)
            .SetValue(row, 2, m_cls상품매출가격.매출가격)
            If m_cls상품매출가격.세액포함여부 = "0" Then
                str = "False"
            Else
                str = "True"
            End If
            ' Checkbox columns are set through SetFormula with "True" or "False", the same way
            ' EditModeOn sets them.
            .SetFormula(row, 3, str)
            If m_cls상품매출가격.사용여부 = "0" Then
                str = "False"
            Else
                str = "True"
            End If
            .SetFormula(row, 4, str)
            .SetValue(row, 5, m_cls상품매출가격.등록일시.ToString("u").Replace("Z", ""))
            .SetValue(row, 6, m_cls상품매출가격.등록자)
            .SetValue(row, 7, m_cls상품매출가격.수정일시.ToString("u").Replace("Z", ""))
            .SetValue(row, 8, m_cls상품매출가격.수정자)
        End With
    End Sub

    ''' <summary>
    ''' Leaving edit mode saves the active row straight away.
    ''' </summary>
    Private Sub spread매출단가_EditModeoff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매출단가.EditModeOff
        If (Not m_bDoEvents) Then Exit Sub

        Dim IsTrans As Boolean = False
        Try
            With spread매출단가.ActiveSheet
                Dim row As Integer
                row = .ActiveRowIndex
                getRowValueSpread(row)

                ' An empty 품번 comes from an empty m_상품.상품코드, so nothing is written until the
                ' product has a code.
                If m_cls상품매출가격.품번 = "" Then
                    MsgBox("품번이 지정되지 않았습니다.", vbCritical)
                    Exit Try
                End If
                DatabaseManager.beginTrans()
                ' IsTrans records that a transaction is open. Exit Try below leaves it True, so
                ' the rollback after End Try undoes a write that failed without throwing.
                IsTrans = True

                If m_cls상품매출가격.write레코드() = False Then
                    Exit Try
                End If

                ' The grid is refreshed before the commit. If the refresh throws, the Catch rolls
                ' the write back.
                updateRowValueSpread(row)

                DatabaseManager.commitTrans()
                IsTrans = False
            End With
        Catch ex As Exception
            If IsTrans = True Then DatabaseManager.rollbackTrans()
            IsTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' After a successful commit IsTrans is already False, so this rolls back only when
        ' write레코드 returned False.
        If IsTrans = True Then DatabaseManager.rollbackTrans()
        IsTrans = False
    End Sub

    Private Sub spread매출단가_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출단가.ButtonClicked
        If (Not m_bDoEvents) Then Exit Sub

        Dim str As String

        With spread매출단가.ActiveSheet
            Dim col As Integer
            col = e.Column

            ' Only column 4 is handled. Its text is stored again as a formula, the row is
            ' reloaded, and only the usage flag is saved through update사용여부, without a
            ' transaction.
            Select Case col
                Case 4
                    str = cls공통.checknull(.Cells(e.Row, e.Column).Text, "S")
                    .SetFormula(e.Row, e.Column, str)

                    getRowValueSpread(e.Row)

                    m_cls상품매출가격.update사용여부()

            End Select
        End With
    End Sub

    Private Sub ed기초매입가격_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed기초매입가격.TextChanged
        If (Not m_bDoEvents) Then Exit Sub
        Try
            ' m_bDoEvents is turned off during the copy so that ed상품매입가격_TextChanged returns early
            ' and does not clear m_b매입단가자동대입. It is turned back on after the Try block whether or
            ' not an error occurs.
            m_bDoEvents = False
            If (m_b매입단가자동대입) Then
                ed상품매입가격.Text = ed기초매입가격.Text
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub ed상품매입가격_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상품매입가격.TextChanged
        If (Not m_bDoEvents) Then Exit Sub

        ' Resets 화면보호기_시작시간 to the current time. A manual edit also clears m_b매입단가자동대입, so later
        ' changes to ed기초매입가격 no longer overwrite this price.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        m_b매입단가자동대입 = False
    End Sub

    Private Sub spread매출단가_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출단가.LeaveCell
        ' Leaving a grid cell resets 화면보호기_시작시간 to the current time.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품명.TextChanged
        ' This handler and the text handlers after it only reset 화면보호기_시작시간. None of them checks
        ' m_bDoEvents, so they also run on changes made by code.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품제조사_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품제조사.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품모델명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품모델명.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품규격_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품규격.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품단위_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품단위.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품소매출가격_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품소매출가격.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub ed상품도매출가격_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed상품도매출가격.TextChanged
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub spread매출단가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread매출단가.Click

    End Sub
End Class
