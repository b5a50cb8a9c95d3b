' Part of the client ledger form that opens voucher screens for the selected ledger row and runs
' its toolbar actions: view, edit, view the pre-edit voucher, the issued-invoice list and Excel
' export, plus print-job setup. Each toolbar handler first checks that its tool is enabled, then
' either calls call전표작업 or acts directly, and turns any exception into an error dialog through
' disErrMsg. call전표작업 reads the active spread row, checks m_cls거래처원장, and picks the form to open
' by voucher kind. The print handlers share base_x, base_y, page_no, current_row and font자료;
' BeginPrint creates the font and EndPrint disposes it.
Imports TALBENEX.DatabaseManager

Partial Public Class ClientLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exits without opening anything when the sheet is empty or the row's voucher number is 0.
    ''' When b수정전전표 is True, the date, number and kind come from cells 24, 2 and 25 of the active
    ''' row instead of m_cls거래처원장. The first two groups of kinds open modally and are disposed on
    ''' close. The last three open modelessly. An unknown kind throws, and the calling handler
    ''' reports it.
    ''' </summary>
    Private Sub call전표작업(ByVal str작업종류 As String, Optional ByVal b수정전전표 As Boolean = False)
        Dim i행 As Integer
        With spread거래처원장.ActiveSheet
            If .RowCount <= 0 Then
                Exit Sub
            End If

            i행 = .ActiveRowIndex

            ' The active row index is kept in i행 because the b수정전전표 branches read cells of that
            ' same row after this call.
            getValueSpread거래처원장(i행)
        End With

        If m_cls거래처원장.전표번호 = 0 Then
            Exit Sub
        End If

        Select Case m_cls거래처원장.전표종류
            Case cls전표종류.입금, cls전표종류.출금
                Dim f As New VoucherEntryForm()
                f.Text = "2110-입출금거래 " & str작업종류
                If b수정전전표 Then
                    With spread거래처원장.ActiveSheet
                        ' DateTime.Parse throws on blank or unparseable text; the exception
                        ' reaches the caller's Catch.
                        f.m_거래일자 = DateTime.Parse(.Cells(i행, 24).Text)
                        f.m_전표번호 = CInt(cls공통.checknull(.Cells(i행, 2).Text, "N"))
                        f.m_str전표종류 = Trim(.Cells(i행, 25).Text)
                    End With
                Else
                    f.m_거래일자 = m_cls거래처원장.거래일자
                    f.m_전표번호 = m_cls거래처원장.전표번호
                    f.m_str전표종류 = m_cls거래처원장.전표종류
                End If
                f.m_str작업종류 = str작업종류
                f.m_strCallerID = cls공통.getScrId(ScreenId)
                ' ShowDialog blocks until the user closes the form, so process전표수정 re-runs its
                ' search only after editing finishes for these kinds.
                f.ShowDialog()
                f.Dispose()

            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.정상품전환, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁
                Dim f As New PurchaseSalesVoucherForm2()
                f.Text = "2120-매입/매출전표 " & str작업종류
                If b수정전전표 Then
                    With spread거래처원장.ActiveSheet
                        f.m_거래일자 = DateTime.Parse(.Cells(i행, 24).Text)
                        f.m_전표번호 = CInt(cls공통.checknull(.Cells(i행, 2).Text, "N"))
                        f.m_str전표종류 = Trim(.Cells(i행, 25).Text)
                    End With
                Else
                    f.m_거래일자 = m_cls거래처원장.거래일자
                    f.m_전표번호 = m_cls거래처원장.전표번호
                    f.m_str전표종류 = m_cls거래처원장.전표종류
                End If
                f.m_str작업종류 = str작업종류
                f.m_strCallerID = cls공통.getScrId(ScreenId)
                f.ShowDialog()
                f.Dispose()

            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                Dim f As InterBranchEntryForm = New InterBranchEntryForm()
                With f
                    ' Centres the form horizontally and aligns its bottom edge with this form's
                    ' bottom. Example: Left 50, Width 800 and form width 500 give 50 + 150 = 200;
                    ' Top 100, Height 600 and form height 400 give 300.
                    .Left = Me.Left + (Me.Width - f.Width) / 2
                    .Top = Me.Top + (Me.Height - f.Height)
                End With
                f.Text = "2140-사업장간 입고/출고 " & str작업종류
                ' For these modeless kinds, an 추가 job always starts with voucher number 0; every
                ' other job passes the ledger row's number.
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        f.m_거래일자 = m_cls거래처원장.거래일자
                        f.m_전표번호 = 0
                    Case Else
                        f.m_거래일자 = m_cls거래처원장.거래일자
                        f.m_전표번호 = m_cls거래처원장.전표번호
                End Select
                f.m_str전표종류 = m_cls거래처원장.전표종류
                f.m_str작업종류 = str작업종류
                f.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not f.Visible Then
                    ' Show is modeless, so this method returns while the form stays open, and a
                    ' follow-up search runs at once rather than after editing.
                    f.Show()
                Else
                    f.BringToFront()
                    f.initForms()
                    f.Focus()
                End If
                f.Activate()

            Case cls전표종류.대체
                Dim frm As TransferVoucherForm = New TransferVoucherForm()
                With frm
                    .Left = Me.Left + (Me.Width - frm.Width) / 2
                    .Top = Me.Top + (Me.Height - frm.Height)
                End With
                frm.Text = "2130-대체전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm.m_거래일자 = m_cls거래처원장.거래일자
                        frm.m_전표번호 = 0
                    Case Else
                        frm.m_거래일자 = m_cls거래처원장.거래일자
                        frm.m_전표번호 = m_cls거래처원장.전표번호
                End Select
                frm.m_str전표종류 = m_cls거래처원장.전표종류
                frm.m_str작업종류 = str작업종류
                frm.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not frm.Visible Then
                    frm.Show()
                Else
                    frm.BringToFront()
                    frm.initForms()
                    frm.Focus()
                End If
                frm.Activate()

            Case cls전표종류.계좌이체
                Dim frm As BankTransferForm = New BankTransferForm()
                With frm
                    .Left = Me.Left + (Me.Width - frm.Width) / 2
                    .Top = Me.Top + (Me.Height - frm.Height)
                End With
                frm.Text = "2115-입출금전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm.m_거래일자 = m_cls거래처원장.거래일자
                        frm.m_전표번호 = 0
                    Case Else
                        frm.m_거래일자 = m_cls거래처원장.거래일자
                        frm.m_전표번호 = m_cls거래처원장.전표번호
                End Select
                frm.m_str전표종류 = m_cls거래처원장.전표종류
                frm.m_str작업종류 = str작업종류
                frm.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not frm.Visible Then
                    frm.Show()
                Else
                    frm.BringToFront()
                    frm.initForms()
                    frm.Focus()
                End If
                frm.Activate()


            Case Else
                ' The message carries the unrecognised kind value so the error dialog shows which
                ' kind failed.
                Throw New Exception("'" & m_cls거래처원장.전표종류 & "' 는 알수 없는 전표종류입니다.")

        End Select
    End Sub

    Private Sub process전표조회()
        Try

            ' Exits silently when the tool is disabled, so calls from outside the toolbar follow
            ' the same enabled state.
            If Not ToolbarsManager.Tools("전표조회").SharedProps.Enabled Then
                Exit Sub
            End If

            call전표작업(cls작업종류.조회)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub process전표수정()
        Try
            If Not ToolbarsManager.Tools("전표수정").SharedProps.Enabled Then
                Exit Sub
            End If

            call전표작업(cls작업종류.수정)
            ' Refreshes the ledger after the edit screen. For modal voucher kinds this happens
            ' after the form closes.
            process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub process수정전전표조회()
        Try
            ' Uses the 전표조회 tool's enabled state, because this is a view action.
            If Not ToolbarsManager.Tools("전표조회").SharedProps.Enabled Then
                Exit Sub
            End If

            With spread거래처원장.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If
                ' Checks the voucher number in cell 2 directly, because with b수정전전표 set, call전표작업
                ' takes its number from that cell.
                If CInt(cls공통.checknull(.Cells(.ActiveRowIndex, 2).Text, "N")) = 0 Then
                    Exit Sub
                End If
            End With

            call전표작업(cls작업종류.조회, True)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub process이익()

    End Sub

    Private Sub process부가세()
    End Sub

    Private Sub process계산서발행내역()
        Try
            If Not ToolbarsManager.Tools("계산서발행내역").SharedProps.Enabled Then
                Exit Sub
            End If

            Dim f As ElectronicDocumentForm = New ElectronicDocumentForm

            f.m_strCallerID = cls공통.getScrId(ScreenId)

            ' Only the first split part of the customer-name box is passed as the search term. The
            ' form opens modelessly.
            f.m_str검색어 = cls공통.getSplitValue(Trim(ed거래처명.Text), 0)

            f.Show()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            If Not ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then
                Exit Sub
            End If

            ' Without a valid key, the export stops by throwing, and the outer Catch shows the
            ' message. The wording depends on whether 인증키 is blank or set but invalid.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then

                Dim str안내 As String
                If g_작업환경.인증키 = "" Then
                    str안내 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니" & _
                    "다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 " & _
                    "이 기능을 사용할 수 있습니다."
                Else
                    str안내 = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 " & _
                    "상호가 변경된 경우 인증키를 다시 부여 받으십" & _
                    "시오."
                End If
                Throw New Exception(str안내)
            End If


            Dim i As Integer
            '파일명에 일자를 넣는다.
            Dim filename As String = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & _
            cls공통.getSplitValue(Me.ed거래처명.Text, 0) & "_" & _
            DateTime.Now.ToShortDateString & ".xls"

            ' Holds each sheet's original Protect flag, indexed like Sheets, so it can be restored
            ' after saving.
            Dim b보호(spread거래처원장.Sheets.Count - 1) As Boolean
            With spread거래처원장
                ' Every sheet is unprotected before saving, and each sheet's protection is set back
                ' afterwards.
                For i = 0 To .Sheets.Count - 1
                    b보호(i) = .Sheets(i).Protect
                    .Sheets(i).Protect = False
                Next
            End With
            ' The Finally block restores protection even when SaveExcel throws. It assumes the
            ' sheet count has not changed since the array was filled.
            Try
                spread거래처원장.SaveExcel(filename, FarPoint.Win.Spread.Model.IncludeHeaders.BothCustomOnly)
            Finally
                For i = 0 To b보호.Length - 1
                    spread거래처원장.Sheets(i).Protect = b보호(i)
                Next
            End Try


        Catch ex As Exception
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex)
        End Try
    End Sub

    Private Function mm2unit(ByVal mm As Double) As Integer
        ' Converts millimetres to print units; the Integer return type rounds the result.
        Return cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function


    ''' <summary>
    ''' Resets the per-job state at the start of every print job: margins converted to print units,
    ''' page counter at 1, the first row at 0, and a data font sized in millimetres from the work
    ''' settings.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        '첫 페이지의 페이지번호
        page_no = 1
        current_row = 0                                 '인쇄될 행번호

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기

        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Disposing and clearing font자료 ties the font's lifetime to one print job; the next
        ' BeginPrint creates it again.
        If font자료 IsNot Nothing Then
            font자료.Dispose()
            font자료 = Nothing
        End If
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub


End Class
