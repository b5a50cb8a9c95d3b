' Toolbar actions for the voucher list screen: issuing a tax invoice for the selected voucher,
' running the day close, exporting the list to Excel, and opening related ledgers and reports in
' their own windows. To issue an invoice, the active row is loaded into m_전표 and a cls세금계산서 is
' built from the product sheet and the client master record. The issuance ledger is then checked
' for an earlier issue; if one exists and electronic sending is on, the existing document's status
' must be resolved before TaxInvoiceForm is shown modally. Afterwards the row's status cells are
' refreshed. The simpler procedures pass the caller's screen id from cls공통.getScrId to a new form
' and show it non-modally. Each procedure catches exceptions and reports them through disErrMsg.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form


#Region " ======== 단위프로세스 ======== "

    ''' <summary>
    ''' Issues or reissues a tax invoice for the voucher on the active row of spread전표리스트. A
    ''' disabled "계산서" toolbar tool, an empty list, an unsupported voucher type or a failed client
    ''' lookup all end the procedure before any form is opened.
    ''' </summary>
    Private Sub process계산서발행()


        '발행 메뉴 비활성화 == 출력 권한 없음
        If MainToolbarsManager.Tools("계산서").SharedProps.Enabled = False Then
            Exit Sub
        End If

        Dim frm As TaxInvoiceForm
        Dim s발행종류 As String
        ' Starts as a new issue ("신"). It becomes a reissue ("재") only when the issuance ledger
        ' already holds a registration number for this voucher's date and number.
        s발행종류 = "신"

        With spread전표리스트.ActiveSheet
            '거래내역 미선택
            If .RowCount <= 0 Then Exit Sub
        End With

        Try
            Dim idxRow As Integer
            idxRow = spread전표리스트.ActiveSheet.ActiveRowIndex

            ' Fills m_전표 from the selected row. Every later step reads the voucher type, client
            ' code, amounts and dates from m_전표, so this call must come first.
            Call getValuespread전표리스트(idxRow)

            '실전표 데이터를 읽는다.
            Select Case m_전표.전표종류
                ' Sales and AS outgoing vouchers take this empty branch and continue on to invoice
                ' building. Purchases and every other type exit after a message.
                Case cls전표종류.매출, cls전표종류.AS선출고

                Case cls전표종류.매입
                    '세금계산서 발행자 == 공급받는자 ==> 매입처리용 세금계산서 만드는 거
                    MsgBox("매입계산서의 역발행 기능은 아직 지원되지 않습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                Case Else
                    MsgBox("세금계산서를 발행할 수 없는 거래입니다." & vbNewLine & vbNewLine & "확인 후 다시 작업해 주시기 바랍니다.", MsgBoxStyle.Information)
                    Exit Sub
            End Select

            '거래처 자료를 읽는다.
            Dim 거래처 As cls거래처마스터
            거래처 = New cls거래처마스터("")
            ' When the client master record cannot be read, the procedure exits without a message.
            If 거래처.get레코드(m_전표.거래처코드) = False Then
                Exit Sub
            End If

            Dim 세금계산서 As cls세금계산서
            Dim i As Integer, iMax As Integer
            Dim s적요 As String
            Dim d합계공급가액 As Double, d세율 As Double, d배율 As Double

            세금계산서 = New cls세금계산서()
            With 세금계산서
                .책번호_권 = 0
                .책번호_호 = 0
                .일련번호 = ""

                '외환은행 입력 관련 정보를 초기화한다.
                '2011.07.05
                .init전표관련()

                .주문번호 = ""
                .거래일자 = m_전표.거래일자.ToShortDateString()
                .전표번호 = m_전표.전표번호
                .이전거래일자 = m_전표.이전거래일자.ToShortDateString()
                .이전전표번호 = m_전표.이전전표번호

                .b세액포함 = False
                ' The tax-included flag depends only on the voucher's VAT being nonzero, not on
                ' the product lines.
                If Not m_전표.부가세 = 0 Then
                    .b세액포함 = True
                End If

                Dim j As Integer
                Dim idxMax As Integer

                d합계공급가액 = 0
                ' Both factors come from the configured VAT percentage. With a setting of 10, d세율
                ' is 0.1 (VAT on a supply amount) and d배율 is 1.1 (used to strip VAT from a gross
                ' unit price).
                d세율 = g_작업환경.d부가세율 / 100
                d배율 = (g_작업환경.d부가세율 + 100) / 100
                j = 0
                iMax = spread상품리스트.Sheets(0).RowCount

                ' Copies product rows into the invoice line slots. If the sheet has four rows or
                ' fewer, every row is copied. If it has more, the loop stops once j reaches 3,
                ' leaving i at 3, so three rows are copied in full and the remainder are folded
                ' into one summary line.
                For i = 0 To iMax - 1
                    If iMax > 4 And j >= 3 Then

                        Exit For
                    End If

                    .세액_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 11), "D"))
                    .적요_계산서용(j) = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    .규격_계산서용(j) = Trim(spread상품리스트.Sheets(0).Cells(i, 5).Text)
                    .수량_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 8), "D"))
                    .단가_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 9), "D"))
                    .공급가액_계산서용(j) = CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(i, 10), "D"))

                    ' When unit prices are entered VAT-inclusive and the line carries tax, the
                    ' price is divided back to a net price. For example, 11000 with a factor of
                    ' 1.1 becomes round_internal(10000).
                    If g_작업환경.b부가세포함단가 And Not .세액_계산서용(j) = 0 Then
                        .단가_계산서용(j) = cls작업환경.round_internal(.단가_계산서용(j) / d배율)
                    End If

                    j = j + 1
                Next

                ' Builds the summary line in slot i (3) for the rows the loop did not copy. With 6
                ' rows, columns 10 of rows 3, 4 and 5 are summed, the description becomes row 3's
                ' description plus " 외 2개 품목", quantity is 1, and unit price and supply amount are
                ' both the sum. Tax is recomputed as the sum times d세율 rather than taken from the
                ' sheet.
                If iMax > 4 Then
                    For idxMax = i To iMax - 1
                        d합계공급가액 = d합계공급가액 + CDbl(cls공통.checknull(spread상품리스트.Sheets(0).GetValue(idxMax, 10), "D"))
                    Next

                    s적요 = Trim(spread상품리스트.Sheets(0).Cells(i, 4).Text)
                    s적요 = s적요 & " 외 " & CStr(iMax - i - 1) & "개 품목"

                    .적요_계산서용(i) = s적요
                    .규격_계산서용(i) = ""
                    .수량_계산서용(i) = 1
                    .단가_계산서용(i) = d합계공급가액
                    .공급가액_계산서용(i) = d합계공급가액
                    .세액_계산서용(i) = cls작업환경.round_internal(d합계공급가액 * d세율)
                End If
                '거래처
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처.사업자번호
                .상호 = 거래처.상호
                .대표자성명 = 거래처.대표자명
                .사업장주소 = 거래처.사업장주소
                .업태 = 거래처.업태
                .종목 = 거래처.업종
                .담당부서명 = ""
                .담당자명 = 거래처.담당자명
                .담당자이메일 = 거래처.담당자전자우편
                .담당자전화번호 = 거래처.전화
                .담당자SMS = 거래처.담당자긴급전화

                ' An empty contact email or emergency phone falls back to the client's general
                ' email or emergency phone. The contact phone then falls back to the SMS number if
                ' it is still empty.
                If Trim(거래처.담당자전자우편) = "" Then .담당자이메일 = 거래처.전자우편
                If Trim(거래처.담당자긴급전화) = "" Then .담당자SMS = 거래처.긴급전화

                If .담당자전화번호 = "" And Not .담당자SMS = "" Then .담당자전화번호 = .담당자SMS

                '계산서 해당 품목이 없을 경우 아래의 라인은 사용하지 않음
                .월일(0) = Format(m_전표.거래일자.Month, "00") & Format(m_전표.거래일자.Day, "00")
                ' Slot 0 of the regular item arrays holds one line carrying the voucher's whole
                ' supply amount and VAT under the configured default item name. Quantity is 1, so
                ' the supply amount equals the unit price.
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세
                .상품비고(0) = ""

                ' Six characters: the last two digits of the four-digit year, then a two-digit
                ' month and a two-digit day.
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
                ' Exactly one of 청구 and 영수 ends up true: 청구 when any credit amount remains, 영수
                ' when the credit amount is zero.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If
            End With

            Try
                If Not frm Is Nothing Then frm.Dispose()

            Catch ex As Exception
            End Try

            Dim 계산서발행대장 As cls계산서발행대장
            계산서발행대장 = New cls계산서발행대장(ScreenId)
            계산서발행대장.read레코드(ScreenId, m_전표.거래일자, m_전표.전표번호)
            ' A nonzero registration number in the ledger means this voucher was already issued,
            ' so the run switches to reissue mode.
            If 계산서발행대장.등록번호 <> 0 Then s발행종류 = "재"

            '국세청 전송을 사용하도록 설정한 경우 먼저
            '해당 계산서의 전송상태를 확인하여 처리결과를 알려준다.
            If g_작업환경.세금계산서_bEB사용여부 And s발행종류 = "재" Then
                '동일한 전표에 이미 발행된 건이 있으므로
                Dim 계산서 As cls세금계산서원장
                계산서 = New cls세금계산서원장(ScreenId)
                계산서.발행코드_PubCode = 계산서발행대장.발행코드_PubCode
                ' If the existing document's status cannot be read, the reissue stops here.
                If 계산서.read문서상태() = False Then
                    Exit Sub
                End If
                Dim bDo재발행 As Boolean
                bDo재발행 = False

                ' Only status "60" allows a reissue without a prompt. Status "99" leaves bDo재발행
                ' false, so the invoice form opens without cancelling anything. Statuses "65" and
                ' any unlisted code need a Yes answer first. Status "66" always stops, and "50"
                ' stops after optionally sending the cancellation request.
                Select Case 계산서.문서상태_Status
                    Case "60"
                        '정상 재발행 가능
                        bDo재발행 = True

                    Case "99"
                        '발행처리 또는 문서정상처리 상태

                    Case "50"
                        If MsgBox("수신자 승인처리 상태입니다." & vbNewLine & _
                                "계산서를 재발행하려면 먼저 공급자 발행취소 요청해야 합니다." & vbNewLine & vbNewLine & _
                                "공급자 발행취소 요청 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                        ' Sends the cancellation request, re-reads the document status and writes
                        ' the new issuance and document status into columns 2 and 3 of the row.
                        ' The user must run issuance again once the cancellation is settled.
                        Call process계산서처리("TRANS_PCS")

                        '발급상태 및 문서상태를 다시 읽어온다.
                        계산서.read문서상태()
                        '화면에 반영한다. ----------------------------------------
                        With spread전표리스트.ActiveSheet
                            .Cells(idxRow, 2).Text = cls세금계산서원장.get전자문서발급상태명(계산서.전자문서발급상태_PubStatus) & "=" & 계산서.전자문서발급상태_PubStatus
                            .Cells(idxRow, 3).Text = cls세금계산서원장.get전자문서상태명(계산서.문서상태_Status, 계산서.발행구분_PubType) & "=" & 계산서.문서상태_Status
                        End With
                        Exit Sub

                    Case "65"
                        If MsgBox("수신자 발행취소 요청 상태입니다." & vbNewLine & _
                                "계산서를 재발행하려면 먼저 계산서를 발행취소 해야합니다." & vbNewLine & vbNewLine & _
                                "계산서를 발행취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                        bDo재발행 = True

                    Case "66"
                        MsgBox("공급자 발행취소 요청한 상태입니다." & vbNewLine & _
                                "수신자 반송처리 후에 재발행 하시기 바랍니다.", MsgBoxStyle.Information)
                        Exit Sub

                    Case Else
                        If MsgBox(cls세금계산서원장.get전자문서상태명(계산서.문서상태_Status, 계산서.발행구분_PubType) & "(" & 계산서.문서상태_Status & ") 상태입니다." & vbNewLine & _
                                "계산서를 재발행하려면 먼저 계산서를 발행취소 해야합니다." & vbNewLine & vbNewLine & _
                                "계산서를 발행취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                        bDo재발행 = True
                End Select
                ' Cancels the previous document in steps, with rollback. First the issuance status
                ' is set to "D". Then the voucher's printed flag is set to "N", and the old
                ' issuance status is restored if that fails. Then the "TRANS_PC" request is sent,
                ' and both the issuance status and the printed flag are restored if that fails.
                If bDo재발행 = True Then
                    If 계산서.update발급상태("D") = False Then
                        Exit Sub
                    End If
                    If m_전표.update계산서출력여부("N") = False Then
                        계산서.update발급상태(계산서.전자문서발급상태_PubStatus)
                        Exit Sub
                    End If
                    If process계산서처리("TRANS_PC") = False Then
                        '주의: speard에서 오류처리시 값을 확인하지 못함.
                        계산서.update발급상태(계산서.전자문서발급상태_PubStatus)
                        m_전표.update계산서출력여부(m_전표.계산서출력여부)
                        Exit Sub
                    End If

                    계산서발행대장.발행여부 = "N"
                    계산서발행대장.재발행사유 = ""
                    계산서발행대장.재발행여부 = "N"
                    ' Clears the ledger entry's issued and reissue markers before the entry is
                    ' marked discarded.
                    Call 계산서발행대장.update재발행여부(ScreenId)

                    계산서발행대장.폐기여부 = "Y"
                    ' A failed discard only shows a message asking the user to discard by hand.
                    ' The new invoice form still opens.
                    If 계산서발행대장.폐기처리(ScreenId) = False Then
                        MsgBox("세금계산서 발행내역에서 일련번호 [" & 계산서발행대장.일련번호 & "]인 계산서를 폐기하지 못하였습니다." & vbNewLine & _
                                vbNewLine & _
                        "수작업으로 폐기처리 하시기 바랍니다.", MsgBoxStyle.Exclamation)
                    End If
                End If
            End If

            ' For a new issue the ledger object was read but found nothing, so its registration
            ' date and number are its initial values. For a reissue they identify the existing
            ' entry that the form modifies.
            frm = New TaxInvoiceForm()
            With frm
                '발행종류(신, 재)
                .m_발행종류 = s발행종류
                ' A new issue opens the form in add mode; a reissue opens it in modify mode.
                If s발행종류 = "신" Then .m_작업종류 = DatabaseManager.cls작업종류.추가 Else .m_작업종류 = DatabaseManager.cls작업종류.수정
                '등록키(재발행인 경우 > 초기값)
                .m_등록일자 = 계산서발행대장.등록일자
                .m_등록번호 = 계산서발행대장.등록번호
                '계산서 데이터
                .set세금계산서(세금계산서)
                .ShowDialog()
                ' When the invoice form reports an error, the row on screen is left unchanged.
                If .m_b오류발생 = True Then
                    Exit Sub
                End If

                '----------------------------------------------------------------------------
                '계산서출력여부를 확인하여 화면에 반영한다.
                '----------------------------------------------------------------------------
                If m_전표.get출력여부() = True Then
                    With spread전표리스트.ActiveSheet
                        Dim si계산서출력 As String = "False"
                        If Trim(m_전표.계산서출력여부).ToUpper = "Y" Then si계산서출력 = "True"
                        ' Column 1 is updated with SetFormula using the literal "True" or "False",
                        ' based on whether the voucher's invoice-printed flag is "Y" once re-read.
                        .SetFormula(.ActiveRowIndex, 1, si계산서출력)
                    End With

                    '국세청 전송 사용설정인 경우
                    If g_작업환경.세금계산서_bEB사용여부 = True Then

                        '문서발급상태 및 문서상태등 화면 갱신(spread전표리스트)
                        Call 계산서발행대장.read레코드(ScreenId, m_전표.거래일자, m_전표.전표번호)
                        '해당 계산서 문서상태를 확인.
                        Dim 계산서 As cls세금계산서원장
                        계산서 = New cls세금계산서원장(ScreenId)
                        계산서.발행코드_PubCode = 계산서발행대장.발행코드_PubCode
                        계산서.read문서상태()

                        '화면에 반영한다.
                        With spread전표리스트.ActiveSheet
                            .Cells(idxRow, 2).Text = cls세금계산서원장.get전자문서발급상태명(계산서.전자문서발급상태_PubStatus) & "=" & 계산서.전자문서발급상태_PubStatus
                            .Cells(idxRow, 3).Text = cls세금계산서원장.get전자문서상태명(계산서.문서상태_Status, 계산서.발행구분_PubType) & "=" & 계산서.문서상태_Status
                            .Cells(idxRow, 4).Text = cls세금계산서원장.get국세청전송상태명(계산서.전송여부_nts) & "=" & 계산서.전송여부_nts
                            ' Registration key shown as the date string from getStrDate2 followed
                            ' by the number padded to five digits, so registration number 12
                            ' becomes "00012".
                            .Cells(idxRow, 16).Text = cls공통.getStrDate2(계산서발행대장.등록일자, False) & Format(계산서발행대장.등록번호, "00000")
                            .Cells(idxRow, 29).Text = 계산서.발행코드_PubCode
                            .Cells(idxRow, 30).Text = 계산서.국세청승인번호_NTS_ISSUEID
                        End With
                    End If
                End If
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            ' Disposes the dialog on every exit path that passes through the outer Try, including
            ' the early Exit Sub calls inside it.
            If Not frm Is Nothing Then frm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the electronic document issuance list as a separate, non-modal window.
    ''' </summary>
    Private Sub process계산서발행내역()
        Try
            Dim SCR_계산서발행대장 As New ElectronicDocumentForm
            SCR_계산서발행대장.Show()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process전표일보()

        Try
            ' Dialog2310 is one shared instance. EnsureDialog2310 must succeed before it is used,
            ' and the window is shown only when hidden and then brought to the front.
            If Dialog.EnsureDialog2310() = False Then Exit Sub

            If Dialog.Dialog2310.Visible = False Then Dialog.Dialog2310.Show()
            Dialog.Dialog2310.Focus()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process일마감()

        Dim b처리결과 As Boolean
        b처리결과 = False

        Try
            '실행 메뉴 비활성화 == 출력 권한 없음
            If MainToolbarsManager.Tools("일마감").SharedProps.Enabled = False Then
                ' Exit Try rather than Exit Sub, so the cursor reset after the Try block still
                ' runs.
                Exit Try
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Runs the combined day close for the single date in dt거래일자, used as both start and
            ' end, and reports progress on MainStatusBar.
            b처리결과 = m_계정일계.일마감_종합(ScreenId, dt거래일자.Value, dt거래일자.Value, False, MainStatusBar)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub process엑셀파일로저장()
        Dim s파일이름 As String
        Try
            '실행 메뉴 비활성화 == 출력 권한 없음
            If MainToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' Export needs a valid authentication key. An empty key and a key that fails
            ' validation get different messages.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    MsgBox("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & _
                                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("잘못된 인증키입니다." & vbNewLine & _
                                    "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            '파일이름을 생성한다.
            s파일이름 = cls작업환경.출력문서폴더 & "\" & "2102-전표리스트_" & dt시작일자.Value.ToShortDateString _
            & "_" & dt종료일자.Value.ToShortDateString & "_" & DateTime.Now.ToShortDateString _
            & ".xls"
            ' The file goes to the output document folder, named with the start date, end date and
            ' today's date as short date strings. Protection is cleared on every sheet of the list
            ' before SaveExcel writes it with custom column headers only.
            With spread전표리스트
                Dim idx As Integer
                For idx = 0 To .Sheets.Count - 1
                    .Sheets(idx).Protect = False
                Next
            End With

            'Excel파일로 저장한다.
            spread전표리스트.SaveExcel(s파일이름, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' The cursor is reset after the Try block, so it also returns to normal when the export
        ' throws.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process거래처원장()
        Try
            With spread전표리스트.ActiveSheet
                '거래내역 미선택
                If .RowCount <= 0 Then Exit Sub

                Dim s거래처 As String
                ' Column 10 holds the client as a split value: part 1 is the client code and part
                ' 0 is the client name. Both are written into m_전표, so the shared voucher object
                ' now holds this client.
                s거래처 = cls공통.checknull(.Cells(.ActiveRowIndex, 10).Text, "S")

                m_전표.거래처코드 = cls공통.getSplitValue(s거래처, 1)
                m_전표.거래처명 = cls공통.getSplitValue(s거래처, 0)
            End With

            ' The client ledger opens with the code and name from the row and an empty trade name.
            Dim SCR_거래처원장 As New ClientLedgerForm(True)
            With SCR_거래처원장
                .m_strCallerID = cls공통.getScrId(ScreenId)
                '거래처코드, 거래처명, 상호
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = ""
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process현금출납장()
        Try
            ' Opens the cash book with this screen recorded as the caller.
            Dim SCR_현금입출장 As New DialogForm3010(True)
            With SCR_현금입출장
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process은행계좌잔액()
        Try
            ' Opens the daily bank balance screen with this screen recorded as the caller.
            Dim SCR_일일거래잔액표 As New BankBalanceForm()
            With SCR_일일거래잔액표
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process신용카드잔액()
        Try
            ' Opens the card balance screen with this screen recorded as the caller.
            Dim SCR_일일거래잔액표 As New CardBalanceForm()
            With SCR_일일거래잔액표
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process분개장()
        Try

            Dim SCR_분개장 As New JournalForm()
            With SCR_분개장
                .m_strCallerID = cls공통.getScrId(ScreenId)
                ' Asks the journal screen to run its search as soon as it opens.
                .m_b초기검색실행 = True
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process품목정보()

        Try
            ' Opens the product master screen with this screen recorded as the caller.
            Dim SCR_품목정보 As New ProductMasterForm
            With SCR_품목정보
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process조립품정보()

        Try
            ' Opens the assembly information screen with this screen recorded as the caller.
            Dim SCR_조립품정보 As New AssemblyInfoForm
            With SCR_조립품정보
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process재고장()

        Try
            ' Opens the product stock ledger with this screen recorded as the caller.
            Dim SCR_재고수불 As New ProductStockLedgerForm
            With SCR_재고수불
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub processAS재고장()

        Try
            ' Opens the AS product summary screen with this screen recorded as the caller.
            Dim SCR_제품입출일계표 As New ProductAsSummaryForm
            With SCR_제품입출일계표
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process거래처정보()
        Try
            ' Opens the client master screen with this screen recorded as the caller.
            Dim SCR_거래처정보 As New ClientMasterForm
            With SCR_거래처정보
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process외상잔액()
        Try
            ' Opens the receivable balance screen with this screen recorded as the caller.
            Dim SCR_거래처잔액 As New BalanceReceivableForm
            With SCR_거래처잔액
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process카드미수내역()

        Try
            ' Opens the card receipt batch screen with this screen recorded as the caller.
            Dim SCR_매출미수금관리 As New CardReceiptBatchForm
            With SCR_매출미수금관리
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process일결산보고서()
        Try
            Dim SCR_결산서 As New SettlementReportForm
            With SCR_결산서
                .m_strCallerID = cls공통.getScrId(ScreenId)
                ' The settlement report is opened in daily mode ("일"), using the global work date
                ' as its base date rather than the date selected on this screen.
                .SCR_ID = "2510-일결산보고서"
                .m_str작업종류 = "일"
                .m_dt기준일 = g_작업환경.작업일자
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process상품별입출고집계표()

        Try
            Dim SCR_제품별입출고집계표 As New DialogForm4200
            With SCR_제품별입출고집계표
                .m_strCallerID = cls공통.getScrId(ScreenId)
                ' Start and end are both the date in dt거래일자, so the summary covers that one day.
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품별매출손익집계표()

        Try
            Dim SCR_제품별매출손익집계 As New ItemSearchForm
            With SCR_제품별매출손익집계
                .m_strCallerID = cls공통.getScrId(ScreenId)
                ' Uses the same one-day range from dt거래일자 as the in/out summary above.
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
