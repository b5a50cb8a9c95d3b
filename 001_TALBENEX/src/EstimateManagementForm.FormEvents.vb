' Handles the estimate list screen's events: loading and first activation, toolbar and popup-menu
' commands, checkboxes that show or hide list columns, and marking an estimate as ordered or sold.
' Most handlers return at once while m_bDoEvents is False, and frm1100_Load keeps it False until
' initForms succeeds. The order and sales routines follow one path: read the active row of
' spread전표리스트 into m_전표, check its flags, write the change to the database through m_전표, and only
' then set the row's flag cell (column 1 for order, column 2 for sales). Sales registration sets
' m_전표.관련전표번호 to the new sales voucher number, and cancellation deletes that voucher and resets
' the number to 0.
Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form

#Region " 상수 - 상품리스트 "
    ''' <summary>
    ''' Column indexes for spread상품리스트. Members without a value count up from ID = 0, so 손익금액 is 13
    ''' and [COUNT] is 18, the number of columns listed before it.
    ''' </summary>
    Enum COL_LIST_상품리스트
        ID = 0
        분류명
        상품제조사
        모델명
        상품명
        상품규격
        단위
        창고명
        수량
        단가
        공급가액
        세액
        합계금액
        손익금액
        비고
        상품코드
        매입가격
        매입가격세액포함여부
        [COUNT]
    End Enum
#End Region '상수 - 상품리스트

