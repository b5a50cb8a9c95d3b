' Handles the check boxes, buttons and menu items on an after-sales record form that track advance
' shipment and its return, and opens the vouchers linked to the record for editing. The two
' check-box handlers compare the new check state with the stored status in m_이전대장. After asking
' the user to confirm, they set the status combo, the related dates and the worker name, or they
' put the box back. Every handler first tests the shared m_bDoEvents flag, so changes the code
' makes to controls do not start the handlers again. The voucher buttons call getDialogItems to
' load m_대장 before process출고전표수정 reads it.
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region "멤버변수"

#End Region

#Region "열거형"
    ''' <summary>
    ''' Members are numbered from 0, so each one can act as an index. COUNT comes last and equals
    ''' the number of members before it, 22 here.
    ''' </summary>
    Public Enum COL_LIST
        Id
        상품분류명
        상품제조사
        상품모델명
        상품코드
        상품명
        상품규격
        상품단위
        현재고
        이전매입단가
        수량
        단가
        손익금액
        공급가
        부가세
        합계금액
        비고
        이전매입단가세액포함여부
        수정전매입단가
        수정전매입단가세액포함여부
        수정전품번
        수정여부
        COUNT
    End Enum

    ''' <summary>
    ''' Values are set from 1 to 5. process출고전표수정 handles 출고 in its Case Else branch, so any value
    ''' not listed there opens the 출고 voucher.
    ''' </summary>
    Private Enum ENUM_전표종류
        입고 = 1
        교체 = 2
        선출고 = 3
        환입 = 4
        출고 = 5
    End Enum

#End Region

