' Records a tax invoice in the issue ledger and, when electronic issuing applies, publishes it to
' the e-bill server and stores the returned status, all inside one database transaction. The
' amount routines recompute row and grand totals from the four item rows on the form, write them
' into m_cls세금계산서 and refresh the edit fields, so the ledger routine saves whatever they last
' produced. Every routine clears m_bDoEvents while it changes fields and sets it again when done.
' The customer picker fills the party fields and contact details that the ledger routine later
' copies.
Imports EB_CONNECTORLib

Partial Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the ledger row, all four item rows and, if sent electronically, the
    ''' server publish and the e-invoice record all succeed. Any failure leaves through Exit Try
    ''' with bTrans still True, so the rollback after End Try undoes every row written.
    ''' </summary>
    Private Function process계산서발행대장기록() As Boolean
        process계산서발행대장기록 = False

        Dim bTrans As Boolean = False

        Dim cls발행대장 As New cls계산서발행대장("")
        Dim cls품목리스트 As New cls계산서품목리스트("")

        Dim sUserId As String
        Dim sPwd As String
        Dim sBizNo As String

        Try
            m_bDoEvents = False


            With cls발행대장
                ' Year 1 is the default Date value, so an unset registration date falls back to
                ' now.
                If m_등록일자.Year = 1 Then
                    m_등록일자 = Date.Now
                End If

                .등록일자 = m_등록일자
                .등록번호 = m_등록번호

                ' An existing record is read only when a registration number is known; number 0
                ' means a new entry.
                If .등록번호 <> 0 Then
                    .read레코드(SCR_ID)
                End If

                .자료종류 = "0"

                If m_cls세금계산서.전표번호 <> 0 Then
                    .자료종류 = "1"
                End If

                If m_cls세금계산서.거래일자 <> "" Then
                    .거래일자 = DateTime.Parse(m_cls세금계산서.거래일자)
                End If

                .전표번호 = m_cls세금계산서.전표번호

                ' The century is taken from the registration date and the rest from 연월일 (yymmdd).
                ' Year 2024 with 연월일 "240315" gives sYY "2024", mm "03" and dd "15", later parsed
                ' as 2024-03-15.
                Dim sYY As String = Mid(Format(.등록일자.Year, "0000"), 1, 2)
                sYY = sYY & Mid(m_cls세금계산서.연월일, 1, 2)
                Dim mm As String = Mid(m_cls세금계산서.연월일, 3, 2)
                Dim dd As String = Mid(m_cls세금계산서.연월일, 5, 2)

                .계산서종류 = "2"
                .거래구분 = "1"  '2014-09-29:거래구분 코드값수정
                .과세구분 = "T"
                .세금계산서종류 = 1
                .거래처코드 = m_cls세금계산서.거래처코드

                .사업자구분 = "01"
                .사업자번호 = m_cls세금계산서.사업자번호
                .상호 = m_cls세금계산서.상호
                .대표자성명 = m_cls세금계산서.대표자성명
                .사업장주소 = m_cls세금계산서.사업장주소
                .업태 = m_cls세금계산서.업태
                .종목 = m_cls세금계산서.종목
                ' Contact fields pass through EStr with a fixed width per field (40, 30, 40, 20,
                ' 11).
                .담당부서명 = DatabaseManager.EStr(m_cls세금계산서.담당부서명, 40)
                .담당자명 = DatabaseManager.EStr(m_cls세금계산서.담당자명, 30)
                .담당자이메일 = DatabaseManager.EStr(m_cls세금계산서.담당자이메일, 40)
                .담당자전화번호 = DatabaseManager.EStr(m_cls세금계산서.담당자전화번호, 20)
                ' Hyphens are stripped on m_cls세금계산서 itself, so the cleaned number stays in the
                ' invoice object as well as the ledger. "010-1234-5678" becomes 11 characters,
                ' which matches the width used next.
                m_cls세금계산서.담당자SMS = m_cls세금계산서.담당자SMS.Replace("-", "")
                .담당자SMS = DatabaseManager.EStr(m_cls세금계산서.담당자SMS, 11)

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

                ' A new issue sets receipt, registration and disposal fields. A reissue keeps
                ' those from the record read above and sets only the reissue flag and reason. Any
                ' other value sets neither group.
                Select Case m_발행종류
                    Case "신"
                        .영수여부 = "N"
                        If m_cls세금계산서.b영수 Then
                            .영수여부 = "Y"
                        End If

                        ' Save-only marks the row as not issued and, through the checks below,
                        ' skips both the publish code and the server send.
                        If chk저장만.Checked Then   '2014-02-23
                            .발행여부 = "N"
                        Else
                            .발행여부 = "Y"
                        End If

                        .발행일자 = Date.Now
                        .발행자 = g_작업환경.작업자아이디

                        .재발행여부 = "N"
                        .재발행사유 = ""

                        .등록시간 = .발행일자
                        .등록자 = g_작업환경.작업자아이디

                        .폐기여부 = "N"

                    Case "재"
                        If chk저장만.Checked Then   '2014-02-23
                            .발행여부 = "N"
                        Else
                            .발행여부 = "Y"
                        End If

                        .발행일자 = Date.Now
                        .발행자 = g_작업환경.작업자아이디

                        .재발행여부 = "Y"
                        .재발행사유 = m_cls세금계산서.재발행사유
                End Select

                ' The transaction starts before the delete so that a later failure restores the
                ' deleted rows too.
                DatabaseManager.beginTrans()
                bTrans = True

                ' Ledger rows already logged for the same voucher are removed first, so
                ' re-recording a voucher replaces its earlier rows instead of adding another set.
                If .전표번호 <> 0 Then   '같은 전표번호 전표로그삭제
                    .delete레코드BY전표번호(.거래일자, .전표번호)
                End If

                ' The row is rebuilt under the date derived from 연월일 with number 0 and written as
                ' an add, not as an update of the record read earlier.
                .등록일자 = DateTime.Parse(sYY & "-" & mm & "-" & dd)
                .등록번호 = 0

                sBizNo = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S")
                sBizNo = sBizNo.Replace("-", "")

                sUserId = g_작업환경.트러스빌_UserID
                sPwd = g_작업환경.트러스빌_UserPassword

                ' This test must match the one before the server send, so a publish code exists
                ' whenever a send is attempted. The code joins a fixed prefix, the hyphen-free
                ' company business number, the user id, the date string and 일련번호.
                If Not chk저장만.Checked _
                    AndAlso (g_작업환경.세금계산서_bEB사용여부 _
                    And Not chk종이세금계산서.Checked) Then

                    .발행코드_PubCode = "KF02" & sBizNo & sUserId & cls공통.getStrDate2(.등록일자, False) & .일련번호
                End If

                '계산서발행대장 추가
                process계산서발행대장기록 = .write레코드(SCR_ID, DatabaseManager.cls기록종류.추가)
                If Not process계산서발행대장기록 Then
                    Exit Try
                End If

            End With


            ' Item rows take their date and number from the ledger object after its write, so they
            ' link to whatever key that write left there.
            With cls품목리스트
                .등록일자 = cls발행대장.등록일자
                .등록번호 = cls발행대장.등록번호

                Dim i As Integer

                ' All four slots are written, whatever they contain, each as an add under the same
                ' ledger key.
                For i = 0 To 3
                    .품목순서 = 0
                    .월일 = m_cls세금계산서.월일(i)
                    .품목명 = m_cls세금계산서.상품명(i)
                    .규격 = m_cls세금계산서.상품규격(i)
                    .수량 = m_cls세금계산서.수량(i)
                    .단가 = m_cls세금계산서.단가(i)
                    .공급가액 = m_cls세금계산서.공급가액(i)
                    .세액 = m_cls세금계산서.세액(i)
                    .비고 = m_cls세금계산서.상품비고(i)

                    .등록시간 = cls발행대장.등록시간
                    .등록자 = cls발행대장.등록자

                    '계산서 품목리스트 추가
                    process계산서발행대장기록 = .write레코드(SCR_ID, DatabaseManager.cls기록종류.추가)
                    If Not process계산서발행대장기록 Then
                        Exit Try
                    End If
                Next
            End With

            ' Same condition as the publish-code test above. And and AndAlso give the same result
            ' here because every operand is a plain Boolean.
            If Not chk저장만.Checked _
            And g_작업환경.세금계산서_bEB사용여부 _
            And Not chk종이세금계산서.Checked Then

                '트러스빌 서버로 전송

                process계산서발행대장기록 = False

                Dim nErr As Integer = 0
                Dim sErr As String = ""

                Dim lLogin As Integer = 1 '대행사 로그인
                Dim lVendor As Integer = 1 '대행사

                _ebConnector.EBSetServer(g_작업환경.트러스빌_서버IP, g_작업환경.트러스빌_서버_전송_PORT)

                '트러스빌 서버에 로그인
                _ebConnector.V3EBInit(sUserId, sPwd, lLogin, lVendor, nErr, sErr)
                ' The server reports success as 1. Any other value ends the routine before
                ' anything is sent.
                If nErr <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: " &
                           "오류코드=" & nErr &
                           ", 오류메시지=" & sErr, MsgBoxStyle.Critical)

                    Exit Try
                End If

                'xml 생성
                Dim sXml As String = get세금계산서발행XML(cls발행대장, cls품목리스트, sUserId, sPwd, sBizNo)

                'eBill send to Truetrust
                Dim sRuleId As String = "PUB_NI_V3"

                ' The XML is built from the ledger and item objects just written, so it carries
                ' the publish code assigned above.
                _ebConnector.PubEbill(sXml, sRuleId, nErr, sErr)  'pub_ni.txt 참조
                If nErr <> 1 Then
                    MsgBox("계산서 발행 실패: " &
                           "오류코드=" & nErr &
                           ", 오류메시지=" & sErr, MsgBoxStyle.Critical)

                    Exit Try
                End If

                ' The e-invoice record is saved only after the server accepted the bill. If it
                ' fails, process계산서처리 runs with "TRANS_PC" and everything rolls back.
                process계산서발행대장기록 = cls발행대장.write전자세금계산서(SCR_ID, DatabaseManager.cls기록종류.추가)
                If Not process계산서발행대장기록 Then
                    ' Called before leaving so the published bill is handled even though the local
                    ' rows will be rolled back.
                    process계산서처리(cls발행대장, "TRANS_PC")
                    Exit Try
                End If

                '계산서 상태 갱신
                lLogin = 0 '일반 사용자

                '트러스빌 서버에 로그인
                _ebConnector.V3EBInit(sUserId, sPwd, lLogin, lVendor, nErr, sErr)
                ' From here on failures only show a message. The function has already returned
                ' True, so the transaction still commits without the status data.
                If nErr <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: " &
                           "오류코드=" & nErr &
                           ", 오류메시지=" & sErr, MsgBoxStyle.Critical)
                End If

                '계산서 상태 조회
                Dim lDocSpec As Integer = 0 'DocSpec
                ' The status query finds the bill by the same publish code sent above.
                sRuleId = "SER_S"

                sXml = ""
                sXml = sXml & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbCrLf

                sXml = sXml & "<ebconnector_rule>" & vbCrLf
                sXml = sXml & vbTab & "<info userid =""" & sUserId & """/>" & vbCrLf

                sXml = sXml & vbTab & "<condition>" & vbCrLf
                sXml = sXml & vbTab & vbTab & "<pubcode docspec =""02"">" & vbCrLf
                sXml = sXml & vbTab & vbTab & vbTab & "<data>" & cls발행대장.발행코드_PubCode & "</data>"
                sXml = sXml & vbTab & vbTab & "</pubcode>" & vbCrLf
                sXml = sXml & "  </condition>" & vbCrLf

                sXml = sXml & "</ebconnector_rule>" & vbCrLf

                ' The query runs only if the second login succeeded, because nErr still holds the
                ' login result here.
                If nErr = 1 Then
                    _ebConnector.GetEbillStatus(sXml, sRuleId, lDocSpec, nErr, sErr)
                    If nErr <> 1 Then
                        MsgBox("계산서 상태 값 조회 실패: " &
                               "오류코드=" & nErr &
                               ", 오류메시지=" & sErr, MsgBoxStyle.Critical)

                    End If
                End If

                '데이터 read
                Dim sStatus As String = ""

                Dim s전자계산서번호 As String = ""
                Dim s발행업체사업자등록번호 As String = ""
                Dim s발행업체상호 As String = ""
                Dim s공급받는자사업자등록번호 As String = ""
                Dim s공급받는자상호 As String = ""
                Dim s승인번호 As String = ""
                Dim s전송일시 As String = ""

                ' The reply is parsed only when the query itself succeeded. The approval number
                ' and party details are then written to the database and copied onto the ledger
                ' object.
                If nErr = 1 Then
                    If cls발행대장.xml_getEbillStatus(sErr,
                                         sStatus,
                                         s전자계산서번호,
                                         s공급받는자상호,
                                         s전송일시,
                                         s발행업체사업자등록번호,
                                         s발행업체상호,
                                         s공급받는자사업자등록번호,
                                         s승인번호) Then
                        cls발행대장.update국세청승인번호(SCR_ID,
                                                   s승인번호,
                                                   s발행업체사업자등록번호,
                                                   s발행업체상호,
                                                   s공급받는자사업자등록번호)
                        cls발행대장.국세청승인번호_NTS_ISSUEID = s승인번호

                        cls발행대장.update상태수신Hist(SCR_ID,
                                               s발행업체사업자등록번호,
                                               s발행업체상호,
                                               s공급받는자사업자등록번호,
                                               s승인번호)
                    End If
                End If
                ' Runs after the status steps whether or not they succeeded.
                _ebConnector.EBMemFree(sErr)
            End If '저장만

            ' Reached only when no Exit Try fired. Clearing bTrans afterward keeps the rollback
            ' below from running on a committed transaction.
            If bTrans Then
                DatabaseManager.commitTrans()
            End If
            bTrans = False

        Catch ee As Exception
            ' On an exception the flag is restored, the work rolled back, and the error rethrown
            ' with the full text of the original exception in its message.
            m_bDoEvents = True

            process계산서발행대장기록 = False

            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Throw New Exception(ee.ToString)
        End Try

        If bTrans Then
            DatabaseManager.rollbackTrans()
        End If
        bTrans = False

        m_bDoEvents = True
    End Function

    ''' <summary>
    ''' Sums supply and tax as typed in the four rows whose item name is not blank, then settles the
    ''' payment remainder. Unlike the recalculation routine, it does not reread cash, check, note or
    ''' credit from the form.
    ''' </summary>
    Private Sub process합계금액계산()
        Try
            m_bDoEvents = False

            With m_cls세금계산서
                .합계공급가액 = 0
                .합계세액 = 0
                .합계금액 = 0

                Dim sValue As String = ""
                Dim i As Integer

                For i = 0 To 3
                    Select Case i
                        Case 0
                            sValue = Trim(ed품목1.Text)
                            If sValue <> "" Then
                                .합계공급가액 = .합계공급가액 + CType(cls공통.checknull(ed공급가액1.Text, "D"), Double)
                                .합계세액 = .합계세액 + CType(cls공통.checknull(ed세액1.Text, "D"), Double)
                            End If
                        Case 1
                            sValue = Trim(ed품목2.Text)
                            If sValue <> "" Then
                                .합계공급가액 = .합계공급가액 + CType(cls공통.checknull(ed공급가액2.Text, "D"), Double)
                                .합계세액 = .합계세액 + CType(cls공통.checknull(ed세액2.Text, "D"), Double)
                            End If
                        Case 2
                            sValue = Trim(ed품목3.Text)
                            If sValue <> "" Then
                                .합계공급가액 = .합계공급가액 + CType(cls공통.checknull(ed공급가액3.Text, "D"), Double)
                                .합계세액 = .합계세액 + CType(cls공통.checknull(ed세액3.Text, "D"), Double)
                            End If
                        Case 3
                            sValue = Trim(ed품목4.Text)
                            If sValue <> "" Then
                                .합계공급가액 = .합계공급가액 + CType(cls공통.checknull(ed공급가액4.Text, "D"), Double)
                                .합계세액 = .합계세액 + CType(cls공통.checknull(ed세액4.Text, "D"), Double)
                            End If
                    End Select
                Next

                ' The grand total is rounded once after summing, not per row.
                .합계금액 = .합계공급가액 + .합계세액
                .합계금액 = cls작업환경.round_internal_계산서(.합계금액)

                ed공란수.Text = get공란수(.합계공급가액)
                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)
                ed합계금액.Text = cls작업환경.format_internal_계산서(.합계금액)
                ' In receipt mode cash absorbs the remainder. Total 110,000 with check 10,000 and
                ' no note or credit gives cash 100,000. In billing mode credit absorbs it in the
                ' same way.
                If rb영수.Checked Then
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)

                    ' When payment details are hidden the field is blanked, but the computed
                    ' amount stays in the object and is saved with the invoice.
                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                    Else
                        ed현금.Text = ""
                    End If
                End If

                If rb청구.Checked Then
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)

                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                    Else
                        ed외상미수금.Text = ""
                    End If
                End If

            End With
        Catch ee As Exception
            disErrMsg(SCR_ID, "", ee, 0)
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' When b공급가_재계산 is True, supply and tax for each filled row are derived from quantity and
    ''' price. When it is False, the supply and tax typed into the form are kept and only summed.
    ''' Rows with a blank item name are skipped, and their stored values are neither cleared nor
    ''' added.
    ''' </summary>
    Private Sub process금액재계산(Optional b공급가_재계산 As Boolean = True)
        Dim dRate As Double = g_작업환경.d부가세율 / 100
        ' Gross factor, for example 1.1 at a 10 percent rate. It is 0 only at a rate of -100, and
        ' the guard keeps the factor usable then.
        Dim dTemp As Double = (g_작업환경.d부가세율 + 100) / 100
        If dTemp = 0 Then
            dTemp = 1
        End If

        Dim sValue As String = ""
        Dim i As Integer

        Dim dcal세액 As Double

        Try
            m_bDoEvents = False

            With m_cls세금계산서
                .합계공급가액 = 0
                .합계세액 = 0
                .합계금액 = 0
                ' Payment amounts are reread from the form so the remainder below is taken against
                ' the current entries.
                .현금 = cls공통.checknull(ed현금.Text, "D")
                .수표 = cls공통.checknull(ed수표.Text, "D")
                .어음 = cls공통.checknull(ed어음.Text, "D")
                .외상미수금 = cls공통.checknull(ed외상미수금.Text, "D")

                For i = 0 To 3
                    Select Case i
                        Case 0
                            sValue = Trim(ed품목1.Text)
                            If sValue <> "" Then
                                .수량(i) = cls공통.checknull(ed수량1.Text, "D")
                                .단가(i) = cls공통.checknull(ed단가1.Text, "D")
                                If Not b공급가_재계산 Then
                                    .공급가액(i) = cls공통.checknull(ed공급가액1.Text, "D")
                                    .세액(i) = cls공통.checknull(ed세액1.Text, "D")
                                End If
                            End If
                        Case 1
                            sValue = Trim(ed품목2.Text)
                            ' The grand-total field is editable only when row 2 is blank, because
                            ' the back-calculation from a typed total fills row 1 alone.
                            ed합계금액.ReadOnly = True
                            If sValue = "" Then
                                ed합계금액.ReadOnly = False
                            Else
                                .수량(i) = cls공통.checknull(ed수량2.Text, "D")
                                .단가(i) = cls공통.checknull(ed단가2.Text, "D")
                                If Not b공급가_재계산 Then
                                    .공급가액(i) = cls공통.checknull(ed공급가액2.Text, "D")
                                    .세액(i) = cls공통.checknull(ed세액2.Text, "D")
                                End If
                            End If
                        Case 2
                            sValue = Trim(ed품목3.Text)
                            If sValue <> "" Then
                                .수량(i) = cls공통.checknull(ed수량3.Text, "D")
                                .단가(i) = cls공통.checknull(ed단가3.Text, "D")
                                If Not b공급가_재계산 Then
                                    .공급가액(i) = cls공통.checknull(ed공급가액3.Text, "D")
                                    .세액(i) = cls공통.checknull(ed세액3.Text, "D")
                                End If
                            End If
                        Case 3
                            sValue = Trim(ed품목4.Text)
                            If sValue <> "" Then
                                .수량(i) = cls공통.checknull(ed수량4.Text, "D")
                                .단가(i) = cls공통.checknull(ed단가4.Text, "D")
                                If Not b공급가_재계산 Then
                                    .공급가액(i) = cls공통.checknull(ed공급가액4.Text, "D")
                                    .세액(i) = cls공통.checknull(ed세액4.Text, "D")
                                End If
                            End If
                    End Select

                    If sValue <> "" Then
                        If b공급가_재계산 Then
                            .공급가액(i) = cls작업환경.round_internal_계산서(.수량(i) * .단가(i))

                            dcal세액 = 0
                            ' Tax-exempt rows get zero tax only while the item checkbox is on.
                            If .b비과세(i) And chk거래품목.Checked Then
                                .세액(i) = 0
                            Else
                                ' Tax is gross minus supply, with the gross rounded or truncated
                                ' as chosen. If the helpers work to whole units, supply 9,999 at
                                ' factor 1.1 gives a gross of 10,998.9, so tax is 1,000 when
                                ' rounded and 999 when truncated.
                                If chk금액반올림.Checked Then
                                    dcal세액 = cls작업환경.round_internal_계산서(.공급가액(i) * dTemp)
                                Else
                                    dcal세액 = cls작업환경.trunc_internal_계산서(.공급가액(i) * dTemp)
                                End If

                                .세액(i) = dcal세액 - .공급가액(i)
                            End If
                        End If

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
                Next

                ' Only the grand total is rounded again here. Supply and tax totals are plain sums
                ' of row values that were already rounded.
                .합계금액 = cls작업환경.round_internal_계산서(.합계금액)

                ed공란수.Text = get공란수(.합계공급가액)

                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)
                ed합계금액.Text = cls작업환경.format_internal_계산서(.합계금액)
                If rb영수.Checked Then
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)

                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                    Else
                        ed현금.Text = ""
                    End If
                End If

                If rb청구.Checked Then
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)

                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                    Else
                        ed외상미수금.Text = ""
                    End If
                End If
            End With
        Catch ee As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ee, 0)
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Back-calculates row 1 from the gross total at the configured rate. At 10 percent a total of
    ''' 110,000 gives supply 100,000 and tax 10,000, and a quantity of 4 gives a unit price of 25,000.
    ''' </summary>
    Private Sub process단가재계산()
        ' The caller's flag is saved and restored instead of forced to True, so a call from inside
        ' another routine does not re-enable events early.
        Dim bDoEvents As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False

            With m_cls세금계산서
                .합계금액 = cls공통.checknull(ed합계금액.Text, "D")

                .수량(0) = cls공통.checknull(ed수량1.Text, "D")

                ' Supply uses round_internal, not the invoice-specific rounding. Tax is the exact
                ' remainder, so supply plus tax always equals the typed total.
                .공급가액(0) = cls작업환경.round_internal(.합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
                .세액(0) = .합계금액 - .공급가액(0)
                ' A quantity of 0 would make this Double division give infinity or NaN, so the
                ' unit price is left at 0 then.
                If .수량(0) <> 0 Then
                    .단가(0) = cls작업환경.round_internal(.공급가액(0) / .수량(0))
                Else
                    .단가(0) = 0
                End If

                ' Totals come from row 1 alone. Any amounts in rows 2 to 4 are left out, and the
                ' grand-total field is not rewritten because it holds the value just typed.
                .합계공급가액 = .공급가액(0)
                .합계세액 = .세액(0)

                ed단가1.Text = cls작업환경.format_internal_price(.단가(0))
                ed공급가액1.Text = cls작업환경.format_internal_계산서(.공급가액(0))
                ed세액1.Text = cls작업환경.format_internal_계산서(.세액(0))

                ed공란수.Text = get공란수(.합계공급가액)
                ed합계공급가액.Text = cls작업환경.format_internal_계산서(.합계공급가액)
                ed합계세액.Text = cls작업환경.format_internal_계산서(.합계세액)

                ' Payment fields are reread before the remainder is recomputed, exactly as in the
                ' full recalculation.
                .현금 = cls공통.checknull(ed현금.Text, "D")
                .수표 = cls공통.checknull(ed수표.Text, "D")
                .어음 = cls공통.checknull(ed어음.Text, "D")
                .외상미수금 = cls공통.checknull(ed외상미수금.Text, "D")
                If rb영수.Checked Then
                    .현금 = .합계금액 - (.외상미수금 + .수표 + .어음)

                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed현금.Text = cls작업환경.format_internal_계산서(.현금)
                    Else
                        ed현금.Text = ""
                    End If
                End If

                If rb청구.Checked Then
                    .외상미수금 = .합계금액 - (.현금 + .수표 + .어음)

                    If g_작업환경.세금계산서_결제내역_표시여부 Then
                        ed외상미수금.Text = cls작업환경.format_internal_계산서(.외상미수금)
                    Else
                        ed외상미수금.Text = ""
                    End If
                End If
            End With

        Catch ee As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ee, 0)
        End Try
        m_bDoEvents = bDoEvents
    End Sub

    ''' <summary>
    ''' Searches customers by the typed trade name, then fills the party fields and contact details
    ''' from the chosen customer master record.
    ''' </summary>
    Private Sub process거래처선택()
        Try
            Dim sValue As String = Trim(ed상호.Text)

            ' An empty name stops the search, and the message explains that part of a name is
            ' enough.
            If sValue = "" Then
                MsgBox(("상호를 입력하십시오." & vbCrLf & vbCrLf &
                   "찾으려는 상호의 일부단어를 입력하고 엔터키를 누르면" & vbCrLf &
                   "해당 단어가 포함된 모든 거래처가 표시됩니다."),
                   MsgBoxStyle.Information)
                Exit Try
            End If


            ' Only the first part returned by getSplitValue is used as the search term.
            sValue = cls공통.getSplitValue(sValue, 0)


            '거래처 선택창 오픈
            Dim dlg As New CustomerSearchForm("")
            With dlg
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_str전표종류 = ""
                .m_str거래처명 = sValue
                .ShowDialog()

                ' Fields change only when a customer was picked in the dialog and its master
                ' record loads. Otherwise the form is left as it was.
                If .m_bSelected Then
                    Dim cls거래처 As New cls거래처마스터("")
                    cls거래처.거래처코드 = .m_str거래처코드
                    If cls거래처.get레코드() Then

                        With Me
                            .ed거래처코드.Text = cls거래처.거래처코드
                            .ed사업자번호.Text = cls거래처.사업자번호
                            .ed상호.Text = cls거래처.상호
                            ' The customer name is used when the record has no trade name.
                            If cls거래처.상호 = "" And cls거래처.거래처명 <> "" Then
                                .ed상호.Text = cls거래처.거래처명
                            End If
                            .ed대표자성명.Text = cls거래처.대표자명
                            .ed사업장주소.Text = cls거래처.사업장주소
                            .ed업태.Text = cls거래처.업태
                            .ed종목.Text = cls거래처.업종
                        End With

                        ' The department is cleared because the customer master supplies none.
                        m_cls세금계산서.담당부서명 = ""
                        m_cls세금계산서.담당자명 = cls거래처.담당자명
                        m_cls세금계산서.담당자SMS = cls거래처.담당자긴급전화
                        m_cls세금계산서.담당자이메일 = cls거래처.담당자전자우편
                        m_cls세금계산서.담당자전화번호 = cls거래처.전화

                        ' The emergency contact number fills in when the customer has no main
                        ' phone.
                        If m_cls세금계산서.담당자전화번호 = "" Then
                            m_cls세금계산서.담당자전화번호 = cls거래처.담당자긴급전화
                        End If

                        lb담당자.Text = (m_cls세금계산서.담당자명 & "," &
                            m_cls세금계산서.담당자이메일 & "," &
                            m_cls세금계산서.담당자SMS)

                    End If
                End If

                ' The dialog is disposed whether or not a customer was selected.
                .Dispose()
            End With
        Catch ee As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ee, 0)
        End Try
    End Sub
End Class
