' Prints trade statements and tax invoices for the after-sales voucher form, and routes its
' toolbar, function-key, link and checkbox events. Both print routines refresh m_전표 from the
' dialog and load the customer master by m_전표.거래처코드. They then take the first issued voucher in
' m_대장, in the order replacement, sale, return, pre-shipment, and fill a document object for a
' separate print form. The toolbar and key handlers follow each print with
' updateCurrentRowSpread관리대장 so the ledger row shows the result. The other handlers open customer
' history dialogs, show or hide one column across all six spreads, and re-apply settings when the
' voucher type changes.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread

Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region " 상수 정의 "

#End Region

#Region " Public Variables "

    '
    '   오브젝트들
    '
#End Region

#Region " 컨트롤 "
#End Region

#Region " private procedure - 명세서 출력 "

    '--------------------------------------------------------------------------------
    '   거래명세서 출력
    '--------------------------------------------------------------------------------
    Private Sub process명세서(ByVal str프린터명 As String)
        ' Printing goes ahead if either the statement button or the save-and-print button is
        ' enabled. When both are disabled, F9 presses and toolbar clicks do nothing.
        If Toolbars.Tools("명세서").SharedProps.Enabled = False And Toolbars.Tools("저장후명세서출력").SharedProps.Enabled = False Then Exit Sub

        ' getDialogItems runs first so that m_전표 holds the dialog's current type and customer code
        ' before they are checked.
        Call getDialogItems()

        Try

            Dim s() As String

            With m_전표
                ' The type checked is the form's m_전표, not the voucher loaded further down.
                ' Cash-in, cash-out, transfer and stock-adjustment vouchers are refused. Purchase
                ' and consignment types are printed only when the return-out setting allows it and
                ' 매입환출전표검사 passes.
                Select Case .전표종류
                    Case cls전표종류.입금, _
                        cls전표종류.출금, _
                        cls전표종류.대체, _
                        cls전표종류.재고조정

                        MsgBox("거래명세서를 출력할 수 없는 전표입니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Sub

                    Case cls전표종류.매입, _
                         cls전표종류.데모수탁, _
                        cls전표종류.판매수탁

                        If g_작업환경.거래명세서_b환출전표출력여부 = False Then
                            MsgBox("환출전표의 거래명세서는 출력하지 않음으로 설정되어 있습니다." + vbCrLf + _
                                   "[환경설정]->[공용환경]의 [거래명세서_환출전표출력여부] 변수를" + vbCrLf + _
                                   "확인하신 후 다시 시도하여 주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                            Exit Sub
                        Else
                            ' When this check fails, the message shown says every item quantity on
                            ' a return-out voucher must be negative.
                            If 매입환출전표검사() = False Then
                                MsgBox("환출전표에 대한 거래명세서를 출력하려고 합니다." + vbCrLf + _
                                       "그러나 환출전표에 포함된 모든 상품수량은 -수량 이어야합니다." + vbCrLf + _
                                       "확인하신 후 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                                Exit Sub
                            End If
                        End If
                End Select
            End With

            '
            '   거래처 마스터 레코드 읽음
            '
            Dim c거래처마스터 As New cls거래처마스터("")
            ' If the customer master record cannot be read, printing stops without a message.
            If c거래처마스터.get레코드(m_전표.거래처코드) = False Then Exit Sub

            '
            '   거래처 외상잔액 읽음
            '
            Call c거래처마스터.외상잔액.get현잔액(m_전표.거래처코드)

            '
            '   전표 레코드 읽음
            '
            Dim c전표 As New cls전표(ScreenId)

            ' The first non-zero voucher number wins. Replacement and sale vouchers are read with
            ' the ship date, while return and pre-shipment vouchers use their own dates. A failed
            ' read ends printing silently.
            If m_대장.교체전표번호 <> 0 Then
                c전표.거래일자 = m_대장.출고일자
                c전표.전표번호 = m_대장.교체전표번호
                c전표.전표종류 = m_대장.교체전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

            ElseIf m_대장.매출전표번호 <> 0 Then

                c전표.거래일자 = m_대장.출고일자
                c전표.전표번호 = m_대장.매출전표번호
                c전표.전표종류 = m_대장.매출전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

            ElseIf m_대장.환입전표번호 <> 0 Then

                c전표.거래일자 = m_대장.환입일자
                c전표.전표번호 = m_대장.환입전표번호
                c전표.전표종류 = m_대장.환입전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

            ElseIf m_대장.선출고전표번호 <> 0 Then

                c전표.거래일자 = m_대장.선출고일자
                c전표.전표번호 = m_대장.선출고전표번호
                c전표.전표종류 = m_대장.선출고전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

            Else
                ' None of the four voucher numbers is set, so there is nothing to print.
                MsgBox("거래명세서를 출력할 대상 전표가 발행되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

                Exit Sub
            End If


            '
            '   거래명세서 개체 생성
            '
            Dim c거래명세서 As New cls거래명세서

            With c거래명세서
                .거래처코드 = c전표.거래처코드
                .사업자번호 = c거래처마스터.사업자번호
                .상호 = Trim(c거래처마스터.상호)

                .거래처명 = Trim(c전표.거래처명)
                ' A blank customer name on the voucher falls back to the trimmed trade name from
                ' the master.
                If .거래처명 = "" And .상호 <> "" Then .거래처명 = .상호
                .대표자 = c거래처마스터.대표자명
                .전화 = c거래처마스터.전화
                .긴급전화 = c거래처마스터.긴급전화

                .담당자명 = c거래처마스터.담당자명
                .담당자전화 = c거래처마스터.담당자내선번호
                .담당자긴급전화 = c거래처마스터.담당자긴급전화

                .영업담당자 = c거래처마스터.고객담당자

                .팩스 = c거래처마스터.팩스
                .주소 = Trim(c거래처마스터.주소)
                ' The business-site address is used only when the main address is blank.
                If .주소 = "" And Trim(c거래처마스터.사업장주소) <> "" Then _
                        .주소 = Trim(c거래처마스터.사업장주소)

                .합계금액 = c전표.합계금액

                .b부가세포함 = False
                ' The statement is marked VAT-inclusive whenever the voucher carries any non-zero
                ' tax.
                If c전표.부가세 <> 0 Then .b부가세포함 = True

                .외상금액 = c전표.외상금액
                .현금금액 = c전표.현금금액
                .은행금액 = c전표.은행금액
                .카드금액 = c전표.카드금액
                .어음금액 = c전표.어음금액

                .수리비 = c전표.카드수수료

                .운반비 = c전표.운반비
                ' Freight is added on top of the voucher total. For example, 50000 plus freight
                ' 3000 prints as 53000.
                If .운반비 <> 0 Then .합계금액 = .합계금액 + .운반비


                ' Net balance is receivable debit minus receivable credit, less net payable. For
                ' example, 500 − 200 − (100 − 40) = 240.
                .외상잔액 = c거래처마스터.외상잔액.외상매출차변 - c거래처마스터.외상잔액.외상매출대변 - _
                            (c거래처마스터.외상잔액.외상매입대변 - c거래처마스터.외상잔액.외상매입차변)
                .결제일자 = c거래처마스터.여신한도.결제일자
                .약정결제일 = c거래처마스터.여신한도.약정결제일
                ' The order number is taken from the last slash-separated part of the memo. For
                ' "A/B/77", Split gives three parts and index 2 is passed. An empty memo splits
                ' into one element, so index 0 is passed.
                s = c전표.비고.Split("/"c)
                .주문번호 = cls공통.getSplitValue(c전표.비고, "/", UBound(s))

                .거래일자 = c전표.거래일자.ToShortDateString
                .전표번호 = CStr(c전표.전표번호)
                .전표종류 = c전표.전표종류

                .b카드매출 = False
                ' The card and bank-transfer flags are set only when those amounts are non-zero.
                If c전표.카드금액 <> 0 Then .b카드매출 = True

                .카드명 = c전표.카드명

                .b계좌입금 = False
                If c전표.은행금액 <> 0 Then .b계좌입금 = True

                .은행명 = c전표.은행명

                .계좌번호 = c전표.계좌번호
                .어음번호 = c전표.어음번호

                ' Header and footer notes and the salesperson's mail address come from the global
                ' work settings, not from the customer.
                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2

                .내부전달사항 = c전표.내부전달사항
            End With



            '
            '   다이어로그 출력
            '
            Try
                ' Any earlier statement form is disposed and errors from that are ignored. The new
                ' one stays in dlg2105 after this routine returns, because initMe is called here
                ' rather than a modal ShowDialog.
                If dlg2105 Is Nothing = False Then dlg2105.Dispose()
            Catch ex As Exception
            End Try

            dlg2105 = New TradeStatementPrintForm

            With dlg2105
                ' The printer and the statement must be set before initMe runs. m_b오류발생 is read
                ' afterwards.
                Call .set프린터명(str프린터명)
                Call .set거래명세서(c거래명세서)
                Call .initMe()

                If .m_b오류발생 Then Exit Sub

            End With


        Catch ex As Exception
            ' Any exception in the routine is reported through disErrMsg instead of propagating to
            ' the caller.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region " private procedure - 계산서 출력 "

    '--------------------------------------------------------------------------------
    '   세금계산서 출력
    '--------------------------------------------------------------------------------
    Private Sub process계산서()
        ' The tax invoice runs only while the toolbar's invoice button is enabled. F10 relies on
        ' the same check.
        If Toolbars.Tools("계산서").SharedProps.Enabled = False Then Exit Sub

        Call getDialogItems()

        Try

            Dim dlg As TaxInvoiceForm

            '
            '   거래처 마스터 레코드 읽음
            '
            Dim c거래처마스터 As New cls거래처마스터("")
            If c거래처마스터.get레코드(m_전표.거래처코드) = False Then Exit Sub

            '
            '   전표 레코드 읽음
            '
            Dim c전표 As New cls전표(ScreenId)
            Dim gd As FpSpread

            ' This uses the same voucher order as the statement routine, and also picks the
            ' matching spread. Item lines for the invoice are read from that grid, not from the
            ' voucher record.
            If m_대장.교체전표번호 <> 0 Then
                c전표.거래일자 = m_대장.출고일자
                c전표.전표번호 = m_대장.교체전표번호
                c전표.전표종류 = m_대장.교체전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

                gd = Me.spread교체

            ElseIf m_대장.매출전표번호 <> 0 Then

                c전표.거래일자 = m_대장.출고일자
                c전표.전표번호 = m_대장.매출전표번호
                c전표.전표종류 = m_대장.매출전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

                gd = Me.spread매출

            ElseIf m_대장.환입전표번호 <> 0 Then

                c전표.거래일자 = m_대장.환입일자
                c전표.전표번호 = m_대장.환입전표번호
                c전표.전표종류 = m_대장.환입전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

                gd = Me.spread환입

            ElseIf m_대장.선출고전표번호 <> 0 Then

                c전표.거래일자 = m_대장.선출고일자
                c전표.전표번호 = m_대장.선출고전표번호
                c전표.전표종류 = m_대장.선출고전표종류
                If c전표.전표번호 <> 0 Then
                    If c전표.read레코드() = False Then Exit Sub
                End If

                ' Pre-shipped goods are expected to come back, so the user must confirm. Any
                ' answer other than Yes cancels the invoice.
                If MsgBox("선출고된 품목은 추후 환입예정인 품목입니다." + vbCrLf + _
                          "또한 세금계산서를 발행하게 되면 환입 시 환입세금계산서를 발행해야 합니다." + vbCrLf + vbCrLf + _
                          "정말로 세금계산서를 발행하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) _
                          <> MsgBoxResult.Yes Then Exit Sub

                gd = Me.spread선출고

            Else
                MsgBox("세금계산서를 출력할 대상 전표가 발행되지 않았습니다." + vbCrLf + _
                       "출고완료 또는 선출고된 경우 계산서발행이 가능합니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

                Exit Sub
            End If


            '
            '   세금계산서 개체 설정
            '
            Dim c세금계산서 As New cls세금계산서

            With c세금계산서

                ' init전표관련 resets the voucher-related fields before they are filled.
                .init전표관련()

                .주문번호 = ""

                ' Header date, number and amounts come from the form's m_전표, not from the c전표 read
                ' above.
                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호

                .b세액포함 = False
                If m_전표.부가세 <> 0 Then .b세액포함 = True

                '   스프레드로 부터 전표의 디테일에 대한 사항을 취득한다.

                Dim sum공급가액 As Double
                Dim 부가세율 As Double, 부가세포함_부가세율 As Double
                Dim idx As Integer
                Dim c As Integer


                ' With a VAT rate setting of 10, 부가세율 becomes 0.1 and 부가세포함_부가세율 becomes 1.1.
                sum공급가액 = 0

                부가세율 = g_작업환경.d부가세율 / 100

                부가세포함_부가세율 = (g_작업환경.d부가세율 + 100) / 100

                '
                '   idx 는 계산서에 표시될 품목의 줄을 나타낸다.
                '   행번호(c)은 spread의 행번호를 나타낸다.
                '   srd행의 수가 4줄 이상인 경우 계산서 용 idx가 3까지 변환된후의
                '   행번호(c)와 spread의 마지막 행까지의 공급가액 합을 구한다.
                '
                idx = 0
                Dim 행의수 As Integer = gd.ActiveSheet.RowCount

                ' idx tracks c while rows are copied. With 6 rows, rows 0–2 fill idx 0–2, and at c
                ' = 3 the loop exits with c left at 3. With 4 rows or fewer, every row is copied
                ' and the summary step below is skipped.
                For c = 0 To gd.ActiveSheet.RowCount - 1
                    '
                    '   변환된 후에는 Idx가 3까지고 행번호(c)가 3이상이면 루프를 탈출...
                    '   행의 수가 3이하면 뒤3줄이 같으므로 루프를 계속 돌린다.
                    '
                    '   합계금액 = 부가세 * 1.1
                    '   부가세 = 합계금액 / 11
                    '   공급가액 = 합계금액 - 부가세
                    '
                    If 행의수 > 4 And idx >= 3 Then
                        Exit For
                    End If

                    ' Column map for the item grids: 5 description, 6 spec, 10 quantity, 11 unit
                    ' price, 13 supply value, 14 tax. Empty cells are passed through checknull
                    ' with "D" before CDbl.
                    c세금계산서.세액_계산서용(idx) = CDbl(cls공통.checknull(gd.ActiveSheet.GetValue(c, 14), "D"))

                    c세금계산서.적요_계산서용(idx) = Trim(gd.ActiveSheet.Cells(c, 5).Text)
                    c세금계산서.규격_계산서용(idx) = Trim(gd.ActiveSheet.Cells(c, 6).Text)

                    c세금계산서.수량_계산서용(idx) = CDbl(cls공통.checknull(gd.ActiveSheet.GetValue(c, 10), "D"))
                    c세금계산서.단가_계산서용(idx) = CDbl(cls공통.checknull(gd.ActiveSheet.GetValue(c, 11), "D"))
                    c세금계산서.공급가액_계산서용(idx) = CDbl(cls공통.checknull(gd.ActiveSheet.GetValue(c, 13), "D"))

                    ' Tax-inclusive unit prices are converted to net prices only on taxed rows.
                    ' For example, 11000 / 1.1 = 10000, then rounded by round_internal.
                    If g_작업환경.b부가세포함단가 = True And c세금계산서.세액_계산서용(idx) <> 0 Then
                        c세금계산서.단가_계산서용(idx) = cls작업환경.round_internal(c세금계산서.단가_계산서용(idx) / 부가세포함_부가세율)
                    End If

                    idx += 1
                Next

                '
                '   행의 수가 4줄 이상
                '   c -> 4번째줄부터 spread의 마지막 줄까지
                '
                If 행의수 > 4 Then
                    ' Rows from c to the end are folded into one line. With 6 rows, rows 3–5 are
                    ' summed, and the label reads as the row-3 description plus "외 2개 품목" (6 − 3 −
                    ' 1).
                    For r As Integer = c To gd.ActiveSheet.RowCount - 1
                        sum공급가액 += CDbl(cls공통.checknull(gd.ActiveSheet.GetValue(r, 13), "D"))
                    Next

                    Dim s As String = Trim(gd.ActiveSheet.Cells(c, 5).Text)
                    s = s & " 외 " & (gd.ActiveSheet.RowCount - c - 1) & "개 품목"

                    ' The summary is stored at index c, which equals idx (3) here. It has quantity
                    ' 1, and its unit price equals the summed supply value.
                    c세금계산서.적요_계산서용(c) = s : c세금계산서.규격_계산서용(c) = ""
                    c세금계산서.수량_계산서용(c) = 1 : c세금계산서.단가_계산서용(c) = sum공급가액
                    c세금계산서.공급가액_계산서용(c) = sum공급가액
                    ' The summary line's tax is recomputed from the summed supply value. For
                    ' example, 30000 × 0.1 = 3000.
                    c세금계산서.세액_계산서용(c) = cls작업환경.round_internal(sum공급가액 * 부가세율)
                End If

                .거래처코드 = m_전표.거래처코드
                .사업자번호 = c거래처마스터.사업자번호
                .상호 = c거래처마스터.상호
                .대표자성명 = c거래처마스터.대표자명
                .사업장주소 = c거래처마스터.사업장주소
                .업태 = c거래처마스터.업태
                .종목 = c거래처마스터.업종

                .월일(0) = Format(m_전표.거래일자.Month, "00") & Format(m_전표.거래일자.Day, "00")
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세
                .상품비고(0) = ""

                ' The year is formatted to four digits and Mid takes characters 3–4, so 연월일
                ' becomes YYMMDD.
                .연월일 = Mid(Format(m_전표.거래일자.Year, "0000"), 3, 2) & Format(m_전표.거래일자.Month, "00") & Format(m_전표.거래일자.Day, "00")
                .합계공급가액 = m_전표.공급가액
                .합계세액 = m_전표.부가세
                .비고 = ""
                .합계금액 = m_전표.합계금액
                .현금 = m_전표.현금금액
                .어음 = m_전표.어음금액
                .수표 = 0
                .외상미수금 = m_전표.외상금액

                .b영수 = False
                .b청구 = False

                ' Exactly one of receipt or claim is set: claim when any credit amount remains,
                ' otherwise receipt.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If

            End With

            '
            '   다이어로그 출력
            '
            Try
                If dlg Is Nothing = False Then dlg.Dispose()
            Catch ex As Exception
            End Try

            ' The invoice form is shown modally. Finally disposes it even when Exit Sub is reached
            ' inside the With block.
            dlg = New TaxInvoiceForm

            Try
                With dlg
                    Call .set세금계산서(c세금계산서)
                    Call .ShowDialog()

                    If .m_b오류발생 Then Exit Sub
                End With
            Finally
                dlg.Dispose()
            End Try

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region " private Procedure "
    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Keys not listed here are ignored.
    ''' </summary>
    Private Sub utbm1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles Toolbars.ToolClick
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key

            Case "수정전전표"
                Call process수정전전표조회()


            Case "접수증"
                Call process접수증()
                ' After the receipt, statement or invoice actions, the current ledger row is
                ' refreshed from m_대장. The print routines return nothing, so this refresh runs
                ' even when printing stopped early.
                Call updateCurrentRowSpread관리대장(m_대장)


            Case "명세서"            '   거래명세서 출력
                Call process명세서(g_작업환경.거래명세서_프린터명)
                Call updateCurrentRowSpread관리대장(m_대장)

            Case "계산서"            '   계산서 출력
                Call process계산서()
                Call updateCurrentRowSpread관리대장(m_대장)

            Case "저장후접수증"
                ' Both save-and-close actions share one routine. True is passed only for the
                ' variant that also prints a receipt.
                Call process저장후닫기(True)

            Case "저장후닫기"
                Call process저장후닫기(False)

            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Link handlers wrap their routine in Try so that a failure is reported through disErrMsg.
    ''' </summary>
    Private Sub llb은행금액_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb은행금액.LinkClicked
        Try
            If m_bDoEvents = False Then Exit Sub

            Call process은행금액()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb카드금액_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb카드금액.LinkClicked
        Try
            If m_bDoEvents = False Then Exit Sub

            Call process카드금액()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb어음금액_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb어음금액.LinkClicked
        Try
            ' This handler does not check m_bDoEvents. It clears m_bFinished before opening the
            ' bill-amount step.
            m_bFinished = False

            Call process어음금액()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shared key map for the payment fields: Esc closes, F5–F7 open the cash, bank and card steps,
    ''' F9 prints a statement, F10 a tax invoice, F11 saves and continues, and F12 saves and closes.
    ''' </summary>
    Private Sub cb계좌번호_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cb계좌번호.KeyDown
        If m_bDoEvents = False Then Exit Sub

        If e.KeyValue = Keys.Escape Then

            Call process닫기()

        ElseIf e.KeyValue = Keys.Enter Then
            ' Enter moves focus on to the card amount field.
            Me.ed카드금액.Focus()

        ElseIf e.KeyValue = Keys.F5 Then
            Call process현금금액()

        ElseIf e.KeyValue = Keys.F6 Then
            Call process은행금액()

        ElseIf e.KeyValue = Keys.F7 Then
            Call process카드금액()

        ElseIf e.KeyValue = Keys.F9 Then

            ' Ctrl+F9 sends the statement to the second configured printer, while plain F9 uses
            ' the first.
            If e.Control = True Then
                Call process명세서(g_작업환경.거래명세서_프린터명2)

            Else
                Call process명세서(g_작업환경.거래명세서_프린터명)

            End If
            Call updateCurrentRowSpread관리대장(m_대장)

        ElseIf e.KeyValue = Keys.F10 Then
            Call process계산서()
            Call updateCurrentRowSpread관리대장(m_대장)

        ElseIf e.KeyValue = Keys.F11 Then
            Call process저장후계속(False)


        ElseIf e.KeyValue = Keys.F12 Then

            Call process저장후닫기(False)

        End If
    End Sub

    Private Sub cb카드번호_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cb카드번호.KeyDown
        If m_bDoEvents = False Then Exit Sub

        If e.KeyValue = Keys.Escape Then

            Call process닫기()

        ElseIf e.KeyValue = Keys.Enter Then

            ' Enter goes to the bill amount when that field is enabled, and otherwise skips ahead
            ' to the memo.
            If Me.ed어음금액.Enabled Then
                Me.ed어음금액.Focus()
            Else
                Me.ed적요.Focus()
            End If

        ElseIf e.KeyValue = Keys.F5 Then
            Call process현금금액()

        ElseIf e.KeyValue = Keys.F6 Then
            Call process은행금액()

        ElseIf e.KeyValue = Keys.F7 Then
            Call process카드금액()

        ElseIf e.KeyValue = Keys.F9 Then

            If e.Control = True Then
                Call process명세서(g_작업환경.거래명세서_프린터명2)

            Else
                Call process명세서(g_작업환경.거래명세서_프린터명)

            End If
            Call updateCurrentRowSpread관리대장(m_대장)

        ElseIf e.KeyValue = Keys.F10 Then
            Call process계산서()
            Call updateCurrentRowSpread관리대장(m_대장)

        ElseIf e.KeyValue = Keys.F11 Then
            Call process저장후계속(False)

        ElseIf e.KeyValue = Keys.F12 Then

            Call process저장후닫기(False)

        End If
    End Sub

    Private Sub spread입고_EnterCell(sender As Object, e As EnterCellEventArgs) Handles spread입고.EnterCell
        If m_bDoEvents = False Then Exit Sub

        With spread입고.ActiveSheet
            ' The cell being entered gets a border in the configured cursor colour and thickness.
            .Cells(e.Row, e.Column).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
        End With
    End Sub

    Private Sub spread매출_EnterCell(sender As Object, e As EnterCellEventArgs) Handles spread매출.EnterCell
        If m_bDoEvents = False Then Exit Sub

        With spread매출.ActiveSheet
            .Cells(e.Row, e.Column).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
        End With
    End Sub
#End Region

#Region " 거래처의 거래내역 열람 기능 "
    ''' <summary>
    ''' Opens recent trades for the current customer. A customer code is required, and the dialog
    ''' runs modally.
    ''' </summary>
    Private Sub process거래처최근거래내역조회()
        Try
            Call getDialogItems()

            If m_전표.거래처코드 = "" Then
                MsgBox("거래처를 지정하지 않았습니다.", vbOKOnly + vbInformation)
                Exit Sub
            End If

            Dim dlg As New CustomerRecentTradesForm

            With dlg
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_strCallerID = cls공통.getScrId(ScreenId)

                ' The date range is parsed from DatabaseManager's base-date constants, so they
                ' must be parseable dates.
                .m_dt시작일자 = Date.Parse(DatabaseManager.cls기준일자종류.기초)
                .m_dt종료일자 = Date.Parse(DatabaseManager.cls기준일자종류.현재)

                .m_b최근거래조회 = True

                Call .ShowDialog()     '폼을 modal로 출력한다.
            End With

            ' After the dialog closes, focus returns to the grid of the active tab. Other tabs
            ' leave focus where it was.
            Select Case MainTabs.ActiveTab.Key

                Case "입고" : Me.spread입고.Focus()
                Case "매출" : Me.spread매출.Focus()
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the customer's A/S history modally. It needs a customer code in m_전표 after
    ''' getDialogItems.
    ''' </summary>
    Private Sub process거래처AS이력()
        Try
            Call getDialogItems()

            If m_전표.거래처코드 = "" Then
                Call MsgBox("거래처를 지정하지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim dlg As New frm2201

            With dlg
                .m_str거래처코드 = m_전표.거래처코드
                .m_strCallerID = cls공통.getScrId(ScreenId)

                Call .ShowDialog()    '폼을 modal로 출력한다.
            End With
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process거래처거래처원장조회()
        Try
            Call getDialogItems()

            If m_전표.거래처코드 = "" Then
                Call MsgBox("거래처를 지정하지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' The trade-name field is filled with the customer name from the voucher, not with the
            ' master's 상호.
            Dim dlg As New ClientLedgerForm(False)

            With dlg
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = m_전표.거래처명

                Call .ShowDialog()
            End With

            Select Case MainTabs.ActiveTab.Key

                Case "입고" : Me.spread입고.Focus()
                Case "매출" : Me.spread매출.Focus()
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb거래처_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb거래처.LinkClicked
        If m_bDoEvents = False Then Exit Sub
        '
        '   거래처 AS 이력을 열람한다.
        '
        Call process거래처AS이력()

    End Sub

    Private Sub llb외상잔액_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb외상잔액.LinkClicked
        If m_bDoEvents = False Then Exit Sub
        '
        '   거래처 외상잔액 조회화면을 열어준다.
        '
        Call process거래처거래처원장조회()
    End Sub
#End Region

#Region " 품번, 규격 관련 기능 "
    ''' <summary>
    ''' Shows or hides the same column index on all six spreads, so that index must mean the same
    ''' field in every grid.
    ''' </summary>
    Private Sub setVisibleColumn(ByVal col As Integer, ByVal bVal As Boolean)
        With spread입고.ActiveSheet
            .Columns(col).Visible = bVal
        End With

        With spread출고.ActiveSheet
            .Columns(col).Visible = bVal
        End With

        With spread매출.ActiveSheet
            .Columns(col).Visible = bVal
        End With

        With spread교체.ActiveSheet
            .Columns(col).Visible = bVal
        End With

        With spread선출고.ActiveSheet
            .Columns(col).Visible = bVal
        End With

        With spread환입.ActiveSheet
            .Columns(col).Visible = bVal
        End With
    End Sub

    Private Sub chk품번_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk품번.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        '
        '   품번 체크처리
        '
        Call setVisibleColumn(4, Me.chk품번.Checked)

    End Sub

    Private Sub chk규격_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk규격.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        '
        '   규격 체크처리
        '
        Call setVisibleColumn(6, Me.chk규격.Checked)
    End Sub
#End Region

#Region " 전표종류 변경 "
    Private Sub cb전표종류_ValueChanged(sender As Object, e As System.EventArgs) Handles cb전표종류.ValueChanged

        Try
            If m_bDoEvents = False Then Exit Sub

            Dim str전표종류명 As String = cb전표종류.Text
            Dim str전표종류 As String = CStr(cb전표종류.Value)

            ' The new type is written to both m_전표 and m_str전표종류 before 전표종류별_환경설정 re-applies the
            ' type-specific settings.
            m_전표.전표종류 = str전표종류
            m_전표.전표종류명 = str전표종류명
            m_str전표종류 = str전표종류

            Call 전표종류별_환경설정()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

    Private Sub chk분류명_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk분류명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        ' Column 1 holds the category name. Column 3 holds the model, 7 the unit and 2 the maker.
        Call setVisibleColumn(1, Me.chk분류명.Checked)
    End Sub

    Private Sub chk모델명_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk모델명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setVisibleColumn(3, Me.chk모델명.Checked)

    End Sub

    Private Sub chk단위_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk단위.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setVisibleColumn(7, Me.chk단위.Checked)

    End Sub

    Private Sub chk제조사_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk제조사.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setVisibleColumn(2, Me.chk제조사.Checked)

    End Sub

End Class
