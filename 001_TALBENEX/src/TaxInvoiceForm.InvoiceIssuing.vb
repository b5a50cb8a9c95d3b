' Issues a tax invoice from this form and talks to the e-bill connector. The issue step first
' checks the serial number. It can print a paper invoice on A4 through pdoc1 and the preview
' dialog. Under the mode flags it then records the issue in the ledger and marks the linked
' voucher as printed. A separate connector routine logs in, runs a command on one publication
' code, logs in again, queries that invoice's status and stores the returned approval number. The
' XML builder reads the same m_cls세금계산서 that getDialogitems fills, plus company and mode settings
' from g_작업환경, and passes text through EscXml.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread

Partial Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------
    ' 세금계산서 발행
    '---------------------------------------------------------
    Private Sub process계산서발행()
        ' DoEvents lets the wait cursor paint before the work below occupies the UI thread; the
        ' cursor is put back at the end, after the Try block.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Dim bOK As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Now
            ' Copies the form's inputs into m_cls세금계산서. Every check below reads that object, and
            ' so does get세금계산서발행XML, so it must be filled first.
            getDialogitems(m_cls세금계산서)

            ' The required length follows the patch flag: 10 digits when 패치_계산서발행대장_일련번호 is on,
            ' otherwise 6. Exit Try skips printing and recording, but the cursor is still
            ' restored.
            If m_cls세금계산서.verify일련번호길이() = False Then
                If g_작업환경.패치_계산서발행대장_일련번호 = True Then
                    MsgBox("입력된 일련번호가 10 자리가 아닙니다. 10 자리로 입력하십시오.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("입력된 일련번호가 6자리가 아닙니다. 6자리로 입력하십시오.", MsgBoxStyle.Exclamation)
                End If
                Exit Try
            End If

            ' 일련번호는 숫자여야 한다
            If m_cls세금계산서.verify일련번호() = False Then
                MsgBox("입력된 일련번호에 숫자가 아닌 문자가 포함되어 있습니다. 숫자만 사용할 수 있습니다.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            ' Printing happens only for a paper invoice that is not save-only. Save-only skips
            ' printing but can still reach the recording step below.
            If chk종이세금계산서.Checked And chk저장만.Checked = False Then
                Dim pdoc As PrintDocument = pdoc1
                pdoc.DocumentName = m_str문서명
                '-------------------------------------------------
                ' A4 용지로 인쇄한다: 21cm x 29.7cm: WIDTH x HEIGHT
                Dim ps As PageSettings = pdoc.DefaultPageSettings
                ps.Landscape = False
                ' PaperSize takes its width and height in hundredths of an inch. Portrait A4 is
                ' set before the printer name is chosen.
                ps.PaperSize() = New PaperSize("A4", A4_WIDTH, A4_HEIGHT)
                ' Setting ps to Nothing only drops this local reference; it does not undo the
                ' assignments above.
                ps = Nothing

                '------------------------------------------------
                ' 프린터 선택
                Dim oPStm As PrinterSettings = pdoc.PrinterSettings
                ' The printer is chosen by the combo box's current text.
                oPStm.PrinterName = cb프린터리스트.Text
                oPStm = Nothing

                ' Without preview the document goes straight to the printer. With preview nothing
                ' is sent here; the dialog shows the same pdoc1, because pdoc was only an alias
                ' for it.
                If chk미리보기.Checked = False Then
                    pdoc.Print()
                End If
                pdoc = Nothing
                If chk미리보기.Checked Then
                    dlgPrintPreview.WindowState = FormWindowState.Maximized
                    dlgPrintPreview.Document = pdoc1
                    dlgPrintPreview.ShowDialog()
                End If
            End If


            ' Recording runs in three cases: connector mode without paper, the save box ticked, or
            ' save-only ticked. Example: paper ticked and both save boxes clear gives False Or
            ' False Or False, so the invoice is only printed and no message appears.
            If (g_작업환경.세금계산서_bEB사용여부 And Not chk종이세금계산서.Checked) Or chk저장여부.Checked Or chk저장만.Checked Then ' 전자 세금계산서가 아닌 경우는 그냥 통과
                '
                '---------------------------------------------
                ' EB에서 오류 없이 처리되었다면, 계산서 인쇄대장에 기록을 한다.
                bOK = Me.process계산서발행대장기록()
                ' The voucher is marked only after the ledger record succeeds. A voucher failure
                ' turns bOK False and leads to the error message below.
                If bOK Then
                    '-->세금계산서 발행 사실을 전표정보에도 기록
                    Dim cls전표 As cls전표 = New cls전표(SCR_ID)
                    With m_cls세금계산서
                        ' A 전표번호 of 0 means no linked voucher, so this step is skipped and bOK
                        ' keeps the ledger result. Date.Parse throws on an unreadable 거래일자, which
                        ' ends in the Catch handler.
                        If .전표번호 <> 0 Then
                            cls전표.거래일자 = Date.Parse(.거래일자)
                            cls전표.전표번호 = .전표번호
                            bOK = cls전표.update계산서출력여부("Y")
                        End If
                    End With
                    cls전표 = Nothing
                    '<-
                End If

                ' On success btn인쇄 is disabled. The message depends on the mode: saved for
                ' save-only, issued electronically for connector mode without paper, otherwise
                ' added to the issue history.
                If bOK Then
                    '-------------------------------------------------
                    ' 계산서 기재사항 등록이 정상적으로 발행된 경우
                    btn인쇄.Enabled = False

                    If chk저장만.Checked Then
                        MsgBox("세금계산서가 저장 되었습니다.", MsgBoxStyle.Information)
                    Else
                        If g_작업환경.세금계산서_bEB사용여부 And Not chk종이세금계산서.Checked Then
                            MsgBox("전자세금계산서가 정상적으로 발행되었습니다.", MsgBoxStyle.Information)
                        Else
                            MsgBox("발행된 세금계산서가 [세금계산서 발행내역]에 추가되었습니다.", MsgBoxStyle.Information)
                        End If
                    End If
                Else
                    ' One message covers both a failed ledger record and a failed voucher update.
                    MsgBox("세금계산서 발행 작업 중 오류가 발생되었습니다.", MsgBoxStyle.Critical)
                End If
            End If


        Catch ex As Exception
            ' Any exception raised in the Try block is reported here, and the cursor reset that
            ' follows still runs.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    '---------------------------------------------------------
    ' EB 로그인 및 소명 처리 프로세스
    '---------------------------------------------------------
    Private Function process계산서처리(ByRef 발행대장 As cls계산서발행대장, _
                                    ByVal str명령 As String) As Boolean
        ' Setting the function-name variable first means the Catch path falls out of the function
        ' returning False.
        process계산서처리 = False

        ' One connector instance serves the first login, the command, the second login and the
        ' status query within this call.
        Dim objEBCon As EB_CONNECTORLib.EB_Connector = New EB_CONNECTORLib.EB_Connector

        Dim p_iMgrMode As Integer
        Dim p_iInitChk As Integer = 0
        Dim p_iSecuChk As Integer
        Dim strMsg As String
        Dim strCmd As String
        Dim strData As String
        Dim strItemID As String = ""

        ' Mode 1 logs in without the login window, as the comment further down notes; the security
        ' check flag is always 1 here.
        p_iMgrMode = 1
        p_iSecuChk = 1

        Dim strID As String
        Dim strPwd As String
        Dim 발행코드 As String
        ' The connector credentials come from the shared work settings, not from the form.
        strID = g_작업환경.트러스빌_UserID
        strPwd = g_작업환경.트러스빌_UserPassword
        발행코드 = ""

        Try
            발행코드 = 발행대장.발행코드_PubCode
            ' An empty publication code stops the routine before any connector call and returns
            ' False.
            If 발행코드 = "" Then
                MsgBox("발행코드가 없으므로 계산서 처리작업을 실행할 수 없습니다.", MsgBoxStyle.Information)
                Return False
            End If

            ' Connector work happens only in connector mode without paper. In every other case the
            ' routine returns True without contacting the server.
            If (g_작업환경.세금계산서_bEB사용여부 And Not chk종이세금계산서.Checked) And 발행코드 <> "" Then
                '
                '---------------------------------------------
                ' EB에서 로그인 및 소명처리
                strCmd = str명령
                'p_iMgrMode = 0 이면, 로그인창을 사용하고
                'p_iMgrMode = 1 이면, 로그인창을 사용하지 않음. Default 1

                p_iMgrMode = 1
                ' The connector reports its result in p_iInitChk, and only 1 counts as success.
                ' strItemID carries the message text on failure and, after the status query, the
                ' reply that gets parsed.
                objEBCon.V3EBInit(strID, strPwd, p_iMgrMode, p_iSecuChk, p_iInitChk, strItemID)
                If p_iInitChk <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & p_iInitChk & ", 오류메시지=" & strItemID, MsgBoxStyle.Exclamation)
                    Return False
                End If

                strData = ""
                ' The request names the publication code and a fixed correction reason. The
                ' caller's str명령 decides what the connector does with it.
                strData = strData & "<?xml version=""1.0"" encoding=""euc-kr""?>"
                strData = strData & "<ebconnector_rule>"
                strData = strData & "	<info userid=""" & strID & """/>"
                strData = strData & "	<trans>"
                strData = strData & "		<data pubcode=""" & 발행코드 & """ reason=""기재사항의 착오.정정""/>"
                strData = strData & "	</trans>"
                strData = strData & "</ebconnector_rule>"

                ' A failed command returns False right away, so no status query or approval-number
                ' update follows.
                objEBCon.ProcessEbill(strData, strCmd, p_iInitChk, strItemID)
                If p_iInitChk <> 1 Then
                    MsgBox("계산서 처리 중 오류가 발생되었습니다." & vbNewLine & _
                            "오류코드=" & p_iInitChk & vbNewLine & _
                            "오류메시지:" & strItemID, MsgBoxStyle.Critical)
                    Return False
                End If

                p_iMgrMode = 0
                p_iMgrMode = 1
                ' A second login runs before the status query. Its failure is only shown, not
                ' returned, but it leaves p_iInitChk not equal to 1, so the query below is
                ' skipped.
                objEBCon.V3EBInit(strID, strPwd, p_iMgrMode, p_iSecuChk, p_iInitChk, strItemID)
                If p_iInitChk <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & p_iInitChk & ", 오류메시지=" & strItemID, MsgBoxStyle.Exclamation)
                End If

                '
                '---------------------------------------------
                ' 트러스빌 상태 정보 수신 Interface
                Dim iStrStart As Integer = 0
                ' - strCmd
                '   전체목록 수신: "Trust"
                '   증분정보 수신: "TRUST"
                '   단건조회 수신: "SER_S"
                strCmd = "SER_S"
                ' - strData (XML)

                strData = ""
                ' The status request asks for the single publication code under docspec 02. It
                ' goes with the SER_S single-item command chosen above.
                strData = strData & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbNewLine
                strData = strData & "<ebconnector_rule>" & vbNewLine
                strData = strData & "	<info userid =""" & strID & """/>" & vbNewLine
                strData = strData & "	<condition>" & vbNewLine
                strData = strData & "		<pubcode docspec =""02"">" & vbNewLine
                strData = strData & "			<data>" & 발행코드 & "</data>" & vbNewLine
                strData = strData & "		</pubcode>" & vbNewLine
                strData = strData & "  </condition>" & vbNewLine
                strData = strData & "</ebconnector_rule>" & vbNewLine

                If p_iInitChk = 1 Then
                    ' The query starts at position 0 and writes its status reply into strItemID
                    ' for the parser below.
                    objEBCon.GetEbillStatus(strData, strCmd, iStrStart, p_iInitChk, strItemID)
                    If p_iInitChk <> 1 Then
                        MsgBox("계산서 상태 수신 실패: 오류코드=" & p_iInitChk & ", 오류메시지=" & strItemID, MsgBoxStyle.Exclamation)
                    End If
                End If

                ' These locals start empty and are filled only by xml_getEbillStatus.
                Dim 수신정보상태 As String = ""
                Dim 수신정보순번 As String = ""
                Dim 수신정보상태변경시간 As String = ""
                Dim 수신정보수행기관 As String = ""
                Dim 수신정보태그구분 As String = ""
                Dim 수신정보비고 As String = ""
                Dim 수신정보국세청승인번호 As String = ""
                Dim 수신정보오류구분 As String = ""

                If p_iInitChk = 1 Then
                    ' A successful parse stores the approval number in the database, copies it
                    ' onto the ledger object and appends a status-history row. If parsing fails,
                    ' nothing is stored.
                    If 발행대장.xml_getEbillStatus(strItemID, 수신정보상태, 수신정보순번, 수신정보상태변경시간, 수신정보수행기관, _
                                        수신정보태그구분, 수신정보비고, 수신정보국세청승인번호, 수신정보오류구분) Then
                        발행대장.update국세청승인번호(SCR_ID, 수신정보국세청승인번호, 수신정보태그구분, 수신정보비고, 수신정보상태변경시간)
                        발행대장.국세청승인번호_NTS_ISSUEID = 수신정보국세청승인번호

                        발행대장.update상태수신Hist(SCR_ID, 수신정보태그구분, 수신정보비고, 수신정보상태변경시간, 수신정보국세청승인번호)
                    End If
                End If

                ' free
                objEBCon.EBMemFree(strItemID)

            End If
            ' True is returned whether or not the status query or the parse succeeded. Only a
            ' missing publication code, a failed first login, a failed command or an exception
            ' give False.
            Return True
        Catch ex As Exception
            ' After the error is shown, the function returns the False set at its start.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    '---------------------------------------------------------
    ' 전자세금계산서 XML Data 작성
    '
    Private Function get세금계산서발행XML(ByRef 발행대장 As cls계산서발행대장, _
                                       ByRef 품목 As cls계산서품목리스트, _
                                       ByVal strID As String, _
                                       ByVal strPwd As String, _
                                       ByVal str사업자번호 As String) As String

        ' Builds the connector envelope and wraps the standard TaxInvoice document inside its data
        ' element. Text values are XML-escaped, and line items come from at most four form
        ' rows.
        Dim doc As String
        ' sdate is built from the century of 등록일자 plus the first two characters of 연월일. Example:
        ' year 2024 and 연월일 "240315" give "20" & "24" = "2024", which later prefixes each line
        ' item's month and day.
        Dim sdate As String

        With 발행대장
            ' 기입일 (년월일)
            sdate = Mid(Format(.등록일자.Year, "0000"), 1, 2)

            sdate = sdate & Mid(m_cls세금계산서.연월일, 1, 2)
            Dim mm, dd As String
            mm = Mid(m_cls세금계산서.연월일, 3, 2)
            dd = Mid(m_cls세금계산서.연월일, 5, 2)
            ' XML Version
            doc = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine
            doc = doc & "<ebconnector_rule>" & vbNewLine
            ' The envelope's info element carries the user id, a fixed system code and the
            ' registration time, formatted by getStrDateTime3.
            doc = doc & "<info userid =""" & strID & """"
            doc = doc & " systemcode=""KF"" date=""" & cls공통.getStrDateTime3(.등록시간, False) & """/>" & vbNewLine
            doc = doc & "<ebill>" & vbNewLine

            ' The data element carries the publication code and SMS number, with the user id as
            ' supplier id. The buyer and agent id attributes stay empty.
            doc = doc & "<data pubcode=""" & .발행코드_PubCode & """"
            doc = doc & " sms=""" & .담당자SMS & """"
            doc = doc & " suppid=""" & strID & """"   ' 사업자등록번호를 사용하는 경우는 뒤에 "-"을 제거한다.
            doc = doc & " dmndid="""" dmndid2=""""" '공급받는자(매출처)의사업자번호, 주민번호, 외국인번호 또는 단체고유번호	건당 1건 필수기재
            doc = doc & " trustid="""">" & vbNewLine  ' 대행사업자등록번호 TRUSTID, 수입매입세금계산서 발행시 필수기재



        End With

        '
        '==============================================================================
        ' XML DATA 생성부분 : 부가세 과세 및 영세율 공급가액
        '==============================================================================
        Dim strTaxInvoiceDocument As String = ""
        Dim strTaxInvoiceTradeSettlement As String = ""

        With 발행대장
            ' XML START TAG
            strTaxInvoiceDocument = ""
            ' The root element declares the standard tax-invoice namespace and schema location
            ' that the inner document follows.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "<TaxInvoice xmlns=""urn:kr:or:kec:standard:Tax:ReusableAggregateBusinessInformationEntitySchemaModule:1:0"""
            strTaxInvoiceDocument = strTaxInvoiceDocument & " xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"""
            strTaxInvoiceDocument = strTaxInvoiceDocument & " xsi:schemaLocation=""urn:kr:or:kec:standard:Tax:ReusableAggregateBusinessInformationEntitySchemaModule:1:0"
            strTaxInvoiceDocument = strTaxInvoiceDocument & " http://www.kec.or.kr/standard/Tax/TaxInvoiceSchemaModule_1.0.xsd"">" & vbNewLine
            ' 인보이스 문서
            strTaxInvoiceDocument = strTaxInvoiceDocument & " <ExchangedDocument>" & vbNewLine
            ' 인보이스 문서 번호
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <ID>" & strID & "</ID>" & vbNewLine
            ' 인보이스 문서 발생 일시
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <IssueDateTime>" & cls공통.getStrDateTime2(.발행일자, False) & "</IssueDateTime>" & vbNewLine

            ' 참조문서
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <ReferencedDocument>" & vbNewLine
            ' The exchanged document's own ID is the connector user id; the invoice serial number
            ' goes in the referenced document instead.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ID>" & .일련번호 & "</ID>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  </ReferencedDocument>" & vbNewLine


            strTaxInvoiceDocument = strTaxInvoiceDocument & " </ExchangedDocument>" & vbNewLine

            ' 세금계산서 문서
            strTaxInvoiceDocument = strTaxInvoiceDocument & " <TaxInvoiceDocument>" & vbNewLine
            ' IssueID is written empty.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <IssueID></IssueID>" & vbNewLine
            ' 세금계산서 문서 유형 코드
            '     01 : 세금계산서,      02 : 계산서,        03 : 공급내역서,    04 : 영수증
            '     05 : 청구서,          06 : 견적서,        07 :발주서,         08 : 입금표
            '     09 : 청구서,          10 : 납품서,        11 : 지불내역서,    12 : 환불통보서
            '     13 : 구매확인서,      14 : 원천징수영수증
            ' 세금계산서 문서 대분류 코드: 01 : 정발행,        02 : 역발행
            Dim doc_code As String
            ' The type code joins two 2-digit codes, major 01 and minor 01, into "0101", following
            ' the code tables in the comments.
            doc_code = "01"
            ' 세금계산서 문서 중분류 코드
            '     01 : 세금계산서(글로벌 세금계산서),       02 : 수입세금계산서,         05 : 정식거래
            '     13 : 위수탁매매세금계산서,                14 : 수탁매매재화세금계산서,11 : 외화대행계산서
            '     19 : 선푯값세금계산서,                    20 : 선푯값수수료세금계산서,21 : 선푯값영수증
            '     12, 15 : 위수탁매매위탁
            doc_code = doc_code & "01"

            '
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <TypeCode>" & doc_code & "</TypeCode>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <DescriptionText>" & EscXml(발행대장.비고) & "</DescriptionText>" & vbNewLine
            ' This date comes from 등록일자 through getStrDate2, while the exchanged-document date
            ' above comes from 발행일자 through getStrDateTime2.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <IssueDateTime>" & cls공통.getStrDate2(.등록일자, False) & "</IssueDateTime>" & vbNewLine
            ' 영수/청구 여부 01: 영수, 02, 청구
            Dim ysYN As String
            ' Only an exact "N" in 영수여부 gives 02. Any other value, including an empty one, gives
            ' 01.
            ysYN = "01"
            If .영수여부 = "N" Then
                ysYN = "02"
            End If
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <PurposeCode>" & ysYN & "</PurposeCode>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & " </TaxInvoiceDocument>" & vbNewLine

            ' 세금계산서 본문 공급자
            strTaxInvoiceDocument = strTaxInvoiceDocument & "<TaxInvoiceTradeSettlement>" & vbNewLine

            '---------------------------------------------------
            ' 공급자
            Dim str업태 As String = DatabaseManager.EStr(g_작업환경.회사정보.업태, 40)     ' 업태
            ' Supplier values come from the shared company information, not from the ledger
            ' object.
            Dim str상호 As String = DatabaseManager.EStr(g_작업환경.회사정보.상호, 70)      ' 상호
            Dim str업종 As String = DatabaseManager.EStr(g_작업환경.회사정보.업종, 40)      ' 종목
            Dim str대표자 As String = DatabaseManager.EStr(g_작업환경.회사정보.대표자, 30)     ' 대표자
            Dim str담당부서 As String = DatabaseManager.EStr(g_작업환경.회사정보.담당부서명, 40)    ' 부서명
            Dim str담당자명 As String = DatabaseManager.EStr(g_작업환경.회사정보.담당자명, 30)    ' 담당자명
            Dim str담당자전화번호 As String = DatabaseManager.EStr(g_작업환경.회사정보.담당자전화번호, 20) ' 담당자전화번호
            Dim str담당자이메일 As String = DatabaseManager.EStr(g_작업환경.회사정보.담당자이메일, 40)    ' 담당자이메일
            Dim str주소 As String = DatabaseManager.EStr(g_작업환경.회사정보.주소, 150)       ' 주소

            '---------------------------------------------------
            ' 공급하는자
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <InvoicerParty>" & vbNewLine
            ' The supplier number is the str사업자번호 parameter with its dashes removed. Phone numbers
            ' below lose their dashes the same way.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ID>" & DatabaseManager.EStr(str사업자번호.Replace("-", ""), 13) & "</ID>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>" & EscXml(DatabaseManager.EStr(str업태, 40)) & "</TypeCode>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <NameText>" & EscXml(DatabaseManager.EStr(str상호, 70)) & "</NameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ClassificationCode>" & EscXml(DatabaseManager.EStr(str업종, 40)) & "</ClassificationCode>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <SpecifiedPerson>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <NameText>" & EscXml(DatabaseManager.EStr(str대표자, 30)) & "</NameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </SpecifiedPerson>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <DefinedContact>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <DepartmentNameText>" & EscXml(DatabaseManager.EStr(str담당부서, 40)) & "</DepartmentNameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <PersonNameText>" & EscXml(DatabaseManager.EStr(str담당자명, 30)) & "</PersonNameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <TelephoneCommunication>" & EscXml(DatabaseManager.EStr(str담당자전화번호.Replace("-", ""), 20)) & "</TelephoneCommunication>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <URICommunication>" & EscXml(DatabaseManager.EStr(str담당자이메일, 40)) & "</URICommunication>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </DefinedContact>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <SpecifiedAddress>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <LineOneText>" & EscXml(DatabaseManager.EStr(str주소, 150)) & "</LineOneText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </SpecifiedAddress>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "  </InvoicerParty>" & vbNewLine

            '---------------------------------------------------
            ' 공급받는 자(실제 고객)
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <InvoiceeParty>" & vbNewLine
            ' Buyer values all come from the ledger object. The organization type code below is
            ' always 01.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ID>" & DatabaseManager.EStr(.사업자번호.Replace("-", ""), 13) & "</ID>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>" & EscXml(DatabaseManager.EStr(.업태, 40)) & "</TypeCode>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <NameText>" & EscXml(DatabaseManager.EStr(.상호, 70)) & "</NameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ClassificationCode>" & EscXml(DatabaseManager.EStr(.종목, 40)) & "</ClassificationCode>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <SpecifiedOrganization>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <BusinessTypeCode>01</BusinessTypeCode>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </SpecifiedOrganization>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <SpecifiedPerson>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <NameText>" & EscXml(DatabaseManager.EStr(.대표자성명, 30)) & "</NameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </SpecifiedPerson>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <PrimaryDefinedContact>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <DepartmentNameText>" & EscXml(DatabaseManager.EStr(.담당부서명, 40)) & "</DepartmentNameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <PersonNameText>" & EscXml(DatabaseManager.EStr(.담당자명, 30)) & "</PersonNameText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <TelephoneCommunication>" & EscXml(DatabaseManager.EStr(.담당자전화번호.Replace("-", ""), 20)) & "</TelephoneCommunication>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <URICommunication>" & EscXml(DatabaseManager.EStr(.담당자이메일, 40)) & "</URICommunication>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </PrimaryDefinedContact>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <SpecifiedAddress>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "    <LineOneText>" & EscXml(DatabaseManager.EStr(.사업장주소, 150)) & "</LineOneText>" & vbNewLine
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   </SpecifiedAddress>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & "  </InvoiceeParty>" & vbNewLine

            ' 결제수단
            If .현금 <> 0 Then
                ' A payment block is written only for a nonzero amount: 10 cash, 20 check, 30
                ' note, 40 credit. Example: 현금 0 and 외상미수금 110000 produce a single block with
                ' TypeCode 40.
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SpecifiedPaymentMeans>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>10</TypeCode>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <PaidAmount>" & .현금 & "</PaidAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </SpecifiedPaymentMeans>" & vbNewLine
            End If

            If .수표 <> 0 Then
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SpecifiedPaymentMeans>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>20</TypeCode>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <PaidAmount>" & .수표 & "</PaidAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </SpecifiedPaymentMeans>"
            End If

            If .어음 <> 0 Then
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SpecifiedPaymentMeans>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>30</TypeCode>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <PaidAmount>" & .어음 & "</PaidAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </SpecifiedPaymentMeans>" & vbNewLine
            End If

            If .외상미수금 <> 0 Then
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SpecifiedPaymentMeans>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TypeCode>40</TypeCode>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <PaidAmount>" & .외상미수금 & "</PaidAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </SpecifiedPaymentMeans>" & vbNewLine
            End If

            '
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SpecifiedMonetarySummation>" & vbNewLine
            ' 합계공급가액
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <ChargeTotalAmount>" & .합계공급가액 & "</ChargeTotalAmount>" & vbNewLine
            ' 합계세액
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <TaxTotalAmount>" & .합계세액 & "</TaxTotalAmount>" & vbNewLine
            ' 합계금액
            strTaxInvoiceDocument = strTaxInvoiceDocument & "   <GrandTotalAmount>" & .합계금액 & "</GrandTotalAmount>" & vbNewLine
            ' The totals are copied from the ledger object as stored and are not summed from the
            ' line items.
            strTaxInvoiceDocument = strTaxInvoiceDocument & "  </SpecifiedMonetarySummation>" & vbNewLine

            strTaxInvoiceDocument = strTaxInvoiceDocument & " </TaxInvoiceTradeSettlement>" & vbNewLine


        End With

        '---------------------------------------------------------------------------------
        ' 품목처리
        With 품목
            ' 품목 is passed ByRef and is overwritten on each pass, so afterwards the caller sees
            ' the values of the last row the loop visited.
            .등록일자 = 발행대장.등록일자
            .등록번호 = 발행대장.등록번호
            .품목순서 = 0
            Dim iNthItem As Integer
            ' The form supplies at most four item rows, indexes 0 to 3.
            For iNthItem = 0 To 3
                .월일 = m_cls세금계산서.월일(iNthItem)
                .품목명 = m_cls세금계산서.상품명(iNthItem)
                .규격 = m_cls세금계산서.상품규격(iNthItem)
                .수량 = m_cls세금계산서.수량(iNthItem)
                .단가 = m_cls세금계산서.단가(iNthItem)
                .공급가액 = m_cls세금계산서.공급가액(iNthItem)
                .세액 = m_cls세금계산서.세액(iNthItem)
                ' 비고
                .비고 = m_cls세금계산서.상품비고(iNthItem)
                .등록시간 = 발행대장.등록시간
                .등록자 = 발행대장.등록자

                ' The first row with an empty item name ends the loop, so filled rows after a
                ' blank one are never written. The blank row's values still remain in 품목.
                If .품목명 = "" Then
                    Exit For
                End If

                strTaxInvoiceDocument = strTaxInvoiceDocument & " <TaxInvoiceTradeLineItem>" & vbNewLine
                ' Sequence numbers run "01" to "04", taken from the row index plus one.
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <SequenceNumeric>" & Format(iNthItem + 1, "00") & "</SequenceNumeric>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <DescriptionText>" & EscXml(DatabaseManager.EStr(.비고, 100)) & "</DescriptionText>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <InvoiceAmount>" & .공급가액 & "</InvoiceAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <ChargeableUnitQuantity>" & .수량 & "</ChargeableUnitQuantity>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <InformationText>" & EscXml(DatabaseManager.EStr(.규격, 60)) & "</InformationText>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <NameText>" & EscXml(DatabaseManager.EStr(.품목명, 100)) & "</NameText>" & vbNewLine
                ' The date is sdate followed by the row's 월일. Example: "2024" & "0315" gives
                ' "20240315".
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <PurchaseExpiryDateTime>" & DatabaseManager.EStr(sdate & .월일, 8) & "</PurchaseExpiryDateTime>" & vbNewLine

                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <TotalTax>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <CalculatedAmount>" & .세액 & "</CalculatedAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </TotalTax>" & vbNewLine

                strTaxInvoiceDocument = strTaxInvoiceDocument & "  <UnitPrice>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "   <UnitAmount>" & .단가 & "</UnitAmount>" & vbNewLine
                strTaxInvoiceDocument = strTaxInvoiceDocument & "  </UnitPrice>" & vbNewLine

                strTaxInvoiceDocument = strTaxInvoiceDocument & " </TaxInvoiceTradeLineItem>" & vbNewLine

            Next
        End With

        ' 세금계산서   : 품목리스트 (MXN004, 0180 반복, 품목순번 (BG)
        ' 계산서       : 건수
        ' 세금계산서   : 총금액계 (MXN086, 0180), 청구금액총계 (MXN004, 0348), 부가세금액 (MXN004, 0350)
        ' 계산서       : 총금액계 (TOT1),          청구금액총계 (MXN004, 0030),부가세금액 (DCN1)

        strTaxInvoiceDocument = strTaxInvoiceDocument & "</TaxInvoice>" & vbNewLine

        ' The finished invoice document sits inside the data element opened in the envelope. The
        ' three closing tags below end data, ebill and the root in reverse order.
        doc = doc & strTaxInvoiceDocument

        ' XML END TAG
        doc = doc & "</data>" & vbNewLine
        doc = doc & "</ebill>" & vbNewLine
        doc = doc & "</ebconnector_rule>" & vbNewLine

        Return doc
    End Function

    ' XML 요소 내용에 넣을 문자열의 특수문자를 엔티티로 바꾼다.
    Private Shared Function EscXml(ByVal s As String) As String
        ' A Nothing input becomes an empty element rather than raising an error.
        If s Is Nothing Then
            Return ""
        End If
        ' SecurityElement.Escape replaces &, <, >, " and ' with their XML entities.
        Return System.Security.SecurityElement.Escape(s)
    End Function

'----------------------------------------------------------------------
End Class
