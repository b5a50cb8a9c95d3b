' Menu actions for the selected row of the voucher list. They build and show a trade statement,
' compose and issue a tax invoice (cancelling an existing electronic document first when
' reissuing), and open related report, ledger and balance screens. The statement and invoice
' actions first load the active row into m_전표 through getValuespread전표리스트. They then load the
' client master with get레코드 and copy voucher and client fields into a record object that is handed
' to a print dialog. In the invoice flow, rec계산서발행대장 decides between new issue and reissue,
' supplies the PubCode for cancellation, and is re-read after the dialog to refresh the grid's
' status columns. Exceptions go to disErrMsg with SCR_ID.
#Region "Imports"
Option Strict Off
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Imports System

Imports System.Security.Permissions

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl

Imports Microsoft.Win32

Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Imports Interop.EB_CONNECTORLib
#End Region

Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

#Region " 화면 설계 "
#Region "화면-변수"

    'Call Dialog
    '거래번호
#End Region
#Region " 전표 > e거래명세서 출력 "
    '전표 > e거래명세서 출력
    Private Sub process명세서전송()
        '종료 조건 점검-------------------------------------------------------------------------
        If Me.ToolbarsManager.Tools("명세서전송").SharedProps.Enabled = False Then Exit Sub
        ' With no rows there is no voucher to read, so the action stops before touching
        ' ActiveRowIndex.
        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub
        '---------------------------------------------------------------------------------------
        Try
            Dim intActive As Integer = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            ' Fills m_전표 from the active row; every later read of m_전표 in this method depends on
            ' this call.
            getValuespread전표리스트(intActive)

            ' The listed sales, purchase, transfer, consignment and AS kinds share an empty branch
            ' and fall through to continue; any other kind warns and stops.
            Select Case m_전표.전표종류
                Case cls전표종류.매출, _
                        cls전표종류.AS선출고, _
                        cls전표종류.사업장출고, cls전표종류.사업장입고, _
                        cls전표종류.AS출고, cls전표종류.AS교체, _
                        cls전표종류.데모위탁, cls전표종류.판매위탁, _
                        cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.AS입고
                Case Else
                    MsgBox("거래명세서를 전송할 수 없는 전표입니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    Exit Sub
            End Select
            Dim rec거래처 As New cls거래처마스터("")
            ' A client that cannot be loaded ends the action without a message.
            If rec거래처.get레코드(m_전표.거래처코드) = False Then Exit Sub
            ' Loads the current balance figures that the 외상잔액 calculation below reads.
            rec거래처.외상잔액.get현잔액(m_전표.거래처코드)

            Dim rec거래명세서 As New cls거래명세서
            With rec거래명세서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = rec거래처.사업자번호
                .상호 = Trim(rec거래처.상호)
                .거래처명 = Trim(m_전표.거래처명)
                ' A blank client name on the voucher falls back to the master's business name.
                If .거래처명 = "" And .상호 <> "" Then
                    .거래처명 = .상호
                End If
                .대표자 = rec거래처.대표자명
                .전화 = rec거래처.전화
                .긴급전화 = rec거래처.긴급전화
                .담당자명 = rec거래처.담당자명
                .담당자전화 = rec거래처.담당자내선번호
                .담당자긴급전화 = rec거래처.담당자긴급전화
                .영업담당자 = rec거래처.고객담당자
                .팩스 = rec거래처.팩스

                .주소 = Trim(rec거래처.주소)
                ' The main address wins; the business address is used only when the main address
                ' is blank.
                If .주소 = "" And Trim(rec거래처.사업장주소) <> "" Then
                    .주소 = Trim(rec거래처.사업장주소)
                End If
                .합계금액 = m_전표.합계금액
                .b부가세포함 = False
                ' Any nonzero VAT, including a negative one, marks the statement as VAT-inclusive.
                If m_전표.부가세 <> 0 Then .b부가세포함 = True
                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액
                .운반비 = m_전표.운반비
                .수리비 = 0
                ' Only AS출고 vouchers carry a repair charge, taken from the voucher's 카드수수료 field;
                ' every other kind prints zero.
                If m_전표.전표종류 = cls전표종류.AS출고 Then .수리비 = m_전표.카드수수료
                ' Freight is added to the printed total only, e.g. 합계 100,000 plus 운반비 5,000
                ' prints 105,000; m_전표 itself is not changed.
                If .운반비 <> 0 Then
                    .합계금액 = .합계금액 + .운반비
                End If

                ' Net outstanding is receivables (debit minus credit) less payables (credit minus
                ' debit), e.g. sales debit 500, credit 200, purchase credit 150, debit 50 gives
                ' 300 - 100 = 200.
                .외상잔액 = rec거래처.외상잔액.외상매출차변 - rec거래처.외상잔액.외상매출대변 - (rec거래처.외상잔액.외상매입대변 - rec거래처.외상잔액.외상매입차변)

                .결제일자 = rec거래처.여신한도.결제일자
                .약정결제일 = rec거래처.여신한도.약정결제일

                Dim values() As String = m_전표.비고.Split("/")
                ' UBound(values) is the index of the last "/" segment of 비고, so the order number
                ' is taken from the final segment, e.g. "memo/A123" splits into two pieces and
                ' index 1 is passed.
                .주문번호 = cls공통.getSplitValue(m_전표.비고, "/", UBound(values))

                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호
                .전표종류 = m_전표.전표종류

                .b카드매출 = False
                If m_전표.카드금액 <> 0 Then .b카드매출 = True
                .카드명 = m_전표.카드명

                .b계좌입금 = False
                If m_전표.은행금액 <> 0 Then .b계좌입금 = True
                .은행명 = m_전표.은행명
                .계좌번호 = m_전표.계좌번호
                .어음번호 = m_전표.어음번호
                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2
                .내부전달사항 = m_전표.내부전달사항
            End With

            Try
                ' A dialog left from an earlier call is disposed, and any error during disposal is
                ' ignored so a new dialog can still be created.
                If Not (Me._statementDialog Is Nothing) Then Me._statementDialog.Dispose()
            Catch ex As Exception
            End Try
            Me._statementDialog = New TradeStatementPrintForm

            With Me._statementDialog
                ' Printer and statement are set before initMe so initialisation works from these
                ' values; the print flag is cleared for each new statement.
                .set프린터명(g_작업환경.거래명세서_프린터명)
                .set거래명세서(rec거래명세서)
                .m_b출력여부 = False
                .initMe()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#Region " 전표 > 계산서발행 "
    '전표 > 계산서
    Private Sub process계산서발행()
        '종료 조건 점검-------------------------------------------------------------------------
        If Me.ToolbarsManager.Tools("계산서").SharedProps.Enabled = False Then Exit Sub
        ' Same guards as the statement action: a disabled menu item or an empty list ends the
        ' action.
        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub
        '---------------------------------------------------------------------------------------
        Try
            Dim intActive As Integer = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            getValuespread전표리스트(intActive)

            '----------------------------------------------------------------------------------
            '1.화면 처리 변수--
            Dim dlg2106 As TALBENEX.TaxInvoiceForm
            ' "신" means first issue; it becomes "재" below when the issue register already holds an
            ' entry for this voucher.
            Dim tag_str신구 As String = "신"
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            '2.출력 정보 설정---

            Select Case m_전표.전표종류
                ' Only sales and AS선출고 vouchers are issued; purchases get a not-supported message
                ' and every other kind is refused.
                Case cls전표종류.매출, _
                        cls전표종류.AS선출고
                Case cls전표종류.매입
                    MsgBox("매입계산서의 역발행 기능은 아직 지원되지 않습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    Exit Sub
                Case Else
                    MsgBox("세금계산서를 발행할 수 없는 거래입니다." + vbNewLine + vbNewLine + "확인 후 다시 작업해 주시기 바랍니다.", MsgBoxStyle.Information)
                    Exit Sub
            End Select

            Dim rec거래처 As New cls거래처마스터("")
            If rec거래처.get레코드(m_전표.거래처코드) = False Then Exit Sub

            Dim rec계산서 As New cls세금계산서

            With rec계산서
                .책번호_권 = 0
                .책번호_호 = 0
                .일련번호 = ""

                .init전표관련()

                .주문번호 = ""
                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호
                .이전거래일자 = m_전표.이전거래일자.ToShortDateString
                .이전전표번호 = m_전표.이전전표번호
                .b세액포함 = False
                If m_전표.부가세 <> 0 Then .b세액포함 = True

                Dim tot_금액 As Double = 0

                ' With a rate of 10, 부가세율 is 0.1 and 부가세포함 is 1.1.
                Dim 부가세율 As Double = g_작업환경.d부가세율 / 100
                Dim 부가세포함 As Double = (g_작업환경.d부가세율 + 100) / 100
                Dim i, j As Integer
                ' Up to four product rows are copied as they are. With more than four, the first
                ' three are copied and the rest are folded into a fourth summary line: for k = 6,
                ' rows 0 to 2 are copied and i stays 3 when the loop exits.
                Dim k As Integer = spread상품리스트.Sheets(0).RowCount
                j = 0
                For i = 0 To k - 1
                    If k > 4 And j >= 3 Then Exit For
                    ' Grid columns used: 11 tax, 4 description, 5 spec, 8 quantity, 9 unit price,
                    ' 10 supply amount; checknull with "D" guards the numeric reads against empty
                    ' cells.
                    .세액_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 11), "D"))
                    .적요_계산서용(j) = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    .규격_계산서용(j) = Trim(spread상품리스트.Sheets(0).Cells(i, 5).Text)
                    .수량_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 8), "D"))
                    .단가_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 9), "D"))
                    .공급가액_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 10), "D"))
                    ' When prices are entered VAT-inclusive and the row is taxed, the unit price
                    ' is reduced to the net price, e.g. 11,000 / 1.1 = 10,000.
                    If g_작업환경.b부가세포함단가 = True And .세액_계산서용(j) <> 0 Then
                        .단가_계산서용(j) = cls작업환경.round_internal(.단가_계산서용(j) / 부가세포함)
                    End If
                    j += 1
                Next
                ' Rows i..k-1 are summed into slot i; for k = 6 and i = 3 the description reads
                ' "<row 3 text> 외 2개 품목", since k - i - 1 = 2.
                If k > 4 Then
                    For n As Integer = i To k - 1
                        tot_금액 += CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(n, 10), "D"))
                    Next
                    Dim str적요 As String = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    str적요 += " 외 " + CStr(k - i - 1) + "개 품목"
                    .적요_계산서용(i) = str적요
                    .규격_계산서용(i) = ""
                    .수량_계산서용(i) = 1
                    .단가_계산서용(i) = tot_금액
                    .공급가액_계산서용(i) = tot_금액
                    ' The summary line's tax is recomputed from the summed supply amount at the
                    ' configured rate, e.g. 30,000 * 0.1 = 3,000, not added up from the row taxes.
                    .세액_계산서용(i) = cls작업환경.round_internal(tot_금액 * 부가세율)
                End If

                .거래처코드 = m_전표.거래처코드
                .사업자번호 = rec거래처.사업자번호
                .상호 = rec거래처.상호
                .대표자성명 = rec거래처.대표자명
                .사업장주소 = rec거래처.사업장주소
                .업태 = rec거래처.업태
                .종목 = rec거래처.업종
                .담당부서명 = ""
                .담당자명 = rec거래처.담당자명
                .담당자이메일 = rec거래처.담당자전자우편
                .담당자전화번호 = rec거래처.전화
                .담당자SMS = rec거래처.담당자긴급전화
                ' Contact fallbacks: a blank contact email uses the company email, a blank contact
                ' SMS uses the emergency number, and a blank phone then takes the SMS number.
                If Trim(rec거래처.담당자전자우편) = "" Then .담당자이메일 = rec거래처.전자우편
                If Trim(rec거래처.담당자긴급전화) = "" Then .담당자SMS = rec거래처.긴급전화
                If .담당자전화번호 = "" And .담당자SMS <> "" Then .담당자전화번호 = .담당자SMS

                ' Month and day as four digits, e.g. March 5 becomes "0305".
                .월일(0) = Format(m_전표.거래일자.Month, "00") + Format(m_전표.거래일자.Day, "00")
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                ' A single summary line holding the voucher's supply amount and VAT under the
                ' configured default item name, separate from the per-row 계산서용 arrays.
                .수량(0) = 1
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세
                .상품비고(0) = ""
                ' Six characters: the last two digits of the four-digit year, then two-digit month
                ' and day.
                .연월일 = Mid(Format(m_전표.거래일자.Year, "0000"), 3, 2) + Format(m_전표.거래일자.Month, "00") + Format(m_전표.거래일자.Day, "00")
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
                ' Exactly one of the two flags ends up true: any nonzero credit amount marks the
                ' invoice as 청구, otherwise it is 영수.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If
            End With
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            '3.신구계산서 판단(발행여부 판단)--
            Try
                If Not (dlg2106 Is Nothing) Then dlg2106.Dispose()
            Catch ex As Exception
            End Try

            Dim rec계산서발행대장 As New cls계산서발행대장(SCR_ID)
            ' The register is looked up by trade date and voucher number; a nonzero 등록번호 means an
            ' invoice was already issued, so this run is a reissue.
            rec계산서발행대장.read레코드(SCR_ID, m_전표.거래일자, m_전표.전표번호)

            If rec계산서발행대장.등록번호 <> 0 Then
                tag_str신구 = "재"
            End If

            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            '4.세금계산서 발행 및 전송(전자계산서의 경우)--
            If g_작업환경.세금계산서_bEB사용여부 = True And tag_str신구 = "재" Then
                Dim rec세금계산서원장 As New cls세금계산서원장(SCR_ID)
                rec세금계산서원장.발행코드_PubCode = rec계산서발행대장.발행코드_PubCode
                ' The document status is read through the register's PubCode; if it cannot be
                ' read, the reissue is abandoned.
                If rec세금계산서원장.read문서상태() = False Then Exit Sub
                Dim is발행취소 As Boolean = False
                ' "60" cancels without asking and "99" continues with no cancellation. "50" and
                ' "65" explain the state and ask for confirmation, "66" refuses, and any other
                ' status asks before cancelling.
                Select Case rec세금계산서원장.문서상태_Status
                    Case "60"
                        is발행취소 = True
                    Case "99"
                    Case "50"
                        If MsgBox("수신자 승인처리 상태입니다." + vbNewLine + _
                                  "계산서를 재발행하려면 먼저 공급자 발행취소 요청해야 합니다." + vbNewLine + vbNewLine + _
                                  "공급자 발행취소 요청 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) <> MsgBoxResult.Yes Then Exit Sub
                        ' For "50", a supplier cancel request is sent with TRANS_PCS and the
                        ' status columns are refreshed, but no invoice is reissued in this run.
                        Me.process계산서처리("TRANS_PCS")
                        rec세금계산서원장.read문서상태()
                        With Me.spread전표리스트.ActiveSheet
                            .Cells(intActive, 2).Text = cls세금계산서원장.get전자문서발급상태명(rec세금계산서원장.전자문서발급상태_PubStatus) + "=" + rec세금계산서원장.전자문서발급상태_PubStatus
                            .Cells(intActive, 3).Text = cls세금계산서원장.get전자문서상태명(rec세금계산서원장.문서상태_Status, rec세금계산서원장.발행구분_PubType) + "=" + rec세금계산서원장.문서상태_Status
                        End With
                        Exit Sub
                    Case "65"
                        If MsgBox("수신자 발행취소 요청 상태입니다." + vbNewLine + _
                                  "계산서를 재발행하려면 먼저 계산서를 발행취소 해야합니다." + vbNewLine + vbNewLine + _
                                  "계산서를 발행취소 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) <> MsgBoxResult.Yes Then Exit Sub
                        is발행취소 = True
                    Case "66"
                        MsgBox("공급자 발행취소 요청한 상태입니다." + vbNewLine + "수신자 반송처리 후에 재발행 하시기 바랍니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        Exit Sub
                    Case Else
                        If MsgBox(cls세금계산서원장.get전자문서상태명(rec세금계산서원장.문서상태_Status, rec세금계산서원장.발행구분_PubType) + "(" + rec세금계산서원장.문서상태_Status + ") 상태입니다." + vbNewLine + _
                                  "계산서를 재발행하려면 먼저 계산서를 발행취소 해야합니다." + vbNewLine + vbNewLine + _
                                  "계산서를 발행취소 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) <> MsgBoxResult.Yes Then Exit Sub
                        is발행취소 = True
                End Select
                If is발행취소 = True Then
                    ' Cancellation steps undo earlier ones on failure. The ledger status goes to
                    ' "D" first. If the voucher's print flag cannot be cleared, the ledger status
                    ' is written back. If TRANS_PC fails, both the ledger status and the voucher
                    ' flag are written back.
                    If rec세금계산서원장.update발급상태("D") = False Then Exit Sub
                    If m_전표.update계산서출력여부("N") = False Then
                        rec세금계산서원장.update발급상태(rec세금계산서원장.전자문서발급상태_PubStatus)
                        Exit Sub
                    End If
                    If process계산서처리("TRANS_PC") = False Then
                        rec세금계산서원장.update발급상태(rec세금계산서원장.전자문서발급상태_PubStatus)
                        m_전표.update계산서출력여부(m_전표.계산서출력여부)
                        Exit Sub
                    End If
                    ' After a successful cancellation the register entry is marked not issued and
                    ' not reissued, then discarded; if discarding fails the user is told to do it
                    ' by hand and issuing still goes on.
                    rec계산서발행대장.발행여부 = "N"
                    rec계산서발행대장.재발행사유 = ""
                    rec계산서발행대장.재발행여부 = "N"
                    rec계산서발행대장.update재발행여부(SCR_ID)
                    rec계산서발행대장.폐기여부 = "Y"
                    If rec계산서발행대장.폐기처리(SCR_ID) = False Then
                        MsgBox("세금계산서 발행내역에서 일련번호 [" + rec계산서발행대장.일련번호 + "]인 계산서를 폐기하지 못하였습니다." + vbNewLine + vbNewLine + "수작업으로 폐기처리 하시기 바랍니다.", MsgBoxStyle.Exclamation)
                    End If
                End If
            End If
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            '5.상품 출력---
            dlg2106 = New TALBENEX.TaxInvoiceForm
            With dlg2106
                ' "신" opens the invoice dialog in add mode; "재" opens it in modify mode on the
                ' existing register date and number.
                .m_발행종류 = tag_str신구
                If tag_str신구 = "신" Then
                    .m_작업종류 = DatabaseManager.cls작업종류.추가
                Else
                    .m_작업종류 = DatabaseManager.cls작업종류.수정
                End If
                .m_등록일자 = rec계산서발행대장.등록일자
                .m_등록번호 = rec계산서발행대장.등록번호
                .set세금계산서(rec계산서)
                ' Modal, so the grid refresh below runs only after the dialog closes.
                .ShowDialog()

                ' A dialog error, or a false get출력여부, skips the grid refresh and jumps to
                ' disposal.
                If .m_b오류발생 = True Then GoTo L거래처마스터출력
                If m_전표.get출력여부() = False Then GoTo L거래처마스터출력

                Dim sheet2100 As FarPoint.Win.Spread.SheetView = Me.spread전표리스트.ActiveSheet
                Dim str계산서출력여부 As String = "False"
                If Trim(m_전표.계산서출력여부).ToUpper = "Y" Then str계산서출력여부 = "True"
                ' Column 1 receives the literal "True" or "False" as a formula, depending on
                ' whether 계산서출력여부 is "Y".
                sheet2100.SetFormula(sheet2100.ActiveRowIndex, 1, str계산서출력여부)
                sheet2100 = Nothing

                If Not (g_작업환경.세금계산서_bEB사용여부 = True) Then
                    GoTo L거래처마스터출력
                End If
                ' Re-read after the dialog so the grid shows the register entry and document
                ' status as they stand now.
                rec계산서발행대장.read레코드(SCR_ID, m_전표.거래일자, m_전표.전표번호)
                Dim rec세금계산서원장 As New cls세금계산서원장(SCR_ID)
                rec세금계산서원장.발행코드_PubCode = rec계산서발행대장.발행코드_PubCode
                rec세금계산서원장.read문서상태()
                With Me.spread전표리스트.ActiveSheet
                    .Cells(intActive, 2).Text = cls세금계산서원장.get전자문서발급상태명(rec세금계산서원장.전자문서발급상태_PubStatus) + "=" + rec세금계산서원장.전자문서발급상태_PubStatus
                    .Cells(intActive, 3).Text = cls세금계산서원장.get전자문서상태명(rec세금계산서원장.문서상태_Status, rec세금계산서원장.발행구분_PubType) + "=" + rec세금계산서원장.문서상태_Status
                    .Cells(intActive, 4).Text = cls세금계산서원장.get국세청전송상태명(rec세금계산서원장.전송여부_nts) + "=" + rec세금계산서원장.전송여부_nts
                    ' Column 16 joins the register date string with the number padded to five
                    ' digits, e.g. 42 becomes "00042".
                    .Cells(intActive, 16).Text = cls공통.getStrDate2(rec계산서발행대장.등록일자, False) + Format(rec계산서발행대장.등록번호, "00000")
                    .Cells(intActive, 29).Text = rec세금계산서원장.발행코드_PubCode
                    .Cells(intActive, 30).Text = rec세금계산서원장.국세청승인번호_NTS_ISSUEID
                End With
            End With
            '----------------------------------------------------------------------------------
L거래처마스터출력:
            ' Reached both by GoTo and by normal flow, so the dialog is disposed on every path
            ' that created it.
            If Not (dlg2106 Is Nothing) Then dlg2106.Dispose()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region
#Region " 전표 > e세금계산서 발행내역 "
    '전표 > e세금계산서 발행내역
    Private Sub process계산서발행내역()
        Try
            Dim frm As New TALBENEX.ElectronicDocumentForm
            ' Opened modeless; this method does not wait for it.
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#Region " 전표 > 전표일보 "
    '전표 > 전표일보
    Private Sub process전표일보()
        Try
            ' A false result from EnsureDialog2310 ends the action; otherwise the shared dialog is
            ' shown if hidden and brought to front, so repeated calls reuse one window.
            If Dialog.EnsureDialog2310() = False Then Exit Sub
            If Dialog.Dialog2310.Visible = False Then Dialog.Dialog2310.Show()
            Dialog.Dialog2310.Focus()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#Region " 전표 > 일 마감 "
    '전표 > 일 마감 
    Private Sub process일마감()
        Dim flagOK As Boolean = False
        Try
            ' Exit Try jumps past the handler to the cursor reset below.
            If Me.ToolbarsManager.Tools("일마감").SharedProps.Enabled = False Then Exit Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The selected trade date is passed as both start and end, so a single day is closed,
            ' with progress reported on the status bar.
            flagOK = Me.m_계정일계.일마감_종합(SCR_ID, Me.dt거래일자.Value, Me.dt거래일자.Value, False, Me.StatusBarMain)
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after both success and failure, so the cursor always returns to default.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
#Region " 전표 > 엑셀로저장 "
    '전표현황 엑셀파일 로 저장
    Private Sub process엑셀파일로저장()
        Try
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
            ' Export requires a valid authorisation key; an empty key and a wrong key get
            ' different messages.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    MsgBox("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbNewLine + "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("잘못된 인증키입니다." + vbNewLine + "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The file name combines the period start, the period end and today's short date under
            ' the output folder.
            Dim cpath As String = g_작업환경.출력문서폴더 + _
                          "\2100-전표리스트_" + Me.dt시작일자.Value.ToShortDateString + "_" + Me.dt종료일자.Value.ToShortDateString + "_" + System.DateTime.Now.ToShortDateString + ".xls"

            With Me.spread전표리스트
                ' Every sheet is unprotected before SaveExcel, and nothing turns protection back
                ' on afterward.
                For n As Integer = 0 To .Sheets.Count - 1
                    .Sheets(n).Protect = False
                Next
            End With
            ' Only custom column headers are written with the data.
            Me.spread전표리스트.SaveExcel(cpath, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
#Region " 전표 > 거래처원장 "
    Private Sub process거래처원장()
        Try
            With Me.spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                ' Column 10 holds the client name and code in one value; piece 1 is read as the
                ' code and piece 0 as the name, overwriting only these two fields of m_전표.
                Dim str거래처코드 As String = cls공통.checknull(.Cells(.ActiveRowIndex, 10).Text, "S")
                m_전표.거래처코드 = cls공통.getSplitValue(str거래처코드, 1)
                m_전표.거래처명 = cls공통.getSplitValue(str거래처코드, 0)
            End With

            ' The ledger opens modeless for the selected client; the business name is left blank.
            Dim frm As New TALBENEX.ClientLedgerForm(True)
            With frm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = ""
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#Region " 전표 > 금융정보 조회 "
    '전표 > 현금 출납장
    Private Sub process현금출납장()
        Dim frm As DialogForm3010
        Try
            ' Each financial screen receives the caller's screen id and is opened modeless.
            frm = New TALBENEX.DialogForm3010(True)
            With frm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    '전표 > 계좌별 잔고현황
    Private Sub process은행계좌잔액()
        Dim frm As BankBalanceForm
        Try
            ' Opens the bank account balance screen with the caller's screen id.
            frm = New TALBENEX.BankBalanceForm
            With frm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    '전표 > 신용카드 사용내역
    Private Sub process신용카드잔액()
        Dim frm As CardBalanceForm
        Try
            ' Opens the card usage screen with the caller's screen id.
            frm = New TALBENEX.CardBalanceForm
            With frm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#End Region
End Class
