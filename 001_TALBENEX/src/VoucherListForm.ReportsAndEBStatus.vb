' Opens report and entry windows from the voucher list, and handles status polling and issue
' cancellation for electronic tax invoices. Each launcher builds a new form, passes this screen's
' caller ID and, for period reports, a start and end date, then shows it without waiting. Status
' polling copies two grid columns on the UI thread into a shared snapshot. A background thread
' then queries each row's status through the EB connector, writes the results through the issue
' register class, and signals m_ev문서상태수신 when it ends. Cancellation works on the active grid row
' and picks a send tag from its status code. It changes issue state and print flag before sending
' and restores them if sending fails, then updates the grid and marks the register entry
' discarded.
Imports System.Threading
Imports System.Diagnostics

Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

#Region "거래입력화면 호출"

    '분개장화면 호출
    Private Sub process분개장()
        Try
            ' A new form instance is built on every call, so repeated calls open separate windows
            ' rather than reusing one.
            Dim frm2101 As New JournalForm

            With frm2101
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_b초기검색실행 = True
                .Show()
            End With
        Catch ex As Exception
            ' A failure while building or showing the form is reported through disErrMsg under
            ' this screen's ID instead of reaching the caller.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '품목입력
    Private Sub process품목정보()
        Try
            ' The master and ledger screens get only the caller ID; no date is passed to them.
            Dim frm6100 As New ProductMasterForm

            With frm6100
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '조립품정보
    Private Sub process조립품정보()
        Try
            Dim frm6160 As New AssemblyInfoForm

            With frm6160
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '재고장입력
    Private Sub process재고장()
        Try
            Dim frm4100 As New ProductStockLedgerForm

            With frm4100
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    'AS재고장입력
    Private Sub processAS재고장()
        Try
            Dim frm4300 As New ProductAsSummaryForm

            With frm4300
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '거래처관리
    Private Sub process거래처정보()
        Try
            Dim frm5100 As New ClientMasterForm

            With frm5100
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '외상잔액
    Private Sub process외상잔액()
        Try
            Dim frm5300 As New BalanceReceivableForm

            With frm5300
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '카드미수내역
    Private Sub process카드미수내역()
        Try
            Dim frm2030 As New CardReceiptBatchForm

            With frm2030
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '일결산보고서
    Private Sub process일결산보고서()
        Try
            Dim frm2510 As New SettlementReportForm

            With frm2510
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                ' The daily report gets its own screen ID and work type "일". Its base date comes
                ' from the working date in g_작업환경, not from the date picker the period reports
                ' use.
                .SCR_ID = "2510-일결산보고서"
                .m_str작업종류 = "일"
                .m_dt기준일 = g_작업환경.작업일자
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '상품별입출고집계표
    Private Sub process상품별입출고집계표()
        Try
            Dim frm4200 As New DialogForm4200

            With frm4200
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                ' Start and end are both set to the picked transaction date, so the report opens
                ' on a one-day range.
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '상품별매출손익집계표
    Private Sub process상품별매출손익집계표()
        Try
            ' Follows the same one-day range pattern as the other period reports.
            Dim frm4220 As New ItemSearchForm

            With frm4220
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '상품별월별집계표
    Private Sub process상품별월별집계표()
        Try
            Dim frm4230 As New DialogForm4230

            With frm4230
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '거래처별매입매출집계표
    Private Sub process거래처별매입매출집계표()
        Try
            Dim frm5600 As New DialogForm5600

            With frm5600
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '거래처별매출손익집계표
    Private Sub process거래처별매출손익집계표()
        Try
            Dim frm5602 As New DialogForm5602

            With frm5602
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '거래처별월별집계표
    Private Sub process거래처별월별집계표()
        Try
            Dim frm5640 As New DialogForm5640

            With frm5640
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    '거래처별상품별집계표
    Private Sub process거래처별상품별집계표()
        Try
            Dim frm5700 As New DialogForm5700

            With frm5700
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '거래처별상품별AS집계표
    Private Sub process거래처별상품별AS집계표()
        Try
            Dim frm5800 As New ProductAsSummaryForm2

            With frm5800
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '거래처별위수탁상품집계표
    Private Sub process거래처별위수탁상품집계표()
        Try
            Dim frm5720 As New DialogForm5720

            With frm5720
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '영업사원별매입매출집계표
    Private Sub process영업사원별매입매출집계표()
        Try
            Dim frm5620 As New DialogForm5620

            With frm5620
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '영업사원별매출손익집계표
    Private Sub process영업사원별매출손익집계표()
        Try
            Dim frm5630 As New DialogForm5630

            With frm5630
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

