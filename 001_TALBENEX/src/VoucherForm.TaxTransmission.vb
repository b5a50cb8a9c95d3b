' Sends one issued electronic tax invoice to the National Tax Service from the voucher list, then
' asks the e-billing server for its status and stores the approval number that comes back.
' process국세청전송처리 reads the active row of spread전표리스트, loads the matching record through cls계산서발행대장
' and rejects rows with no issue or publish code and voucher types outside the tax set. It then
' runs a fixed sequence on one EB_Connector instance: set server, manual login, NTS send, login
' again, status query, parse the reply, free the buffer. The fields declared at the end hold the
' form's loaded voucher objects and a stop flag with a ManualResetEvent for a status-receiving
' thread, and the constructor fills the screen field-name arrays before InitializeComponent.
Imports System.Threading

Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

#Region "Windosws Form Temp"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when called from Dispose(), not from the finalizer;
        ' the base form is disposed in either case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region "국세청전송처리"

    ''' <summary>
    ''' Returns the success flag built up in bReturn; any exception is reported through disErrMsg
    ''' instead of being thrown, and the result is returned after the Try either way.
    ''' </summary>
    Private Function process국세청전송처리(ByVal str명령 As String) As Boolean
        Dim bReturn As Boolean = False
        ' A fresh connector is made on each call, so server settings and the login must be set
        ' again every time before sending.
        Dim oEB As New EB_CONNECTORLib.EB_Connector
        Dim nMode As Integer
        Dim nMode2 As Integer
        Dim nErrCode As Integer = 0
        Dim nType As Integer
        Dim cSendHead As String
        Dim cSndMsg As String
        Dim cErrMsg As String = ""
        Dim sdbid As String ' 트러스빌 아이디
        Dim spwd As String ' 트러스빌 비밀번호

        nMode = 1 '   -   로그인 모드(0=자동로그인, 1=수동로그인) 수동 및 자동 모두 지원 (단순 접속확인용도는 0)
        nMode2 = 1 '   -   로그인 모드(0=ip 로그인, 1=id/pwd  로그인) 아이디와 비밀번호를 사용하여 로그인 합니다.
        nType = 0
        Dim id_serial As String
        Dim return_str_Pubcode As String
        Dim return_str_doc_type As String
        Dim return_str_hometaxid As String
        Dim return_str_hometax_Password As String

        ' XML 저장시 사업자등록번호에 - (하이픈 표시) 있으면 오류남.
        Dim strXmlCompnayNum As String = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "") ' 국세청 사업자번호 

        ' 트러스빌의 아이디/비밀번호 
        sdbid = g_작업환경.트러스빌_UserID ' 아이디
        spwd = g_작업환경.트러스빌_UserPassword ' 비밀번호

        Dim str승인번호 As String

        Dim cls영업관리 As cls계산서발행대장
        cls영업관리 = New cls계산서발행대장(ScreenId)


        id_serial = ""
        str승인번호 = ""

        Try
            ' An empty list ends at once with bReturn still False, and no message is shown.
            Dim shetView = spread전표리스트.ActiveSheet()
            If shetView.RowCount <= 0 Then Exit Try

            Dim nCurr_Trans_Row_index As Integer = shetView.ActiveRowIndex
            ' Loading the active row must come first, because read레코드 below looks up the record by
            ' the date and number in m_전표.
            bReturn = getValuespread전표리스트(nCurr_Trans_Row_index)

            If bReturn = False Then
                Exit Try
            End If


            id_serial = cls공통.checknull(shetView.Cells(nCurr_Trans_Row_index, 29).Text, "S") ' 국세청 전송시 사용하는 문서번호(또는모바일전자문서번호)
            ' The value read here is thrown away, because str승인번호 is cleared again before the
            ' status reply is parsed.
            str승인번호 = cls공통.getSplitValue(shetView.Cells(nCurr_Trans_Row_index, 3).Text, 1)
            return_str_Pubcode = cls공통.checknull(shetView.Cells(nCurr_Trans_Row_index, 30).Text, "S")

            If cls영업관리.read레코드(ScreenId, m_전표.거래일자, m_전표.전표번호) = False Then
                GoTo label_endtry
            End If


            ' Both a document number in the grid and a nonzero registration number in the loaded
            ' record are needed; either one missing means no invoice was issued.
            If id_serial = "" Or cls영업관리.등록번호 = 0 Then
                MsgBox("전자세금계산서가 발행되지 않은 전표입니다." & vbCrLf & vbCrLf & "확인 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                GoTo label_endtry
            End If

            If return_str_Pubcode = "" Then
                MsgBox("국세청에 전송할 수 없는 세금계산서입니다.", MsgBoxStyle.Exclamation)
                GoTo label_endtry
            End If

            Dim strFind As String = m_전표.전표종류

            Select Case strFind

                ' This case is empty on purpose: for these voucher types the Select falls through
                ' and processing goes on, and every other type ends with a message.
                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.판매수탁

                Case Else

                    MsgBox("선택된 전표는 세금계산서와 관련 없는 전표입니다.", MsgBoxStyle.Information)
                    GoTo label_endtry

            End Select


            If g_작업환경.세금계산서_bEB사용여부 Then

                '로긴에 필요한 변수 입니다.

                cSendHead = "NTS_SND"
                ' The server address and send port come from g_작업환경, so this must run before
                ' V3EBInit.
                oEB.EBSetServer(g_작업환경.트러스빌_서버IP, g_작업환경.트러스빌_서버_전송_PORT)

                ' 로그인 
                nMode = 1
                ' Login results come back through nErrCode and cErrMsg, and 1 means success; the
                ' same two variables are reused by every later connector call.
                oEB.V3EBInit(sdbid, spwd, nMode, nMode2, nErrCode, cErrMsg)
                ' 로긴 실패시 종료시킴(준비과정)

                If nErrCode <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nErrCode & ", 오류메시지=" & cErrMsg, MsgBoxStyle.Exclamation)
                    GoTo label_endtry
                End If

                '* 05. 호출 파라메터 설정
                cSndMsg = ""
                cSndMsg = cSndMsg & "<?xml version=""1.0"" encoding=""euc-kr""?>"
                cSndMsg = cSndMsg & "<ebconnector_rule>"
                cSndMsg = cSndMsg & "	<info userid=""" & sdbid & """/>"
                cSndMsg = cSndMsg & "	<nts>"
                ' The send request holds only the user id and the publish code from the grid row;
                ' the approval number is not known yet at this point.
                cSndMsg = cSndMsg & "		<data pubcode=""" & return_str_Pubcode & """/>"
                cSndMsg = cSndMsg & "	</nts>"
                cSndMsg = cSndMsg & "</ebconnector_rule>"

                '* 06. 국세청 전송요청(NTS_SND) 함수 호출 : 국세청 전송요청 함수 구현
                oEB.NTSSend(cSndMsg, cSendHead, nErrCode, cErrMsg)

                '* 07. 에러시 에러메시지 출력 및 종료
                If nErrCode <> 1 Then
                    MsgBox("국세청 전송요청 실패: 오류코드=" & nErrCode & ", 오류메시지=" & cErrMsg, MsgBoxStyle.Exclamation)
                    GoTo label_endtry
                End If

                ' The second login uses mode 0; if it fails only a warning is shown and the flow
                ' goes on, but nErrCode is then not 1, so the status query and parsing below are
                ' both skipped.
                nMode = 0
                oEB.V3EBInit(sdbid, spwd, nMode, nMode2, nErrCode, cErrMsg)
                If nErrCode <> 1 Then
                    MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nErrCode & ", 오류메시지=" & cErrMsg, MsgBoxStyle.Exclamation)
                End If

                '* 09. 국세청 상태조회(SER_S) 함수 호출 : 트러스빌 서버로 계산서 상태 조회요청
                nType = 0
                cSendHead = "SER_S"
                cSndMsg = ""
                cSndMsg = cSndMsg & "<?xml version=" & """" & "1.0" & """" & " encoding=""euc-kr""?>" & vbNewLine
                cSndMsg = cSndMsg & "<ebconnector_rule>" & vbNewLine
                cSndMsg = cSndMsg & "	<info userid =" & """" & sdbid & """" & "/>" & vbNewLine
                cSndMsg = cSndMsg & "	<condition>" & vbNewLine
                ' The docspec value is fixed in the request, and the publish code goes in as the
                ' data element's text.
                cSndMsg = cSndMsg & "		<pubcode docspec =" & """" & "02" & """" & ">" & vbNewLine
                cSndMsg = cSndMsg & "		<data>" & return_str_Pubcode & "</data>" & vbNewLine
                cSndMsg = cSndMsg & "		</pubcode>" & vbNewLine
                cSndMsg = cSndMsg & "	</condition>" & vbNewLine
                cSndMsg = cSndMsg & "</ebconnector_rule>" & vbNewLine

                ' nErrCode still holds the result of the second login here, so the status is
                ' requested only after that login has succeeded.
                If nErrCode = 1 Then

                    oEB.GetEbillStatus(cSndMsg, cSendHead, nType, nErrCode, cErrMsg)
                    If nErrCode <> 1 Then
                        MsgBox("계산서 상태 수신 실패: 오류코드=" & nErrCode & ", 오류메시지=" & cErrMsg, MsgBoxStyle.Exclamation)
                    End If
                End If

                ' The out variables are cleared so that nothing left over from the grid row can be
                ' mistaken for values parsed from the reply.
                return_str_doc_type = ""
                return_str_Pubcode = ""
                return_str_hometaxid = ""
                return_str_hometax_Password = ""
                Dim str점검사업자번호 As String = ""
                Dim str매입매출구분 As String = ""
                Dim str거래년월일 As String = ""
                str승인번호 = ""

                ' 다음은 국세청 전송상태 확인후 국세청 인증번호 받는 부분입니다. 상태가 S(발송) -> N(정상) 으로 변경되면 str승인번호. 를 수신하도록 되어있습니다.
                ' S -> N 로 변경되면 str승인번호. 가 수신됩니다. (주의 : str승인번호 리턴시점은 S(발송) 상태일때는 "" 빈문자열이 반환됩니다.)
                If nErrCode = 1 Then
                    ' The reply text left in cErrMsg is parsed into document type, codes, business
                    ' number, sales/purchase flag, date and approval number; nothing is saved when
                    ' parsing returns False.
                    If cls영업관리.xml_getEbillStatus(cErrMsg, return_str_doc_type, return_str_Pubcode, return_str_hometaxid, return_str_hometax_Password, str점검사업자번호, str매입매출구분, str거래년월일, str승인번호) Then
                        ' The parsed approval number is written as it is, and may be an empty
                        ' string while the invoice is still in the sent state; a history row is
                        ' also recorded for each parsed reply.
                        cls영업관리.update국세청승인번호(ScreenId, str승인번호, str거래년월일, str점검사업자번호, str매입매출구분)
                        cls영업관리.국세청승인번호_NTS_ISSUEID = str승인번호
                        cls영업관리.update상태수신Hist(ScreenId, str거래년월일, str점검사업자번호, str매입매출구분, str승인번호)

                    End If
                End If

                ' The connector buffer behind cErrMsg is freed after parsing, so cErrMsg must not
                ' be read past this point.
                oEB.EBMemFree(cErrMsg)

            Else
                '국세청 전송처리

            End If

            ' This point is also reached after a failed second login or status query, because
            ' those only warn; only validation, first-login and send failures jump past it.
            bReturn = True

            MsgBox("국세청 전송작업이 정상적으로 처리되었습니다.", MsgBoxStyle.Information)

' Every early GoTo lands here, which skips the success message.
label_endtry:
            Exit Try
        Catch ex As Exception

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        Return bReturn

    End Function ' 국세청 전송처리

#End Region

    ' 폼소멸자
    Private Sub process닫기()
        ' Closing the form leads into Dispose above, which releases the designer components.
        Me.Close()
    End Sub

#Region "상태실시간수신스래드"
    ' 폼관련 전역 변수들

    Private m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Private m_전표 As cls전표 = New cls전표("") '조회한 전표
    Private m_대체전표 As cls대체전표 = New cls대체전표("") '조회한 전표
    Private m_분개장 As cls분개장 = New cls분개장 '분개장 (같은 화면모드)
    Private m_계정일계 As cls계정일계 = New cls계정일계("")
    Private m_타사업장 As cls사업장정보 = New cls사업장정보("") '타사업장
    Private m_검색조건 As cls전표검색조건 = New cls전표검색조건 '조회조건 관련 
    Private m_사용권한 As cls사용권한 = New cls사용권한("") '사용권한: 사용가능한 계정/관리비항목

    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' The flag asks the status thread to stop, and the ManualResetEvent starts unsignaled, so any
    ''' wait on it blocks until Set is called.
    ''' </summary>
    Private m_bStop문서상태수신 As Boolean = False '스래드중지 window event변수 
    Private m_ev문서상태수신 As ManualResetEvent = New ManualResetEvent(False) '스래드상태 

#End Region

    Public Sub New()
      ' 스크린 필드명 정의
      strFieldArray = New String(32) {"명세서출력여부", "계산서출력여부", "EB발행", "EB상태", "전송여부", "등록일자", "등록자", _
                                             "최종수정일자", "최종수정자", "거래일자", "거래처코드", "전표번호", "타사업장전표번호", _
                                             "전표종류", "계정과목", "적요", "계산서번호", "공급가액", "부가세", "합계금액", "운반비", _
                                             "매출손익", "카드매출손익", "외상금액", _
                                             "현금금액", "은행금액", "카드금액", "어음금액", "비고", "발행코드", "국세청승인번호", _
                                             "폐기여부", "ID"}
      ' New String(17) makes 18 slots, indexes 0 through 17; the eighteenth name is an empty
      ' string.
      str상품리스트FieldArray = New String(17) {"ID", "상품분류명", "상품제조사", "상품모델명", _
                                              "상품명", "상품규격", "상품단위", _
                                              "창고명", "수량", "단가", _
                                              "공급가", "부가세", _
                                              "합계금액", "손익금액", _
                                              "비고", "상품코드", "이전단가", ""}
      ' The run-state flags and the previous-voucher, bank and card objects are set before
      ' InitializeComponent, so handlers fired while the controls are built find them already in
      ' place.
      m_bFirstRun = True
      m_bRunning = False


      m_이전전표 = New cls전표("")

      m_계좌내역 = New cls은행계좌내역("")
      m_카드내역 = New cls카드내역("")

      InitializeComponent()


    End Sub

End Class
