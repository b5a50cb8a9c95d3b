' Holds the saving and amount-calculation logic of the tax invoice form. The four item rows on
' screen are read into m_cls세금계산서, and supply amounts, tax and totals are recomputed and written
' back as formatted text. On save, the invoice header and its rows are written to the issue ledger
' in one database transaction. process금액재계산 works forward from quantity and unit price,
' process단가재계산 works backward from a typed total into row 1, and process합계금액계산 only re-adds
' amounts already shown. The methods share m_cls세금계산서 and the m_bDoEvents flag, which they clear
' while running so that handlers that check it, such as the save and close buttons, do nothing
' meanwhile.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class TaxInvoiceForm2

    Inherits System.Windows.Forms.Form
    '-----------------------------------------------------------------------------------
    '계산서 발행대장에 이력을 기록한다.
    '-----------------------------------------------------------------------------------
    Private Sub process계산서발행대장기록()

        ' bRet carries the outcome of the last write and bStartTrans whether a transaction is
        ' open; together they decide whether the code below commits or rolls back.
        Dim bRet As Boolean = False
        Dim bStartTrans As Boolean = False

        Dim sDate As String
        Dim sMonth As String
        Dim sDay As String

        ' Both records start empty and are filled field by field; the header is written first, and
        ' its 등록일자 and 등록번호 are then copied onto each item row.
        Dim cls계산서발행대장 As New cls계산서발행대장("")
        Dim cls계산서품목리스트 As New cls계산서품목리스트("")

        Dim i As Integer

        Try

            ' The flag is cleared for the whole save, so the buttons ignore clicks; it is set back
            ' after the Try whether the save succeeded or not, because the Catch does not rethrow.
            m_bDoEvents = False

            With cls계산서발행대장

                .자료종류 = "0"
                .거래일자 = "0001-01-01"
                .전표번호 = 0
                ' 연월일 is read as a six-character yyMMdd string with the century fixed to 20, and
                ' Mid is 1-based, so characters 1-2, 3-4 and 5-6 are year, month and day; a value
                ' CDate cannot parse throws into the Catch before any transaction starts.
                sDate = "20" & Mid(m_cls세금계산서.연월일, 1, 2)
                sMonth = Mid(m_cls세금계산서.연월일, 3, 2)
                sDay = Mid(m_cls세금계산서.연월일, 5, 2)
                .등록일자 = CDate(sDate & "-" & sMonth & "-" & sDay)
                .등록번호 = 0
                .계산서종류 = "5"
                .거래구분 = "2"
                .과세구분 = "T"
                .세금계산서종류 = 1
                .거래처코드 = m_cls세금계산서.거래처코드
                .사업자번호 = m_cls세금계산서.사업자번호
                .사업자구분 = "01"
                .상호 = m_cls세금계산서.상호
                .대표자성명 = m_cls세금계산서.대표자성명
                .사업장주소 = m_cls세금계산서.사업장주소
                .업태 = m_cls세금계산서.업태
                .종목 = m_cls세금계산서.종목
                .합계공급가액 = m_cls세금계산서.합계공급가액
                .합계세액 = m_cls세금계산서.합계세액
                .비고 = m_cls세금계산서.비고
                .메모 = m_cls세금계산서.메모
                .합계금액 = m_cls세금계산서.합계금액
                .현금 = m_cls세금계산서.현금
                .수표 = m_cls세금계산서.수표
                .어음 = m_cls세금계산서.어음
                .외상미수금 = m_cls세금계산서.외상미수금
                .책번호_권 = m_cls세금계산서.책번호_권
                .책번호_호 = m_cls세금계산서.책번호_호
                .일련번호 = m_cls세금계산서.일련번호
                ' The receipt flag stays 'N' unless b영수 is True.
                .영수여부 = "N" : If m_cls세금계산서.b영수 = True Then .영수여부 = "Y"
                .발행여부 = "Y"
                ' 발행일자 and 등록시간 share this single Now value, so both stamps of one save are
                ' identical.
                .발행일자 = Now
                .발행자 = g_작업환경.작업자아이디
                .재발행여부 = "N"
                .재발행사유 = ""
                .등록시간 = .발행일자
                .등록자 = g_작업환경.작업자아이디
                .폐기여부 = "N"

                '트랜젝션 시작
                DatabaseManager.beginTrans() : bStartTrans = True

                '계산서 발행대장 저장
                bRet = .write레코드(ScreenId, DatabaseManager.cls기록종류.추가)

                ' Item rows are written only if the header write returned True; a False here skips
                ' them and leaves bStartTrans set, so the block after the Try rolls back.
                If bRet = True Then
                    '계산서품목리스트 저장
                    With cls계산서품목리스트
                        .등록일자 = cls계산서발행대장.등록일자
                        .등록번호 = cls계산서발행대장.등록번호

                        ' All four screen rows are written, including rows whose item name is
                        ' blank, and the loop stops at the first write that returns False, so
                        ' later rows are not attempted.
                        For i = 0 To 3

                            ' Each row is written with 품목순서 0 and with the header's registration
                            ' time and user.
                            .품목순서 = 0
                            .월일 = m_cls세금계산서.월일(i)
                            .품목명 = m_cls세금계산서.상품명(i)
                            .규격 = m_cls세금계산서.상품규격(i)
                            .수량 = m_cls세금계산서.수량(i)
                            .단가 = m_cls세금계산서.단가(i)
                            .공급가액 = m_cls세금계산서.공급가액(i)
                            .세액 = m_cls세금계산서.세액(i)
                            .비고 = m_cls세금계산서.상품비고(i)
                            .등록시간 = cls계산서발행대장.등록시간
                            .등록자 = cls계산서발행대장.등록자

                            bRet = .write레코드(ScreenId, DatabaseManager.cls기록종류.추가)

                            If bRet = False Then
                                Exit For
                            End If

                        Next i

                    End With
                    '
                End If

                ' On success the commit happens here and bStartTrans is cleared, so the block
                ' after the Try does nothing for this save.
                If bStartTrans = True And bRet = True Then
                    DatabaseManager.commitTrans() : bStartTrans = False
                End If

            End With

        Catch ex As Exception

            ' An exception rolls back whatever was written so far, and clearing bStartTrans keeps
            ' the block after the Try from touching the transaction again.
            bRet = False
            If bStartTrans = True Then
                DatabaseManager.rollbackTrans()
            End If
            bStartTrans = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        Finally

        End Try

        ' bStartTrans is still True here only when a write returned False without throwing, since
        ' success commits inside the Try and the Catch clears the flag; that case takes the
        ' rollback branch and shows the failure message.
        If bStartTrans = True Then

            If bRet = True Then
                DatabaseManager.commitTrans()
                MsgBox("정상적으로 저장되었습니다.", vbInformation + vbOKOnly)
            Else
                DatabaseManager.rollbackTrans()
                MsgBox("오류로 인하여 저장되지 않았습니다." & vbCrLf & vbCrLf & _
                       "다시 시도해 보시기 바랍니다.", vbCritical + vbOKOnly)
            End If
            bStartTrans = False

        End If

        m_bDoEvents = True

    End Sub
    '합계금액, 공급가액, 세액 등을 재 계산한다.
    Private Sub process합계금액계산()

        ' Re-adds the supply amount and tax already shown in the four rows without recomputing
        ' them from quantity and price; a row counts only when its item name is non-blank, and
        ' each amount box passes through checknull with "D" before CDbl.
        Dim i As Integer
        Dim sNULL As String = ""

        Try

            m_bDoEvents = False

            With m_cls세금계산서
                ' Totals restart from zero so that repeated calls do not accumulate.
                .합계공급가액 = 0 '초기화
                .합계세액 = 0
                .합계금액 = 0
                For i = 0 To 3 '전체 명세란
                    Select Case i
                        Case 0
                            sNULL = Trim(ed품목1.Text)
                            If sNULL <> "" Then
                                .합계공급가액 = .합계공급가액 + CDbl(cls공통.checknull(ed공급가액1.Text, "D"))
                                .합계세액 = .합계세액 + CDbl(cls공통.checknull(ed세액1.Text, "D"))
                            End If
                        Case 1
                            sNULL = Trim(ed품목2.Text)
                            If sNULL <> "" Then
                                .합계공급가액 = .합계공급가액 + CDbl(cls공통.checknull(ed공급가액2.Text, "D"))
                                .합계세액 = .합계세액 + CDbl(cls공통.checknull(ed세액2.Text, "D"))
                            End If
                        Case 2
                            sNULL = Trim(ed품목3.Text)
                            If sNULL <> "" Then
                                .합계공급가액 = .합계공급가액 + CDbl(cls공통.checknull(ed공급가액3.Text, "D"))
                                .합계세액 = .합계세액 + CDbl(cls공통.checknull(ed세액3.Text, "D"))
                            End If
                        Case 3
                            sNULL = Trim(ed품목4.Text)
                            If sNULL <> "" Then
                                .합계공급가액 = .합계공급가액 + CDbl(cls공통.checknull(ed공급가액4.Text, "D"))
                                .합계세액 = .합계세액 + CDbl(cls공통.checknull(ed세액4.Text, "D"))
                            End If
                    End Select
                Next i
                ' Only the grand total is rounded; the supply and tax sums are kept as added.
                .합계금액 = .합계공급가액 + .합계세액
                .합계금액 = cls작업환경.round_internal_계산서(.합계금액) '20110506 : 합계금액 round 적용

                ed공란수.Text = get공란수(.합계공급가액) '20111201 : 공란수 추가
                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)
                ed합계금액.Text = cls작업환경.format_internal_계산서(.합계금액)
                ' In 영수 mode cash absorbs the difference: a total of 33,000 with 10,000 by check
                ' and nothing else gives cash 23,000. In 청구 mode the receivable absorbs it
                ' instead. Here the other payment amounts come from m_cls세금계산서 as they stand, not
                ' from the boxes.
                If rb영수.Checked = True Then '만약 영수이면 현금을 자동계산
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)
                    ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                End If
                If rb청구.Checked = True Then '만약 청구이면 미수금을 자동계산
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)
                    ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                End If

            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "", ex, 0)
        End Try

        m_bDoEvents = True

    End Sub
    '금액들을 재 계산한다.
    '20110923 : 부가세율 적용 및 math.round 로 계산
    Private Sub process금액재계산(Optional ByVal b공급가_재계산 As Boolean = True)

        Dim i As Integer
        Dim sNULL As String = ""
        Dim d부가세율 As Double
        Dim d부가세율_적용 As Double

        ' Rates are stored as percentages, so a stored 10 gives 0.1 for the tax and 1.1 for the
        ' tax-inclusive factor.
        d부가세율 = g_작업환경.d부가세율 / 100                           '저장된 부가세율(0.1)
        d부가세율_적용 = (g_작업환경.d부가세율 + 100) / 100           '저장된 부가세율(1.1)
        If d부가세율_적용 = 0 Then d부가세율_적용 = 1 '부가세율_적용값이 0이면 합계금액->공급가액 계산시 DIVIDE BY ZERO 오류

        Try

            m_bDoEvents = False

            With m_cls세금계산서
                .합계공급가액 = 0 '초기화
                .합계세액 = 0
                .합계금액 = 0
                ' Unlike process합계금액계산, this method re-reads the payment amounts from the boxes
                ' first, so the auto-filled cash or receivable balances against what is currently
                ' typed.
                .현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))
                .외상미수금 = CDbl(cls공통.checknull(ed외상미수금.Text, "D"))
                For i = 0 To 3 '전체 명세란
                    Select Case i
                        Case 0
                            sNULL = Trim(ed품목1.Text)
                            If sNULL <> "" Then '품목이 있을 경우에만 금액 계산
                                ' Quantity and price are always read; the shown supply and tax are
                                ' read back only when b공급가_재계산 is False, so that mode keeps
                                ' hand-edited amounts and just re-adds them.
                                .수량(i) = CDbl(cls공통.checknull(ed수량1.Text, "D"))
                                .단가(i) = CDbl(cls공통.checknull(ed단가1.Text, "D"))
                                If b공급가_재계산 = False Then
                                    .공급가액(i) = CDbl(cls공통.checknull(ed공급가액1.Text, "D"))
                                    .세액(i) = CDbl(cls공통.checknull(ed세액1.Text, "D"))
                                End If
                            End If
                        Case 1
                            sNULL = Trim(ed품목2.Text)
                            ' The total box is editable only while row 2 has no item;
                            ' process단가재계산, which rewrites row 1 alone from a typed total, fits
                            ' that case.
                            ed합계금액.ReadOnly = True
                            If sNULL = "" Then
                                ed합계금액.ReadOnly = False
                            Else
                                .수량(i) = CDbl(cls공통.checknull(ed수량2.Text, "D"))
                                .단가(i) = CDbl(cls공통.checknull(ed단가2.Text, "D"))
                                If b공급가_재계산 = False Then
                                    .공급가액(i) = CDbl(cls공통.checknull(ed공급가액2.Text, "D"))
                                    .세액(i) = CDbl(cls공통.checknull(ed세액2.Text, "D"))
                                End If
                            End If

                        Case 2
                            sNULL = Trim(ed품목3.Text)
                            If sNULL <> "" Then '품목이 있을 경우에만 금액 계산
                                .수량(i) = CDbl(cls공통.checknull(ed수량3.Text, "D"))
                                .단가(i) = CDbl(cls공통.checknull(ed단가3.Text, "D"))
                                If b공급가_재계산 = False Then
                                    .공급가액(i) = CDbl(cls공통.checknull(ed공급가액3.Text, "D"))
                                    .세액(i) = CDbl(cls공통.checknull(ed세액3.Text, "D"))
                                End If
                            End If
                        Case 3
                            sNULL = Trim(ed품목4.Text)
                            If sNULL <> "" Then '품목이 있을 경우에만 금액 계산
                                .수량(i) = CDbl(cls공통.checknull(ed수량4.Text, "D"))
                                .단가(i) = CDbl(cls공통.checknull(ed단가4.Text, "D"))
                                If b공급가_재계산 = False Then
                                    .공급가액(i) = CDbl(cls공통.checknull(ed공급가액4.Text, "D"))
                                    .세액(i) = CDbl(cls공통.checknull(ed세액4.Text, "D"))
                                End If
                            End If
                    End Select
                    ' sNULL still holds this row's trimmed item name from the Select above, so
                    ' blank rows add nothing and their amount boxes are left untouched.
                    If sNULL <> "" Then
                        If b공급가_재계산 = True Then
                            ' With a stored rate of 10, a quantity of 3 at a price of 1,000 gives
                            ' a supply of 3,000 and a tax of 300 before rounding.
                            .공급가액(i) = cls작업환경.round_internal_계산서(.수량(i) * .단가(i))
                            '20120525 : CheckState->Checked
                            If (CLng(.b비과세(i)) And CLng(chk거래품목.Checked)) Then : .세액(i) = 0
                            Else : .세액(i) = cls작업환경.round_internal_계산서(.공급가액(i) * d부가세율) '세액
                            End If
                        End If
                        ' Row amounts are added as they are, and the grand total is rounded once
                        ' after the loop.
                        .합계금액 = .합계금액 + (.공급가액(i) + .세액(i))
                        .합계공급가액 = .합계공급가액 + .공급가액(i)
                        .합계세액 = .합계세액 + .세액(i)
                        Select Case i
                            Case 0
                                ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                                ed세액1.Text = cls작업환경.format_internal_계산서(.세액(i))
                            Case 1
                                ed공급가액2.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                                ed세액2.Text = cls작업환경.format_internal_계산서(.세액(i))
                            Case 2
                                ed공급가액3.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                                ed세액3.Text = cls작업환경.format_internal_계산서(.세액(i))
                            Case 3
                                ed공급가액4.Text = cls작업환경.format_internal_계산서(.공급가액(i))
                                ed세액4.Text = cls작업환경.format_internal_계산서(.세액(i))
                        End Select
                    End If
                Next i
                .합계금액 = cls작업환경.round_internal_계산서(.합계금액) '20110506 : 합계금액 round 적용

                ed공란수.Text = get공란수(.합계공급가액) '20111201 : 공란수 추가
                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)
                ed합계금액.Text = cls작업환경.format_internal_계산서(.합계금액)
                If rb영수.Checked = True Then '만약 영수이면 현금을 자동계산
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)
                    ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                End If
                If rb청구.Checked = True Then '만약 청구이면 미수금을 자동계산
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음) '20101215 : 미수금금액 계산 수정
                    ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)

                End If

            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True

    End Sub
    '단가를 재계산한다.
    Private Sub process단가재계산()

        ' The flag is saved and restored rather than forced to True, so a call made while the flag
        ' is already False leaves it False afterward.
        Dim bDoEventsBak As Boolean = m_bDoEvents

        Try

            m_bDoEvents = False

            With m_cls세금계산서
                ' This works backwards from the typed total using the stored rate. Only row 1 is
                ' rewritten, and the totals are taken from row 1 alone.
                .합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
                .수량(0) = CDbl(cls공통.checknull(ed수량1.Text, "D"))
                ' With a stored rate of 10, a typed total of 11,000 gives a supply of 11,000 / 1.1
                ' = 10,000 and a tax of 1,000, and a quantity of 4 then gives a unit price of
                ' 2,500. Because tax is taken as the remainder, supply plus tax always equals the
                ' typed total. Rounding here uses round_internal rather than the 계산서 variant used
                ' elsewhere.
                .공급가액(0) = cls작업환경.round_internal(.합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
                .세액(0) = .합계금액 - .공급가액(0)
                .단가(0) = cls작업환경.round_internal(.공급가액(0) / .수량(0))
                .합계공급가액 = .공급가액(0)
                .합계세액 = .세액(0)
                ed단가1.Text = cls작업환경.format_internal_계산서(.단가(0))
                ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액(0))
                ed세액1.Text = cls작업환경.format_internal_계산서(.세액(0))
                ed공란수.Text = get공란수(.합계공급가액) '20111201 : 공란수 추가
                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)

                ' Payments are re-read from the boxes before one of them is auto-balanced against
                ' the typed total.
                .현금 = CDbl(cls공통.checknull(ed현금.Text, "D"))
                .수표 = CDbl(cls공통.checknull(ed수표.Text, "D"))
                .어음 = CDbl(cls공통.checknull(ed어음.Text, "D"))
                .외상미수금 = CDbl(cls공통.checknull(ed외상미수금.Text, "D"))

                If rb영수.Checked = True Then '만약 영수이면 현금을 자동계산
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)
                    ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                End If
                If rb청구.Checked = True Then '만약 청구이면 미수금을 자동계산
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)
                    ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                End If
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = bDoEventsBak

    End Sub
    '거래처 선택
    Private Sub process거래처선택()

        Try

            Dim sSearchKey As String
            '
            sSearchKey = Trim(Me.ed상호.Text)
            ' An empty company name stops here with a hint instead of opening the search.
            If sSearchKey = "" Then

                MsgBox("상호를 입력하십시오." & vbCrLf & vbCrLf & _
                       "찾으려는 상호의 일부단어를 입력하고 엔터키를 누르면" & vbCrLf & _
                       "해당 단어가 포함된 모든 거래처가 표시됩니다.", vbInformation + vbOKOnly)

                Exit Sub

            End If
            ' Only the piece that getSplitValue returns for index 0 becomes the search term.
            sSearchKey = cls공통.getSplitValue(sSearchKey, 0)
            ' The search dialog is modal: the caller's screen id and the term go in through its
            ' public fields, and m_bSelected and m_str거래처코드 are read after it closes.
            Dim f5120 As New CustomerSearchForm("")
            f5120.m_strCallerID = cls공통.getScrId(ScreenId)
            f5120.m_str전표종류 = ""
            f5120.m_str거래처명 = sSearchKey
            f5120.ShowDialog()

            If f5120.m_bSelected = True Then
                Dim c거래처마스터 As New cls거래처마스터("")
                c거래처마스터.거래처코드 = f5120.m_str거래처코드
                ' The master row is re-read by code, and the screen fields change only if that
                ' read returns True.
                If c거래처마스터.get레코드() = True Then
                    With Me
                        .ed거래처코드.Text = c거래처마스터.거래처코드
                        .ed사업자번호.Text = c거래처마스터.사업자번호
                        .ed상호.Text = c거래처마스터.상호
                        ' When the master has no 상호 but does have a 거래처명, the name is shown
                        ' instead.
                        If c거래처마스터.상호 = "" And c거래처마스터.거래처명 <> "" Then
                            .ed상호.Text = c거래처마스터.거래처명
                        End If
                        .ed대표자성명.Text = c거래처마스터.대표자명
                        .ed사업장주소.Text = c거래처마스터.사업장주소
                        .ed업태.Text = c거래처마스터.업태
                        .ed종목.Text = c거래처마스터.업종
                        .ed년월일.Focus()
                    End With
                End If
            End If

            ' Dispose is reached only when nothing above threw.
            f5120.Dispose()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    '-----------------------------------------------------------------------------------
    '공통함수들
    '-----------------------------------------------------------------------------------
    Private Sub process닫기()

        ' Only these text boxes' Modified flags are checked, so edits made only to quantities,
        ' prices or payments close without asking.
        If ed합계금액.Modified = True _
        Or ed사업자번호.Modified = True _
        Or ed상호.Modified = True _
        Or ed대표자성명.Modified = True _
        Or ed사업장주소.Modified = True _
        Or ed업태.Modified = True _
        Or ed종목.Modified = True _
        Or ed품목1.Modified = True _
        Or ed품목2.Modified = True _
        Or ed품목3.Modified = True _
        Or ed품목4.Modified = True Then

            ' Any answer other than Yes keeps the form open.
            If MsgBox("변경된 내용이 있습니다." & vbCrLf & vbCrLf & _
                      "종료 하시겠습니까", vbYesNo) <> vbYes Then

                Exit Sub

            End If
        End If

        Me.Close()

    End Sub

    Private Sub frm2107_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag stays False through initMe and is turned on only if initMe left m_b오류발생 False,
        ' so after a failed start the buttons do nothing.
        m_bDoEvents = False
        initMe()
        If m_b오류발생 = False Then m_bDoEvents = True
    End Sub

    Private Sub btn저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장.Click
        ' Clicks are ignored while a process method is running or after a failed start.
        If m_bDoEvents = False Then Exit Sub
        process계산서발행대장기록()
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        If m_bDoEvents = False Then Exit Sub
        process닫기()
    End Sub
#Region " 윈도우 생성자 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드는 InitializeComponent() 호출 뒤에 추가하십시오.
    End Sub

    Public m_strCallerID As String = "" '호출자 프로그램 ID
    Public m_b오류발생 As Boolean = False '오류발생
    ''' <summary>
    ''' New forms default to adding a record.
    ''' </summary>
    Public m_작업종류 As String = DatabaseManager.cls작업종류.추가 '작업종류
    Public m_str문서명 As String = "세금계산서" 'NVL(G_계산서명,'전표')
    ''' <summary>
    ''' The working copy of the invoice that every calculation and the save read and write.
    ''' </summary>
    Public m_cls세금계산서 As New cls세금계산서
    Public m_cls상품마스터 As New cls상품마스터("")
    Public m_old세금계산서 As New cls세금계산서

#End Region

    'Form은 Dispose를 재정의하여 구성요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '20110218 : 창을 강제로 생성( 화면해상도 크기에 따른 크기 변화주지않음 ) & m_bDoAement flag 추가
    Public m_bDoEvents As Boolean = False
    'V 2.8.0::20091005::화면 고정
    Public base_x As Integer = 0
    Public base_y As Integer = 0

    Dim m_bFirstRun As Boolean = True

End Class
