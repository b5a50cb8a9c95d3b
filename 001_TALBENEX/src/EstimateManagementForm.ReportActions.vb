' Collects the toolbar and menu actions of the estimate management form: printing a tax invoice
' for the selected sales voucher, a daily close, exporting the voucher list to an Excel file, and
' opening the related ledger, master-data and summary report forms. The tax invoice path runs in a
' fixed order. It reads the active row of spread전표리스트 into the shared m_전표, looks up the customer,
' builds a cls세금계산서 from the voucher and the spread상품리스트 item rows, and shows it modally in
' TaxInvoiceForm. Afterwards it may update the voucher list's print flag. Most other actions
' create a new form, pass it this screen's caller ID and sometimes the current transaction date,
' and show it modelessly. Each action catches its own exceptions and reports them through
' disErrMsg.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinGrid

Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Creates the form. InitializeComponent must run before any toolbar, spread or date control is
    ''' touched by the actions below.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Disposes the designer component container only on an explicit dispose, when disposing is
    ''' True, and then always lets the base form release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Public state that other forms can read or set. m_전표 is overwritten by the invoice and ledger
    ''' actions each time they run, so it only holds the most recently selected voucher.
    ''' </summary>
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Public m_전표 As New cls전표("")
    Public m_분개장 As New cls분개장
    Public m_계정일계 As New cls계정일계("")
    Public m_타사업장 As New cls사업장정보("")
    Public m_검색조건 As New cls전표검색조건
    Public m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Run-state flags; none of the actions in this file read or change them.
    ''' </summary>
    Public m_bDoEvents As Boolean = False
    Public m_bFirstRun As Boolean = True
    Public m_bRunning As Boolean = False

    Public m_이전전표 As New cls전표("")
    Public m_계좌내역 As New cls은행계좌내역("")
    Public m_카드내역 As New cls카드내역("")

    ''' <summary>
    ''' Builds and shows a tax invoice for the active voucher row. It exits quietly when the 계산서
    ''' tool is disabled or the list is empty. It also exits with a message when the voucher is not
    ''' a sales voucher, and silently when the customer record cannot be loaded.
    ''' </summary>
    Private Sub process계산서()
        If Me.ToolbarsManager.Tools("계산서").SharedProps.Enabled = False Then Exit Sub
        If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

        Dim i As Integer, n As Integer, idx As Integer
        Dim j As Integer
        Dim Frm2020 As TaxInvoiceForm
        Dim rowidx As Integer
        Dim strFlag As String
        Dim cls거래처 As cls거래처마스터
        Dim cls계산서 As cls세금계산서


        Try
            idx = spread전표리스트.ActiveSheet.ActiveRowIndex

            ' m_전표 is read from here on, so it must describe row idx after this call; the sales
            ' check, the customer code and every amount below depend on it.
            getValuespread전표리스트(idx)

            If m_전표.전표종류 <> cls전표종류.매출 Then
                MsgBox("매출 자료만 세금계산서를 출력할 수 있습니다." + vbCrLf + "선택한 자료는 매출자료가 아닙니다.", vbOKOnly + vbInformation)
                Exit Sub
            End If

            cls거래처 = New cls거래처마스터("")
            ' The customer master supplies the registration number, trade name, representative,
            ' address and business type printed on the invoice.
            If cls거래처.get레코드(m_전표.거래처코드) = False Then Exit Sub

            cls계산서 = New cls세금계산서
            With cls계산서
                .책번호_권 = 0 : .책번호_호 = 0

                .일련번호 = ""
                .init전표관련()

                '' 범용발행분 주문번호 입력
                .주문번호 = ""

                ' 범용발행분 월일 개별출력
                .거래일자 = m_전표.거래일자.ToShortDateString
                ' Both the current and the previous voucher keys are carried onto the invoice
                ' along with their dates.
                .전표번호 = m_전표.전표번호
                .이전거래일자 = m_전표.이전거래일자.ToShortDateString
                .이전전표번호 = m_전표.이전전표번호

                '' 부가세/공급가액 체크
                .b세액포함 = False
                ' The tax-included flag follows the voucher's VAT amount only: any nonzero VAT
                ' sets it, and zero VAT leaves it False.
                If m_전표.부가세 <> 0 Then
                    .b세액포함 = True
                End If


                Dim sum As Double = 0
                ' dbl부가세율 is the VAT rate as a fraction, and dbl전체부가세율 is one plus that fraction.
                ' For a rate of 10 they are 0.1 and 1.1. The doubled plus sign is only a unary
                ' plus on 100.
                Dim dbl부가세율 As Double = g_작업환경.d부가세율 / 100
                Dim dbl전체부가세율 As Double = (g_작업환경.d부가세율 + +100) / 100

                n = 0
                ' Item rows come from the first sheet of spread상품리스트, with columns 4 description,
                ' 5 spec, 8 quantity, 9 unit price, 10 supply amount and 11 tax.
                rowidx = spread상품리스트.Sheets(0).RowCount

                '' 품목이 4개가 넘으면 세 품목까지 출력하고 나머지는 '외 n개 품목'으로 처리한다.
                For i = 0 To rowidx - 1
                    ' With four or fewer rows, every row is copied into slots 0 to rowidx-1. With
                    ' more than four, the loop leaves after slots 0, 1 and 2 are filled, with i
                    ' equal to 3, and the rest become one summary line.
                    If rowidx > 4 And n >= 3 Then
                        Exit For
                    End If
                    ' Every numeric cell goes through checknull with "D" before CDbl, so empty
                    ' cells are handled the same way for all four amounts.
                    .세액_계산서용(n) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 11), "D"))
                    .적요_계산서용(n) = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    .규격_계산서용(n) = Trim(spread상품리스트.Sheets(0).Cells(i, 5).Text)

                    .수량_계산서용(n) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 8), "D"))
                    .단가_계산서용(n) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 9), "D"))
                    .공급가액_계산서용(n) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 10), "D"))

                    ' When unit prices are entered with VAT included, a taxed line's price is
                    ' divided back to a net price. For example, 11000 at a 10 percent rate becomes
                    ' 11000 / 1.1 = 10000 before round_internal. Lines with zero tax keep their
                    ' entered price.
                    If g_작업환경.b부가세포함단가 And .세액_계산서용(n) <> 0 Then
                        .단가_계산서용(n) = cls작업환경.round_internal(.단가_계산서용(n) / dbl전체부가세율)
                    End If

                    n = n + 1
                Next

                '' 품목이 4개가 넘으면 나머지 품목의 공급가액을 합하여 '외 n개 품목'으로 처리한다.
                If rowidx > 4 Then
                    For j = i To rowidx - 1
                        sum = sum + CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(j, 10), "D"))
                    Next
                    strFlag = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    strFlag = strFlag & " 외 " & (rowidx - i - 1) & "개 품목"

                    .적요_계산서용(i) = strFlag
                    .규격_계산서용(i) = ""
                    .수량_계산서용(i) = 1
                    .단가_계산서용(i) = sum
                    .공급가액_계산서용(i) = sum
                    .세액_계산서용(i) = cls작업환경.round_internal(sum * dbl부가세율)
                End If

                ' The customer fields are copied from the master record loaded above, not from the
                ' voucher row.
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = cls거래처.사업자번호
                .상호 = cls거래처.상호
                .대표자성명 = cls거래처.대표자명
                .사업장주소 = cls거래처.사업장주소
                .업태 = cls거래처.업태
                .종목 = cls거래처.업종

                ' MMDD of the transaction date, four characters.
                .월일(0) = Format(m_전표.거래일자.Month, "00") + _
                            Format(m_전표.거래일자.Day, "00")

                '' 범용발행분 기본 품목명 설정
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                ' The general-issue first line is a single item: the configured default item name,
                ' quantity 1, and the voucher's supply amount and VAT. Its supply amount, 1 times
                ' the unit price, therefore equals the voucher's supply amount.
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세

                .상품비고(0) = ""

                ' Takes characters 3 and 4 of the four-digit year, then two-digit month and day,
                ' giving a six-character YYMMDD string.
                .연월일 = Mid(Format(m_전표.거래일자.Year, "0000"), 3, 2) + _
                          Format(m_전표.거래일자.Month, "00") + _
                          Format(m_전표.거래일자.Day, "00")
                ' Invoice totals come from the voucher header, not from the item lines built
                ' above. The supply amount and VAT are therefore unaffected by the unit-price
                ' conversion and the summary line.
                .합계공급가액 = m_전표.공급가액
                .합계세액 = m_전표.부가세
                .비고 = ""
                .합계금액 = m_전표.합계금액

                .현금 = m_전표.현금금액
                .어음 = m_전표.어음금액
                ' Cheque is always 0 here. Cash, note and credit amounts come from the voucher.
                .수표 = 0
                .외상미수금 = m_전표.외상금액

                ' Exactly one of the two flags ends up True: 청구 when any credit amount is
                ' outstanding, and 영수 when the credit amount is zero.
                .b영수 = False : .b청구 = False
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If

            End With

            Try
                If Not Frm2020 Is Nothing Then Frm2020.Dispose()
            Catch ex As Exception

            End Try


            ' The invoice form is shown modally, so the print-flag update below runs only after
            ' the user closes it. The Finally block disposes the form whether or not an exception
            ' occurs.
            Frm2020 = New TaxInvoiceForm
            Try
            With Frm2020
                .set세금계산서(cls계산서)
                .ShowDialog()

                ' The list's print-flag cell in column 1 is refreshed only when the invoice form
                ' reports no error and get출력여부 returns True. The cell is set to "True" only when
                ' 계산서출력여부 is "Y" in any case, ignoring surrounding spaces; otherwise it is set to
                ' "False".
                If Not .m_b오류발생 Then
                    If m_전표.get출력여부() = True Then
                        With spread전표리스트.ActiveSheet
                            strFlag = "False"
                            If Trim(m_전표.계산서출력여부).ToUpper = "Y" Then
                                strFlag = "True"
                            End If

                            .SetFormula(.ActiveRowIndex, 1, strFlag)
                        End With
                    End If
                End If
            End With
            Finally
                Frm2020.Dispose()
            End Try



        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the shared daily voucher dialog instead of creating a new one. It stops when
    ''' EnsureDialog2310 returns False, shows the dialog if it is hidden, and brings it to the front
    ''' either way.
    ''' </summary>
    Private Sub process전표일보()


        Try
            '전표일보 입력
            If Dialog.EnsureDialog2310() = False Then Exit Sub


            If Dialog.Dialog2310.Visible = False Then
                Dialog.Dialog2310.Show()
            End If

            Dialog.Dialog2310.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try


    End Sub

    ''' <summary>
    ''' Runs the combined daily close for the single day in dt거래일자, passing the same date as start
    ''' and end. The result is kept in b결과 but not acted on here.
    ''' </summary>
    Private Sub process일마감()
        Dim b결과 As Boolean = False

        Try
            ' Exit Try skips the close but still reaches the final cursor reset. The reset runs on
            ' success, failure and a disabled tool alike.
            If Me.ToolbarsManager.Tools("일마감").SharedProps.Enabled = False Then Exit Try

            Me.Cursor = Cursors.WaitCursor

            b결과 = m_계정일계.일마감_종합(ScreenId, dt거래일자.Value, dt거래일자.Value, False, StatusBar)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the voucher list to an .xls file in the output document folder. The feature is refused
    ''' with a message when the license key check fails. The message differs depending on whether no
    ''' key is set or the key is invalid.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim idx As Integer
        Dim strFileName As String

        Try
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    MsgBox("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                           "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.", _
                           vbExclamation + vbOKOnly)
                    Exit Sub
                Else
                    MsgBox("잘못된 인증키입니다." + vbCrLf + _
                           "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.", _
                           vbExclamation + vbOKOnly)
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            ' The file name combines a fixed prefix, the search start and end dates and today's
            ' date in the short date format of the current culture. Running the export twice on
            ' the same day with the same range targets the same name.
            strFileName = cls작업환경.출력문서폴더 + "\1100-견적서리스트_" + _
                        Me.dt시작일자.Value.ToShortDateString + "_" + _
                        Me.dt종료일자.Value.ToShortDateString + "_" + _
                        Date.Now.ToShortDateString + ".xls"


            ' Protection is turned off on every sheet of the list before SaveExcel, and it is not
            ' turned back on afterwards.
            With spread전표리스트
                For idx = 0 To .Sheets.Count - 1
                    .Sheets(idx).Protect = False
                Next
            End With

            ' Only custom column headers are written along with the data.
            spread전표리스트.SaveExcel(strFileName, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the customer ledger for the customer on the active voucher row. Column 9 holds a
    ''' combined value, split so that part 1 is the code and part 0 is the name. Both parts are
    ''' written into the shared m_전표 before being passed on.
    ''' </summary>
    Private Sub process거래처원장()
        Dim strValue As String
        Dim sheet As FarPoint.Win.Spread.SheetView
        Dim Frm As ClientLedgerForm

        Try

            sheet = spread전표리스트.ActiveSheet
            If sheet.RowCount <= 0 Then Exit Sub

            strValue = cls공통.checknull(sheet.Cells(sheet.ActiveRowIndex, 9).Text, "S")
            m_전표.거래처코드 = cls공통.getSplitValue(strValue, 1)
            m_전표.거래처명 = cls공통.getSplitValue(strValue, 0)

            ' The ledger form is shown modelessly with an empty trade-name filter, so this method
            ' returns as soon as it is displayed.
            Frm = New ClientLedgerForm(True)
            With Frm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = ""
                .Show()
            End With


        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)


        End Try

    End Sub

    ''' <summary>
    ''' Opens the cash book dialog with only the caller ID set; no date or voucher context is
    ''' passed.
    ''' </summary>
    Private Sub process현금출납장()
        Dim CashBookForm As DialogForm3010

        Try
            CashBookForm = New DialogForm3010(True)
            With CashBookForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the bank balance form modelessly with only the caller ID.
    ''' </summary>
    Private Sub process은행계좌잔액()
        Dim frm3020 As BankBalanceForm

        Try
            frm3020 = New BankBalanceForm
            With frm3020
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the card balance form modelessly with only the caller ID.
    ''' </summary>
    Private Sub process신용카드잔액()
        Dim frm3030 As CardBalanceForm

        Try
            frm3030 = New CardBalanceForm
            With frm3030
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the journal form and sets m_b초기검색실행 so that it is flagged to run its search when first
    ''' opened.
    ''' </summary>
    Private Sub process분개장()
        Dim Frm3240 As JournalForm

        Try
            Frm3240 = New JournalForm
            With Frm3240
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_b초기검색실행 = True
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' The master-data, stock and balance launchers that follow pass only the caller ID. Each call
    ''' creates a fresh modeless form, so repeated clicks open separate windows.
    ''' </summary>
    Private Sub process품목정보()
        Dim frm6100 As ProductMasterForm

        Try
            frm6100 = New ProductMasterForm
            With frm6100
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    Private Sub process조립품정보()
        Dim frm As AssemblyInfoForm

        Try
            frm = New AssemblyInfoForm
            With frm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    Private Sub process재고장()
        Dim frm4100 As ProductStockLedgerForm

        Try
            '재고장 확인
            frm4100 = New ProductStockLedgerForm
            With frm4100
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the AS stock summary form with only the caller ID.
    ''' </summary>
    Private Sub processAS재고장()
        Dim frm4300 As ProductAsSummaryForm

        Try
            'AS재고장 확인
            frm4300 = New ProductAsSummaryForm
            With frm4300
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    Private Sub process거래처정보()
        Dim Frm5100 As ClientMasterForm

        Try
            Frm5100 = New ClientMasterForm
            With Frm5100
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the receivable balance form with only the caller ID.
    ''' </summary>
    Private Sub process외상잔액()
        Dim frm5300 As BalanceReceivableForm

        Try
            frm5300 = New BalanceReceivableForm
            With frm5300
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the card receipt batch form with only the caller ID.
    ''' </summary>
    Private Sub process카드미수내역()
        Dim frm2030 As CardReceiptBatchForm

        Try

            frm2030 = New CardReceiptBatchForm
            With frm2030
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the settlement report as a daily report. Its base date is the global working date from
    ''' g_작업환경, not the date chosen on this screen.
    ''' </summary>
    Private Sub process일결산보고서()

        Try

            With New SettlementReportForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .SCR_ID = "2510-일결산보고서"
                .m_str작업종류 = "일"
                .m_dt기준일 = g_작업환경.작업일자

                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
    ''' <summary>
    ''' The summary report launchers from here on set both the start and end date to the screen's
    ''' transaction date, so each report opens limited to that single day.
    ''' </summary>
    Private Sub process상품별입출고집계표()
        Dim ProductInOutSummaryForm As DialogForm4200

        Try
            ProductInOutSummaryForm = New DialogForm4200
            With ProductInOutSummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the item-based sales profit summary for the single transaction date.
    ''' </summary>
    Private Sub process상품별매출손익집계표()
        Dim frm4220 As ItemSearchForm

        Try
            frm4220 = New ItemSearchForm
            With frm4220
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    Private Sub process상품별월별집계표()
        Dim ProductMonthlySummaryForm As DialogForm4230

        Try
            ProductMonthlySummaryForm = New DialogForm4230
            With ProductMonthlySummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the customer purchase and sales summary for the single transaction date.
    ''' </summary>
    Private Sub process거래처별매입매출집계표()
        Dim PartnerPurchaseSalesSummaryForm As DialogForm5600

        Try
            PartnerPurchaseSalesSummaryForm = New DialogForm5600
            With PartnerPurchaseSalesSummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the customer sales profit summary for the single transaction date.
    ''' </summary>
    Private Sub process거래처별매출손익집계표()
        Dim Frm5602 As DialogForm5602

        Try
            Frm5602 = New DialogForm5602
            With Frm5602
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' The monthly summaries also receive the single day as both bounds; any wider range must be
    ''' chosen on the opened form.
    ''' </summary>
    Private Sub process거래처별월별집계표()
        Dim PartnerMonthlySummaryForm As DialogForm5640

        Try
            PartnerMonthlySummaryForm = New DialogForm5640
            With PartnerMonthlySummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the customer and product summary for the single transaction date.
    ''' </summary>
    Private Sub process거래처별상품별집계표()
        Dim CustomerProductSummaryForm As DialogForm5700

        Try
            CustomerProductSummaryForm = New DialogForm5700
            With CustomerProductSummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the customer product AS summary for the single transaction date.
    ''' </summary>
    Private Sub process거래처별상품별AS집계표()
        Dim frm5800 As ProductAsSummaryForm2

        Try
            frm5800 = New ProductAsSummaryForm2

            With frm5800
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub


    ''' <summary>
    ''' Opens the customer consignment product summary for the single transaction date.
    ''' </summary>
    Private Sub process거래처별위수탁상품집계표()
        Dim CustomerConsignmentSummaryForm As DialogForm5720

        Try
            CustomerConsignmentSummaryForm = New DialogForm5720
            With CustomerConsignmentSummaryForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the salesperson purchase and sales summary for the single transaction date.
    ''' </summary>
    Private Sub process영업사원별매입매출집계표()
        Dim SalesmanPurchaseSalesForm As DialogForm5620

        Try
            SalesmanPurchaseSalesForm = New DialogForm5620
            With SalesmanPurchaseSalesForm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the salesperson sales profit summary for the single transaction date.
    ''' </summary>
    Private Sub process영업사원별매출손익집계표()
        Dim frm5630 As DialogForm5630

        Try
            frm5630 = New DialogForm5630
            With frm5630
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Closes this form through the normal close sequence, which ends in the Dispose override
    ''' above. Forms opened modelessly from here are not closed by this call.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()


    End Sub

#End Region

End Class
