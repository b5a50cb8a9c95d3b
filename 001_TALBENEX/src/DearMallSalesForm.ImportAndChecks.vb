' Imports DearMall sales orders for a chosen date range and approves or cancels individual orders
' on the order sheet, switching forms, option flags and spreadsheet columns. The import dialog
' returns the chosen option flags and the selected rows. Each selected row is handed to the order
' object's importHTML, and a successful run reloads the grid through process검색. Approve (column
' 19) and cancel (column 20) checkbox changes go through process승인취소. Before an approval it runs
' the product-matching, amount and bank/card checks in that order. Column 34 records whether the
' on-screen flag now differs from the stored one.
Partial Public Class DearMallSalesForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' Every helper object and option flag is created here, before InitializeComponent, so
        ' event handlers raised while the designer builds the controls never see Nothing. The
        ' option values (shipping fee 2500, extra discount, points and coupons added) are only
        ' defaults; process매출자료가져오기 overwrites them with the import dialog's choices.
        m_strCallerID = ""
        m_b오류발생 = False
        m_사용권한 = New cls사용권한("")
        m_bDoEvents = False
        m_cls매출주문서 = New cls디어몰매출주문서(SCR_ID)
        m_cls매출상품 = New cls디어몰매출주문상품(SCR_ID)
        m_cls상품 = New cls디어몰상품정보(SCR_ID)
        m_cls거래처 = New cls디어몰거래처정보(SCR_ID)
        m_cls은행계좌 = New cls디어몰은행계좌(SCR_ID)
        m_cls신용카드 = New cls디어몰신용카드(SCR_ID)
        m_clsSale = New clsSale("")
        m_clsBuy = New clsBuy("")
        m_전표 = New cls전표("")
        m_b기존자료갱신 = False
        m_b부가세포함단가 = False
        m_b운반비추가 = True
        m_d운반비단가 = 2500
        m_b추가할인금추가 = True
        m_b사용적립금추가 = True
        m_b사용쿠폰추가 = True
        m_b인증여부 = False
        m_bFirstRun = True

        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only managed disposal (disposing = True) releases the designer's component container;
        ' the base Form is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' done stays False unless every selected row imports; only then is the grid reloaded by
    ''' process검색.
    ''' </summary>
    Private Sub process매출자료가져오기()
        Dim done As Boolean = False
        Dim frm As New DearmallSalesImportForm
        Dim i디어몰매출주문서번호 As String
        Dim i디어몰자료순서 As String
        Dim strKey As String
        Dim strSaleDateS As String
        Dim strSaleDateE As String
        Dim row As Integer

        Try
            ' The dialog starts from this form's date range, but the dates sent to importHTML are
            ' read back from the dialog, so the user may change them there.
            frm.dt시작일자.Value = Me.dt시작일자.Value
            frm.dt종료일자.Value = Me.dt종료일자.Value

            frm.ShowDialog()

            ' Closing the dialog without a selection leaves the option flags and the grid
            ' untouched.
            If frm.m_bSelected = False Then
                Return
            End If

            ' The option flags are copied onto the form before the loop, so every imported row
            ' uses the same settings and the same settings stay for later imports.
            Me.m_b기존자료갱신 = frm.m_b기존자료갱신
            Me.m_b부가세포함단가 = frm.m_b부가세포함단가
            Me.m_b운반비추가 = frm.m_b운반비추가
            Me.m_d운반비단가 = frm.m_d운반비단가
            Me.m_b추가할인금추가 = frm.m_b추가할인금추가
            Me.m_b사용적립금추가 = frm.m_b사용적립금추가
            Me.m_b사용쿠폰추가 = frm.m_b사용쿠폰추가

            With frm.spread아이디.ActiveSheet
                For row = 0 To .RowCount - 1
                    ' Column 0 holds the row's checkbox; only rows whose text is "true" (in any
                    ' letter case) are imported.
                    If Trim(.Cells(row, 0).Text).ToLower <> "true" Then
                        Continue For
                    End If

                    i디어몰매출주문서번호 = Trim(.Cells(row, 1).Text)

                    i디어몰자료순서 = Trim(.GetValue(row, 2))
                    ' A blank sequence value stops the whole loop, not just this row; rows below
                    ' it are never looked at, yet done is still set True and the grid is
                    ' refreshed.
                    If i디어몰자료순서 = "" Then Exit For

                    strKey = Trim(.Cells(row, 3).Text)

                    ' The sequence and the column 3 key travel as one comma-joined argument; a
                    ' sequence "7" and key "abc" are sent as "7,abc".
                    i디어몰자료순서 = i디어몰자료순서 + "," + strKey

                    strSaleDateS = frm.dt시작일자.Value.ToShortDateString
                    strSaleDateE = frm.dt종료일자.Value.ToShortDateString

                    ' The parsed data goes into the hidden spreadPreload sheet, which importHTML
                    ' uses as its working area.
                    done = Me.m_cls매출주문서.importHTML(spreadPreload, _
                                                        i디어몰매출주문서번호, _
                                                        i디어몰자료순서, _
                                                        strSaleDateS, _
                                                        strSaleDateE, _
                                                        m_b기존자료갱신, _
                                                        m_b부가세포함단가, _
                                                        m_b운반비추가, _
                                                        m_d운반비단가, _
                                                        m_b추가할인금추가, _
                                                        m_b사용적립금추가, _
                                                        m_b사용쿠폰추가 _
                                                        )

                    ' Exit Try skips the done = True below, so one failed row cancels the refresh,
                    ' while rows already imported are not undone.
                    If Not done Then Exit Try
                Next
                ' Also reached when no row is checked, in which case the grid is simply reloaded.
                done = True
            End With
        Catch ex As Exception
            done = False
            ' Any exception is shown with this screen's id and leaves done False, so no search
            ' follows.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If done Then
            Me.process검색()
        End If
    End Sub
    Private Sub process엑셀파일로저장()
    End Sub
    Private Sub process미리보기()
    End Sub
    Private Sub process인쇄()

    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the product matching dialog modally, passing a caller id derived from SCR_ID.
    ''' check상품매칭 later relies on the links made there.
    ''' </summary>
    Private Sub process디어몰상품정보()
        Try
            Dim frm As New ProductMatchForm
            frm.m_strCallerID = cls공통.getScrId(Me.SCR_ID)

            Call frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Bank account dialog, opened the same way. check은행및카드매칭 depends on the account links made
    ''' here.
    ''' </summary>
    Private Sub process디어몰계좌정보()
        Try
            Dim frm As New AccountInfoForm
            frm.m_strCallerID = cls공통.getScrId(Me.SCR_ID)

            Call frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Card dialog, opened the same way. It supplies the card links that check은행및카드매칭 falls back
    ''' to.
    ''' </summary>
    Private Sub process디어몰카드정보()
        Try
            Dim frm As New CardInfoForm
            frm.m_strCallerID = cls공통.getScrId(Me.SCR_ID)

            Call frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Scans the product rows of the selected order; any row whose column 0 reads "false" blocks
    ''' approval.
    ''' </summary>
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim flag As Boolean = True
        Dim i As Integer
        Dim str사용여부 As String
        With Me.spread매출상품.ActiveSheet
            '개별상품이 매칭되어 있지 않은지 확인
            For i = 0 To .RowCount - 1
                ' Column 0 is read through checknull as a string and lower-cased, so "False" and
                ' "false" both count as unmatched.
                str사용여부 = Trim(cls공통.checknull(.GetValue(i, 0), "S")).ToLower
                If str사용여부 = "false" Then
                    ' Stopping at the first unmatched row keeps i pointing at it, so that row is
                    ' the one painted pink below.
                    Exit For
                End If
            Next
            If str사용여부 = "false" Then
                flag = False

                '승인 체크 취소
                Me.spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
                '변경내역 반영한 화면갱신
                Me.spread매출주문서.Refresh()

                Me.spread매출상품.ActiveSheet.Rows(i).BackColor = Color.LightPink
                MsgBox("승인하기 전에 먼저 <디어몰상품정보> 버튼을 클릭하여 만상의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)
            End If
        End With

        Return flag
    End Function
    ''' <summary>
    ''' Compares the order's total payment (column 13 of the order row) with the sum of the product
    ''' rows' column 6 amounts.
    ''' </summary>
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim d총결제금액 As Double = 0
        Dim d상품합계 As Double = 0
        Dim flag As Boolean = True
        Dim i As Integer
        With Me.spread매출주문서.ActiveSheet
            d총결제금액 = cls공통.checknull(.GetValue(row, 13), "D")
        End With
        With Me.spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                d상품합계 = d상품합계 + CDbl(cls공통.checknull(.Cells(i, 6).Text, "D"))
            Next
        End With

        ' The comparison is exact on Double values, so even a tiny rounding gap counts as a
        ' mismatch.
        If d상품합계 <> d총결제금액 Then
            flag = False

            '승인 체크 취소
            Me.spread매출주문서.ActiveSheet.Cells(row, col).Formula = "false"
            '변경내역 반영한 화면갱신
            Me.spread매출주문서.Refresh()

            MsgBox("총 결제금액이 품목의 합계금액과 일치하지 않습니다." + vbCrLf + vbCrLf + _
                   "총 결제금액 = 상품주문액 + 추가할인금액 + 배송비 - 사용적립금 - 사용쿠폰" + vbCrLf + vbCrLf + _
                   "총 결제금액[" + cls작업환경.format_internal(d총결제금액) + "], 품목합계금액[" + cls작업환경.format_internal(d상품합계) + "]" + vbCrLf, MsgBoxStyle.Exclamation)
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Requires the order's payment to be linked either to a mapped bank account or, failing that,
    ''' to a mapped card. The card is looked up only when the bank record lacks a mapping.
    ''' </summary>
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim flag As Boolean = True
        Dim retVal11 As String
        Dim retVal12 As String
        Dim retVal13 As String
        Dim retVal14 As String

        Dim cls카드 As cls디어몰신용카드
        Dim cls은행 As cls디어몰은행계좌

        With Me.spread매출주문서.ActiveSheet
            ' Column 1 is the shop name, used as the lookup key for both the bank and the card
            ' record.
            retVal13 = Trim(.GetValue(row, 1))
            retVal14 = Trim(.Cells(row, 15).Text)
            retVal11 = Trim(.Cells(row, 16).Text)
            retVal12 = ""

            cls은행 = Me.m_cls은행계좌

            cls은행.상점명 = retVal13
            ' Column 15 holds "bank account" separated by a space; "BankA 1234" gives 은행명 "BankA"
            ' and 계좌번호 "1234".
            cls은행.은행명 = cls공통.getSplitValue(retVal14, " ", 0)
            cls은행.계좌번호 = cls공통.getSplitValue(retVal14, " ", 1)

            ' When the bank record can't be read, False is returned at once, without the uncheck
            ' and message used by the other failures.
            flag = cls은행.read레코드()

            If flag = False Then
                Return flag
            End If


            ' A bank record missing either its bank code or its account-opening number counts as
            ' unmatched and sends control to the card lookup.
            If cls은행.만상_은행코드 = "" Or cls은행.만상_개설번호 = "" Then
                retVal12 = "false"
            End If

            ' Only the local reference is cleared; m_cls은행계좌 itself stays alive for the next call.
            cls은행 = Nothing

            cls카드 = Me.m_cls신용카드

            cls카드.상점명 = retVal13

            If retVal12 = "false" Then
                retVal12 = ""

                ' For cards only the first word of column 16 is used as the card name, and the
                ' card number is cleared so the lookup goes by name and shop.
                cls카드.카드명 = cls공통.getSplitValue(retVal11, " ", 0)
                cls카드.카드번호 = ""

                flag = cls카드.read레코드()

                If flag = False Then
                    Return flag
                End If

                ' The card must have both a card type and a card number mapped; otherwise retVal12
                ' stays "false" and approval is refused.
                If cls카드.만상_카드구분 = "" Or cls카드.만상_카드번호 = "" Then
                    retVal12 = "false"
                End If
            End If
            cls카드 = Nothing

            If retVal12 = "false" Then
                flag = False

                '승인 체크 취소
                .Cells(row, col).Formula = "False"
                '변경내역 반영한 화면갱신
                Me.spread매출주문서.Refresh()

                MsgBox("승인하기 전에 먼저 <디어몰은행계좌> 또는 <디어몰신용카드> 버튼을 클릭하여" + vbCrLf + _
                        cls작업환경.프로그램명 + "의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)
            End If
        End With

        Return flag
    End Function
    ''' <summary>
    ''' Handles a change to an order row's approve (column 19) or cancel (column 20) checkbox,
    ''' judging from the cell's current text which way the change goes.
    ''' </summary>
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        Dim str사용여부 As String
        Dim done As Boolean = False
        Try
            With Me.spread매출주문서.ActiveSheet
                Select Case col
                    ' Column 19 is approval: "false" text means the approval is being withdrawn,
                    ' anything else means it is being given.
                    Case 19
                        str사용여부 = Trim(.Cells(row, col).Text).ToLower
                        If str사용여부 = "false" Then
                            done = Me.m_cls매출주문서.read레코드()
                            If Not done Then
                                Exit Sub
                            End If
                            '이 데이터를 이용하여 매출(판매현황)의 동일 승인자료를 찾아
                            '취소되지 않았으면 그 상태를 보유해야 한다
                            If Me.m_cls매출주문서.승인여부 = "Y" Then
                                With Me.m_cls매출주문서
                                    Me.m_clsSale.sale_date = Format(.승인일자.Year, "0000") + Format(.승인일자.Month, "00") + Format(.승인일자.Day, "00")
                                    Me.m_clsSale.sale_no = .승인번호
                                End With
                                done = Me.m_clsSale.read레코드
                                If Not done Then    '이걸 승인 처리한 데이터가 아니면 승인 무효화  
                                    ' With no matching sale entry, the tick is put back and
                                    ' nothing else changes.
                                    .Cells(row, col).Formula = "true"
                                    '변경내역 반영한 화면갱신
                                    Me.spread매출주문서.Refresh()
                                    Exit Sub
                                Else
                                    If Me.m_clsSale.approve_def = "1" Or Me.m_clsSale.cancel_def = "1" Then
                                        .SetFormula(row, col, "True")
                                        '변경내역 반영한 화면갱신
                                        Me.spread매출주문서.Refresh()
                                        MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" + vbCrLf + _
                                               "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                        Exit Sub
                                    End If
                                End If
                                ' Light blue plus "Y" in column 34 marks a stored approval that is
                                ' now withdrawn on screen; white and blank mean the screen matches
                                ' the stored state again.
                                .Cells(row, 19).BackColor = Color.LightBlue
                                .Cells(row, 34).Text = "Y"
                            Else
                                .Cells(row, 19).BackColor = Color.White
                                .Cells(row, 34).Text = ""
                            End If
                            .Cells(row, col).Formula = "False"
                            ' Withdrawing an approval from an order already cancelled in storage
                            ' re-ticks the cancel column.
                            If Me.m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, 20).Formula = "True"
                            End If

                        Else
                            ' Column 17 is the deposit date and column 18 the delivery status; a
                            ' missing deposit date, or a status other than the three finished
                            ' values, needs the user's confirmation before approval.
                            If Trim(.Cells(row, 17).Text) = "" Or (Trim(.Cells(row, 18).Text) <> "배송완료" And Trim(.Cells(row, 18).Text) <> "발송완료" And Trim(.Cells(row, 18).Text) <> "발주완료") Then
                                If MsgBox("미입금 또는 발송되지 않은 주문입니다." + vbCrLf + vbCrLf + _
                                          "입금일자가 없으면 주문일자로 처리됩니다." + vbCrLf + vbCrLf + _
                                          "승인처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                    .SetFormula(row, col, "False")
                                    '변경내역 반영한 화면갱신
                                    Me.spread매출주문서.Refresh()
                                    Exit Sub
                                End If
                            End If
                            '상품이 만상의 상품과 연결되어 있어야 한다.
                            If Not Me.check상품매칭(row, col) Then
                                Exit Sub
                            End If

                            '상품합계금액과 총결제금액이 일치해야 한다.
                            If Not Me.check상품합계(row, col) Then
                                Exit Sub
                            End If

                            '은행계좌 또는 신용카드가 반드시 연결되어 있어야 한다
                            If Not Me.check은행및카드매칭(row, col) Then
                                Exit Sub
                            End If


                            done = Me.m_cls매출주문서.read레코드()
                            If Not done Then
                                Exit Sub
                            End If
                            ' Column 34 is "Y" only when the new tick differs from the stored
                            ' approval flag; Linen marks a pending approval.
                            If Me.m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 19).BackColor = Color.White
                                .Cells(row, 34).Text = ""
                            Else
                                .Cells(row, 19).BackColor = Color.Linen
                                .Cells(row, 34).Text = "Y"
                            End If
                            .Cells(row, col).Formula = "True"
                            ' Approving clears the cancel tick, so a row is never both approved
                            ' and cancelled on screen.
                            .Cells(row, 20).Formula = "False"
                        End If
                    Case 20
                        str사용여부 = Trim(.Cells(row, col).Text).ToLower
                        ' Column 20 is cancellation; removing the tick needs only the stored
                        ' record, and a failed read restores it.
                        If str사용여부 = "false" Then
                            done = Me.m_cls매출주문서.read레코드()
                            If Not done Then
                                .Cells(row, col).Formula = "true"
                                '변경내역 반영한 화면갱신
                                Me.spread매출주문서.Refresh()
                                Exit Sub
                            End If
                            .Cells(row, col).Formula = "False"
                            If Me.m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.Linen
                                .Cells(row, 34).Text = "Y"
                            Else
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 34).Text = ""
                            End If
                            ' When the stored record is approved, the approval tick comes back and
                            ' column 34 is cleared. This overrides the mark set just above.
                            If Me.m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 19).Formula = "True"
                                .Cells(row, 34).Text = ""
                            End If
                        Else
                            done = Me.m_cls매출주문서.read레코드()
                            If Not done Then
                                .Cells(row, col).Formula = "False"
                                '변경내역 반영한 화면갱신
                                Me.spread매출주문서.Refresh()
                                Exit Sub
                            End If

                            ' Cancelling an approved order follows the same sale-entry lookup as
                            ' withdrawing approval, and is refused if the slip batch has already
                            ' handled it.
                            If Me.m_cls매출주문서.승인여부 = "Y" Then
                                With Me.m_cls매출주문서
                                    Me.m_clsSale.sale_date = Format(.승인일자.Year, "0000") + Format(.승인일자.Month, "00") + Format(.승인일자.Day, "00")
                                    Me.m_clsSale.sale_no = .승인번호
                                End With
                                done = Me.m_clsSale.read레코드
                                If Not done Then    '이걸 승인 처리한 데이터가 아니면 승인 무효화  
                                    .Cells(row, col).Formula = "False"
                                    '변경내역 반영한 화면갱신
                                    Me.spread매출주문서.Refresh()
                                    Exit Sub
                                Else
                                    If Me.m_clsSale.approve_def = "1" Or Me.m_clsSale.cancel_def = "1" Then
                                        .Cells(row, col).Formula = "False"
                                        '변경내역 반영한 화면갱신
                                        Me.spread매출주문서.Refresh()
                                        MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" + vbCrLf + _
                                               "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                        Exit Sub
                                    End If
                                End If
                                ' A permitted cancellation also removes the approval tick, keeping
                                ' approve and cancel exclusive.
                                .Cells(row, 19).Formula = "False"
                            End If

                            If Me.m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 34).Text = ""
                            Else
                                ' Red plus "Y" marks a cancellation that is not yet stored.
                                .Cells(row, col).BackColor = Color.Red
                                .Cells(row, 34).Text = "Y"
                            End If
                            .Cells(row, col).Formula = "True"
                        End If
                End Select
            End With

            done = True
        Catch ex As Exception
            done = False
            ' Errors are reported but the cell state at that moment is left as it is.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
