' Declares the voucher list form's fields and two e-invoice actions that work on the voucher
' selected in spread전표리스트. Both actions follow the same path: read the active row, validate it
' through getValuespread전표리스트, find its invoice ledger record by the date and number in m_전표, and
' check that the voucher type relates to tax invoices. They then log on through the EB connector
' and send one request. After that request succeeds, each logs on again in a second server mode
' and queries the invoice's status by its publish code. The returned approval number and status go
' into the ledger record and its status history.
Option Explicit On

Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Excel
Imports System.Net.Mail
Imports System.Threading.Thread
Imports System.Text

Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

    Dim m_strCallerID As String = ""

    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' The voucher whose date and number both e-invoice methods use to look up the ledger record
    ''' after the active row is read.
    ''' </summary>
    Public m_전표 As New cls전표("")
    Private m_대체전표 As New cls대체전표("")
    Private m_분개장 As New cls분개장
    Private m_계정일계 As New cls계정일계("")
    Private m_타사업장 As New cls사업장정보("")
    Private m_검색조건 As New cls전표검색조건
    Private m_사용권한 As New cls사용권한("")

    'frm전표입력 관련
    Public m_bDoEvents As Boolean = False
    Dim m_bStop문서상태수신 As Boolean = False
    ''' <summary>
    ''' Starts unsignaled, so any wait on it blocks until Set is called.
    ''' </summary>
    Dim m_ev문서상태수신 As New System.Threading.ManualResetEvent(False)

    ''' <summary>
    ''' Index 29 here is 발행코드 and index 30 is 국세청승인번호, the same positions the e-invoice methods read
    ''' from the active row as the publish code and the send-eligibility value.
    ''' </summary>
    Public strFieldArray() As String = {"명세서출력여부", "계산서출력여부", "EB발행", "EB상태", "전송여부", _
                                        "등록일자", "등록자", "최종수정일자", "최종수정자", "거래일자", _
                                        "거래처코드", "전표번호", "타사업장전표번호", "전표종류", "계정과목", "적요", "계산서번호", "공급가액", "부가세", "합계금액", _
                                        "운반비", "매출손익", "카드매출손익", "외상금액", _
                                        "현금금액", "은행금액", "카드금액", "어음금액", "비고", "발행코드", "국세청승인번호", "폐기여부", "ID"}

    Public str상품리스트FieldArray() As String = {"ID", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", _
                                          "상품단위", "창고명", "수량", "단가", "공급가", _
                                          "부가세", "합계금액", "손익금액", "비고", "상품코드", "이전단가", ""}


#Region "경영지표 실행을 위한 변수"
    Dim m_bFirstRun As Boolean = True            '최초 실행인지 확인
    Dim m_bRunning As Boolean = False
    Dim m_이전전표 As New cls전표("")            '이전 미지급금 잔액을 산출할 때 사용
    Dim m_계좌내역 As New cls은행계좌내역("")    '계좌번호에서 거래처를 확인할 때 사용
    Dim m_카드내역 As New cls카드내역("")        '카드번호에서 거래처를 확인할 때 사용
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region "기본 함수"
    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Sends the command in str명령 for the active row's e-invoice and then refreshes the invoice's
    ''' status. The command is passed straight to ProcessEbill as the job code. TRANS_REEMAIL
    ''' resends the mail to the ledger's contact address, and any other command is sent with a fixed
    ''' correction reason. Returns True only when every check passes and the request succeeds, or
    ''' when EB use is switched off, in which case nothing is sent.
    ''' </summary>
    Private Function process계산서처리(ByVal str명령 As String) As Boolean
        process계산서처리 = False

        Dim EB As New EB_CONNECTORLib.EB_Connector
        Dim nEBMode As Integer
        Dim nEBMode2 As Integer
        Dim nEBRet As Integer = 0
        Dim nEBTestMode As Integer
        Dim strJob As String
        Dim ebxmdata As String
        Dim errinfo As String = ""

        nEBMode = 1         'EB 범용연결 서버모드(1:서비스 2: 업무)
        nEBMode2 = 1        'EB 범용연결 모드(1:자동로그온 2:수동로그온)
        nEBTestMode = 0     '운영:0, 테스트:1
        Dim strPubID As String
        Dim nIndex As Integer

        '-------------- 국세청 승인 번호도 수신한다. ---------------
        Dim ssUserId As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
        Dim ssUserID2 As String = g_작업환경.트러스빌_UserID
        Dim ssUserPW2 As String = g_작업환경.트러스빌_UserPassword
        Dim ts As New cls계산서발행대장(SCR_ID)
        Dim sPubid As String = ""
        strPubID = ""

        Try
            With spread전표리스트.ActiveSheet
                ' An empty grid leaves the result False and shows no message.
                If .RowCount <= 0 Then Exit Function

                nIndex = .ActiveRowIndex
                ' From here on the return value is False. The Exit Function
                ' calls that follow keep that value until it is set again.
                process계산서처리 = getValuespread전표리스트(nIndex)
                If Not process계산서처리 Then Exit Function
                process계산서처리 = False

                ' Column 29 holds the publish code that identifies the invoice on the e-invoice
                ' server. Both XML requests below send it.
                sPubid = cls공통.checknull(.Cells(nIndex, 29).Text, "S")
                strPubID = cls공통.getSplitValue(.Cells(nIndex, 3).Text, 1)
            End With

            ' If no ledger record matches the voucher's date and number, the method quits silently
            ' with False.
            If Not ts.read레코드(SCR_ID, m_전표.거래일자, m_전표.전표번호) Then Exit Function
            ' A voucher needs both a publish code and a nonzero registration number. If either is
            ' missing, no e-invoice was issued for it.
            If sPubid = "" Or ts.등록번호 = 0 Then
                MsgBox("세금계산서가 발행되지 않는 전표입니다." & vbNewLine & vbNewLine & "확인 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Function
            End If

            ' Only sales, AS pre-shipment, purchase and the two consignment types reach the
            ' server. The empty Case lets them through.
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.판매수탁

                Case Else
                    MsgBox("세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information)
                    Exit Function
            End Select

            '---------------- EB서버중계 모듈 사용 ------------------
            If g_작업환경.세금계산서_bEB사용여부 Then
                strJob = str명령

                ' The server address and send port come from the work environment. Mode 1 logs on
                ' to the service side for the request itself, and a failed logon ends the method.
                Call EB.EBSetServer(g_작업환경.트러스빌_서버IP, CStr(g_작업환경.트러스빌_서버_전송_PORT))

                nEBMode = 1         'EB 범용연결 서버모드(1:서비스 2: 업무)

                Call EB.V3EBInit(ssUserID2, ssUserPW2, nEBMode, nEBMode2, nEBRet, errinfo)
                If nEBRet <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                    Exit Function
                End If

                ebxmdata = ""
                ebxmdata = ebxmdata & "<?xml version=""1.0"" encoding=""euc-kr""?>"
                ebxmdata = ebxmdata & "<ebconnector_rule>"
                ebxmdata = ebxmdata & "	<info userid=""" & ssUserID2 & """"
                ' For the resend command, the info element carries systemcode KC and the data
                ' element carries the contact email. Any other command puts the fixed correction
                ' reason on the data element instead.
                If str명령 = "TRANS_REEMAIL" Then
                    ebxmdata = ebxmdata & " systemcode=""KC"""
                    'email 재발행
                End If
                ebxmdata = ebxmdata & "  />"
                ebxmdata = ebxmdata & "	<trans>"
                ebxmdata = ebxmdata & "		<data pubcode=""" & sPubid & """"
                If str명령 = "TRANS_REEMAIL" Then
                    ebxmdata = ebxmdata & " email=""" & ts.담당자이메일 & """"
                Else
                    ebxmdata = ebxmdata & " reason=""기재사항의 착오.정정"""
                End If
                ebxmdata = ebxmdata & "      />"
                ebxmdata = ebxmdata & "	</trans>"
                ebxmdata = ebxmdata & "</ebconnector_rule>"
                ' strJob equals str명령 here, so the caller's command selects the server action. A
                ' return code of 1 means success, and any other value shows the code and message
                ' and ends with False.
                Call EB.ProcessEbill(ebxmdata, strJob, nEBRet, errinfo)

                If nEBRet <> 1 Then
                    MsgBox("계산서 처리 중 오류가 발생되었습니다." & vbNewLine & "오류코드=" & nEBRet & vbNewLine & "오류메시지:" & errinfo, MsgBoxStyle.Critical)

                    Exit Function
                End If

                ' The status query needs a second logon in mode 0. A failure here only shows a
                ' message and lets the guard below skip the query. The request has already gone
                ' through, so the method still returns True.
                nEBMode = 0       'EB 범용연결 서버모드(1:서비스 2: 업무)
                Call EB.V3EBInit(ssUserID2, ssUserPW2, nEBMode, nEBMode2, nEBRet, errinfo)
                If nEBRet <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                End If

                nEBTestMode = 0
                strJob = "SER_S" '작업 구분
                ebxmdata = ""
                ebxmdata = ebxmdata & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbNewLine
                ebxmdata = ebxmdata & "<ebconnector_rule>" & vbNewLine
                ebxmdata = ebxmdata & "	<info userid =""" & ssUserID2 & """/>" & vbNewLine
                ebxmdata = ebxmdata & "	<condition>" & vbNewLine
                ebxmdata = ebxmdata & "		<pubcode docspec =""02"">" & vbNewLine
                ebxmdata = ebxmdata & "			<data>" & sPubid & "</data>"
                ebxmdata = ebxmdata & "		</pubcode>" & vbNewLine
                ebxmdata = ebxmdata & "  </condition>" & vbNewLine
                ebxmdata = ebxmdata & "</ebconnector_rule>" & vbNewLine

                ' SER_S asks for the status of the document with this publish code and docspec 02.
                ' errinfo is then handed to xml_getEbillStatus as the text to parse.
                If nEBRet = 1 Then
                    Call EB.GetEbillStatus(ebxmdata, strJob, nEBTestMode, nEBRet, errinfo)
                    If nEBRet <> 1 Then
                        MsgBox("계산서 상태 수신 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                    End If
                End If

                Dim sDocDiv As String = ""
                Dim sRegtDate As String = ""
                Dim sPubCode As String = ""
                Dim sDocSpec As String = ""
                Dim sData As String = ""
                Dim sFedStatus As String = ""
                Dim sReguserNo As String = ""
                Dim sIssueNo As String = ""

                If nEBRet = 1 Then
                    ' When parsing succeeds, the approval number, status data, status and
                    ' registering-user number are written to the ledger. The approval number is
                    ' also kept on ts, and all four values are logged to the status history.
                    If ts.xml_getEbillStatus(errinfo, sDocDiv, sRegtDate, sPubCode, sDocSpec, sData, sFedStatus, sReguserNo, sIssueNo) Then
                        ts.update국세청승인번호(SCR_ID, sIssueNo, sData, sFedStatus, sReguserNo)
                        ts.국세청승인번호_NTS_ISSUEID = sIssueNo

                        ts.update상태수신Hist(SCR_ID, sData, sFedStatus, sReguserNo, sIssueNo)
                    End If
                End If

                ' This line runs on every path past a successful request, whether or not the
                ' status query ran or parsed.
                Call EB.EBMemFree(errinfo)
            End If

            ' Success is reported even if the status refresh failed. Only the resend command shows
            ' a confirmation.
            process계산서처리 = True
            If str명령 = "TRANS_REEMAIL" Then
                MsgBox("이메일 전송작업이 정상적으로 처리되었습니다.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Function

    ''' <summary>
    ''' Asks the server to transmit the active row's e-invoice to the national tax service with the
    ''' fixed job NTS_SND, then refreshes the invoice's status the same way process계산서처리 does. On
    ''' top of that method's checks, column 30 must not be empty. Returns True when the send request
    ''' succeeds or when EB use is off.
    ''' </summary>
    Private Function process국세청전송처리(ByVal str명령 As String) As Boolean
        process국세청전송처리 = False

        Dim EB As New EB_CONNECTORLib.EB_Connector
        Dim nEBMode As Integer
        Dim nEBMode2 As Integer
        Dim nEBRet As Integer = 0
        Dim nEBTestMode As Integer
        Dim strJob As String
        Dim ebxmdata As String
        Dim errinfo As String = ""

        nEBMode = 1         'EB 범용연결 서버모드(1:서비스 2: 업무)
        nEBMode2 = 1        'EB 범용연결 모드(1:자동로그온 2:수동로그온)
        nEBTestMode = 0     '운영:0, 테스트:1
        Dim strPubID As String
        Dim nIndex As Integer

        '-------------- 국세청 승인 번호도 수신한다. ---------------
        Dim ssUserId As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
        Dim ssUserID2 As String = g_작업환경.트러스빌_UserID
        Dim ssUserPW2 As String = g_작업환경.트러스빌_UserPassword
        Dim s전송가능여부 As String
        Dim ts As New cls계산서발행대장(SCR_ID)
        Dim sPubid As String = ""
        strPubID = ""

        Try
            With spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Function

                nIndex = .ActiveRowIndex
                process국세청전송처리 = getValuespread전표리스트(nIndex)
                If Not process국세청전송처리 Then Exit Function
                process국세청전송처리 = False

                sPubid = cls공통.checknull(.Cells(nIndex, 29).Text, "S")
                strPubID = cls공통.getSplitValue(.Cells(nIndex, 3).Text, 1)
                s전송가능여부 = cls공통.checknull(.Cells(nIndex, 30).Text, "S")
            End With

            If Not ts.read레코드(SCR_ID, m_전표.거래일자, m_전표.전표번호) Then Exit Function
            If sPubid = "" Or ts.등록번호 = 0 Then
                MsgBox("전자세금계산서가 발행되지 않은 전표입니다." & vbNewLine & vbNewLine & "확인 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Function
            End If

            ' An empty column 30 marks the invoice as not sendable, and the method stops before
            ' any server call.
            If s전송가능여부 = "" Then
                MsgBox("국세청에 전송할 수 없는 세금계산서입니다.", MsgBoxStyle.Exclamation)
                Exit Function
            End If


            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.판매수탁

                Case Else
                    MsgBox("선택된 전표는 세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information)
                    Exit Function
            End Select

            '---------------- EB서버중계 모듈 사용 ------------------
            If g_작업환경.세금계산서_bEB사용여부 Then
                strJob = "NTS_SND" '작업 구분

                Call EB.EBSetServer(g_작업환경.트러스빌_서버IP, CStr(g_작업환경.트러스빌_서버_전송_PORT))

                nEBMode = 1         'EB 범용연결 서버모드(1:서비스 2: 업무)

                Call EB.V3EBInit(ssUserID2, ssUserPW2, nEBMode, nEBMode2, nEBRet, errinfo)
                If nEBRet <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                    Exit Function
                End If

                ebxmdata = ""
                ebxmdata = ebxmdata & "<?xml version=""1.0"" encoding=""euc-kr""?>"
                ebxmdata = ebxmdata & "<ebconnector_rule>"
                ebxmdata = ebxmdata & "	<info userid=""" & ssUserID2 & """/>"
                ebxmdata = ebxmdata & "	<nts>"
                ebxmdata = ebxmdata & "		<data pubcode=""" & sPubid & """/>"
                ebxmdata = ebxmdata & "	</nts>"
                ebxmdata = ebxmdata & "</ebconnector_rule>"

                ' The payload wraps the publish code in an nts element. A return code other than 1
                ' shows the error and ends with False.
                Call EB.NTSSend(ebxmdata, strJob, nEBRet, errinfo)

                If nEBRet <> 1 Then
                    MsgBox("국세청 전송요청 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                    Exit Function
                End If

                ' As in process계산서처리, a failed mode-0 logon only shows a message and skips the
                ' status refresh below.
                nEBMode = 0             'EB 범용연결 서버모드(1:서비스 2: 업무)
                Call EB.V3EBInit(ssUserID2, ssUserPW2, nEBMode, nEBMode2, nEBRet, errinfo)
                If nEBRet <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                End If

                nEBTestMode = 0
                strJob = "SER_S" '작업 구분
                ebxmdata = ""
                ebxmdata = ebxmdata & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbNewLine
                ebxmdata = ebxmdata & "<ebconnector_rule>" & vbNewLine
                ebxmdata = ebxmdata & "	<info userid =""" & ssUserID2 & """/>" & vbNewLine
                ebxmdata = ebxmdata & "	<condition>" & vbNewLine
                ebxmdata = ebxmdata & "		<pubcode docspec =""02"">" & vbNewLine
                ebxmdata = ebxmdata & "			<data>" & sPubid & "</data>"
                ebxmdata = ebxmdata & "		</pubcode>" & vbNewLine
                ebxmdata = ebxmdata & "  </condition>" & vbNewLine
                ebxmdata = ebxmdata & "</ebconnector_rule>" & vbNewLine

                If nEBRet = 1 Then
                    Call EB.GetEbillStatus(ebxmdata, strJob, nEBTestMode, nEBRet, errinfo)
                    If nEBRet <> 1 Then
                        MsgBox("계산서 상태 수신 실패: 오류코드=" & nEBRet & ", 오류메시지=" & errinfo, MsgBoxStyle.Critical)
                    End If
                End If
                Dim sDocDiv As String = ""
                Dim sRegtDate As String = ""
                Dim sPubCode As String = ""
                Dim sDocspec As String = ""
                Dim sData As String = ""
                Dim sFedStatus As String = ""
                Dim sReguserNo As String = ""
                Dim sIssueNo As String = ""
                If nEBRet = 1 Then
                    If ts.xml_getEbillStatus(errinfo, sDocDiv, sRegtDate, sPubCode, sDocspec, sData, sFedStatus, sReguserNo, sIssueNo) Then
                        ts.update국세청승인번호(SCR_ID, sIssueNo, sData, sFedStatus, sReguserNo)
                        ts.국세청승인번호_NTS_ISSUEID = sIssueNo

                        ts.update상태수신Hist(SCR_ID, sData, sFedStatus, sReguserNo, sIssueNo)
                    End If
                End If
                Call EB.EBMemFree(errinfo)
            End If

            ' The confirmation appears on every successful return, including when EB use is off
            ' and nothing was sent.
            process국세청전송처리 = True
            MsgBox("국세청 전송작업이 정상적으로 처리되었습니다.", MsgBoxStyle.Information)

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Function

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit dispose, and the base form then
        ' finishes its own cleanup.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

End Class
