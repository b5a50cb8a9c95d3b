' Handles the after-sales ledger form's construction, lifecycle events and toolbar actions, which
' print documents, open related ledgers and reports, run the daily close and export the grid.
' Every print or lookup action begins from the active row of spread관리대장: getValuespread관리대장 loads
' that row into m_대장, and the voucher fields chosen from it feed the printing classes. m_bDoEvents
' blocks the search button and toolbar while the form is loading. m_bFirstRun postpones the first
' grid query until the form is first activated. After a print, the printed flag is saved through
' m_대장 and also written back to the active grid row.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates every member object before InitializeComponent runs, so designer-wired events never
    ''' see these fields as Nothing. m_bFirstRun starts True so that the first Activated event runs
    ''' the initial search.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_strCallerID = ""
        m_b오류발생 = False
        m_b인증여부 = False
        ' Column captions for the product list. Positions 4, 5 and 8 to 11 (name, spec, quantity,
        ' unit price, supply amount, tax) are the same column indices that process계산서 reads from
        ' the voucher grids.
        str상품리스트FieldArray = New String() {"ID", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "창고명", "수량", "단가", "공급가", "부가세", "합계금액", "손익금액", "비고", "상품코드", "이전단가", ""}
        m_대장 = New clsAS관리대장(SCR_ID)
        m_계정일계 = New cls계정일계("")
        m_사용권한 = New cls사용권한("")
        m_bDoEvents = False
        m_bFirstRun = True
        m_이전전표 = New cls전표("")
        m_계좌내역 = New cls은행계좌내역("")
        m_카드내역 = New cls카드내역("")

        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes designer components only on an explicit Dispose, not when called from a
        ' finalizer.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Builds a trade statement for the active ledger row and sends it to the given printer. When
    ''' the print works and the voucher reports it as printed, the printed flag is saved and
    ''' mirrored in column 2 of the grid.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)
        Dim i As Integer


        ' A disabled toolbar tool is also honoured here, since the method can be reached without
        ' clicking the tool.
        If Not ToolbarManager.Tools("명세서").SharedProps.Enabled Then Exit Sub
        If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try
            i = spread관리대장.ActiveSheet.ActiveRowIndex
            getValuespread관리대장(i)

            Dim cls_거래처 As New cls거래처마스터("")
            If Not cls_거래처.get레코드(m_대장.거래처코드) Then Exit Sub

            Dim cls_전표 As New cls전표(SCR_ID)
            ' Chooses which voucher to print, in priority order: replacement, then sales, then
            ' return, then pre-shipment. The first nonzero voucher number wins, so a row with both
            ' a replacement and a sales voucher prints the replacement.
            If Not m_대장.교체전표번호 = 0 Then
                m_교체전표.copyTo(cls_전표)
            ElseIf m_대장.매출전표번호 <> 0 Then
                m_매출전표.copyTo(cls_전표)
            ElseIf m_대장.환입전표번호 <> 0 Then
                m_환입전표.copyTo(cls_전표)
            ElseIf m_대장.선출고전표번호 <> 0 Then
                m_선출고전표.copyTo(cls_전표)
            Else
                MsgBox("거래명세서를 출력할 대상 전표가 발행되지 않았습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If


            Dim clsMeshow As New cls거래명세서

            With clsMeshow
                .거래처코드 = m_대장.거래처코드
                .사업자번호 = cls_거래처.사업자번호

                .상호 = Trim(cls_거래처.상호)
                .거래처명 = Trim(m_대장.거래처명)
                ' Trade name and customer name fill in for each other, so that a blank on one side
                ' does not print an empty field.
                If .거래처명 = "" And .상호 <> "" Then
                    .거래처명 = .상호
                End If
                If .상호 = "" And .거래처명 <> "" Then
                    .상호 = .거래처명
                End If

                .대표자 = cls_거래처.대표자명

                .전화 = cls_거래처.전화
                .긴급전화 = cls_거래처.긴급전화
                .담당자명 = cls_거래처.담당자명
                .담당자전화 = cls_거래처.담당자내선번호
                .담당자긴급전화 = cls_거래처.담당자긴급전화
                .영업담당자 = cls_거래처.고객담당자

                .팩스 = cls_거래처.팩스

                .주소 = Trim(cls_거래처.주소)
                If .주소 = "" And Trim(cls_거래처.사업장주소) <> "" Then
                    .주소 = Trim(cls_거래처.사업장주소)
                End If

                ' The freight charge is added to the printed total only when it is nonzero. For
                ' example, a voucher total of 110000 with freight of 5000 prints 115000.
                .합계금액 = cls_전표.합계금액

                .b부가세포함 = False
                If cls_전표.부가세 <> 0 Then .b부가세포함 = True

                .외상금액 = cls_전표.외상금액
                .현금금액 = cls_전표.현금금액
                .은행금액 = cls_전표.은행금액
                .카드금액 = cls_전표.카드금액
                .어음금액 = cls_전표.어음금액
                ' The repair-fee field takes the voucher's card commission amount.
                .수리비 = cls_전표.카드수수료

                .운반비 = cls_전표.운반비
                If Not .운반비 = 0 Then
                    .합계금액 += .운반비
                End If

                ' Net outstanding balance is the receivable (sales debit minus sales credit) less
                ' the payable (purchase credit minus purchase debit). For example, (500 - 200) -
                ' (100 - 40) = 240.
                .외상잔액 = (cls_거래처.외상잔액.외상매출차변 - cls_거래처.외상잔액.외상매출대변) - (cls_거래처.외상잔액.외상매입대변 - cls_거래처.외상잔액.외상매입차변)
                .결제일자 = cls_거래처.여신한도.결제일자
                .약정결제일 = cls_거래처.여신한도.약정결제일
                ' The order number is taken from the last "/"-separated part of the remark. For a
                ' remark "A/B/C", UBound gives 2, the index of "C". With no "/" present, the index
                ' is 0.
                Dim cCheck() As String = m_대장.비고.Split("/"c)

                .주문번호 = getSplitValue(m_대장.비고, "/", UBound(cCheck))

                .거래일자 = cls_전표.거래일자.ToShortDateString
                .전표번호 = CStr(cls_전표.전표번호)
                .전표종류 = cls_전표.전표종류
                .b카드매출 = False
                If cls_전표.카드금액 <> 0 Then .b카드매출 = True
                .카드명 = cls_전표.카드명
                .b계좌입금 = False
                If cls_전표.은행금액 <> 0 Then .b계좌입금 = True
                .은행명 = cls_전표.은행명
                .계좌번호 = cls_전표.계좌번호
                .어음번호 = cls_전표.어음번호
                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2
                .내부전달사항 = cls_전표.내부전달사항

            End With

            Try
                ' Any earlier statement dialog held in dlg2105 is disposed before a new one
                ' replaces it. A failure while disposing is ignored.
                If Not dlg2105 Is Nothing Then dlg2105.Dispose()
            Catch ex As Exception
            End Try
            dlg2105 = New TradeStatementPrintForm
            With dlg2105
                .set프린터명(str프린터명)
                .set거래명세서(clsMeshow)
                .initMe()

                ' The printed flag is saved only when the dialog reported no error and the voucher
                ' says it was printed.
                If .m_b오류발생 = False Then
                    If cls_전표.get출력여부() Then
                        m_대장.거래명세서출력여부 = cls_전표.명세서출력여부
                        m_대장.update거래명세서출력여부(cls_전표.명세서출력여부)

                        With spread관리대장.ActiveSheet
                            Dim 조회여부 As String = "False"
                            If Trim(m_대장.거래명세서출력여부).ToUpper = "Y" Then 조회여부 = "True"
                            ' The flag is written as the text "True" or "False" into column 2 of
                            ' the active row, so the grid matches the saved value without a new
                            ' search.
                            .SetFormula(.ActiveRowIndex, 2, 조회여부)
                        End With
                    End If
                End If

            End With

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a tax invoice from the active row's voucher and that voucher's detail grid, then
    ''' shows it modally. After a successful print, the invoice-printed flag is saved and mirrored
    ''' in grid column 3.
    ''' </summary>
    Private Sub process계산서()
        Dim spread As FarPoint.Win.Spread.FpSpread
        Dim dlg계산서 As TaxInvoiceForm


        If Not ToolbarManager.Tools("계산서").SharedProps.Enabled Then Exit Sub
        If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try
            Dim i As Integer
            Dim row As Integer

            row = spread관리대장.ActiveSheet.ActiveRowIndex
            getValuespread관리대장(row)

            Dim cls_거래처 As New cls거래처마스터("")
            If Not cls_거래처.get레코드(m_대장.거래처코드) Then Exit Sub

            Dim cls_전표 As New cls전표(SCR_ID)
            ' Uses the same voucher priority as the trade statement. It also selects the detail
            ' grid that holds that voucher's lines.
            If Not m_대장.교체전표번호 = 0 Then
                m_교체전표.copyTo(cls_전표)
                spread = Me.spread교체
            ElseIf m_대장.매출전표번호 <> 0 Then
                m_매출전표.copyTo(cls_전표)
                spread = Me.spread매출
            ElseIf m_대장.환입전표번호 <> 0 Then
                m_환입전표.copyTo(cls_전표)
                spread = Me.spread환입
            ElseIf m_대장.선출고전표번호 <> 0 Then
                m_선출고전표.copyTo(cls_전표)
                ' A pre-shipment voucher needs the user's confirmation, because its items are
                ' expected to come back as a return.
                If MsgBox("선출고된 품목은 추후 환입예정인 품목입니다." & vbCrLf & _
                            "또한 세금계산서를 발행하게 되면 환입 시 환입세금계산서를 발행해야 합니다." & vbCrLf & vbCrLf & _
                            "정말로 세금계산서를 발행하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub
                spread = Me.spread선출고
            Else
                MsgBox("세금계산서를 출력할 대상 전표가 발행되지 않았습니다." & vbCrLf & _
                        "출고완료 또는 선출고된 경우 계산서발행이 가능합니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' An invoice with a zero total is refused before any invoice data is built.
            If cls_전표.합계금액 = 0 Then
                MsgBox("합계금액이 0인 경우 세금계산서를 발행할 수 없습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If


            Dim clsCalc As New cls세금계산서
            With clsCalc
                .책번호_권 = 0
                .책번호_호 = 0
                .일련번호 = ""
                .init전표관련()
                .주문번호 = ""
                .거래일자 = cls_전표.거래일자.ToShortDateString
                .전표번호 = cls_전표.전표번호
                .b세액포함 = False
                If cls_전표.부가세 <> 0 Then .b세액포함 = True

                Dim d공급가액_합 As Double = 0

                Dim d부가세율 As Double = g_작업환경.d부가세율 / 100
                ' Divisor used to strip tax from a tax-inclusive unit price. With a rate of 10,
                ' d부가세율 is 0.1 and this is 1.1.
                Dim d부가세포함율 As Double = (g_작업환경.d부가세율 + 100) / 100

                Dim i수량 As Integer = 0

                Dim cnt1 As Integer = spread.ActiveSheet.RowCount

                ' With four or fewer detail rows, every row is copied one to one. With more than
                ' four rows, only rows 0 to 2 are copied, and the loop exits with i = 3 so that
                ' the summary line below starts at row 3.
                For i = 0 To cnt1 - 1

                    If cnt1 > 4 And i수량 >= 3 Then Exit For

                    .세액_계산서용(i수량) = CDbl(checknull(spread.ActiveSheet.GetValue(i, 11), "D"))
                    .적요_계산서용(i수량) = Trim(spread.ActiveSheet.Cells(i, 4).Text)
                    .규격_계산서용(i수량) = Trim(spread.ActiveSheet.Cells(i, 5).Text)
                    .수량_계산서용(i수량) = CDbl(checknull(spread.ActiveSheet.GetValue(i, 8), "D"))
                    .단가_계산서용(i수량) = CDbl(checknull(spread.ActiveSheet.GetValue(i, 9), "D"))
                    .공급가액_계산서용(i수량) = CDbl(checknull(spread.ActiveSheet.GetValue(i, 10), "D"))

                    ' When unit prices include tax and the line carries tax, the price is restated
                    ' without tax. For example, 11000 / 1.1 gives 10000 before rounding.
                    If g_작업환경.b부가세포함단가 And .세액_계산서용(i수량) <> 0 Then
                        .단가_계산서용(i수량) = cls작업환경.round_internal(.단가_계산서용(i수량) / d부가세포함율)
                    End If

                    i수량 += 1

                Next

                ' Folds rows 3 and later into one summary line. For 6 rows, it adds up the supply
                ' amounts of rows 3 to 5, names the line after row 3 with " 외 2개 품목", sets the
                ' quantity to 1 and the price to that sum, and computes tax as sum × rate.
                If cnt1 > 4 Then
                    Dim str적요 As String
                    Dim j As Integer
                    For j = i To cnt1 - 1
                        d공급가액_합 += CDbl(checknull(spread.ActiveSheet.GetValue(j, 10), "D"))
                    Next

                    str적요 = Trim(spread.ActiveSheet.Cells(i, 4).Text)
                    str적요 &= " 외 " & CStr(cnt1 - i - 1) & "개 품목"

                    .적요_계산서용(i) = str적요
                    .규격_계산서용(i) = ""
                    .수량_계산서용(i) = 1
                    .단가_계산서용(i) = d공급가액_합
                    .공급가액_계산서용(i) = d공급가액_합
                    .세액_계산서용(i) = cls작업환경.round_internal(d공급가액_합 * d부가세율)
                End If

                .거래처코드 = cls_전표.거래처코드
                .사업자번호 = cls_거래처.사업자번호

                .상호 = cls_거래처.상호
                .대표자성명 = cls_거래처.대표자명

                .사업장주소 = cls_거래처.사업장주소
                .업태 = cls_거래처.업태
                .종목 = cls_거래처.업종

                ' Slot 0 holds a single summary item: the default item name, the voucher's full
                ' supply amount as the unit price with quantity 1, and the voucher's tax.
                .월일(0) = Format(cls_전표.거래일자.Month, "00") & Format(cls_전표.거래일자.Day, "00")
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                .단가(0) = cls_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = cls_전표.부가세
                .상품비고(0) = ""

                ' A year-month-day string with a two-digit year. Mid takes characters 3 and 4 of
                ' the four-digit year, followed by the two-digit month and day.
                .연월일 = Mid(Format(cls_전표.거래일자.Year, "0000"), 3, 2) & Format(cls_전표.거래일자.Month, "00") & Format(cls_전표.거래일자.Day, "00")
                .합계공급가액 = cls_전표.공급가액
                .합계세액 = cls_전표.부가세
                .비고 = ""

                .합계금액 = cls_전표.합계금액
                .현금 = cls_전표.현금금액
                .어음 = cls_전표.어음금액
                .수표 = 0
                .외상미수금 = cls_전표.외상금액
                .b영수 = False
                .b청구 = False
                ' Exactly one of the billing and receipt flags is set. Any credit amount marks the
                ' invoice as a bill; otherwise it is a receipt.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If

            End With

            Try
                If Not dlg계산서 Is Nothing Then dlg계산서.Dispose()
            Catch ex As Exception
            End Try
            dlg계산서 = New TaxInvoiceForm
            With dlg계산서
                .set세금계산서(clsCalc)

                ' Modal, so the printed-flag check below runs only after the invoice dialog
                ' closes.
                .ShowDialog()

                If .m_b오류발생 = False Then
                    If cls_전표.get출력여부() Then
                        Dim 조회여부 As String
                        m_대장.세금계산서출력여부 = cls_전표.계산서출력여부
                        m_대장.update세금계산서출력여부(cls_전표.계산서출력여부)

                        With spread관리대장.ActiveSheet
                            조회여부 = "False"
                            If Trim(m_대장.세금계산서출력여부).ToUpper = "Y" Then 조회여부 = "True"
                            .SetFormula(.ActiveRowIndex, 3, 조회여부)
                        End With
                    End If
                End If
            End With
            dlg계산서.Dispose()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process전표일보()
        Try
            ' Shows the shared daily voucher report dialog, or brings it to the front if already
            ' open. Nothing happens when EnsureDialog2310 returns False.
            If Not Dialog.EnsureDialog2310() Then Exit Sub

            If Not Dialog.Dialog2310.Visible Then Dialog.Dialog2310.Show()
            Dialog.Dialog2310.Focus()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the combined daily close for the single day in dt접수일자, which is passed as both the
    ''' start and the end date. Progress is reported to MessageStatusBar.
    ''' </summary>
    Private Sub process일마감()
        Dim bSuccess As Boolean = False

        Try
            If Not ToolbarManager.Tools("일마감").SharedProps.Enabled Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

            bSuccess = m_계정일계.일마감_종합(SCR_ID, dt접수일자.Value, dt접수일자.Value, False, MessageStatusBar)
        Catch ex As Exception
            ' The cursor is reset in the Catch before the error message, and again after the Try
            ' block for the normal path.
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            If Not ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub
            '사용자인증
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    MsgBox("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                            "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("잘못된 인증키입니다." & vbCrLf & _
                            "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' The file name is made from the search start date, the search end date and today's
            ' date, inside the output documents folder.
            Dim str대상파일명 As String = cls작업환경.출력문서폴더 & "\" & "2200-AS관리대장_" & sdt시작일자.Value.ToShortDateString & "_" & sdt종료일자.Value.ToShortDateString & "_" & Date.Now.ToShortDateString & ".xls"

            Dim i As Integer

            With spread관리대장

                ' Protection is turned off on every sheet before SaveExcel, and it is not restored
                ' afterwards.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next

            End With

            spread관리대장.SaveExcel(str대상파일명, IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens a customer ledger for the active row. Columns 21 and 22 supply the customer code and
    ''' name, which are copied into m_대장 first so that the ledger form gets them.
    ''' </summary>
    Private Sub process거래처원장()
        Try
            With spread관리대장.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                m_대장.거래처코드 = checknull(.GetValue(.ActiveRowIndex, 21), "S")
                m_대장.거래처명 = checknull(.GetValue(.ActiveRowIndex, 22), "S")

            End With

            Dim dlg거래처원장 As New ClientLedgerForm(True)
            With dlg거래처원장
                .m_strCallerID = getScrId(SCR_ID)
                .m_str거래처코드 = m_대장.거래처코드
                .m_str거래처명 = m_대장.거래처명
                .m_str거래처상호 = ""

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process현금출납장()
        Try
            ' The report and balance forms below are opened modeless and receive this screen's ID
            ' as their caller.
            Dim dlg출납장 As New DialogForm3010(True)
            With dlg출납장
                .m_strCallerID = getScrId(SCR_ID)

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process은행계좌잔액()
        Try
            Dim dlg잔액 As New BankBalanceForm
            With dlg잔액
                .m_strCallerID = getScrId(SCR_ID)

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process신용카드잔액()
        Try
            Dim dlg잔액 As New CardBalanceForm
            With dlg잔액
                .m_strCallerID = getScrId(SCR_ID)

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process분개장()
        Try
            Dim dlg잔액 As New JournalForm
            With dlg잔액
                .m_strCallerID = getScrId(SCR_ID)
                ' Makes the journal form run its search as soon as it opens.
                .m_b초기검색실행 = True

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process일결산보고서()
        Try
            Dim dlg일결산 As New SettlementReportForm
            With dlg일결산
                .m_strCallerID = getScrId(SCR_ID)
                ' Daily settlement mode for the current work date.
                .SCR_ID = "2510-일결산보고서"
                .m_str작업종류 = "일"
                .m_dt기준일 = g_작업환경.작업일자

                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each activation resets the screen-saver start time and updates the task status. Only the
    ''' first activation maximizes the form and runs the initial grid search.
    ''' </summary>
    Private Sub frm2200_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            displayspread관리대장()
        End If
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm2200_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' m_bDoEvents stays False until initForms succeeds, so the button and toolbar handlers
            ' ignore events during setup. If initForms fails or throws, the error flag is set and
            ' the form closes.
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        displayspread관리대장()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        ' Dispatches toolbar keys. "신규" and "AS입고" both start a new AS-receipt voucher. Every
        ' other voucher key adds a voucher of its own type.
        Select Case e.Tool.Key
            Case "신규" : process전표처리(cls전표종류.AS입고, DatabaseManager.cls작업종류.추가)
            Case "입금전표" : process전표처리(cls전표종류.입금, DatabaseManager.cls작업종류.추가)
            Case "출금전표" : process전표처리(cls전표종류.출금, DatabaseManager.cls작업종류.추가)
            Case "매입전표" : process전표처리(cls전표종류.매입, DatabaseManager.cls작업종류.추가)
            Case "매출전표" : process전표처리(cls전표종류.매출, DatabaseManager.cls작업종류.추가)
            Case "대체전표" : process전표처리(cls전표종류.대체, DatabaseManager.cls작업종류.추가)
            Case "AS입고" : process전표처리(cls전표종류.AS입고, DatabaseManager.cls작업종류.추가)
            Case "AS출고" : process전표처리(cls전표종류.AS출고, DatabaseManager.cls작업종류.추가)
            Case "AS교체" : process전표처리(cls전표종류.AS교체, DatabaseManager.cls작업종류.추가)
            Case "AS선출고" : process전표처리(cls전표종류.AS선출고, DatabaseManager.cls작업종류.추가)
            Case "데모입출" : process전표처리(cls전표종류.데모수탁, DatabaseManager.cls작업종류.추가)
            Case "데모출입" : process전표처리(cls전표종류.데모위탁, DatabaseManager.cls작업종류.추가)
            Case "수탁입출" : process전표처리(cls전표종류.판매수탁, DatabaseManager.cls작업종류.추가)
            Case "위탁출입" : process전표처리(cls전표종류.판매위탁, DatabaseManager.cls작업종류.추가)
            Case "재고조정" : process전표처리(cls전표종류.재고조정, DatabaseManager.cls작업종류.추가)
            Case "수정" : process수정()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "수정전자료" : process수정전전표조회()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "접수증" : process접수증()
            Case "명세서" : process명세서(g_작업환경.거래명세서_프린터명)
            Case "계산서" : process계산서()
            Case "일마감" : process일마감()
            Case "닫기" : process닫기()
        End Select
    End Sub

End Class
