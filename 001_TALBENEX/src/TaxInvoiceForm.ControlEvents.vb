' Event handlers for the tax invoice form: arrow, Page and Return keys move focus along a fixed
' chain of fields, Escape closes the form, and F9 issues the invoice from any of these controls.
' Edits to dates, item lines, tax-free boxes and amounts are passed on to the recalculation
' routines. Toggling the trade-item option swaps the four item lines between the invoice arrays
' and a saved snapshot. The shared flag m_bDoEvents guards every handler: a routine that writes
' many controls sets it False first so the events it raises return at once, and sets it True when
' done.
Imports System.Drawing.Printing

''' <summary>
''' 계산서 발행화면
''' </summary>
Partial Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds setting key strings as shared fields, so lookups use a named member instead of a
    ''' literal; each value is identical to its member name.
    ''' </summary>
    Private Class 환경변수명

        '    /** 계산서 품목 사용 */
        Public Shared 거래품목사용 As String = "거래품목사용"

        '    /** 계산서 금액 반올림 */
        Public Shared 금액반올림 As String = "금액반올림"
    End Class

    ''' <summary>
    ''' The payment fields form one vertical chain: ed월일1, ed합계금액, ed현금, ed수표, ed어음, ed외상미수금, then
    ''' rb영수. Up or PageUp goes one step back, and Down, PageDown or Return goes one step forward.
    ''' Each KeyDown handler below wires its own two neighbours, so inserting a field means editing
    ''' both neighbouring handlers.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        ' While the guard is off, key presses are ignored, so Escape and F9 do nothing during bulk
        ' updates.
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            ed월일1.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            ed현금.Focus()
            Exit Sub
        End If
        ' Reached only when the key was not Escape or a navigation key, because those branches
        ' exit first; all other keys fall through with no effect.
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub ed현금_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            ed합계금액.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            ed수표.Focus()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub ed수표_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed수표.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            ed현금.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            ed어음.Focus()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub ed어음_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed어음.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            ed수표.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            ed외상미수금.Focus()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub ed외상미수금_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상미수금.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            ed어음.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            rb영수.Focus()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    ''' <summary>
    ''' The printer list, preview box and buttons react only to Escape and F9, so arrow keys keep
    ''' their normal behaviour on these controls, such as changing the combo box selection.
    ''' </summary>
    Private Sub cb프린터리스트_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb프린터리스트.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub chk미리보기_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk미리보기.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub btn인쇄_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn인쇄.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    Private Sub btn닫기_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn닫기.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    ''' <summary>
    ''' Builds the four-character month-day text from ed연월일 by taking characters 3–4 and 5–6 (Mid is
    ''' 1-based), so "123456" gives "3456". It writes that text into the date field of each item
    ''' line in order, stopping at the first line whose item name is blank. Later lines keep their
    ''' old date even if they have an item.
    ''' </summary>
    Private Sub set월일()
        Dim strYY As String
        Dim strMMDD As String
        Dim i As Integer
        strYY = Trim(ed연월일.Text)
        strMMDD = Mid(strYY, 3, 2) + Mid(strYY, 5, 2)
        ' Turns the guard off so the writes below raise no handlers. It is set back to True at the
        ' end, not to its earlier value, so calling this while the guard is already off turns it
        ' back on.
        m_bDoEvents = False
        For i = 0 To 3
            If i = 0 Then
                If Trim(ed품목1.Text) = "" Then Exit For
                ed월일1.Text = strMMDD
            ElseIf i = 1 Then
                If Trim(ed품목2.Text) = "" Then Exit For
                ed월일2.Text = strMMDD
            ElseIf i = 2 Then
                If Trim(ed품목3.Text) = "" Then Exit For
                ed월일3.Text = strMMDD
            ElseIf i = 3 Then
                If Trim(ed품목4.Text) = "" Then Exit For
                ed월일4.Text = strMMDD
            End If
        Next
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Only the trimmed length is checked; any six characters pass, including non-digits. On
    ''' failure focus is forced back and the line dates are left unchanged.
    ''' </summary>
    Private Sub ed연월일_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed연월일.Leave
        If m_bDoEvents = False Then Exit Sub

        If Trim(ed연월일.Text).Length <> 6 Then
            MsgBox("[연월일] 값이 올바르지 않습니다.", MsgBoxStyle.Information)
            ed연월일.Focus()
            Exit Sub
        End If

        set월일()
    End Sub

    ''' <summary>
    ''' After an item name is edited, the line dates are refreshed first so that a newly filled line
    ''' gets the current date, and then the amounts are recalculated with True.
    ''' </summary>
    Private Sub ed품목1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목1.Leave
        If m_bDoEvents = False Then Exit Sub
        set월일()
        process금액재계산(True)
    End Sub

    Private Sub ed품목2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목2.Leave
        If m_bDoEvents = False Then Exit Sub
        set월일()
        process금액재계산(True)
    End Sub

    Private Sub ed품목3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목3.Leave
        If m_bDoEvents = False Then Exit Sub
        set월일()
        process금액재계산(True)
    End Sub

    Private Sub ed품목4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed품목4.Leave
        If m_bDoEvents = False Then Exit Sub
        set월일()
        process금액재계산(True)
    End Sub

    Private Sub ed수량2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed수량2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub ed단가2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed단가2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub ed수량3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed수량3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub ed단가3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed단가3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub ed수량4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed수량4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub ed단가4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed단가4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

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
        ed월일4.Text = ed월일3.Text
    End Sub

    Private Sub ed월일3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed월일3.TextChanged

    End Sub

    ''' <summary>
    ''' Copies the chosen printer name into pdoc1's printer settings, so later printing through
    ''' pdoc1 goes to that printer. The text is used as is, with no check that the printer exists.
    ''' </summary>
    Private Sub cb프린터리스트_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb프린터리스트.SelectedIndexChanged
        If m_bDoEvents = False Then Exit Sub
        With pdoc1.DefaultPageSettings.PrinterSettings
            .PrinterName = cb프린터리스트.Text
        End With
    End Sub

    ''' <summary>
    ''' The memo continues the focus chain: Up goes back to the printer list, and Down or Return
    ''' goes forward to the print button.
    ''' </summary>
    Private Sub ed메모_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed메모.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim iKeyCode As Integer
        iKeyCode = e.KeyValue
        If iKeyCode = Keys.Escape Then
            process닫기()
            Exit Sub
        ElseIf iKeyCode = Keys.Up Or iKeyCode = Keys.PageUp Then
            cb프린터리스트.Focus()
            Exit Sub
        ElseIf iKeyCode = Keys.Down Or iKeyCode = Keys.PageDown Or iKeyCode = Keys.Return Then
            btn인쇄.Focus()
            Exit Sub
        End If
        If iKeyCode = Keys.F9 Then Call process계산서발행()
    End Sub

    ''' <summary>
    ''' Sets all four tax-free boxes to the same value. Their CheckedChanged handlers trigger a
    ''' recalculation only when the guard is on.
    ''' </summary>
    Private Sub set비과세(ByVal bVal As Boolean)
        chk비과세1.Checked = bVal
        chk비과세2.Checked = bVal
        chk비과세3.Checked = bVal
        chk비과세4.Checked = bVal
    End Sub

    Private Sub do품목정보대입()
        Dim i As Integer
        Dim strDay As String

        strDay = ed월일1.Text

        Dim cls As cls세금계산서
        cls = m_cls세금계산서
        ' All tax-free boxes are cleared first, so a box ends up checked only when its line is
        ' filled and its tax amount is exactly zero.
        set비과세(False)
        With cls
            For i = 0 To UBound(m_cls세금계산서.적요_계산서용) Step 1

                If i = 0 Then '1라인
                    ' A line is filled only when its description is non-empty. Otherwise every
                    ' field of that line, including the specification, is blanked.
                    If .적요_계산서용(i) <> "" Then
                        ed월일1.Text = strDay
                        ed품목1.Text = .적요_계산서용(i)
                        ed규격1.Text = .규격_계산서용(i)
                        ed수량1.Text = cls작업환경.format_internal_qty(.수량_계산서용(i))
                        ed단가1.Text = cls작업환경.format_internal_price(.단가_계산서용(i))
                        ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액_계산서용(i))
                        ed세액1.Text = cls작업환경.format_internal_계산서(.세액_계산서용(i))
                        ' The tax-free flag is inferred from a stored tax of exactly 0.0, so a
                        ' line with a positive supply amount and zero tax shows as tax-free.
                        If .세액_계산서용(i) = 0.0# Then chk비과세1.Checked = True
                    Else
                        ed월일1.Text = ""
                        ed품목1.Text = ""
                        ed규격1.Text = ""
                        ed수량1.Text = ""
                        ed단가1.Text = ""
                        ed공급가액1.Text = ""
                        ed세액1.Text = ""
                    End If
                ElseIf i = 1 Then '2라인
                    If .적요_계산서용(i) <> "" Then
                        ed월일2.Text = strDay
                        ed품목2.Text = .적요_계산서용(i)
                        ed규격2.Text = .규격_계산서용(i)
                        ed수량2.Text = cls작업환경.format_internal_qty(.수량_계산서용(i))
                        ed단가2.Text = cls작업환경.format_internal_price(.단가_계산서용(i))
                        ed공급가액2.Text = cls작업환경.format_internal_계산서(.공급가액_계산서용(i))
                        ed세액2.Text = cls작업환경.format_internal_계산서(.세액_계산서용(i))
                        If .세액_계산서용(i) = 0.0# Then chk비과세2.Checked = True
                    Else
                        ed월일2.Text = ""
                        ed품목2.Text = ""
                        ed규격2.Text = ""
                        ed수량2.Text = ""
                        ed단가2.Text = ""
                        ed공급가액2.Text = ""
                        ed세액2.Text = ""
                    End If
                ElseIf i = 2 Then '3라인
                    If .적요_계산서용(i) <> "" Then
                        ed월일3.Text = strDay
                        ed품목3.Text = .적요_계산서용(i)
                        ed규격3.Text = .규격_계산서용(i)
                        ed수량3.Text = cls작업환경.format_internal_qty(.수량_계산서용(i))
                        ed단가3.Text = cls작업환경.format_internal_price(.단가_계산서용(i))
                        ed공급가액3.Text = cls작업환경.format_internal_계산서(.공급가액_계산서용(i))
                        ed세액3.Text = cls작업환경.format_internal_계산서(.세액_계산서용(i))
                        If .세액_계산서용(i) = 0.0# Then chk비과세3.Checked = True
                    Else
                        ed월일3.Text = ""
                        ed품목3.Text = ""
                        ed규격3.Text = ""
                        ed수량3.Text = ""
                        ed단가3.Text = ""
                        ed공급가액3.Text = ""
                        ed세액3.Text = ""
                    End If
                ElseIf i = 3 Then '4라인
                    If .적요_계산서용(i) <> "" Then
                        ed월일4.Text = strDay
                        ed품목4.Text = .적요_계산서용(i)
                        ed규격4.Text = .규격_계산서용(i)
                        ed수량4.Text = cls작업환경.format_internal_qty(.수량_계산서용(i))
                        ed단가4.Text = cls작업환경.format_internal_price(.단가_계산서용(i))
                        ed공급가액4.Text = cls작업환경.format_internal_계산서(.공급가액_계산서용(i))
                        ed세액4.Text = cls작업환경.format_internal_계산서(.세액_계산서용(i))
                        If .세액_계산서용(i) = 0.0# Then chk비과세4.Checked = True
                    Else
                        ed월일4.Text = ""
                        ed품목4.Text = ""
                        ed규격4.Text = ""
                        ed수량4.Text = ""
                        ed단가4.Text = ""
                        ed공급가액4.Text = ""
                        ed세액4.Text = ""
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Loads the four item lines from the product arrays (상품명, 수량, 단가, 공급가액, 세액, b비과세). The loop
    ''' runs a fixed 0 to 3, and any index past UBound of 상품명 clears its line, so all four lines are
    ''' always written. Unlike do품목정보대입, the specification fields are not touched, and the tax-free
    ''' box comes from the stored b비과세 value rather than from a zero tax.
    ''' </summary>
    Private Sub do품목정보복원()
        Dim i As Integer
        Dim strDay As String

        strDay = ed월일1.Text

        Dim cls As cls세금계산서
        cls = m_cls세금계산서
        set비과세(False)
        With cls
            For i = 0 To 3 Step 1
                If i = 0 Then '1라인
                    If i <= UBound(m_cls세금계산서.상품명) Then
                        ed월일1.Text = strDay
                        ed품목1.Text = .상품명(i)
                        ed수량1.Text = cls작업환경.format_internal_qty(.수량(i))
                        ed단가1.Text = cls작업환경.format_internal_price(.단가(i))
                        ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                        ed세액1.Text = cls작업환경.format_internal_계산서(.세액(i))
                        ' Any non-zero b비과세 value checks the box; only exactly 0.0 leaves it
                        ' unchecked.
                        chk비과세1.Checked = IIf(.b비과세(i) = 0.0#, False, True)
                    Else
                        ed월일1.Text = ""
                        ed품목1.Text = ""
                        ed수량1.Text = ""
                        ed단가1.Text = ""
                        ed공급가액1.Text = ""
                        ed세액1.Text = ""
                    End If
                ElseIf i = 1 Then '2라인
                    If i <= UBound(m_cls세금계산서.상품명) Then
                        ed월일2.Text = strDay
                        ed품목2.Text = .상품명(i)
                        ed수량2.Text = cls작업환경.format_internal_qty(.수량(i))
                        ed단가2.Text = cls작업환경.format_internal_price(.단가(i))
                        ed공급가액2.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                        ed세액2.Text = cls작업환경.format_internal_계산서(.세액(i))
                        chk비과세2.Checked = IIf(.b비과세(i) = 0.0#, False, True)
                    Else
                        ed월일2.Text = ""
                        ed품목2.Text = ""
                        ed수량2.Text = ""
                        ed단가2.Text = ""
                        ed공급가액2.Text = ""
                        ed세액2.Text = ""
                    End If
                ElseIf i = 2 Then '3라인
                    If i <= UBound(m_cls세금계산서.상품명) Then
                        ed월일3.Text = strDay
                        ed품목3.Text = .상품명(i)
                        ed수량3.Text = cls작업환경.format_internal_qty(.수량(i))
                        ed단가3.Text = cls작업환경.format_internal_price(.단가(i))
                        ed공급가액3.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                        ed세액3.Text = cls작업환경.format_internal_계산서(.세액(i))
                        chk비과세3.Checked = IIf(.b비과세(i) = 0.0#, False, True)
                    Else
                        ed월일3.Text = ""
                        ed품목3.Text = ""
                        ed수량3.Text = ""
                        ed단가3.Text = ""
                        ed공급가액3.Text = ""
                        ed세액3.Text = ""
                    End If
                ElseIf i = 3 Then '4라인
                    If i <= UBound(m_cls세금계산서.상품명) Then
                        ed월일4.Text = strDay
                        ed품목4.Text = .상품명(i)
                        ed수량4.Text = cls작업환경.format_internal_qty(.수량(i))
                        ed단가4.Text = cls작업환경.format_internal_price(.단가(i))
                        ed공급가액4.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                        ed세액4.Text = cls작업환경.format_internal_계산서(.세액(i))
                        chk비과세4.Checked = IIf(.b비과세(i) = 0.0#, False, True)
                    Else
                        ed월일4.Text = ""
                        ed품목4.Text = ""
                        ed수량4.Text = ""
                        ed단가4.Text = ""
                        ed공급가액4.Text = ""
                        ed세액4.Text = ""
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Tax-free boxes are shown only while the trade-item option is checked.
    ''' </summary>
    Private Sub setVisible비과세()
        chk비과세1.Visible = chk거래품목.Checked
        chk비과세2.Visible = chk거래품목.Checked
        chk비과세3.Visible = chk거래품목.Checked
        chk비과세4.Visible = chk거래품목.Checked
    End Sub

    ''' <summary>
    ''' Switches the item lines on or off the trade-item source while the guard is off. When
    ''' checked, getDialogitems(m_old세금계산서) runs before do품목정보대입 overwrites the line fields; the
    ''' order matters, because the unchecked branch hands that same object to setDialogItems. Both
    ''' branches recalculate with False and then pass m_cls세금계산서 to getDialogitems. This routine
    ''' never turns the guard back on, and any exception is swallowed silently, so its caller must
    ''' restore m_bDoEvents.
    ''' </summary>
    Private Sub do거래품목사용여부()
        Dim oException As Exception
        Try
            m_bDoEvents = False

            setVisible비과세()

            If chk거래품목.Checked = True Then
                getDialogitems(m_old세금계산서)
                do품목정보대입()
                process금액재계산(False)
                getDialogitems(m_cls세금계산서)
            Else
                setDialogItems(m_old세금계산서)
                process금액재계산(False)
                getDialogitems(m_cls세금계산서)
            End If
        Catch oException
        End Try
    End Sub

    ''' <summary>
    ''' Restores the guard, which do거래품목사용여부 leaves False on success and after an error alike.
    ''' </summary>
    Private Sub chk거래품목_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래품목.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        do거래품목사용여부()
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Receipt mode moves the whole balance into cash. Credit is forced to 0, and cash becomes the
    ''' invoice total minus cheque and note; for a total of 110000 with a 30000 cheque and no note,
    ''' cash is 80000. The total comes from m_cls세금계산서, not from ed합계금액, so the model must be
    ''' current. With the display setting off, the cash field is blanked while the model keeps the
    ''' computed amount.
    ''' </summary>
    Private Sub rb영수_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb영수.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Dim oException As Exception
        Try
            m_bDoEvents = False

            With m_cls세금계산서
                ' CDbl throws on text that is not numeric. That jumps to the Catch, shows the
                ' error message, and leaves any model fields already assigned.
                .현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))
                .외상미수금 = CDbl(cls공통.checknull(ed외상미수금.Text, "D"))
                .외상미수금 = 0#

                ed외상미수금.Text = "0"
                .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)
                If g_작업환경.세금계산서_결제내역_표시여부 Then
                    ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                Else
                    ed현금.Text = ""
                End If
            End With

        Catch oException
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", oException, 0)
        End Try
        ' Runs after both success and error, so the guard is always restored.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Claim mode is the mirror of receipt mode: cash is forced to 0, and credit becomes the total
    ''' minus cheque and note. For a total of 110000 with a 30000 cheque and a 20000 note, credit is
    ''' 60000. The credit field is not read first because it is fully recomputed.
    ''' </summary>
    Private Sub rb청구_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb청구.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Dim oException As Exception
        Try
            m_bDoEvents = False
            With m_cls세금계산서
                .현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))

                .현금 = 0.0#
                ed현금.Text = "0"
                .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)
                If g_작업환경.세금계산서_결제내역_표시여부 Then
                    ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                Else
                    ed외상미수금.Text = ""
                End If
            End With

        Catch oException
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", oException, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Toggling a line's tax-free box triggers a recalculation with True. Bulk writes by set비과세 or
    ''' the line loaders do not trigger it, as long as the guard is off during them.
    ''' </summary>
    Private Sub chk비과세1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세1.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub chk비과세2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세2.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub chk비과세3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세3.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    Private Sub chk비과세4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비과세4.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    ''' <summary>
    ''' Each supply or tax amount edit triggers process합계금액계산. These handlers also fire when the
    ''' recalculation writes the fields, unless the guard is off at that moment.
    ''' </summary>
    Private Sub ed공급가액1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액1.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed공급가액2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed공급가액3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed공급가액4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed세액1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액1.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed세액2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액2.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed세액3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액3.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    Private Sub ed세액4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed세액4.TextChanged
        If m_bDoEvents = False Then Exit Sub
        process합계금액계산()
    End Sub

    ''' <summary>
    ''' Changing the rounding option recalculates all lines with True.
    ''' </summary>
    Private Sub chk금액반올림_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk금액반올림.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process금액재계산(True)
    End Sub

    ''' <summary>
    ''' Only the button caption changes here; the "(F9)" in both captions matches the F9 shortcut
    ''' handled by the key handlers above.
    ''' </summary>
    Private Sub chk저장만_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk저장만.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        If chk저장만.Checked Then
            btn인쇄.Text = "저장(F9)"
        Else
            btn인쇄.Text = "발행(F9)"
        End If
    End Sub
End Class
