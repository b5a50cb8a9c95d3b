' Handles the option controls, link labels and print commands of the purchase/sales voucher form,
' most of them acting on the grid spread매입매출장 or on the voucher state m_전표. Column checkboxes show
' or hide grid columns located by COL_LIST values. The link labels and the tax invoice command
' call getDialogItems before reading m_전표. Every handler except ed적요_TextChanged returns at once
' while m_bDoEvents is False, so code that sets these controls itself can clear that flag to
' suppress their side effects.
Partial Public Class PurchaseSalesVoucherForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid columns are addressed by these values, so each member's position is its column
    ''' index: Id is 0, 상품코드 is 4 and COUNT ends up as 22. Inserting or reordering a member shifts
    ''' every later column that the handlers below show or hide.
    ''' </summary>
    Public Enum COL_LIST
        Id = 0
        상품분류명 '1
        상품제조사
        상품모델명
        상품코드
        상품명
        상품규격
        상품단위
        현재고
        이전매입단가 '9
        수량 '10
        단가
        손익금액
        공급가 '13
        부가세
        합계금액 '15
        비고
        이전매입단가세액포함여부 '17
        수정전매입단가
        수정전매입단가세액포함여부
        수정전품번
        수정여부
        COUNT
    End Enum

#Region " EVENTS "

    ''' <summary>
    ''' LinkClicked : 거래처 - 최근거래내역 조회. 화면의 거래처로 5610을 연다.
    ''' </summary>
    Private Sub process거래처최근거래내역조회()
        Try
            ' getDialogItems runs before m_전표 is read, so the code and name passed on come from
            ' what the screen currently shows.
            getDialogItems()
            ' The grid gets focus back only when the dialog call returns True.
            If cls거래처조회.show최근거래내역(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            ' Errors are reported through disErrMsg and are not passed on to the link click.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' LinkClicked : 거래처 - 거래처원장 조회. 화면의 거래처로 5310을 연다.
    ''' </summary>
    Private Sub process거래처거래처원장조회()
        Try
            getDialogItems()
            If cls거래처조회.show거래처원장(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb거래처_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb거래처.LinkClicked
        ' While m_bDoEvents is False the click does nothing.
        If Not m_bDoEvents Then Exit Sub
        process거래처최근거래내역조회()
    End Sub

    Private Sub llb외상잔액_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb외상잔액.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        process거래처거래처원장조회()
    End Sub


#Region " 품번 체크 방식 "

    Private Sub chk품번_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            ' The column index comes from the enum value, here column 4.
            .Columns(COL_LIST.상품코드).Visible = chk품번.Checked
        End With

    End Sub


#End Region


#Region " 규격 체크 방식 "

    Private Sub chk규격_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            .Columns(COL_LIST.상품규격).Visible = chk규격.Checked
        End With
    End Sub

#End Region

    Private Sub ucb전표종류_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucb전표종류.ValueChanged
        Try
            ' The guard sits inside Try, so an early exit still passes through the same error
            ' handling.
            If Not m_bDoEvents Then Exit Sub


            Dim str전표종류명 As String
            Dim str전표종류 As String

            str전표종류명 = ucb전표종류.Text
            ' Value is kept as the type code and Text as its display name.
            str전표종류 = ucb전표종류.Value

            m_전표.전표종류 = str전표종류
            m_전표.전표종류명 = str전표종류명

            ' The new code is stored before 전표종류별_환경설정(True) runs, so that routine can read the
            ' type just chosen.
            m_str전표종류 = str전표종류
            전표종류별_환경설정(True)

        Catch ex As Exception

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub


#Region " 분류명 체크 방식 "

    Private Sub chk분류명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            .Columns(COL_LIST.상품분류명).Visible = chk분류명.Checked
        End With
    End Sub

#End Region

#Region " 모델명 체크 방식 "

    Private Sub chk모델명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub


        With spread매입매출장.ActiveSheet
            .Columns(COL_LIST.상품모델명).Visible = chk모델명.Checked
        End With
    End Sub

#End Region

#Region " 단위 체크 방식 "

    Private Sub chk단위_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            .Columns(COL_LIST.상품단위).Visible = chk단위.Checked
        End With
    End Sub

#End Region

#Region " 제조사 체크 방식 "

    Private Sub chk제조사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            .Columns(COL_LIST.상품제조사).Visible = chk제조사.Checked
        End With
    End Sub

#End Region

#Region " 상계후 잔액 표시 방식 "

    ''' <summary>
    ''' CheckedChanged : chk상계후잔액
    ''' </summary>
    ''' <remarks>
    ''' 체크박스 선택에 따른 처리로직
    ''' - 그리드상에 보여지는 상계후 잔액의 표시 여부를 변경한다.
    ''' </remarks>
    Private Sub chk상계후잔액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상계후잔액.CheckedChanged

        If Not m_bDoEvents Then Exit Sub

        ' With no customer on screen the handler exits before anything is saved, so the new
        ' checkbox state is neither stored nor persisted.
        If Trim(cb거래처코드.Text) = "" Then Exit Sub

        ' The option is kept in the shared work settings and also written under ScreenId with the
        ' key "거래처외상잔액_상계후잔액표시여부".
        Common.g_작업환경.거래처외상잔액_b상계후잔액표시여부 = chk상계후잔액.Checked
        cls환경설정.write공용변수값(ScreenId, "거래처외상잔액_상계후잔액표시여부", chk상계후잔액.Checked)

        ' The combo text holds both values: split part 0 is read as the name and part 1 as the
        ' code.
        m_전표.거래처명 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 0)
        m_전표.거래처코드 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 1)

        ' Reloads the balance for that customer so the new display choice takes effect.
        setDialog외상잔액(m_전표.거래처코드)

    End Sub

