' Keyboard, focus-leave, text-change and check-change handlers for the tax invoice form, tied
' together by the shared m_bDoEvents flag: each handler that does work returns at once while it is
' False, and the routines that rewrite many controls at once (set월일, chk거래품목_CheckedChanged, rb영수
' and rb청구) clear it first so their own writes do not re-enter the handlers. KeyDown handlers
' chain focus through the amount and payment fields, sending Escape to process닫기 and F12 to
' process인쇄. Edits to item names, quantities, unit prices and the 비과세 boxes call
' process금액재계산(True), while edits to supply amounts and tax amounts call process합계금액계산. Toggling
' chk거래품목 swaps the four item rows between the 적요_계산서용 arrays and the m_old세금계산서 snapshot, and the
' two radio buttons rebalance the payment split against 합계금액.
Partial Public Class TaxInvoiceForm2
    Inherits System.Windows.Forms.Form


#Region "Control eventd Zone"
    Private Sub ed세액4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed세액4.KeyDown
        ' The guard makes programmatic text or focus changes made while m_bDoEvents is False act
        ' like plain edits, with no navigation, closing or printing.
        If m_bDoEvents = False Then Exit Sub

        ' KeyValue holds the integer key code, so comparing it with Keys members works; modifier
        ' keys are not checked, so Shift+Enter moves focus the same way as Enter.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            ' Up goes back within the same row to ed공급가액4, while Enter, Down and PageDown all jump
            ' forward to the first payment field, ed현금.
            Case Keys.Up, Keys.PageUp
                ed공급가액4.Focus()

            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed현금.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        If m_bDoEvents = False Then Exit Sub

        ' From the total field, Up jumps back to the first row's date field ed월일1 instead of the
        ' previous control in tab order.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed월일1.Focus()
            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed현금.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub ed현금_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금.KeyDown
        If m_bDoEvents = False Then Exit Sub

        ' ed현금, ed수표, ed어음 and ed외상미수금 form a linear chain; each handler points Up at the previous
        ' link and Down at the next one, so reordering the fields means editing both neighbours.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed합계금액.Focus()
            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed수표.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub ed수표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed수표.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed현금.Focus()
            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed어음.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub ed어음_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed어음.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed수표.Focus()
            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed외상미수금.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub ed외상미수금_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상미수금.KeyDown
        If m_bDoEvents = False Then Exit Sub

        ' The last payment field hands focus to rb영수 on Enter or Down, leaving the amount chain.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed어음.Focus()
            Case Keys.Enter, Keys.Down, Keys.PageDown
                rb영수.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub cb프린터리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m_bDoEvents = False Then Exit Sub

        ' Only Escape and F12 are handled here; arrow and Enter keys keep their default behaviour
        ' for this control.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub chk미리보기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub btn인쇄_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장.KeyDown
        If m_bDoEvents = False Then Exit Sub

        ' Declared for btn저장's KeyDown; only closing and printing are wired, so Enter on the
        ' button is left to the button itself.
        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    Private Sub btn닫기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn닫기.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the month-day part of ed년월일 into the 월일 field of each item row from the top down,
    ''' stopping at the first row whose 품목 is blank, so rows after a gap keep their old 월일 text.
    ''' </summary>
    Private Sub set월일()
        Dim i As Integer
        Dim sNalja As String
        Dim sTemp As String

        sNalja = Trim(Me.ed년월일.Text)
        ' Mid from position 3 drops the first two characters: a trimmed "123456" gives "3456".
        sTemp = Mid(sNalja, 3)
        ' Cleared so that writing into the ed월일 boxes cannot trigger other guarded handlers; it is
        ' set back to True at the end whatever its earlier value was.
        m_bDoEvents = False

        ' Each Exit For leaves the whole loop, so a blank row 2 prevents rows 3 and 4 from being
        ' filled even if they hold items.
        For i = 0 To 3
            Select Case i
                Case 0
                    If Trim(ed품목1.Text) = "" Then Exit For
                    ed월일1.Text = sTemp

                Case 1
                    If Trim(ed품목2.Text) = "" Then Exit For
                    ed월일2.Text = sTemp

                Case 2
                    If Trim(ed품목3.Text) = "" Then Exit For
                    ed월일3.Text = sTemp

                Case 3
                    If Trim(ed품목4.Text) = "" Then Exit For
                    ed월일4.Text = sTemp
            End Select
        Next
        m_bDoEvents = True
    End Sub

    Private Sub ed년월일_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed년월일.Leave
        If m_bDoEvents = False Then Exit Sub

        ' Only the length is checked: any six non-blank characters pass, and the message keeps
        ' focus in the field until the length is right.
        If Len(Trim(Me.ed년월일.Text)) <> 6 Then
            MsgBox("[년월일] 값이 올바르지 않습니다.", MsgBoxStyle.Information)
            Me.ed년월일.Focus()
            Exit Sub
        End If

        ' Runs only after validation, so the rows never receive a month-day cut from a value of
        ' the wrong length.
        Call set월일()
    End Sub

    Private Sub ed품목1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed품목1.Leave
        If m_bDoEvents = False Then Exit Sub
        ' The date is filled first so that a newly named item row gets its 월일 before the amounts
        ' are recalculated.
        Call set월일()
        Call process금액재계산(True)
    End Sub

    Private Sub ed품목2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed품목2.Leave
        If m_bDoEvents = False Then Exit Sub
        Call set월일()
        Call process금액재계산(True)
    End Sub

    Private Sub ed품목3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed품목3.Leave
        If m_bDoEvents = False Then Exit Sub
        Call set월일()
        Call process금액재계산(True)
    End Sub

    Private Sub ed품목4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed품목4.Leave
        If m_bDoEvents = False Then Exit Sub
        Call set월일()
        Call process금액재계산(True)
    End Sub

    Private Sub ed수량2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed수량2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        ' Fires on every keystroke, so the amounts are recomputed while the user is still typing
        ' in rows 2 through 4.
        Call process금액재계산(True)
    End Sub

    Private Sub ed단가2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed단가2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub ed수량3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed수량3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub ed단가3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed단가3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub ed수량4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed수량4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub ed단가4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed단가4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub


    ''' <summary>
    ''' Typing an item into row 2 copies row 1's date down, but only when row 1 has an item; an
    ''' empty row 1 leaves ed월일2 unchanged.
    ''' </summary>
    Private Sub ed품목2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        If Trim(ed품목1.Text) = "" Then Exit Sub
        ed월일2.Text = ed월일1.Text
    End Sub

    Private Sub ed품목3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        If Trim(ed품목2.Text) = "" Then Exit Sub
        ed월일3.Text = ed월일2.Text
    End Sub

    Private Sub ed품목4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        If Trim(ed품목3.Text) = "" Then Exit Sub
        Me.ed월일4.Text = Me.ed월일3.Text
    End Sub

    Private Sub ed월일3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed월일3.TextChanged

    End Sub

    Private Sub cb프린터리스트_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        With Me.pdoc1
            With .DefaultPageSettings
                With .PrinterSettings
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' The memo field links Up back to ed합계금액 and Down forward to btn저장.
    ''' </summary>
    Private Sub ed메모_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed메모.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

            Case Keys.Up, Keys.PageUp
                ed합계금액.Focus()

            Case Keys.Enter, Keys.Down, Keys.PageDown
                btn저장.Focus()

            Case Keys.F12
                process인쇄()
        End Select
    End Sub

    ''' <summary>
    ''' Assigning Checked raises each box's CheckedChanged; callers that must not trigger
    ''' recalculation clear m_bDoEvents first, as chk거래품목_CheckedChanged does.
    ''' </summary>
    Private Sub set비과세(ByVal bVal As Boolean)
        chk비과세1.Checked = bVal
        chk비과세2.Checked = bVal
        chk비과세3.Checked = bVal
        chk비과세4.Checked = bVal
    End Sub

    ''' <summary>
    ''' Fills the four item rows from the 계산서용 arrays of m_cls세금계산서, clearing a row when its 적요
    ''' entry is empty and marking 비과세 on each filled row whose 세액 is zero.
    ''' </summary>
    Private Sub do품목정보대입()
        Dim i As Integer
        Dim sTmp As String
        Dim tmp계산서 As cls세금계산서

        tmp계산서 = Me.m_cls세금계산서
        ' ed월일1 is read before the loop because case 0 may blank it; every filled row then gets
        ' that saved date, not the one left after row 1 is cleared.
        sTmp = Me.ed월일1.Text

        ' All four boxes are reset first, so after the loop only rows with a zero 세액 remain
        ' checked.
        Call set비과세(False)

        ' The upper bound comes from the array, so with fewer than four entries the later rows
        ' keep whatever they showed, and entries past index 3 match no case and are ignored.
        For i = 0 To UBound(Me.m_cls세금계산서.적요_계산서용)
            Select Case i
                Case 0
                    If tmp계산서.적요_계산서용(i) = "" Then
                        Me.ed월일1.Text = ""
                        Me.ed품목1.Text = ""
                        Me.ed규격1.Text = ""
                        Me.ed수량1.Text = ""
                        Me.ed단가1.Text = ""
                        Me.ed공급가액1.Text = ""
                        Me.ed세액1.Text = ""
                    Else
                        Me.ed월일1.Text = sTmp
                        Me.ed품목1.Text = tmp계산서.적요_계산서용(i)
                        Me.ed규격1.Text = tmp계산서.규격_계산서용(i)
                        Me.ed수량1.Text = cls작업환경.format_internal_qty(tmp계산서.수량_계산서용(i))
                        Me.ed단가1.Text = cls작업환경.format_internal_price(tmp계산서.단가_계산서용(i))
                        Me.ed공급가액1.Text = cls작업환경.format_internal(tmp계산서.공급가액_계산서용(i))
                        Me.ed세액1.Text = cls작업환경.format_internal(tmp계산서.세액_계산서용(i))
                        ' A zero tax is taken to mean tax-exempt: a row with 공급가액 50000 and 세액 0
                        ' ends with its box checked.
                        If tmp계산서.세액_계산서용(i) = 0 Then Me.chk비과세1.Checked = True
                    End If

                Case 1
                    If tmp계산서.적요_계산서용(i) = "" Then
                        Me.ed월일2.Text = ""
                        Me.ed품목2.Text = ""
                        Me.ed규격2.Text = ""
                        Me.ed수량2.Text = ""
                        Me.ed단가2.Text = ""
                        Me.ed공급가액2.Text = ""
                        Me.ed세액2.Text = ""
                    Else
                        Me.ed월일2.Text = sTmp
                        Me.ed품목2.Text = tmp계산서.적요_계산서용(i)
                        Me.ed규격2.Text = tmp계산서.규격_계산서용(i)
                        Me.ed수량2.Text = cls작업환경.format_internal_qty(tmp계산서.수량_계산서용(i))
                        Me.ed단가2.Text = cls작업환경.format_internal_price(tmp계산서.단가_계산서용(i))
                        Me.ed공급가액2.Text = cls작업환경.format_internal(tmp계산서.공급가액_계산서용(i))
                        Me.ed세액2.Text = cls작업환경.format_internal(tmp계산서.세액_계산서용(i))
                        If tmp계산서.세액_계산서용(i) = 0 Then Me.chk비과세2.Checked = True
                    End If

                Case 2
                    If tmp계산서.적요_계산서용(i) = "" Then
                        Me.ed월일3.Text = ""
                        Me.ed품목3.Text = ""
                        Me.ed규격3.Text = ""
                        Me.ed수량3.Text = ""
                        Me.ed단가3.Text = ""
                        Me.ed공급가액3.Text = ""
                        Me.ed세액3.Text = ""
                    Else
                        Me.ed월일3.Text = sTmp
                        Me.ed품목3.Text = tmp계산서.적요_계산서용(i)
                        Me.ed규격3.Text = tmp계산서.규격_계산서용(i)
                        Me.ed수량3.Text = cls작업환경.format_internal_qty(tmp계산서.수량_계산서용(i))
                        Me.ed단가3.Text = cls작업환경.format_internal_price(tmp계산서.단가_계산서용(i))
                        Me.ed공급가액3.Text = cls작업환경.format_internal(tmp계산서.공급가액_계산서용(i))
                        Me.ed세액3.Text = cls작업환경.format_internal(tmp계산서.세액_계산서용(i))
                        If tmp계산서.세액_계산서용(i) = 0 Then Me.chk비과세3.Checked = True
                    End If

                Case 3
                    If tmp계산서.적요_계산서용(i) = "" Then
                        Me.ed월일4.Text = ""
                        Me.ed품목4.Text = ""
                        Me.ed규격4.Text = ""
                        Me.ed수량4.Text = ""
                        Me.ed단가4.Text = ""
                        Me.ed공급가액4.Text = ""
                        Me.ed세액4.Text = ""
                    Else
                        Me.ed월일4.Text = sTmp
                        Me.ed품목4.Text = tmp계산서.적요_계산서용(i)
                        Me.ed규격4.Text = tmp계산서.규격_계산서용(i)
                        Me.ed수량4.Text = cls작업환경.format_internal_qty(tmp계산서.수량_계산서용(i))
                        Me.ed단가4.Text = cls작업환경.format_internal_price(tmp계산서.단가_계산서용(i))
                        Me.ed공급가액4.Text = cls작업환경.format_internal(tmp계산서.공급가액_계산서용(i))
                        Me.ed세액4.Text = cls작업환경.format_internal(tmp계산서.세액_계산서용(i))
                        If tmp계산서.세액_계산서용(i) = 0 Then Me.chk비과세4.Checked = True
                    End If

            End Select
        Next
    End Sub

    ''' <summary>
    ''' 원본데이타를 Display한다.
    ''' 단, 월일과 항목은 원본데이타를 Display한다.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub do품목정보복원()
        ' Unlike do품목정보대입, this always visits all four rows and never writes the 규격 fields, so
        ' those keep their current text.
        Dim i As Integer
        Dim sTmp As String
        Dim tmp계산서 As cls세금계산서

        tmp계산서 = Me.m_cls세금계산서
        ' Saved before the loop for the same reason as in do품목정보대입: row 1 may be cleared before
        ' later rows read the date.
        sTmp = Me.ed월일1.Text

        Call set비과세(False)

        For i = 0 To 3
            Select Case i
                Case 0
                    ' The row count comes from 상품명; 수량, 단가, 공급가액, 세액 and b비과세 are indexed with the
                    ' same i, so each must have at least as many elements as 상품명.
                    If i <= UBound(Me.m_cls세금계산서.상품명) Then
                        Me.ed월일1.Text = sTmp
                        Me.ed품목1.Text = tmp계산서.상품명(i)
                        Me.ed수량1.Text = cls작업환경.format_internal_qty(tmp계산서.수량(i))
                        Me.ed단가1.Text = cls작업환경.format_internal_price(tmp계산서.단가(i))
                        Me.ed공급가액1.Text = cls작업환경.format_internal(tmp계산서.공급가액(i))
                        Me.ed세액1.Text = cls작업환경.format_internal(tmp계산서.세액(i))
                        ' Any nonzero b비과세 value checks the box; only 0 leaves it unchecked.
                        Me.chk비과세1.Checked = Not (tmp계산서.b비과세(i) = 0)
                    Else
                        Me.ed월일1.Text = ""
                        Me.ed품목1.Text = ""
                        Me.ed수량1.Text = ""
                        Me.ed단가1.Text = ""
                        Me.ed공급가액1.Text = ""
                        Me.ed세액1.Text = ""
                    End If

                Case 1
                    If i <= UBound(Me.m_cls세금계산서.상품명) Then
                        Me.ed월일2.Text = sTmp
                        Me.ed품목2.Text = tmp계산서.상품명(i)
                        Me.ed수량2.Text = cls작업환경.format_internal_qty(tmp계산서.수량(i))
                        Me.ed단가2.Text = cls작업환경.format_internal_price(tmp계산서.단가(i))
                        Me.ed공급가액2.Text = cls작업환경.format_internal(tmp계산서.공급가액(i))
                        Me.ed세액2.Text = cls작업환경.format_internal(tmp계산서.세액(i))
                        Me.chk비과세2.Checked = Not (tmp계산서.b비과세(i) = 0)
                    Else
                        Me.ed월일2.Text = ""
                        Me.ed품목2.Text = ""
                        Me.ed수량2.Text = ""
                        Me.ed단가2.Text = ""
                        Me.ed공급가액2.Text = ""
                        Me.ed세액2.Text = ""
                    End If

                Case 2
                    If i <= UBound(Me.m_cls세금계산서.상품명) Then
                        Me.ed월일3.Text = sTmp
                        Me.ed품목3.Text = tmp계산서.상품명(i)
                        Me.ed수량3.Text = cls작업환경.format_internal_qty(tmp계산서.수량(i))
                        Me.ed단가3.Text = cls작업환경.format_internal_price(tmp계산서.단가(i))
                        Me.ed공급가액3.Text = cls작업환경.format_internal(tmp계산서.공급가액(i))
                        Me.ed세액3.Text = cls작업환경.format_internal(tmp계산서.세액(i))
                        Me.chk비과세3.Checked = Not (tmp계산서.b비과세(i) = 0)
                    Else
                        Me.ed월일3.Text = ""
                        Me.ed품목3.Text = ""
                        Me.ed수량3.Text = ""
                        Me.ed단가3.Text = ""
                        Me.ed공급가액3.Text = ""
                        Me.ed세액3.Text = ""
                    End If

                Case 3
                    If i <= UBound(Me.m_cls세금계산서.상품명) Then
                        Me.ed월일4.Text = sTmp
                        Me.ed품목4.Text = tmp계산서.상품명(i)
                        Me.ed수량4.Text = cls작업환경.format_internal_qty(tmp계산서.수량(i))
                        Me.ed단가4.Text = cls작업환경.format_internal_price(tmp계산서.단가(i))
                        Me.ed공급가액4.Text = cls작업환경.format_internal(tmp계산서.공급가액(i))
                        Me.ed세액4.Text = cls작업환경.format_internal(tmp계산서.세액(i))
                        Me.chk비과세4.Checked = Not (tmp계산서.b비과세(i) = 0)
                    Else
                        Me.ed월일4.Text = ""
                        Me.ed품목4.Text = ""
                        Me.ed수량4.Text = ""
                        Me.ed단가4.Text = ""
                        Me.ed공급가액4.Text = ""
                        Me.ed세액4.Text = ""
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The 비과세 boxes are shown only while chk거래품목 is checked, matching the mode in which do품목정보대입
    ''' sets them.
    ''' </summary>
    Private Sub setVisible비과세()
        Me.chk비과세1.Visible = Me.chk거래품목.Checked
        Me.chk비과세2.Visible = Me.chk거래품목.Checked
        Me.chk비과세3.Visible = Me.chk거래품목.Checked
        Me.chk비과세4.Visible = Me.chk거래품목.Checked
    End Sub

    ''' <summary>
    ''' Switches the item rows between two sources and keeps both invoice objects in step with what
    ''' is displayed.
    ''' </summary>
    Private Sub chk거래품목_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래품목.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Try
            ' Cleared for the whole swap, so the many TextChanged and CheckedChanged events raised
            ' by the bulk writes do nothing and recalculation runs once explicitly.
            m_bDoEvents = False

            setVisible비과세()

            If Me.chk거래품목.Checked = True Then
                ' The current screen is passed to getDialogitems with m_old세금계산서 before do품목정보대입
                ' overwrites the rows; the unchecked branch passes that same object to
                ' setDialogItems.
                Me.getDialogitems(Me.m_old세금계산서)

                Call do품목정보대입()
                ' Called with False here, while every user-edit handler passes True.
                Call process금액재계산(False)

                ' After the recalculation, the displayed values are passed to getDialogitems with
                ' m_cls세금계산서 as the last step in both branches.
                Me.getDialogitems(Me.m_cls세금계산서)
            Else
                Me.setDialogItems(Me.m_old세금계산서)
                Call process금액재계산(False)

                Me.getDialogitems(Me.m_cls세금계산서)
            End If


        Catch ex As Exception
        End Try

        ' Placed after the Try block, so the flag is restored even when a step throws, and the
        ' exception is dropped without a message.
        m_bDoEvents = True
    End Sub


    Private Sub rb영수_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb영수.CheckedChanged
        With Me.m_cls세금계산서
            If m_bDoEvents = False Then Exit Sub
            Try
                m_bDoEvents = False

                ' Each field goes through checknull with "D" before CDbl, so the stored values
                ' reflect the screen before the split is recomputed.
                .현금 = CDbl(cls공통.checknull(Me.ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(Me.ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(Me.ed어음.Text, "D"))
                .외상미수금 = CDbl(cls공통.checknull(Me.ed외상미수금.Text, "D"))

                .외상미수금 = 0

                Me.ed외상미수금.Text = "0"
                ' Cash takes whatever remains after checks and notes: 합계금액 100000 with 수표 30000
                ' and 어음 20000 gives 현금 50000.
                .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)
                Me.ed현금.Text = cls작업환경.format_internal_계산서(.현금)

            Catch ex As Exception
                ' On failure the error is reported through Common.disErrMsg and the flag is still
                ' restored below, because that line sits outside the Try.
                Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try

            m_bDoEvents = True
        End With
    End Sub

    Private Sub rb청구_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb청구.CheckedChanged
        With Me.m_cls세금계산서
            If m_bDoEvents = False Then Exit Sub
            Try
                m_bDoEvents = False

                .현금 = CDbl(cls공통.checknull(Me.ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(Me.ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(Me.ed어음.Text, "D"))

                ' The mirror of rb영수: 현금 is zeroed and 외상미수금 takes the remainder, so with 합계금액
                ' 100000, 수표 30000 and 어음 0 it becomes 70000.
                .현금 = 0
                Me.ed현금.Text = "0"
                .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)
                Me.ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)

            Catch ex As Exception
                Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try

            m_bDoEvents = True
        End With
    End Sub

    Private Sub chk비과세1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세1.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Changing a row's exemption changes its tax, so the full recalculation runs rather than
        ' only the total.
        Call process금액재계산(True)
    End Sub

    Private Sub chk비과세2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세2.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub chk비과세3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세3.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub chk비과세4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세4.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process금액재계산(True)
    End Sub

    Private Sub ed공급가액1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액1.TextChanged
        If m_bDoEvents = False Then Exit Sub
        ' Direct edits of a supply amount go only to process합계금액계산, without running process금액재계산
        ' for the row.
        Call process합계금액계산()
    End Sub

    Private Sub ed공급가액2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed공급가액3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed공급가액4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed세액1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액1.TextChanged
        If m_bDoEvents = False Then Exit Sub
        ' Tax edits follow the same route as supply-amount edits: only process합계금액계산 runs.
        Call process합계금액계산()
    End Sub

    Private Sub ed세액2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed세액3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed세액4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        Call process합계금액계산()
    End Sub

    Private Sub ed일련번호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed일련번호.TextChanged

    End Sub

    Private Sub ed년월일_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed년월일.TextChanged

    End Sub
#End Region


End Class