#Region "전자세금계산서 관련"

    '계산서 발행상태 조회 - 목록 사본 (29열, 3열)
    Private Shared m_arrEBStatusRows As List(Of String())

    '계산서 발행상태 조회 - 쓰레드
    Public Shared Sub threadCheckEBStatus_Method()
        ' Runs on a background thread and, being Shared, reaches the list form only through
        ' m_frmMe. It reads its rows from m_arrEBStatusRows, which createEBStatusCheckThread fills
        ' before starting it.
        Dim frm0092 As New ProgressForm '안내창
        Dim eb As New EB_CONNECTORLib.EB_Connector
        Dim ret As Integer = 0
        Dim mode As Integer
        Dim flag As Integer
        Dim xml_raw As String
        Dim outxml As String = ""
        Dim pubKind, ii As Integer
        Dim user_id, user_passwd, crn, tagnm As String
        Dim sPubCode, sDocSpec, sPubStatus, sPubType, sStatus, p출력여부, sResult, sNtsIssueId As String
        Dim bCont As Boolean
        Dim sResultStataus As String
        Dim cls As cls계산서발행대장
        Dim sPrevStatus As String
        ' The snapshot is taken once at start, so grid changes made later are not polled in this
        ' run. Each entry is {pub code from column 29, status text from column 3}.
        Dim rows As List(Of String()) = m_arrEBStatusRows

        Try
        mode = 1
        flag = 1
        pubKind = 0
        ' Stays True until the Finally block, so it covers the whole run, including the progress
        ' window.
        m_bRunEBStatusCheckThread = True

        '안내창 표시
        With frm0092
            .setMsg("전자세금계산서 상태 수신 중...", False, False)
            ' The progress window is placed relative to the list form, read through the shared
            ' m_frmMe, and shown on the list form's thread, which then pumps the window.
            m_frmMe.Invoke(New MethodInvoker(Sub() frm0092.setRightPostion(m_frmMe.Left, m_frmMe.Top, m_frmMe.Width)))
            m_frmMe.Invoke(New MethodInvoker(AddressOf frm0092.Show))
            ' DoEvents pumps only this worker thread's messages; the progress window itself was
            ' shown on the list form's thread.
            Application.DoEvents()
        End With

        '사업자번호
        crn = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
        ' Connector credentials come from the shared work environment and are reused for every
        ' row.
        user_id = g_작업환경.트러스빌_UserID
        user_passwd = g_작업환경.트러스빌_UserPassword

        '문서상태 초기화
        sPubCode = ""
        sDocSpec = ""
        sPubStatus = ""
        sPubType = ""
        sStatus = ""
        p출력여부 = ""
        sResult = ""
        sNtsIssueId = ""
        cls = New cls계산서발행대장(SCR_ID)
        bCont = True
        sResultStataus = ""
        sPrevStatus = ""

        ' Reset before the loop and Set in Finally, so a waiter on m_ev문서상태수신 is released only
        ' after the run ends, whether it finished, was stopped or failed.
        m_frmMe.m_ev문서상태수신.Reset()

        '계산서 서버 설정
        eb.EBSetServer(g_작업환경.트러스빌_서버IP, CStr(g_작업환경.트러스빌_서버_전송_PORT))
        ' Reads the grid snapshot row by row. Column 29 holds the pub code and column 3 holds the
        ' status as "name=code".
        With rows
            ' A row is skipped when its pub code is empty or its prior status code is 50 or 99.
            ' For example {"", "…=10"} and {code, "…=50"} are skipped, while {code, "…=10"} is
            ' queried.
            For ii = 0 To .Count - 1
                ' The stop flag is checked before each row, so a stop request takes effect between
                ' rows; a row already being queried completes first.
                If m_frmMe.m_bStop문서상태수신 Then
                    Exit For
                End If

                '발행코드 추출
                sResultStataus = cls공통.checknull(.Item(ii)(0), "S")

                '기상태 추출
                sPrevStatus = cls공통.getSplitValue(.Item(ii)(1), 1)

                '발행된 후 수신자 반송 상태가 아닌것
                If sResultStataus <> "" And sPrevStatus <> "50" And sPrevStatus <> "99" Then
                    '문서상태 수신
                    cls.발행코드_PubCode = sResultStataus

                    ' The connector is initialised again for each queried row, with mode 0
                    ' replacing the mode 1 set at the start.
                    mode = 0
                    eb.V3EBInit(user_id, user_passwd, mode, flag, ret, outxml)

                    tagnm = "SER_S"
                    xml_raw = ""
                    pubKind = 0

                    ' The request names one document: docspec 02, with the row's pub code as data,
                    ' under the logged-in user ID.
                    xml_raw = xml_raw & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbNewLine
                    xml_raw = xml_raw & "<ebconnector_rule>" & vbNewLine
                    xml_raw = xml_raw & vbTab & "<info userid =""" & user_id & """/>" & vbNewLine
                    xml_raw = xml_raw & vbTab & "<condition>" & vbNewLine

                    xml_raw = xml_raw & vbTab & vbTab & "<pubcode docspec =""02"">" & vbNewLine
                    xml_raw = xml_raw & vbTab & vbTab & vbTab & "<data>" & sResultStataus & "</data>"
                    xml_raw = xml_raw & vbTab & vbTab & "</pubcode>" & vbNewLine

                    xml_raw = xml_raw & "  </condition>" & vbNewLine
                    xml_raw = xml_raw & "</ebconnector_rule>" & vbNewLine

                    '수신자 유통정보 조회
                    eb.GetEbillStatus(xml_raw, tagnm, pubKind, ret, outxml)

                    ' These outputs are cleared so each row starts from blank values rather than
                    ' the previous row's.
                    sPubCode = ""
                    sDocSpec = ""
                    sPubStatus = ""
                    sPubType = ""
                    sStatus = ""
                    p출력여부 = ""
                    sResult = ""
                    sNtsIssueId = ""

                    ' Only a return of 1 leads to parsing and database writes; any other value
                    ' leaves the row unchanged, and outxml is still freed afterwards.
                    If ret = 1 Then
                        '수신자유통정보 파싱
                        bCont = cls.xml_getEbillStatus(outxml, sPubCode, sDocSpec, sPubStatus, sPubType, sStatus, p출력여부, sResult, sNtsIssueId)

                        If bCont Then
                            ' Saves the NTS issue ID and status for the pub code set on cls for
                            ' this row, then records the same values in the status history.
                            bCont = cls.update국세청승인번호(SCR_ID, sNtsIssueId, sStatus, p출력여부, sResult)
                            cls.국세청승인번호_NTS_ISSUEID = sNtsIssueId

                            '상태수신 히스토리 생성
                            bCont = cls.update상태수신Hist(SCR_ID, sStatus, p출력여부, sResult, sNtsIssueId)
                        End If
                    End If

                    '메모리 해제
                    eb.EBMemFree(outxml)
                End If
            Next
        End With

        Catch ex As Exception
            ' An exception ends the whole loop, so rows after the failing one are not polled in
            ' this run. It goes only to debug output and is not shown to the user.
            Debug.WriteLine(ex.ToString())
        Finally
            '안내창 제거
            ' A window shown on the list form's thread is closed there too.
            If frm0092.IsHandleCreated Then
                ' BeginInvoke queues the close on the thread that owns the window, without
                ' blocking this worker thread.
                frm0092.BeginInvoke(New MethodInvoker(Sub()
                                                          frm0092.Close()
                                                          frm0092.Dispose()
                                                      End Sub))
            Else
                ' Without a handle the window was never shown, so it is disposed directly with no
                ' cross-thread call.
                frm0092.Dispose()
            End If

            ' Cleared before the event is set, so a waiter released by the event already sees the
            ' run as finished.
            m_bRunEBStatusCheckThread = False
            m_frmMe.m_ev문서상태수신.Set()
        End Try
    End Sub

    '계산서 상태 수신 - 쓰레드 생성
    Private Sub createEBStatusCheckThread()
        ' An earlier polling thread that is still alive is aborted and joined, so a new run never
        ' overlaps one started here before.
        If m_threadCheckEBStatus IsNot Nothing Then
            If m_threadCheckEBStatus.IsAlive Then
                m_threadCheckEBStatus.Abort()
                m_threadCheckEBStatus.Join()
            End If
        End If

        ' The grid is read here on the UI thread and copied into plain strings, so the worker
        ' never touches spread controls. Cell text is taken as displayed, for example column 3 in
        ' name=code form.
        Dim rows As New List(Of String())
        With m_frmMe.spread전표리스트.ActiveSheet
            For r As Integer = 0 To .RowCount - 1
                rows.Add(New String() {.Cells(r, 29).Text, .Cells(r, 3).Text})
            Next
        End With
        m_arrEBStatusRows = rows

        ' Cleared before the thread starts; otherwise an earlier stop request would end the new
        ' run at its first row.
        m_bStop문서상태수신 = False

        m_threadCheckEBStatus = New Thread(AddressOf threadCheckEBStatus_Method)

        With m_threadCheckEBStatus
            ' As a background thread it does not keep the application running if the form closes
            ' mid-poll.
            .IsBackground = True
            .Start()
        End With
    End Sub

    '계산서 상태 수신
    Private Sub process계산서상태수신()
        '전자세금계산서 사용
        If g_작업환경.세금계산서_bEB사용여부 Then
            ' Polling starts only when electronic invoicing is enabled; otherwise nothing runs and
            ' the status event is not touched here.
            createEBStatusCheckThread()
        End If
    End Sub

    '계산서 발행취소
    Private Sub process계산서발행취소()
        Dim bRes As Boolean = False
        Dim eb As New EB_CONNECTORLib.EB_Connector
        Dim ret As Integer = 0
        Dim s_subtag_eb As String
        Dim mode As Integer
        Dim flag As Integer
        Dim tag As String = ""
        Dim crn, user_id, user_passwd As String
        Dim cls As cls계산서발행대장
        Dim p출력여부 As String
        Dim sPubCode As String
        Dim sDocspec, sCode As String
        Dim ii As Integer
        Dim nPubKind As Integer
        Dim cls_tax As cls세금계산서원장

        mode = 1
        flag = 1
        nPubKind = 0

        '사업자번호
        crn = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
        user_id = g_작업환경.트러스빌_UserID
        user_passwd = g_작업환경.트러스빌_UserPassword

        '선택행 추출
        cls = New cls계산서발행대장(SCR_ID)
        p출력여부 = ""
        sPubCode = ""
        sDocspec = ""
        sCode = ""

        Try
            With spread전표리스트.ActiveSheet
                ' An empty grid ends quietly; otherwise the active row is the one cancelled.
                If .RowCount <= 0 Then Exit Sub

                ii = .ActiveRowIndex

                '기존 계산서 정보 추출
                bRes = getValuespread전표리스트(ii)

                ' Only when getValuespread전표리스트 returns True for the active row does the routine
                ' go on to use m_전표 below.
                If bRes = False Then
                    Exit Sub
                End If

                '출력여부
                p출력여부 = cls공통.checknull(.Cells(ii, 1).Text, "S")

                ' Column 1 holds the print check box text. "True" in any letter case becomes "Y"
                ' and anything else becomes "N"; this value is the one restored if sending fails.
                If p출력여부.ToLower = "true" Then
                    p출력여부 = "Y"
                Else
                    p출력여부 = "N"
                End If

                '계산서 문서상태 코드
                sPubCode = cls공통.checknull(.Cells(ii, 29).Text, "S")
                '계산서 SPEC
                sDocspec = cls공통.getSplitValue(.Cells(ii, 2).Text, 1)
                '문서상태
                sCode = cls공통.getSplitValue(.Cells(ii, 3).Text, 1)
            End With

            '--------------------------------------------------------
            '양식2호 테이블에서 최근 레코드 추출
            If cls.read레코드(SCR_ID, m_전표.거래일자, m_전표.전표번호) = False Then
                Exit Sub
            Else
                ' A register record must exist for the voucher's date and number, and the row must
                ' have a pub code and a nonzero 등록번호, or nothing is cancelled.
                If sPubCode = "" Or cls.등록번호 = 0 Then
                    MsgBox("계산서가 발행되지 않은 전표이므로 발행취소 작업을 실행 할 수 없습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

            Dim sCardK As String = m_전표.전표종류

            ' Only the five voucher kinds listed carry tax invoices; any other kind stops here
            ' with a message.
            If sCardK <> cls전표종류.매출 _
                AndAlso sCardK <> cls전표종류.AS선출고 _
                AndAlso sCardK <> cls전표종류.매입 _
                AndAlso sCardK <> cls전표종류.판매위탁 _
                AndAlso sCardK <> cls전표종류.판매수탁 Then

                MsgBox("세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            '--------------------------------------------------------
            If g_작업환경.세금계산서_bEB사용여부 And sPubCode <> "" Then
                ' The status code from column 3 picks the action: 50 sends TRANS_PCS directly, 66
                ' and 99 stop with a message, and any other code sends TRANS_PC.
                Select Case sCode
                    Case "50"
                        '수신자 반송상태 문서라면 발행취소문서 바로 송신
                        s_subtag_eb = "TRANS_PCS"
                    Case "66"
                        '공급자 발행취소요청
                        MsgBox("이미 공급자 발행취소 요청된 전표입니다." + ControlChars.NewLine + _
                               "계산서 상태가 [수신자반송] 될 때까지 기다려 주시기 바랍니다.", MsgBoxStyle.Information)
                        Exit Sub
                    Case "99"
                        MsgBox("이미 발행취소된 전표입니다.", MsgBoxStyle.Information)
                        Exit Sub
                    Case Else
                        s_subtag_eb = "TRANS_PC"
                End Select

                '세금계산서 원장에서 문서상태 검색
                cls_tax = New cls세금계산서원장(SCR_ID)
                cls_tax.발행코드_PubCode = sPubCode

                '-----------------------------------------------------------
                '비정상 상태일 때 발행취소처리, 출력여부 N으로 update
                If s_subtag_eb = "TRANS_PC" Then
                    ' For TRANS_PC the issue state becomes D and the voucher print flag N before
                    ' sending. If the print flag update fails, the issue state is set back to the
                    ' docspec code read from column 2.
                    If cls_tax.update발급상태("D") = False Then
                        MsgBox("계산서 발급상태 갱신 중 오류가 발생되었습니다." + ControlChars.NewLine + _
                               "다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    Else
                        bRes = m_전표.update계산서출력여부("N")
                        If bRes = False Then
                            cls_tax.update발급상태(sDocspec)
                            MsgBox("전표의 계산서 출력여부 갱신 중 오류가 발생되었습니다." + ControlChars.NewLine + _
                                   "다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
                End If

                '발행취소
                If process계산서처리(s_subtag_eb) = False Then
                    ' On send failure only the TRANS_PC path has changes to undo. It restores the
                    ' issue state from column 2 and the print flag read from column 1.
                    If s_subtag_eb = "TRANS_PC" Then
                        cls_tax.update발급상태(sDocspec)
                        m_전표.update계산서출력여부(p출력여부)
                    End If
                    Exit Sub
                Else
                    '문서상태 가져오기
                    cls_tax.read문서상태()

                    '상태표시 변경
                    With spread전표리스트.ActiveSheet
                        ' After a successful send, the state is read back and columns 2 and 3 are
                        ' rewritten as name=code, the same form the polling thread splits.
                        .Cells(ii, 2).Text = cls세금계산서원장.get전자문서발급상태명(cls_tax.전자문서발급상태_PubStatus) & "=" & cls_tax.전자문서발급상태_PubStatus
                        .Cells(ii, 3).Text = cls세금계산서원장.get전자문서상태명(cls_tax.문서상태_Status, cls_tax.발행구분_PubType) & "=" & cls_tax.문서상태_Status
                    End With
                End If
            Else
                '출력여부 변경-------------------------------------------
                bRes = m_전표.update계산서출력여부("N")
                ' In this branch no document is sent; cancelling only clears the voucher's print
                ' flag.
                If bRes = False Then
                    MsgBox("전표의 계산서출력여부 항목 갱신 중 오류가 발생되었습니다." + ControlChars.NewLine + _
                           "다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            '불체크 처리
            With spread전표리스트.ActiveSheet
                ' Reached only after a successful send or flag update, so the grid check box is
                ' cleared to match.
                .Cells(ii, 1).Formula = "False"
            End With


            '--------------------------------------------------------
            If g_작업환경.세금계산서_bEB사용여부 = False Or s_subtag_eb = "TRANS_PC" Then
                '폐기처리
                '-----------------------------------
                '발행취소 대신 폐기로 처리
                cls.발행여부 = "N"
                ' With electronic invoicing off, s_subtag_eb was never assigned, so the first test
                ' decides. On the TRANS_PC path the register entry is marked not issued, not
                ' reissued and discarded, while TRANS_PCS leaves it as it is.
                cls.재발행여부 = "N"
                cls.재발행사유 = ""
                cls.update재발행여부(SCR_ID)

                cls.폐기여부 = "Y"
                '기존 계산서 폐기처리
                bRes = cls.폐기처리(SCR_ID)

                ' A failed discard shows the 일련번호 so the entry can be discarded by hand, and
                ' returns without the completion message.
                If bRes = False Then
                    MsgBox("세금계산서 발행내역에서 일련번호 [" & cls.일련번호 & "]인 계산서를 폐기하지 못하였습니다." & ControlChars.NewLine & _
                           ControlChars.NewLine & _
                           "수작업으로 폐기처리 하시기 바랍니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            ' The completion message appears only with electronic invoicing on; the path without
            ' it finishes silently.
            If g_작업환경.세금계산서_bEB사용여부 = True Then
                MsgBox("발행취소 작업이 정상적으로 완료되었습니다.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            ' An exception from any step is reported through disErrMsg, and writes already made
            ' before it are left as they are.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

#End Region

End Class