#End Region

    Private Sub setVisible손익금액()

        With spread매입매출장.ActiveSheet
            ' The previous purchase price column follows the checkbox alone, while the profit
            ' column, label and field also need a sales voucher. For example, when the box is
            ' checked on a voucher where Is매출전표() is False, only column 9 appears.
            .Columns(COL_LIST.이전매입단가).Visible = chk손익금액.Checked
            .Columns(COL_LIST.손익금액).Visible = chk손익금액.Checked And Is매출전표()
            lb매출손익.Visible = chk손익금액.Checked And Is매출전표()
            ed매출손익.Visible = chk손익금액.Checked And Is매출전표()
        End With

    End Sub

    Private Sub chk손익금액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk손익금액.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setVisible손익금액()


    End Sub


#Region " 거래처 상태메세지 출력 "

    Private Sub dt거래일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged

        If Not m_bDoEvents Then Exit Sub

        lb상태.Text = ""
        lb상태.ForeColor = Control.DefaultForeColor

        ' Only the date parts are compared, so the time of day is ignored. Any date other than
        ' today shows the red warning, and today leaves the label cleared.
        If dt거래일자.Value.Date <> Date.Now.Date Then
            lb상태.Text = "거래일자가 맞는지 꼭 확인하시기 바랍니다."
            lb상태.ForeColor = Drawing.Color.Red
        End If

    End Sub


#End Region

    Private Sub ed적요_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.TextChanged
        ' This handler has no m_bDoEvents guard, so every text change, including one made by code,
        ' restarts the screen saver timer.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

#Region " 툴팁 표시 방식 "

    Private Sub chk툴팁표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk툴팁표시.CheckedChanged

        If Not m_bDoEvents Then Exit Sub

        ' Both the form's ToolTip and the toolbar tooltips follow the same checkbox.
        ToolTip1.Active = chk툴팁표시.Checked
        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked
    End Sub

    Private Sub chk고급_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub chk바코드사용_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk바코드사용.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        ' Only returns focus to the grid.
        spread매입매출장.Focus()
    End Sub

#End Region

#End Region

#Region " 세금계산서, 견적서 인쇄 "

    ' 입력 중인 셀을 커서 색 테두리로 표시한다 (셀을 떠날 때 ResetBorder로 지운다).
    Private Sub setBorder(ByVal row As Integer, ByVal col As Integer)
        ' A new LineBorder is created on each call, using the cursor colour and thickness from the
        ' shared work settings.
        spread매입매출장.ActiveSheet.Cells(row, col).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
    End Sub

    ' F10: 화면의 전표로 세금계산서를 발행한다 (cls전표계산서).
    Private Sub process계산서()
        ' Exits when the "계산서" toolbar tool is disabled, so a direct call follows the same enabled
        ' state as the button.
        If Not ToolbarsManager.Tools("계산서").SharedProps.Enabled Then Exit Sub
        Try
            getDialogItems()
            cls전표계산서.show매출계산서(ScreenId, m_전표, spread매입매출장.ActiveSheet)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 저장한 견적서를 1103-견적서 인쇄로 출력하고, 바뀐 출력여부를 m_전표에 다시 읽는다
    ''' (이어서 갱신되는 견적서 리스트가 출력여부를 표시한다).
    ''' </summary>
    Private Sub process견적서()
        Try
            ' A voucher number of 0 means nothing has been saved, so nothing is printed.
            If m_전표.전표번호 = 0 Then Exit Sub
            Dim dlg1103 As New EstimatePrintForm
            dlg1103.set전표번호(m_전표.거래일자, m_전표.전표번호)
            dlg1103.initMe()
            ' The printed flag is reread only when the print form reports no error.
            If Not dlg1103.m_b오류발생 Then m_전표.get출력여부()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
