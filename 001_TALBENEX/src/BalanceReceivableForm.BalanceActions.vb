#Region " imports "
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Drawing
Imports System.Windows.Forms
#End Region
Partial Public Class BalanceReceivableForm
    Inherits System.Windows.Forms.Form

#Region " 조회 및 처리 "
    ' 검색조건을 거래처원장의 검색조건으로 옮긴다.
    Private Sub get검색조건(ByVal 원장 As cls거래처원장)
        ' Every filter is copied again on each search, so the ledger object searches with what the
        ' controls show at that moment.
        With 원장
            .검색조건_고객담당자 = ""
            ' The first salesperson entry leaves this filter empty, and any other entry filters by
            ' its trimmed text.
            If cb영업담당자.SelectedIndex > 0 Then .검색조건_고객담당자 = Trim(cb영업담당자.Text)
            ' Part 1 of the customer-type combo text is the code passed on.
            .검색조건_거래처구분 = cls공통.getSplitValue(cb거래처구분.Text, 1)
            .검색조건_검색항목 = Trim(cb검색항목.Text)
            .검색조건_검색어 = Trim(ed검색어.Text)
            ' The date is passed even when the picker is unchecked; its Checked state goes
            ' separately as a flag.
            .검색조건_b기준일자 = dt기준일자.Checked
            .검색조건_기준일자 = dt기준일자.Value.Date
            .검색조건_b잔액기준 = chk잔액기준.Checked
            .검색조건_여신한도일수 = CDbl(cls공통.checknull(ed여신한도일수기본값.Text, "D"))
            .검색조건_b수금예정액표시 = chk수금예정액.Checked
            .검색조건_b담당자별합계 = chk담당자별합계.Checked
            .검색조건_b사업장포함 = chk사업장포함.Checked
        End With
    End Sub

    ' 기초와 현재의 외상잔액 합계를 요약 시트에 표시한다.
    Private Sub display잔액합계()
        ' The array follows the order of ROW_잔액_LIST (기초 = 0, 현재 = 1), so one loop index picks
        ' both the totals object and the sheet row.
        Dim 잔액() As cls누계금액 = {m_기초잔액, m_현재잔액}

        With spread외상잔액.ActiveSheet
            For row As Integer = ROW_잔액_LIST.기초 To ROW_잔액_LIST.현재
                ' Inside this With the members belong to the totals object, so the sheet is named
                ' in full on each line.
                With 잔액(row)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외출개수).Text = CStr(.외상매출처수)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외출금액).Text = cls작업환경.format_internal(.외상매출잔액)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.카드개수).Text = CStr(.카드외상매출처수)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.카드금액).Text = cls작업환경.format_internal(.카드외상매출잔액)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외입개수).Text = CStr(.외상매입처수)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외입금액).Text = cls작업환경.format_internal(.외상매입잔액)
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외상잔액).Text = cls작업환경.format_internal(.외상잔액)
                    ' The credit-sales column adds cash and card credit, so 1,000 and 500 show as
                    ' 1,500.
                    spread외상잔액.ActiveSheet.Cells(row, COL_잔액_LIST.외상매출금).Text = cls작업환경.format_internal(.외상매출잔액 + .카드외상매출잔액)
                End With
            Next
        End With
    End Sub

    Private Sub process검색()
        Try
            ' Events are off while the list is refilled, so cell-leave and toolbar handlers do not
            ' run mid-load. The cursor and the flag are restored after the Try, even when the
            ' search fails.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            ' GetNames returns the member names in declaration order including COUNT. The array
            ' therefore has 25 names, while COL_LIST.COUNT is 24, the number of real columns.
            strFieldsArray = [Enum].GetNames(GetType(COL_LIST))
            ' Fresh totals on each search keep a search from adding onto the previous one's
            ' counts. The load fills them and display잔액합계 shows them.
            m_기초잔액 = New cls누계금액
            m_현재잔액 = New cls누계금액
            Call get검색조건(m_cls거래처원장)
            m_cls거래처원장.loadspread거래처외상잔액(spread거래처외상잔액, strFieldsArray, COL_LIST.COUNT, m_기초잔액, m_현재잔액, False, StatusMessageBar)
            Call display잔액합계()

            ' The first row becomes the selected customer, and the status bar is set only if that
            ' row has a code.
            If getValueSpreadRow거래처원장_거래처선택(0) Then Call setDialogItems()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ' row행의 거래처를 선택한다. 거래처가 없는 행이면 False.
    Private Function getValueSpreadRow거래처원장_거래처선택(ByVal row As Integer) As Boolean
        ' An out-of-range row leaves the previous customer selected. An in-range row overwrites
        ' the code and name even when its code is blank.
        With spread거래처외상잔액.ActiveSheet
            If row < 0 Or row >= .RowCount Then Return False
            m_cls거래처원장.거래처코드 = Trim(.Cells(row, COL_LIST.거래처코드).Text)
            m_cls거래처원장.거래처명 = Trim(.Cells(row, COL_LIST.거래처명).Text)
        End With
        Return m_cls거래처원장.거래처코드 <> ""
    End Function

    ' 선택한 거래처를 상태표시줄에 보여준다.
    Private Sub setDialogItems()
        With spread거래처외상잔액.ActiveSheet
            ' The address comes from the active row, not from a row argument.
            StatusMessageBar.Text = m_cls거래처원장.거래처명 & "(" & m_cls거래처원장.거래처코드 & ") " & Trim(.Cells(.ActiveRowIndex, COL_LIST.주소).Text)
        End With
    End Sub

    ' 선택한 거래처의 기초잔액을 거래처정보 관리에서 고친 뒤 다시 조회한다.
    Private Sub process기초잔액수정()
        ' This check also covers the Enter key and popup menu paths, which call here without going
        ' through the toolbar.
        If Not ToolbarManager.Tools("기초잔액수정").SharedProps.Enabled Then Exit Sub
        If Not getValueSpreadRow거래처원장_거래처선택(spread거래처외상잔액.ActiveSheet.ActiveRowIndex) Then Exit Sub

        Try
            Dim frm As New ClientMasterForm
            ' The master form is modal. Once it closes, the list is searched again so edited
            ' opening balances appear.
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.m_str거래처명 = m_cls거래처원장.거래처명
            frm.ShowDialog()
            frm.Dispose()
            Call process검색()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 거래처원장의 기초금액을 계정의 기초잔액으로 집계한다.
    Private Sub process기초잔액집계()
        If Not ToolbarManager.Tools("기초잔액집계").SharedProps.Enabled Then Exit Sub
        Dim bFlag As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            ' bFlag stays False on an exception, so no completion message and no re-search follow.
            bFlag = m_cls거래처원장.update계정기초금액to기초잔액집계(ScreenId, True)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

        If bFlag Then
            MsgBox("기초잔액 집계작업이 정상적으로 완료되었습니다.", 64, "작업완료")
            Call process검색()
        End If
    End Sub

    ' 거래처별 현재 외상잔액을 다시 집계한다.
    Private Sub process현잔액집계(Optional ByVal b메시지표시 As Boolean = True)
        ' Passing False only drops the completion message; the list is still searched again after
        ' a successful run.
        If Not ToolbarManager.Tools("현잔액집계").SharedProps.Enabled Then Exit Sub
        Dim bFlag As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            bFlag = m_cls거래처원장.update현재외상잔액(ScreenId)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

        If bFlag Then
            If b메시지표시 Then MsgBox("현잔액 집계작업이 정상적으로 완료되었습니다.", 64, "작업완료")
            Call process검색()
        End If
    End Sub

    Private Sub process엑셀파일로저장()
        If Not ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub
        Try
            ' This saves the customer list sheet, not the summary sheet.
            cls인쇄.save엑셀파일(spread거래처외상잔액, ScreenId)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        If Not ToolbarManager.Tools("인쇄").SharedProps.Enabled Then Exit Sub
        Try
            cls인쇄.print문서(UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, ScreenId, b미리보기)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        ' Closing raises the Closing handler, which saves the form settings and clears the work
        ' status.
        Me.Close()
    End Sub
#End Region
End Class
