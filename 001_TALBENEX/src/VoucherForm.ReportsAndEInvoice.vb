' Opens report dialogs from menu commands and handles electronic tax invoice work for the voucher
' list: a background status refresh, cancelling an issued invoice, and a shared routine that sends
' one command to the EB server and then re-reads the invoice status. The status refresh copies
' grid columns 29 and 3 into a shared list on the UI thread. A background thread then queries each
' row's code and writes the returned approval number and status history through cls계산서발행대장.
' Cancellation changes local records first, calls process계산서처리, and restores those records when
' that call returns False. The flags m_bRunEBStatusCheckThread and m_bStop문서상태수신 and the event
' m_ev문서상태수신 coordinate the thread with the form.
Imports System.Data.OleDb
Imports System.Threading
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource


Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

#Region " 화면호출문자열 "
#End Region

#Region " 멤버 변수 "

#End Region

#Region " 메뉴 처리 "
    ''' <summary>
    ''' Each report method below follows one pattern: a new dialog gets the caller's screen ID and
    ''' the value of dt거래일자 as both start and end date, so the report opens on that single day. Any
    ''' exception is shown through disErrMsg instead of propagating.
    ''' </summary>
    Private Sub process상품별월별집계표()
        Try
            Dim v_frm4230 As New DialogForm4230
            With v_frm4230
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                ' Show is non-modal, so the method returns as soon as the dialog is open, and each
                ' call creates a separate dialog instance.
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process거래처별매입매출집계표()
        Try
            Dim v_frm5600 As New DialogForm5600
            With v_frm5600
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별매출손익집계표()
        Try
            Dim v_frm5602 As New DialogForm5602
            With v_frm5602
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별월별집계표()
        Try
            Dim v_frm5640 As New DialogForm5640
            With v_frm5640
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별상품별집계표()
        Try
            Dim v_frm5700 As New DialogForm5700
            With v_frm5700
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별상품별AS집계표()
        Try
            ' The AS summary uses ProductAsSummaryForm2 rather than a numbered DialogForm, but it
            ' receives the same three values.
            Dim v_frm5800 As New ProductAsSummaryForm2
            With v_frm5800
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별위수탁상품집계표()
        Try
            Dim v_frm5720 As New DialogForm5720
            With v_frm5720
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '-- 영업사원별 매입매출집계표 -- 
    Private Sub process영업사원별매입매출집계표()
        Try
            Dim v_frm5620 As New DialogForm5620
            With v_frm5620
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' -- 영업사원별-매출손익집계표 --
    Private Sub process영업사원별매출손익집계표()
        Try
            Dim v_frm5630 As New DialogForm5630
            With v_frm5630
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dt시작일자 = dt거래일자.Value
                .m_dt종료일자 = dt거래일자.Value
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region " EB연결 관련 처리 "
    'EB 상태 체크 - 목록 사본 (29열, 3열)
    Private Shared m_arrEBStatusRows As List(Of String())

    'EB 상태 체크 스레드 메소드(스레드에 의해 호출되는 메소드)
    Public Shared Sub threadCheckEBStatus_Method()
        ' Runs on the background thread started by createEBStatusCheckThread. It reaches the
        ' voucher form only through _selfForm, sends window work through Invoke and BeginInvoke,
        ' and reads grid data only from the m_arrEBStatusRows snapshot.
        Dim v_frm0092 As New ProgressForm   '처리진행중 폼
        Dim v_EB As New EB_CONNECTORLib.EB_Connector
        Dim v_first As Integer, v_last As Integer
        Dim v_code As Integer = 0, v_func As Integer, v_info As Integer
        Dim v_retstr As String = ""
        Dim v_args As String
        Dim v_command As String
        ' The list reference is taken once, so if a later createEBStatusCheckThread replaces the
        ' shared list, this run keeps iterating its own rows.
        Dim rows As List(Of String()) = m_arrEBStatusRows
        v_first = 1 : v_last = 1 : v_info = 0

        Try
        ' The flag is set inside the Try so that the Finally always clears it, however the run
        ' ends.
        m_bRunEBStatusCheckThread = True
        v_frm0092.setMsg("전자세금계산서 상태 수신 중...", False, False)
        ' The progress form is placed relative to the voucher form and shown on the voucher form's
        ' thread, which reads the form and then pumps the window.
        _selfForm.Invoke(New MethodInvoker(Sub() v_frm0092.setRightPostion(_selfForm.Left, _selfForm.Top, _selfForm.Width)))
        _selfForm.Invoke(New MethodInvoker(AddressOf v_frm0092.Show))
        Application.DoEvents()

        Dim i As Integer, v_result As Boolean
        Dim STR_회사사업자번호 As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")

        Dim v_xml_온라인아이디 As String = g_작업환경.트러스빌_UserID
        Dim v_xml_인증서암호 As String = g_작업환경.트러스빌_UserPassword
        'xml파라메타
        Dim v_xml_국세청승인번호 As String = ""
        Dim str거래처코드 As String = "", str거래품번 As String = ""
        Dim v_xml_발행구분 As String = "", v_xml_상태수신일시 As String = ""
        Dim v_xml_전자문서발행상태 As String = "", v_xml_전자문서상태 As String = ""
        Dim v_xml_거부사유 As String = ""
        Dim cls계산서발행대장 As New cls계산서발행대장(ScreenId)   '한건처리시 거래처정보 저장용, 국세청승인번호 갱신용
        v_result = True
        Dim str계산서발행상태코드 As String = ""
        Dim str발행코드 As String = ""
        ' The event is reset before any row is queried and set again in Finally, so code waiting
        ' on it blocks until the current run has ended, including runs that stop early or fail.
        _selfForm.m_ev문서상태수신.Reset()   '이벤트 신호없음으로 설정

        ' The server address is set once per run, and every queried row then calls V3EBInit and
        ' GetEbillStatus against it.
        v_EB.EBSetServer(g_작업환경.트러스빌_서버IP, g_작업환경.트러스빌_서버_전송_PORT)
        With rows

            For i = 0 To .Count - 1
                ' The stop flag is checked once per row, so a stop request takes effect before the
                ' next row's query and not in the middle of one.
                If _selfForm.m_bStop문서상태수신 Then Exit For
                str계산서발행상태코드 = cls공통.checknull(.Item(i)(0), "S")
                ' Index 1 of the snapshot is column 3, whose text is written as name=code after a
                ' cancellation. getSplitValue with index 1 takes the code that is compared below.
                str발행코드 = cls공통.getSplitValue(.Item(i)(1), 1)

                ' A row is skipped when its column-29 status code is empty or its column-3 code is
                ' 50 or 99. For example, a row with a blank column 29 is never sent, and a row
                ' whose code reads 99 is not queried again.
                If str계산서발행상태코드 <> "" And str발행코드 <> "50" And str발행코드 <> "99" Then
                    ' One ledger object is reused for every row, and only its PubCode is switched
                    ' here before the updates further down.
                    cls계산서발행대장.발행코드_PubCode = str계산서발행상태코드

                    v_func = 0
                    ' V3EBInit is called with v_func 0 before each query. Its v_code is not
                    ' examined, because GetEbillStatus overwrites v_code right afterwards.
                    v_EB.V3EBInit(v_xml_온라인아이디, v_xml_인증서암호, v_func, v_first, v_code, v_retstr)

                    v_command = "SER_S"
                    v_args = ""
                    v_info = 0

                    ' The request is an euc-kr XML document that names the user and holds one
                    ' pubcode condition with docspec 02 containing this row's status code.
                    ' process계산서처리 builds the same document.
                    v_args = v_args & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbCrLf
                    v_args = v_args & "<ebconnector_rule>" & vbCrLf
                    v_args = v_args & vbTab & "<info userid =""" & v_xml_온라인아이디 & """/>" & vbCrLf
                    v_args = v_args & vbTab & "<condition>" & vbCrLf
                    v_args = v_args & vbTab & vbTab & "<pubcode docspec =""02"">" & vbCrLf
                    v_args = v_args & vbTab & vbTab & vbTab & "<data>" & str계산서발행상태코드 & "</data>"
                    v_args = v_args & vbTab & vbTab & "</pubcode>" & vbCrLf
                    v_args = v_args & "  </condition>" & vbCrLf
                    v_args = v_args & "</ebconnector_rule>" & vbCrLf
                    v_EB.GetEbillStatus(v_args, v_command, v_info, v_code, v_retstr)

                    ' These values are reset on every queried row, before the code-1 check, so
                    ' each row starts parsing from empty values.
                    v_xml_전자문서발행상태 = "" : v_xml_전자문서상태 = ""
                    v_xml_거부사유 = "" : v_xml_발행구분 = ""
                    v_xml_상태수신일시 = ""
                    str거래처코드 = "" : str거래품번 = ""
                    v_xml_국세청승인번호 = ""
                    ' Only v_code 1 counts as success. Any other code leaves the ledger untouched
                    ' for this row, and the loop moves on.
                    If v_code = 1 Then
                        v_result = cls계산서발행대장.xml_getEbillStatus(v_retstr, v_xml_전자문서발행상태, v_xml_전자문서상태, v_xml_거부사유, v_xml_발행구분, v_xml_상태수신일시, str거래처코드, str거래품번, v_xml_국세청승인번호)
                        If v_result Then
                            ' The approval number is written to the ledger and copied into the
                            ' object, then a status-history record is added. Each step is keyed by
                            ' the date/time, customer code and item number parsed from the reply,
                            ' and their Boolean results do not stop the loop.
                            v_result = cls계산서발행대장.update국세청승인번호(ScreenId, v_xml_국세청승인번호, v_xml_상태수신일시, str거래처코드, str거래품번)
                            cls계산서발행대장.국세청승인번호_NTS_ISSUEID = v_xml_국세청승인번호

                            v_result = cls계산서발행대장.update상태수신Hist(ScreenId, v_xml_상태수신일시, str거래처코드, str거래품번, v_xml_국세청승인번호)

                        End If
                    End If
                    ' The returned buffer is freed for every queried row, whether or not the query
                    ' succeeded.
                    v_EB.EBMemFree(v_retstr)
                End If
            Next
        End With
        ' The job status is recorded when the loop ends normally or through a stop request, but
        ' not when an exception jumps to Catch.
        v_result = cls작업상태.update작업상태(ScreenId, "EB상태점검")
        Catch ex As Exception
            ' Failures go only to debug output; the user sees nothing beyond the progress form
            ' closing.
            Debug.WriteLine(ex.ToString())
        Finally
            ' A window shown on the voucher form's thread is closed there too.
            If v_frm0092.IsHandleCreated Then
                v_frm0092.BeginInvoke(New MethodInvoker(Sub()
                                                            v_frm0092.Close()
                                                            v_frm0092.Dispose()
                                                        End Sub))
            Else
                v_frm0092.Dispose()
            End If
            m_bRunEBStatusCheckThread = False
            _selfForm.m_ev문서상태수신.Set()   '이벤트 신호상태로 설정 - 일단의 처리가 완료되었음
        End Try

    End Sub

    '스레드 생성 메소드 - 문서상태확인을 위한 것
    Private Sub createEBStatusCheckThread()
        ' A run still in progress is aborted and joined before the snapshot and stop flag are
        ' replaced, so this field never refers to two live status threads.
        If m_threadCheckEBStatus IsNot Nothing Then
            If m_threadCheckEBStatus.IsAlive Then m_threadCheckEBStatus.Abort() : m_threadCheckEBStatus.Join()
        End If

        ' The grid is read here on the UI thread. The worker sees only this copy of columns 29 and
        ' 3 for all rows.
        Dim rows As New List(Of String())
        With _selfForm.spread전표리스트.ActiveSheet
            For r As Integer = 0 To .RowCount - 1
                rows.Add(New String() {.Cells(r, 29).Text, .Cells(r, 3).Text})
            Next
        End With
        m_arrEBStatusRows = rows
        ' The stop flag is cleared before starting, so a stop requested for the previous run does
        ' not end the new one at once.
        m_bStop문서상태수신 = False

        m_threadCheckEBStatus = New Thread(AddressOf threadCheckEBStatus_Method)
        With m_threadCheckEBStatus
            ' The thread is marked as background, so an unfinished query does not keep the process
            ' alive when the application exits.
            .IsBackground = True
            .Start()
        End With
    End Sub

    Private Sub process계산서상태수신()
        If g_작업환경.세금계산서_bEB사용여부 = False Then Exit Sub '포스빌 환경이 아닐때는 실행하지 않는다.
        ' This returns as soon as the thread is started. Results are written to the ledger, not to
        ' the grid.
        createEBStatusCheckThread()
    End Sub

    Private Sub process계산서발행취소()
        ' Cancels the invoice of the active voucher row. With the TRANS_PC command, local changes
        ' are made before the server call and undone if that call fails, so the print flag and
        ' issue status return to the values read from the row.
        Dim v_result As Boolean = False
        Dim v_EB As New EB_CONNECTORLib.EB_Connector
        Dim v_first As Integer, v_last As Integer
        Dim v_code As Integer = 0, v_func As Integer, v_info As Integer
        Dim v_retstr As String
        Dim v_args As String = ""
        Dim v_command As String
        v_first = 1 : v_last = 1 : v_info = 0

        Dim i As Integer
        Dim STR_회사사업자번호 As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")

        Dim v_xml_온라인아이디 As String = g_작업환경.트러스빌_UserID
        Dim v_xml_인증서암호 As String = g_작업환경.트러스빌_UserPassword
        Dim cls계산서발행대장 As New cls계산서발행대장(ScreenId)   '한건처리시 거래처정보 저장용, 국세청승인번호 갱신용
        Dim str전표선택여부 As String = ""
        Dim str계산서발행코드 As String = ""
        Dim str계산서발행상태코드 As String = ""
        Dim str발행구분 As String = ""

        Dim clsTrans As cls세금계산서원장
        Try

            With Me.spread전표리스트.ActiveSheet
                ' An empty grid, or a row that getValuespread전표리스트 rejects, ends the method
                ' silently.
                If .RowCount <= 0 Then Exit Sub
                i = .ActiveRowIndex
                v_result = Me.getValuespread전표리스트(i)

                If v_result = False Then Exit Sub

                str전표선택여부 = cls공통.checknull(.Cells(i, 1).Text, "S")
                ' Column 1's check text becomes Y or N. That value is kept only to restore the
                ' voucher's print flag if the server step fails.
                If str전표선택여부.ToLower = "true" Then
                    str전표선택여부 = "Y"
                Else
                    str전표선택여부 = "N"
                End If
                str계산서발행상태코드 = cls공통.checknull(.Cells(i, 29).Text, "S")
                ' Column 2 gives the current issue code, which is restored on failure. Column 3
                ' gives the code that chooses the server command below.
                str계산서발행코드 = cls공통.getSplitValue(.Cells(i, 2).Text, 1)
                str발행구분 = cls공통.getSplitValue(.Cells(i, 3).Text, 1)
            End With

            ' The ledger is looked up by m_전표's date and number after getValuespread전표리스트 has been
            ' called for the row. A missing record ends the method silently.
            If cls계산서발행대장.read레코드(ScreenId, m_전표.거래일자, m_전표.전표번호) = False Then Exit Sub

            ' Both a column-29 status code and a nonzero registration number are required; if
            ' either is missing, the user is told no invoice was issued.
            If str계산서발행상태코드 = "" Or cls계산서발행대장.등록번호 = 0 Then
                MsgBox("계산서가 발행되지 않은 전표이므로 발행취소 작업을 실행 할 수 없습니다.", vbInformation + vbOKOnly)
                Exit Sub
            End If

            ' Only the five listed voucher kinds pass; any other kind stops with a message.
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.판매수탁
                Case Else
                    MsgBox("세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information + vbOKOnly)
                    Exit Sub
            End Select


            ' With EB enabled the server takes part in the cancellation. Otherwise only the
            ' voucher's print flag is changed locally.
            If g_작업환경.세금계산서_bEB사용여부 = True And str계산서발행상태코드 <> "" Then
                '발행대장의 발행전송코드에 따라 실행되는 프로그램 구분
                Select Case str발행구분
                    ' Code 50 sends TRANS_PCS, and codes 66 and 99 stop with a message. Any other
                    ' code, including an empty one, sends TRANS_PC.
                    Case "50"
                        v_command = "TRANS_PCS"
                    Case "66"
                        MsgBox("이미 공급자 발행취소 요청된 전표입니다." & vbCrLf & "계산서 상태가 [수신자반송] 될 때까지 기다려 주시기 바랍니다.", vbInformation)
                        Exit Sub
                    Case "99"
                        MsgBox("이미 발행취소된 전표입니다.", vbInformation)
                        Exit Sub
                    Case Else
                        v_command = "TRANS_PC"
                End Select

                clsTrans = New cls세금계산서원장(ScreenId)
                clsTrans.발행코드_PubCode = str계산서발행상태코드
                ' Only TRANS_PC changes local records beforehand: the issue status becomes D, then
                ' the print flag becomes N. If the second update fails, the first is reverted to
                ' the column-2 code, so neither change remains.
                If v_command = "TRANS_PC" Then
                    If clsTrans.update발급상태("D") = False Then  ' 발급삭제
                        MsgBox("계산서 발급상태 갱신 중 오류가 발생되었습니다." & vbCrLf & "다시 시도하여 주십시오.", vbExclamation)
                        Exit Sub
                    End If

                    '전표의 계산서출력 여부를 수정
                    v_result = m_전표.update계산서출력여부("N")
                    If v_result = False Then
                        '다시 원복시킨다.
                        clsTrans.update발급상태(str계산서발행코드)
                        MsgBox("전표의 계산서 출력여부 갱신 중 오류가 발생되었습니다." & vbCrLf & "다시 시도하여 주십시오.", vbExclamation)
                        Exit Sub
                    End If

                End If
                '포스빌 사용이면 포스빌 처리
                If Me.process계산서처리(v_command) = False Then
                    '다시 원복시킨다.
                    If v_command = "TRANS_PC" Then
                        ' Only TRANS_PC has local changes to undo, so both the issue status and
                        ' the print flag go back to the values read from the row.
                        clsTrans.update발급상태(str계산서발행코드)
                        m_전표.update계산서출력여부(str전표선택여부)
                    End If
                    ' A failed TRANS_PCS leaves nothing to undo and simply exits.
                    Exit Sub
                End If
                ' Grid columns 2 and 3 are refreshed from the status read after the server call.
                ' Each is written as name=code, so later reads with getSplitValue find the code.
                clsTrans.read문서상태()
                With Me.spread전표리스트.ActiveSheet
                    .Cells(i, 2).Text = cls세금계산서원장.get전자문서발급상태명(clsTrans.전자문서발급상태_PubStatus) & "=" & clsTrans.전자문서발급상태_PubStatus
                    .Cells(i, 3).Text = cls세금계산서원장.get전자문서상태명(clsTrans.문서상태_Status, clsTrans.발행구분_PubType) & "=" & clsTrans.문서상태_Status
                End With
            Else
                '전표의 계산서출력 여부를 수정
                v_result = m_전표.update계산서출력여부("N")
                If v_result = False Then
                    MsgBox("전표의 계산서출력여부 항목 갱신 중 오류가 발생되었습니다." & vbCrLf & "다시 시도하여 주십시오.", vbExclamation)
                    Exit Sub
                End If
            End If

            With Me.spread전표리스트.ActiveSheet
                ' Column 1 is unchecked on both paths once the server step or the local update has
                ' succeeded.
                .Cells(i, 1).Formula = "False"
            End With

            ' -- 포스빌 사용에 관계없이 계산서발행대장에서 발행취소한 건을 폐기로 바꾼다 -- 
            If g_작업환경.세금계산서_bEB사용여부 = False Or v_command = "TRANS_PC" Then
                ' The ledger is marked as neither issued nor reissued and is then discarded. This
                ' happens without EB or with TRANS_PC; TRANS_PCS leaves the ledger unchanged.
                cls계산서발행대장.발행여부 = "N"
                cls계산서발행대장.재발행여부 = "N"
                cls계산서발행대장.재발행사유 = ""
                cls계산서발행대장.update재발행여부(ScreenId)

                cls계산서발행대장.폐기여부 = "Y"
                ' Only the discard result decides whether the user is told to discard the invoice
                ' manually.
                v_result = cls계산서발행대장.폐기처리(ScreenId)
                If v_result = False Then
                    MsgBox("세금계산서 발행내역에서 일련번호 [" & cls계산서발행대장.일련번호 & "]인 계산서를 폐기하지 못하였습니다." & vbCrLf & vbCrLf & "수작업으로 폐기처리 하시기 바랍니다.", vbExclamation)
                    Exit Sub
                End If
            End If

            ' A success message appears only in EB mode; a local-only cancellation finishes
            ' silently.
            If g_작업환경.세금계산서_bEB사용여부 = True Then
                MsgBox("발행취소 작업이 정상적으로 완료되었습니다.", vbInformation)
            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Sends str명령 for the active row's invoice, then re-reads its status into the ledger. It
    ''' returns True on reaching the end, including when EB is disabled and nothing is sent, and
    ''' False on any validation, login or command failure. A status query that fails after a
    ''' successful command still returns True.
    ''' </summary>
    Private Function process계산서처리(ByVal str명령 As String) As Boolean
        Dim v_result As Boolean = False
        Dim v_EB As New EB_CONNECTORLib.EB_Connector
        Dim v_first As Integer, v_last As Integer
        Dim v_code As Integer = 0, v_func As Integer, v_info As Integer
        Dim v_retstr As String = ""
        Dim v_args As String
        Dim v_command As String
        v_first = 1 : v_last = 1 : v_info = 0

        Dim i As Integer
        Dim STR_회사사업자번호 As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")

        Dim v_xml_온라인아이디 As String = g_작업환경.트러스빌_UserID
        Dim v_xml_인증서암호 As String = g_작업환경.트러스빌_UserPassword
        Dim cls계산서발행대장 As New cls계산서발행대장(ScreenId)   '한건처리시 거래처정보 저장용, 국세청승인번호 갱신용
        Dim str계산서발행상태코드 As String = ""
        Dim str계산서발행코드 As String = ""

        Try
            With Me.spread전표리스트.ActiveSheet
                ' The row is read again here rather than passed in, so callers must leave the same
                ' row active.
                If .RowCount <= 0 Then Exit Function
                i = .ActiveRowIndex()
                v_result = Me.getValuespread전표리스트(i)
                If v_result = False Then Exit Function

                str계산서발행상태코드 = cls공통.checknull(.Cells(i, 29).Text, "S")
                str계산서발행코드 = cls공통.getSplitValue(.Cells(i, 3).Text, 1)
            End With
            If cls계산서발행대장.read레코드(ScreenId, m_전표.거래일자, m_전표.전표번호) = False Then Exit Function

            If str계산서발행상태코드 = "" Or cls계산서발행대장.등록번호 = 0 Then
                MsgBox("세금계산서가 발행되지 않는 전표입니다." & vbCrLf & vbCrLf & "확인 후 다시 시도하여 주십시오.", vbExclamation + vbOKOnly)
                Exit Function
            End If

            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.판매수탁
                Case Else
                    MsgBox("세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information + vbOKOnly)
                    Exit Function
            End Select

            ' -- 포스빌 사용일 경우 포스빌 처리 --
            If g_작업환경.세금계산서_bEB사용여부 = True Then
                v_command = str명령
                '로그인
                v_EB.EBSetServer(g_작업환경.트러스빌_서버IP, g_작업환경.트러스빌_서버_전송_PORT)
                ' v_func 1 logs in. Unlike the status thread, a failed login stops here and shows
                ' the server's code and message.
                v_func = 1
                v_EB.V3EBInit(v_xml_온라인아이디, v_xml_인증서암호, v_func, v_first, v_code, v_retstr)
                If v_code <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & v_code & ", 오류메시지=" & v_retstr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    Exit Function
                End If

                v_args = ""
                v_args = v_args & "<?xml version=""1.0"" encoding=""euc-kr""?>"
                v_args = v_args & "<ebconnector_rule>"
                ' The command document carries the user, adding systemcode KC only for
                ' TRANS_REEMAIL, and one data element holding the pubcode. That element carries
                ' the ledger's contact email for TRANS_REEMAIL and a fixed correction reason for
                ' every other command, and the document has no line breaks.
                v_args = v_args & vbTab & "<info userid=""" & v_xml_온라인아이디 & """"
                If str명령 = "TRANS_REEMAIL" Then
                    v_args = v_args & " systemcode=""KC"""
                End If
                v_args = v_args & "  />"
                v_args = v_args & vbTab & "<trans>"
                v_args = v_args & vbTab & vbTab & "<data pubcode=""" & str계산서발행상태코드 & """"
                If str명령 = "TRANS_REEMAIL" Then
                    v_args = v_args & " email=""" & cls계산서발행대장.담당자이메일 & """"
                Else
                    v_args = v_args & " reason=""기재사항의 착오.정정"""
                End If
                v_args = v_args & "      />"
                v_args = v_args & vbTab & "</trans>"
                v_args = v_args & "</ebconnector_rule>"

                ' Only code 1 continues. Any other result shows the server message and returns
                ' False before logging out.
                v_EB.ProcessEbill(v_args, v_command, v_code, v_retstr)
                If v_code <> 1 Then
                    MsgBox("계산서 처리 중 오류가 발생되었습니다." & vbCrLf & "오류코드=" & v_code & vbCrLf & "오류메시지:" & v_retstr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    Exit Function
                ElseIf v_code = 1 Then
                    '로그아웃
                    v_func = 0
                    ' Logout reuses v_code, so a failed logout also skips the status query below,
                    ' and the function still returns True in that case.
                    v_EB.V3EBInit(v_xml_온라인아이디, v_xml_인증서암호, v_func, v_first, v_code, v_retstr)
                    If v_code <> 1 Then
                        MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & v_code & ", 오류메시지=" & v_retstr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    End If
                End If

                Dim v_xml_국세청승인번호 As String
                Dim str거래처코드 As String, str거래품번 As String
                Dim v_xml_발행구분 As String, v_xml_상태수신일시 As String
                Dim v_xml_전자문서발행상태 As String, v_xml_전자문서상태 As String
                Dim v_xml_거부사유 As String

                v_info = 0

                v_command = "SER_S"
                v_args = ""

                v_args = v_args & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbCrLf
                v_args = v_args & "<ebconnector_rule>" & vbCrLf
                v_args = v_args & vbTab & "<info userid =""" & v_xml_온라인아이디 & """/>" & vbCrLf
                v_args = v_args & vbTab & "<condition>" & vbCrLf
                v_args = v_args & vbTab & vbTab & "<pubcode docspec =""02"">" & vbCrLf
                v_args = v_args & vbTab & vbTab & vbTab & "<data>" & str계산서발행상태코드 & "</data>"
                v_args = v_args & vbTab & vbTab & "</pubcode>" & vbCrLf
                v_args = v_args & "  </condition>" & vbCrLf
                v_args = v_args & "</ebconnector_rule>" & vbCrLf
                ' The status request matches the one in threadCheckEBStatus_Method and is sent
                ' only if logout reported 1.
                If v_code = 1 Then
                    v_EB.GetEbillStatus(v_args, v_command, v_info, v_code, v_retstr)
                    If v_code <> 1 Then
                        MsgBox("계산서 상태 수신 실패: 오류코드=" & v_code & ", 오류메시지=" & v_retstr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    End If
                End If
                v_xml_전자문서발행상태 = "" : v_xml_전자문서상태 = ""
                v_xml_거부사유 = "" : v_xml_발행구분 = ""
                v_xml_상태수신일시 = ""
                str거래처코드 = "" : str거래품번 = ""
                v_xml_국세청승인번호 = ""
                If v_code = 1 Then
                    ' On a parsed reply, the approval number and status history are stored as in
                    ' the status thread, and their results do not affect the return value.
                    If cls계산서발행대장.xml_getEbillStatus(v_retstr, v_xml_전자문서발행상태, v_xml_전자문서상태, v_xml_거부사유, v_xml_발행구분, v_xml_상태수신일시, str거래처코드, str거래품번, v_xml_국세청승인번호) Then
                        cls계산서발행대장.update국세청승인번호(ScreenId, v_xml_국세청승인번호, v_xml_상태수신일시, str거래처코드, str거래품번)
                        cls계산서발행대장.국세청승인번호_NTS_ISSUEID = v_xml_국세청승인번호

                        cls계산서발행대장.update상태수신Hist(ScreenId, v_xml_상태수신일시, str거래처코드, str거래품번, v_xml_국세청승인번호)
                    End If
                End If
                ' The buffer is freed whether or not the status query ran.
                v_EB.EBMemFree(v_retstr)


            End If
            ' This line is also reached when EB is disabled, so callers then proceed without any
            ' server call.
            v_result = True
            ' Only the resend-email command reports success here; the cancellation caller shows
            ' its own message.
            If str명령 = "TRANS_REEMAIL" Then
                MsgBox("이메일 전송작업이 정상적으로 처리되었습니다.", vbInformation)
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return v_result
    End Function

#End Region

End Class