#Region "컨트롤 이벤트"
    ''' <summary>
    ''' Unchecking cancels an advance shipment and pulls the later return and shipment boxes back
    ''' with it. Checking is allowed only after processing is complete, and it sets status "5" and
    ''' method "3".
    ''' </summary>
    Private Sub chk선출고완료여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk선출고완료여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            m_bDoEvents = False
            If chk선출고완료여부.Checked = False Then
                Select Case m_이전대장.처리상태
                    Case "9" : 'Y(출고완료됨)
                        ' MsgBox returns 6 for Yes. Any other answer re-checks the box, so the
                        ' cancellation does not happen.
                        If MsgBox("출고완료된 상태입니다." & vbNewLine & vbNewLine & _
                                  "선출고를 취소하면 출고처리도 취소됩니다." & vbNewLine & vbNewLine & _
                                  "정말로 선출고를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                            chk선출고완료여부.Checked = True
                        Else
                            '선출고취소인 경우 : 1.선출고완료여부가 이전 정보에서 Y인 경우(다시 처리완료 된 상태)
                            '                  : 2.선출고완료여부가 이전 정보하고 다른경우
                            If m_이전대장.선출고완료여부 = "Y" Then
                                cb처리상태.Value = "4"
                            Else
                                cb처리상태.Value = "8"
                            End If
                            chk환입완료여부.Checked = False
                            chk출고완료여부.Checked = False
                        End If
                    Case "7" : 'Y(입고완료됨)
                        If MsgBox("선출고환입된 상태입니다." & vbNewLine & vbNewLine & _
                                  "선출고를 취소하면 선출고환입도 취소됩니다." & vbNewLine & vbNewLine & _
                                  "정말로 선출고를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                            chk선출고완료여부.Checked = True
                        Else
                            '선출고취소인 경우 : 1.선출고완료여부가 이전 정보에서 Y인 경우(다시 처리완료 된 상태)
                            '                  : 2.선출고완료여부가 이전 정보하고 다른경우
                            If m_이전대장.선출고완료여부 = "Y" Then
                                cb처리상태.Value = "4"
                            Else
                                cb처리상태.Value = "8"
                            End If
                            chk환입완료여부.Checked = False
                            chk출고완료여부.Checked = False
                        End If
                    Case "5" : 'Y(선출고완료됨)
                        If MsgBox("선출고된 상태입니다." & vbNewLine & vbNewLine & _
                                  "정말로 선출고를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                            chk선출고완료여부.Checked = True
                        Else
                            cb처리상태.Value = "4"
                        End If
                    ' For a stored status not listed above, unchecking only restores that stored
                    ' status.
                    Case Else
                        cb처리상태.Value = m_이전대장.처리상태
                End Select
            Else
                ' If processing is not yet complete, the check is undone and nothing else changes.
                If chk처리완료여부.Checked = False Then
                    MsgBox("처리가 완료되지 않았습니다." & vbNewLine & vbNewLine & _
                           "선출고는 처리완료 후 사용합니다.", MsgBoxStyle.Information)
                    ' m_bDoEvents is still False here, so undoing the check does not run this
                    ' handler a second time.
                    chk선출고완료여부.CheckState = CheckState.Unchecked

                Else
                    Select Case m_이전대장.처리상태
                        Case "9"
                            If MsgBox("출고완료된 상태입니다." & vbNewLine & vbNewLine & _
                                      "선출고완료 처리하면 출고처리는 취소됩니다." & vbNewLine & vbNewLine & _
                                      "정말로 선출고완료 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                                chk선출고완료여부.Checked = False
                                Exit Try

                            Else
                                '선출고 인 경우 : Y는 선출고완료여부가 이전 정보에서 Y인 경우(다시 처리완료 된 상태)
                                '               : N은 선출고완료여부가 이전 정보하고 다른경우
                                If m_이전대장.선출고완료여부 = "Y" Then
                                    cb처리상태.Value = "4"
                                Else
                                    cb처리상태.Value = "8"
                                End If
                            End If
                    End Select

                    cb처리상태.Value = "5"
                    cb처리방법.Value = "3"
                    ' The advance-shipment date and worker are stamped at the moment of checking,
                    ' from the clock and the current work environment.
                    dt선출고일자.Value = Now
                    ed선출고담당자.Text = g_작업환경.작업자명

                    ' A new advance shipment clears any earlier return-in and shipment marks, so
                    ' they must be entered again.
                    chk환입완료여부.Checked = False
                    chk출고완료여부.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Works the same way as the advance-shipment handler, one step later. Checking needs the
    ''' advance-shipment box to be checked and sets status "7". Unchecking a stored "9" or "7" sets
    ''' "6" after confirmation.
    ''' </summary>
    Private Sub chk환입완료여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk환입완료여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            m_bDoEvents = False
            If chk환입완료여부.Checked = False Then
                Select Case m_이전대장.처리상태
                    Case "9" : 'Y(출고완료됨)
                        If MsgBox("출고완료된 상태입니다." & vbNewLine & vbNewLine & _
                                  "선출고환입을 취소하면 출고처리도 취소됩니다." & vbNewLine & vbNewLine & _
                                  "정말로 선출고환입을 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                            chk환입완료여부.Checked = True
                        Else
                            cb처리상태.Value = "6"
                            ' Cancelling the return of a record that was already shipped also
                            ' clears the shipment mark.
                            chk출고완료여부.Checked = False
                        End If
                    Case "7" : 'Y(입고완료됨)
                        If MsgBox("선출고환입된 상태입니다." & vbNewLine & vbNewLine & _
                                  "정말로 선출고환입을 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> 6 Then
                            chk환입완료여부.Checked = True
                        Else
                            cb처리상태.Value = "6"
                        End If
                    Case Else
                        cb처리상태.Value = m_이전대장.처리상태
                End Select
            Else
                If chk선출고완료여부.Checked = False Then
                    ' The box is cleared before the message appears, and the disabled flag keeps
                    ' that change from re-entering the handler.
                    chk환입완료여부.Checked = False
                    MsgBox("선출고가 완료되지 않았습니다." & vbNewLine & "선출고환입은 선출고 후에 사용 가능합니다.", MsgBoxStyle.Information)
                Else
                    cb처리상태.Value = "7"
                    dt환입일자.Value = Now
                    ed환입담당자.Text = g_작업환경.작업자명
                End If
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' getDialogItems must run first so that process출고전표수정 reads the values now on the screen, not
    ''' stale ones from m_대장.
    ''' </summary>
    Private Sub bnt출고전표조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnt출고전표조회.Click
        If m_bDoEvents = False Then Exit Sub
        getDialogItems()
        process출고전표수정(ENUM_전표종류.출고)
    End Sub

    Private Sub btn입고전표조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn입고전표조회.Click
        If m_bDoEvents = False Then Exit Sub
        getDialogItems()
        process출고전표수정(ENUM_전표종류.입고)
    End Sub

    Private Sub cb처리장소_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리장소.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        ' Only value "2" enables the visit date, and every other value, including an empty one,
        ' disables it.
        Select Case cb처리장소.Value
            Case "2"
                lb방문예정일시.Enabled = True
                dt방문예정일시.Enabled = True

            Case Else
                lb방문예정일시.Enabled = False
                dt방문예정일시.Enabled = False
        End Select
    End Sub

    Private Sub pm최근거래내역_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm최근거래내역.Click
        If m_bDoEvents = False Then Exit Sub
        process거래처최근거래내역조회()
    End Sub

    Private Sub pmAS이력_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pmAS이력.Click
        If m_bDoEvents = False Then Exit Sub
        process거래처AS이력()
    End Sub

    Private Sub chk툴팁표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk툴팁표시.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Setting Active turns every tooltip on ToolTip1 on or off together.
        ToolTip1.Active = chk툴팁표시.Checked
    End Sub

    Private Sub btn우편번호_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn우편번호.Click

    End Sub
#End Region

#Region " 연결 전표 "

    ''' <summary>
    ''' A/S 대장에 연결된 전표 하나(입고=접수, 출고, 교체, 선출고, 환입)를 2120-매입/매출전표에서 수정한다.
    ''' 대장 값은 호출하기 전에 getDialogItems로 화면에서 읽어 둔다. 아직 전표가 없으면 알리고 그친다.
    ''' </summary>
    Private Sub process출고전표수정(ByVal 전표종류 As ENUM_전표종류)
        ' Any exception, including one raised inside the dialog, is reported through disErrMsg and
        ' not passed to the caller.
        Try
            Dim dt거래일자 As Date
            Dim n전표번호 As Integer
            Dim str전표종류 As String
            ' Each kind of voucher has its own number and voucher-type fields. The trade date
            ' comes from the matching step date, and 교체 shares 출고일자 with 출고.
            With m_대장
                Select Case 전표종류
                    Case ENUM_전표종류.입고
                        dt거래일자 = .접수일자 : n전표번호 = .접수전표번호 : str전표종류 = .접수전표종류
                    Case ENUM_전표종류.교체
                        dt거래일자 = .출고일자 : n전표번호 = .교체전표번호 : str전표종류 = .교체전표종류
                    Case ENUM_전표종류.선출고
                        dt거래일자 = .선출고일자 : n전표번호 = .선출고전표번호 : str전표종류 = .선출고전표종류
                    Case ENUM_전표종류.환입
                        dt거래일자 = .환입일자 : n전표번호 = .환입전표번호 : str전표종류 = .환입전표종류
                    Case Else
                        dt거래일자 = .출고일자 : n전표번호 = .출고전표번호 : str전표종류 = .출고전표종류
                End Select
            End With

            ' A voucher number of 0 means no voucher is linked yet, so no form is opened.
            If n전표번호 = 0 Then
                MsgBox("등록된 전표가 없습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' Using disposes the modal form when the dialog closes, so each call builds a fresh
            ' one.
            Using frm2120 As New PurchaseSalesVoucherForm2
                frm2120.Text = "2120-매입/매출전표 " & DatabaseManager.cls작업종류.수정
                ' Only the date part is passed; the time of day that other code stores in these
                ' dates is dropped.
                frm2120.m_거래일자 = dt거래일자.Date
                frm2120.m_전표번호 = n전표번호
                frm2120.m_str전표종류 = str전표종류
                frm2120.m_str작업종류 = DatabaseManager.cls작업종류.수정
                ' The caller ID is derived from this form's ScreenId, so the opened form knows
                ' which screen called it.
                frm2120.m_strCallerID = cls공통.getScrId(ScreenId)
                frm2120.ShowDialog()
            End Using
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