#Region " MDI 툴바 - 메뉴 PROCESS "
    ''' <summary>
    ''' Reverses process매출등록 by deleting the linked sales voucher first and clearing the estimate's
    ''' link only after that succeeds.
    ''' </summary>
    Private Sub process매출취소()
        Try
            Dim nRow As Integer = 0

            With Me.spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                nRow = .ActiveRowIndex
                Me.getValuespread전표리스트(nRow)

                ' A related voucher number of 0 means no sales voucher is linked, so there is
                ' nothing to cancel.
                If m_전표.관련전표번호 = 0 Then
                    MsgBox("선택한 견적서는 매출로 등록되지 않았습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                If MsgBox("정말로 매출등록을 취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub

                ' The sales voucher is found by the 관련일자 and 관련전표번호 pair that process매출등록 stored
                ' on the estimate.
                Dim o판매 As New cls전표(ScreenId)
                o판매.거래일자 = m_전표.관련일자
                o판매.전표번호 = m_전표.관련전표번호

                ' Each step stops at the first failure, so if the read or the delete fails, the
                ' estimate keeps its link and the list is unchanged.
                If o판매.read레코드() = False Then Exit Sub
                If o판매.delete전표(ScreenId, True) = False Then Exit Sub

                ' Clears the link in memory before writing it. 관련전표종류 "N" is the counterpart of
                ' the "Y" set at registration.
                m_전표.관련전표번호 = 0
                m_전표.관련전표종류 = "N"
                If m_전표.update관련전표번호(True) = False Then Exit Sub

                ' Column 2 is the sales flag. It changes only after the database update has
                ' succeeded.
                .Cells(nRow, 2).Formula = "False"
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region 'MDI 툴바 - 메뉴 PROCESS

#Region " MDI 툴바 - 메뉴 EVENT "
    ''' <summary>
    ''' Runs on every activation and resets the screen-saver start time. m_bFirstRun limits
    ''' maximizing and the first search to the first activation after loading.
    ''' </summary>
    Private Sub frm1100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm1100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' m_bDoEvents stays False while initForms runs, so the handlers ignore control events
            ' raised during setup. On failure m_b오류발생 is set and the form closes.
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ' 사용자가 고른 행의 전표를 표시한다.
    Private Sub spread전표리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread전표리스트.LeaveCell
        ' NewRow is negative when focus leaves to no row, so there is nothing to display.
        If m_bDoEvents = False Or e.NewRow < 0 Then Exit Sub
        Try
            display전표(e.NewRow)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Routes toolbar keys to the process routines. Some keys are string literals and others are
    ''' clsMenuKey constants. A key that matches no case does nothing.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key
            Case "신규"
                Me.process전표(cls전표종류.견적서, DatabaseManager.cls작업종류.추가)
            Case "수정"
                Me.process수정()
            Case "조회"
                Me.process조회()
            Case "폐기"
                Me.process폐기()
            Case "수정전전표"
                Me.process수정전전표조회()
            Case "엑셀파일로저장"
                Me.process엑셀파일로저장()
            Case "견적서"
                Me.process견적서()
            Case "명세서"
                ' The statement print receives the printer name from the shared work environment.
                Me.process명세서(Common.g_작업환경.거래명세서_프린터명)
            Case "계산서"
                Me.process계산서()
            Case "일마감"
                Me.process일마감()
            Case "현금출납장"
                Me.process현금출납장()
            Case "분개장"
                Me.process분개장()
            Case "품목정보"
                Me.process품목정보()
            Case "재고장"
                Me.process재고장()
            Case "A/S재고장"
                Me.processAS재고장()
            Case "거래처정보"
                Me.process거래처정보()
            Case "외상잔액"
                Me.process외상잔액()
            Case "거래처원장"
                Me.process거래처원장()
            Case "계좌잔액"
                Me.process은행계좌잔액()
            Case "카드잔액"
                Me.process신용카드잔액()
            Case "카드미수내역"
                Me.process카드미수내역()
            Case clsMenuKey.조립품목관리
                Me.process조립품정보()
            Case clsMenuKey.상품별입출고집계표
                Me.process상품별입출고집계표()
            Case clsMenuKey.상품별매출손익집계표
                Me.process상품별매출손익집계표()
            Case clsMenuKey.상품별월별집계표
                Me.process상품별월별집계표()
            Case clsMenuKey.거래처별매입매출집계표
                Me.process거래처별매입매출집계표()
            Case clsMenuKey.거래처별매출손익집계표
                Me.process거래처별매출손익집계표()
            Case clsMenuKey.거래처별월별집계표
                Me.process거래처별월별집계표()
            Case clsMenuKey.거래처별상품별집계표
                Me.process거래처별상품별집계표()
            Case clsMenuKey.거래처별상품별AS집계표
                Me.process거래처별상품별AS집계표()
            Case clsMenuKey.거래처별위수탁상품집계표
                Me.process거래처별위수탁상품집계표()
            Case clsMenuKey.영업사원별매입매출집계표
                Me.process영업사원별매입매출집계표()
            Case clsMenuKey.영업사원별매출손익집계표
                Me.process영업사원별매출손익집계표()
            Case "수주등록"
                Me.process수주등록()
            Case "매출등록"
                Me.process매출등록()
            Case "매출취소"
                Me.process매출취소()
            Case "닫기"
                Me.process닫기()
                ' Leaves right after closing so nothing else runs on a closing form.
                Exit Sub
        End Select
    End Sub

#End Region 'MDI 툴바

#Region " 팝업메뉴 EVENT "
    ''' <summary>
    ''' The popup items call the same process routines as the matching toolbar keys.
    ''' </summary>
    Private Sub pm거래처원장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm거래처원장.Click
        If m_bDoEvents = False Then Exit Sub
        Me.process거래처원장()
    End Sub

    Private Sub pm현금출납장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm현금출납장.Click
        If m_bDoEvents = False Then Exit Sub
        Me.process현금출납장()
    End Sub

    Private Sub pm은행계좌잔액_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm은행계좌잔액.Click
        If m_bDoEvents = False Then Exit Sub
        Me.process은행계좌잔액()
    End Sub

    Private Sub pm분개장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm분개장.Click
        If m_bDoEvents = False Then Exit Sub
        Me.process분개장()
    End Sub

    Private Sub pm신용카드잔액_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm신용카드잔액.Click
        If m_bDoEvents = False Then Exit Sub
        Me.process신용카드잔액()
    End Sub
#End Region '팝업메뉴

#Region " CheckBox EVENT "
    Private Sub chk매출손익_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread전표리스트.ActiveSheet
            ' Column 17 of the voucher list, the 손익금액 column (13) of the item list and the two
            ' profit label and box pairs all follow one checkbox.
            .Columns(17).Visible = Me.chk매출손익.Checked
        End With

        With Me.spread상품리스트.Sheets(0)
            .Columns(COL_LIST_상품리스트.손익금액).Visible = Me.chk매출손익.Checked
        End With

        lb매출손익.Visible = Me.chk매출손익.Checked
        ed매출손익.Visible = Me.chk매출손익.Checked
        lb매출손익3.Visible = Me.chk매출손익.Checked
        ed매출손익3.Visible = Me.chk매출손익.Checked

    End Sub 'CheckedChanged

    Private Sub chk고급검색_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고급검색.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        pnl고급검색.Visible = Me.chk고급검색.Checked

    End Sub 'chk고급검색_CheckedChanged

    Private Sub schk등록일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk등록일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' The two date filters exclude each other. Unchecking 수정일자 here fires its own handler, so
        ' with 수정일자 on, checking 등록일자 searches twice: first the other handler searches and hides
        ' columns 5 and 6, then this one searches and shows columns 3 and 4.
        If Me.schk등록일자.Checked = True Then Me.schk수정일자.Checked = False
        Me.process검색()
        With Me.spread전표리스트.ActiveSheet
            .Columns(3).Visible = Me.schk등록일자.Checked
            .Columns(4).Visible = Me.schk등록일자.Checked
        End With

    End Sub

    Private Sub schk수정일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk수정일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Mirror of the 등록일자 handler: checking this box unchecks the other, whose handler then
        ' searches and hides columns 3 and 4.
        If Me.schk수정일자.Checked = True Then Me.schk등록일자.Checked = False
        Me.process검색()
        With Me.spread전표리스트.ActiveSheet
            .Columns(5).Visible = Me.schk수정일자.Checked
            .Columns(6).Visible = Me.schk수정일자.Checked
        End With

    End Sub

#End Region 'CheckBox

#Region " CheckBox - 환경설정 EVENT "
    Private Sub chkToolTip_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkToolTip.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Applies the tooltip setting again whenever the checkbox changes.
        Me.setToolTips()
    End Sub
#End Region 'CheckBox - 환경설정 EVENT

    Private Sub llb어음금액_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub ed매출손익3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed매출손익3.TextChanged

    End Sub
    Private Sub ed매출손익_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed매출손익.TextChanged

    End Sub

    Private Sub btn일괄수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn일괄수정.Click

    End Sub

#Region " 수주, 매출 등록 "

    ''' <summary>
    ''' 선택한 견적서를 수주로 표시한다 (견적서 리스트의 "수주" 열, 전표의 계산서출력여부 = "Y").
    ''' 이미 수주로 표시된 견적서면 수주 등록을 취소할지 묻는다.
    ''' </summary>
    Private Sub process수주등록()
        Try
            With Me.spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                Dim nRow As Integer = .ActiveRowIndex
                If Not Me.getValuespread전표리스트(nRow) Then Exit Sub

                Dim str수주 As String = "Y"
                ' Trim and ToUpper let a stored " y" count as already ordered. Answering No leaves
                ' the order mark unchanged.
                If Trim(m_전표.계산서출력여부).ToUpper = "Y" Then
                    If MsgBox("이미 수주로 등록된 견적서입니다." & vbCrLf & vbCrLf & "수주 등록을 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
                    str수주 = "N"
                End If

                ' The database is written first, and the in-memory value and the cell follow only
                ' on success.
                If Not m_전표.update계산서출력여부(str수주) Then Exit Sub
                m_전표.계산서출력여부 = str수주
                ' CStr of a Boolean gives "True" or "False", the same text that the sales routines
                ' write into column 2.
                .Cells(nRow, 1).Formula = CStr(str수주 = "Y")
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 선택한 견적서를 매출로 등록한다: 견적서의 거래처와 품목을 2120-매입/매출전표(매출, 추가, 작업일자)에
    ''' 옮겨 열고, 매출 전표가 저장되면 그 전표를 견적서의 관련전표로 기록한다 (리스트의 "매출" 열).
    ''' 이미 매출로 등록된 견적서는 알리고 그친다; 등록을 되돌리는 것은 process매출취소이다.
    ''' </summary>
    Private Sub process매출등록()
        Try
            With Me.spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                Dim nRow As Integer = .ActiveRowIndex
                If Not Me.getValuespread전표리스트(nRow) Then Exit Sub

                ' A discarded estimate (폐기여부 "Y") cannot become a sale.
                If m_전표.폐기여부 = "Y" Then
                    MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                If m_전표.관련전표번호 <> 0 Then
                    MsgBox("선택한 견적서는 이미 매출로 등록되었습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                Dim d매출원가 As Double = 0
                Using dlg2120 As New PurchaseSalesVoucherForm2
                    ' Fills the dialog's spread with the estimate's items before it is shown. If
                    ' loading fails, no dialog opens and the estimate is unchanged.
                    If Not cls매입매출장.loadSpread매입매출장2120(dlg2120.spread매입매출장, PurchaseSalesVoucherForm2.strFieldArray, 22,
                                                             m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, 0, d매출원가, m_전표.부가세율) Then Exit Sub
                    dlg2120.Text = "2120-매입/매출전표 " & DatabaseManager.cls작업종류.추가
                    ' The new sales voucher is dated on the current work date, not on the
                    ' estimate's date, and number 0 with the 추가 work type makes it a new voucher.
                    dlg2120.m_거래일자 = g_작업환경.작업일자
                    dlg2120.m_전표번호 = 0
                    dlg2120.m_str전표종류 = cls전표종류.매출
                    dlg2120.m_str작업종류 = DatabaseManager.cls작업종류.추가
                    dlg2120.m_strCallerID = cls공통.getScrId(ScreenId)
                    dlg2120.m_str거래처코드 = m_전표.거래처코드
                    dlg2120.m_str거래처명 = m_전표.거래처명
                    dlg2120.m_b스프레드초기화 = False
                    dlg2120.m_b자동저장 = False
                    dlg2120.ShowDialog()
                    ' If the dialog is cancelled or saves no voucher (number 0), the estimate
                    ' keeps no link.
                    If dlg2120.m_bCanceled OrElse dlg2120.m_전표번호 = 0 Then Exit Sub

                    ' The dialog's date and number are read after it closes. They are the pair
                    ' that process매출취소 later uses to find and delete this voucher.
                    m_전표.관련일자 = dlg2120.m_거래일자
                    m_전표.관련전표번호 = dlg2120.m_전표번호
                End Using
                ' The "Y" type, together with the nonzero number, marks the estimate as sold. The
                ' cell is set only after the database update succeeds.
                m_전표.관련전표종류 = "Y"
                If Not m_전표.update관련전표번호(True) Then Exit Sub
                .Cells(nRow, 2).Formula = "True"
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
