' Handles the voucher list form's events and sends each one to a process routine of the same
' partial class. Load clears m_bDoEvents while initForms runs and sets it again only on success.
' Most handlers return at once while that flag is False, so control changes made during setup
' start no search or column toggle. The first Activated after load maximizes the form and runs the
' first search; later activations only refresh the screen-saver start time and the work status.
' Toolbar keys, popup items and checkboxes share the same process routines, and the COL_LIST enums
' give the column indices that the visibility toggles use.
Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

    Private Sub frm2100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' m_bFirstRun is cleared before the search, so an activation that happens during or after
        ' process검색 does not maximize the form or search again.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' If initForms returns False or throws, the form is flagged with m_b오류발생 and closed, and
    ''' m_bDoEvents stays False, so no guarded handler does any work while the form closes.
    ''' </summary>
    Private Sub frm2100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cleared so that CheckedChanged and similar events, raised when initForms sets
            ' control values, return early.
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            ' The exception path flags and closes the form just as a failed initForms does, after
            ' showing the error.
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ' 사용자가 고른 행의 전표를 표시한다.
    Private Sub spread전표리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread전표리스트.LeaveCell
        ' display전표 is given the row being entered, not the row being left; a negative NewRow has
        ' no row to show.
        If m_bDoEvents = False Or e.NewRow < 0 Then Exit Sub
        Try
            display전표(e.NewRow)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    'TOOLBAR
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Dim Key As String = e.Tool.Key
        Dim str전표종류 As String
        ' Keys are compared as exact strings, and only the first matching Case runs; a tool key
        ' that matches nothing does nothing.
        Select Case Key
            Case "신규"
                ' 신규 reuses the last voucher type saved in cls환경설정; a blank or whitespace-only
                ' value, for example "  ", trims to "" and falls back to 입금.
                str전표종류 = cls환경설정.get최종작업전표종류
                If Trim(str전표종류) = "" Then
                    str전표종류 = cls전표종류.입금
                End If
                ' Every new-voucher key passes 추가 as the work type; only the voucher type differs
                ' between them.
                process전표(str전표종류, DatabaseManager.cls작업종류.추가)
            Case "입금전표" : process전표(cls전표종류.입금, DatabaseManager.cls작업종류.추가)
            Case "출금전표" : process전표(cls전표종류.출금, DatabaseManager.cls작업종류.추가)
            Case "매입전표" : process전표(cls전표종류.매입, DatabaseManager.cls작업종류.추가)
            Case "매출전표" : process전표(cls전표종류.매출, DatabaseManager.cls작업종류.추가)
            Case "계좌이체" : process전표(cls전표종류.계좌이체, DatabaseManager.cls작업종류.추가)
            Case "대체전표" : process전표(cls전표종류.대체, DatabaseManager.cls작업종류.추가)

            Case "AS입고" : process전표(cls전표종류.AS입고, DatabaseManager.cls작업종류.추가)
            Case "AS출고" : process전표(cls전표종류.AS출고, DatabaseManager.cls작업종류.추가)
            Case "AS교체" : process전표(cls전표종류.AS교체, DatabaseManager.cls작업종류.추가)
            Case "AS선출고" : process전표(cls전표종류.AS선출고, DatabaseManager.cls작업종류.추가)
            ' The key text and the type name differ here: 데모입출 opens 데모수탁, 데모출입 opens 데모위탁, 수탁입출
            ' opens 판매수탁 and 위탁출입 opens 판매위탁, so renaming a key must keep these pairs.
            Case "데모입출" : process전표(cls전표종류.데모수탁, DatabaseManager.cls작업종류.추가)
            Case "데모출입" : process전표(cls전표종류.데모위탁, DatabaseManager.cls작업종류.추가)
            Case "수탁입출" : process전표(cls전표종류.판매수탁, DatabaseManager.cls작업종류.추가)
            Case "위탁출입" : process전표(cls전표종류.판매위탁, DatabaseManager.cls작업종류.추가)
            Case "재고조정" : process전표(cls전표종류.재고조정, DatabaseManager.cls작업종류.추가)
            Case "재고이동" : process전표(cls전표종류.재고이동, DatabaseManager.cls작업종류.추가)
            Case "자체소모" : process전표(cls전표종류.자체소모, DatabaseManager.cls작업종류.추가)
            Case "정상품전환" : process전표(cls전표종류.정상품전환, DatabaseManager.cls작업종류.추가)
            Case "사업장입고" : process전표(cls전표종류.사업장입고, DatabaseManager.cls작업종류.추가)
            Case "사업장출고" : process전표(cls전표종류.사업장출고, DatabaseManager.cls작업종류.추가)

            Case "수정" : process수정()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "수정전전표" : process수정전전표조회()

            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "명세서전송" : process명세서전송()
            ' 명세서 and 명세서2 share process명세서 and differ only in the printer name read from g_작업환경.
            Case "명세서" : process명세서(g_작업환경.거래명세서_프린터명)
            Case "명세서2" : process명세서(g_작업환경.거래명세서_프린터명2)
            Case "계산서" : process계산서발행()

            Case "일마감" : process일마감()
            Case "현금출납장" : process현금출납장()
            Case "분개장" : process분개장()
            Case "품목정보" : process품목정보()
            Case "재고장" : process재고장()
            Case "A/S재고장" : processAS재고장()
            Case "거래처정보" : process거래처정보()
            Case "5210" : process계산서발행내역()
            Case "외상잔액" : process외상잔액()
            Case "거래처원장" : process거래처원장()
            Case "계좌잔액" : process은행계좌잔액()
            Case "카드잔액" : process신용카드잔액()
            Case "카드미수내역" : process카드미수내역()

            ' clsMenuKey constants are matched like the literal keys, so each must differ from
            ' every other key in this Select for its Case to be reached.
            Case clsMenuKey.조립품목관리 : process조립품정보()
            Case clsMenuKey.상품별입출고집계표 : process상품별입출고집계표()
            Case clsMenuKey.상품별매출손익집계표 : process상품별매출손익집계표()
            Case clsMenuKey.상품별월별집계표 : process상품별월별집계표()
            Case clsMenuKey.거래처별매입매출집계표 : process거래처별매입매출집계표()
            Case clsMenuKey.거래처별매출손익집계표 : process거래처별매출손익집계표()
            Case clsMenuKey.거래처별월별집계표 : process거래처별월별집계표()
            Case clsMenuKey.거래처별상품별집계표 : process거래처별상품별집계표()
            Case clsMenuKey.거래처별상품별AS집계표 : process거래처별상품별AS집계표()
            Case clsMenuKey.거래처별위수탁상품집계표 : process거래처별위수탁상품집계표()
            Case clsMenuKey.영업사원별매입매출집계표 : process영업사원별매입매출집계표()
            Case clsMenuKey.영업사원별매출손익집계표 : process영업사원별매출손익집계표()

            ' Reaches the same routine as btn전자문서상태수신.
            Case "전자문서상태수신" : process계산서상태수신()

            Case "2102" : process전표일괄수정()
            Case "닫기" : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Members number from 0 in declaration order and are used directly as column indices of
    ''' spread전표리스트's active sheet, so inserting a member shifts every later column; 운반비 is 20, ID
    ''' is 32 and COUNT is 33.
    ''' </summary>
    Public Enum COL_LIST
        명세서출력여부
        계산서출력여부
        EB발행
        EB상태
        전송여부
        등록일자
        등록자
        수정일자
        수정자
        거래일자
        거래처코드
        전표번호
        타사업장전표번호
        전표종류
        계정과목
        적요
        계산서번호
        공급가액
        세액
        합계금액
        운반비
        매출손익
        카드매출손익
        외상금액
        현금금액
        은행금액
        카드금액
        어음금액
        비고
        발행코드
        국세청승인번호
        폐기여부
        ID
        COUNT

    End Enum

    ''' <summary>
    ''' Values are explicit from 0 to 17, and COUNT follows as 18; 손익금액 (13) is the column that
    ''' chk매출손익 toggles in spread상품리스트.
    ''' </summary>
    Public Enum COL_LIST_상품리스트
        ID = 0
        분류명 = 1
        상품제조사 = 2
        모델명 = 3
        상품명 = 4
        상품규격 = 5
        단위 = 6
        창고명 = 7
        수량 = 8
        단가 = 9
        공급가액 = 10
        세액 = 11
        합계금액 = 12
        손익금액 = 13
        비고 = 14
        상품코드 = 15
        매입가격 = 16
        매입가격세액포함여부 = 17
        COUNT

    End Enum

    Private Sub rb입출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb입출.CheckedChanged

    End Sub

    Private Sub llb은행금액_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb은행금액.LinkClicked

    End Sub

    Private Sub llb카드금액_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb카드금액.LinkClicked

    End Sub

    ''' <summary>
    ''' Toggles column 20 of the voucher list.
    ''' </summary>
    Private Sub chk운반비_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk운반비.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.운반비).Visible = chk운반비.Checked
    End Sub

    Private Sub pm거래처원장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm거래처원장.Click
        '거래처현황보기를 선택 하였을경우
        If m_bDoEvents = False Then Exit Sub
        Call process거래처원장()
    End Sub

    Private Sub pm현금출납장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm현금출납장.Click
        If m_bDoEvents = False Then Exit Sub
        Call process현금출납장()
    End Sub

    Private Sub pm은행계좌잔액_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm은행계좌잔액.Click
        If m_bDoEvents = False Then Exit Sub
        Call process은행계좌잔액()
    End Sub

    Private Sub pm분개장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm분개장.Click
        If m_bDoEvents = False Then Exit Sub
        Call process분개장()
    End Sub

    Private Sub pm신용카드잔액_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm신용카드잔액.Click
        If m_bDoEvents = False Then Exit Sub
        Call process신용카드잔액()
    End Sub

    ''' <summary>
    ''' One checkbox drives both profit columns of the voucher list, the product list's 손익금액 column
    ''' and three label/edit pairs, so they always show or hide together.
    ''' </summary>
    Private Sub chk매출손익_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread전표리스트.ActiveSheet
            .Columns(COL_LIST.매출손익).Visible = chk매출손익.Checked
            .Columns(COL_LIST.카드매출손익).Visible = chk매출손익.Checked
        End With
        ' Uses Sheets(0) rather than ActiveSheet, so it changes the first sheet whichever sheet is
        ' active.
        With Me.spread상품리스트.Sheets(0)
            .Columns(COL_LIST_상품리스트.손익금액).Visible = chk매출손익.Checked
        End With
        lb매출손익.Visible = chk매출손익.Checked
        ed매출손익.Visible = chk매출손익.Checked
        lb매출손익2.Visible = chk매출손익.Checked
        ed매출손익2.Visible = chk매출손익.Checked
        lb매출손익3.Visible = chk매출손익.Checked
        ed매출손익3.Visible = chk매출손익.Checked
    End Sub

    ''' <summary>
    ''' 공급가액 and 세액 share one checkbox and are shown or hidden as a pair.
    ''' </summary>
    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk세액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.공급가액).Visible = chk세액.Checked
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.세액).Visible = chk세액.Checked
    End Sub

    Private Sub chk고급검색_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급검색.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        pnl고급검색.Visible = chk고급검색.Checked
    End Sub

    ''' <summary>
    ''' 등록일자 and 수정일자 filters are mutually exclusive; unchecking schk수정일자 when it was checked raises
    ''' its handler, which searches and hides its own columns before this handler searches again and
    ''' shows 등록일자 and 등록자.
    ''' </summary>
    Private Sub schk등록일자_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk등록일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        If schk등록일자.Checked Then
            schk수정일자.Checked = False
        End If
        ' The search runs before the columns are shown or hidden.
        process검색()
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.등록일자).Visible = schk등록일자.Checked
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.등록자).Visible = schk등록일자.Checked
    End Sub

    ''' <summary>
    ''' Mirror of schk등록일자_CheckedChanged, with the roles of the two checkboxes swapped.
    ''' </summary>
    Private Sub schk수정일자_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk수정일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        If schk수정일자.Checked Then
            schk등록일자.Checked = False
        End If
        process검색()
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.수정일자).Visible = schk수정일자.Checked
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.수정자).Visible = schk수정일자.Checked
    End Sub

    Private Sub chkToolTip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolTip.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setToolTips()
    End Sub


    Private Sub llb어음금액_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb어음금액.LinkClicked
        If m_bDoEvents = False Then Exit Sub

    End Sub

    ''' <summary>
    ''' Toggles column 12 of the voucher list.
    ''' </summary>
    Private Sub chk타사업장전표번호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk타사업장전표번호.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Me.spread전표리스트.ActiveSheet.Columns(COL_LIST.타사업장전표번호).Visible = chk타사업장전표번호.Checked
    End Sub

    Private Sub pm계산서발행내역_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm계산서발행내역.Click
        If m_bDoEvents = False Then Exit Sub
        Call process계산서발행내역()
    End Sub


    Private Sub pm계산서발행취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm계산서발행취소.Click
        If m_bDoEvents = False Then Exit Sub

        ' Any answer but Yes, including closing the box, cancels before process계산서발행취소 is called.
        If MsgBox("발행된 세금계산서를 발행취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Call process계산서발행취소()
    End Sub

    Private Sub chkEB사용_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEB사용.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' The setting is written into g_작업환경 rather than a form field, and it is set before
        ' setVisible전자세금계산서 runs, so that call sees the new value.
        g_작업환경.세금계산서_bEB사용여부 = chkEB사용.Checked
        setVisible전자세금계산서()
    End Sub

    Private Sub pm국세청전송요청_Click(sender As Object, e As EventArgs) Handles pm국세청전송요청.Click
        If m_bDoEvents = False Then Exit Sub
        ' This menu item chooses the command string passed to process국세청전송처리.
        Call process국세청전송처리("NTS_SND")
    End Sub

    Private Sub pm계산서이메일재전송_Click(sender As Object, e As EventArgs) Handles pm계산서이메일재전송.Click
        If m_bDoEvents = False Then Exit Sub
        ' This menu item chooses the command string passed to process계산서처리.
        Call process계산서처리("TRANS_REEMAIL")
    End Sub

    Private Sub btn전자문서상태수신_Click(sender As Object, e As EventArgs) Handles btn전자문서상태수신.Click
        If m_bDoEvents = False Then Exit Sub
        Call process계산서상태수신()
    End Sub

    ''' <summary>
    ''' Unlike 발행취소, issuing asks for no confirmation and calls the same routine as the toolbar's
    ''' 계산서 key.
    ''' </summary>
    Private Sub pm계산서발행_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm계산서발행.Click
        If m_bDoEvents = False Then Exit Sub

        Call process계산서발행()

    End Sub

End Class
