Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class clsPacket
#Region "멤버변수 선언부"
    Private Shared m_Update As clsUpdate            ' 업데이트 클래스.
    Public Shared m_remoteEP As IPEndPoint          ' 소켓 Connect를 위한 End Point정보.
    Public m_client As Socket                       ' 통신을 위한 소켓 객체.
    Public Shared m_fsGetFile As FileStream         ' 업데이트 서버에서 받은 파일을 로컬 경로에 쓰기 위한 파일포인터.
    Public Shared m_bufferPrevGetFilePacket() As Byte ' 파일 전송에서 패킷이 길게 잘려들어오는 경우 이전 패킷을 담아야만 한다.

    Public Shared m_StateObject As New clsStateObject           ' 스테이트 객체. 속에 패킷객체 여러종외에 송수신용 버퍼가 내장되어 있다.
    Public Shared m_strUpdateContents As String = ""            ' 업데이트 후 변경사항
    Public Shared m_bClosing As Boolean = False                 ' 닫는중 여부. true일경우 현재 클라이언트는 종료절차를 진행중이다.
    Public Shared m_bUpdateError As Boolean = False             ' 업데이트중 오류 발생시 true
    Public Shared m_bLoginDone As Boolean = False               ' 로그인에 대한 응답을 수신했는지 여부
    Public Shared m_bCanDownDone As Boolean = False             ' 업데이트 계정으로 로그인후 다운가능여부 질의에 대한 응답을 수신했는지 여부
    Public Shared m_bCanDown As Boolean = False                 ' 업데이트 계정으로 로그인후 다운가능여부 질의에 대한 응답 이후 값, false이면 다운받을 파일이 없거나 오류(오류인 경우 m_bUpdateError도 true 설정됨)
    Public Shared m_bVerInfoDone As Boolean = False             ' 버전정보 수신(재접속 또는 강제업데이트 판단용)
    Public Shared m_bValidVersion As Boolean = False            ' 유효 버전(서비스 가능 여부 판단용)
    Public Shared m_bGetFListDone As Boolean = False            ' 파일정보 수신완료 여부
    Public Shared m_bCHKANODone As Boolean = False              ' 사업자등록번호로 고객명, 사업자상호 등의 정보 요청 완료 여부
    Public Shared m_bNETUSEEDATEDone As Boolean = False         ' 사용종료일 수신완료 여부

    Public Shared m_listRSGETFLIST As New ArrayList ' 다운받을 파일 목록.
#End Region

#Region "업데이트 파라미터"
    Public Shared m_bWaitNextGetFilePacket As Boolean = False   ' 다음 파일 데이터 패킷을 기다리는 상태를 의미한다.
#End Region

#Region "업데이트 진행"
    Public Shared m_bGetFileDone As Boolean = False             ' 현재 업데이트 파일에 대한 수신을 완료할 경우 true
    Public Shared m_bGetFileError As Boolean = False            ' 현재 업데이트 파일 수신도중 오류 발생시 true 
    Public Shared m_nSizeGetFile As Integer = 0                 ' 업데이트 패킷중 다운로드 총 크기
    Public Shared m_nPositionGetFile As Integer = 0             ' 업데이트 패킷을 수신받은 현재 크기

    ' 비동기 소켓통신을 위한 제어용 변수.
    Public Shared m_getFileDone As New ManualResetEvent(False)  ' 파일 수신에 대한 제어용 ManualResetEvent 정적 변수.
    Public Shared m_bWaitGetFile As Boolean = False             ' 파일다운을 기다리는게 True, 다운완료거나 에러발생은 false.
    ' ManualResetEvent는 스레드의 통과와 차단을 제어하며 .NET 클래스의 스레드 동기화와 관련된 가장 간단한 클래스이다. 
    ' ManualResetEvent는 스레드간 확실한 통과 또는 정보의 전달을 돕기위해 사용된다. 
    Public Shared m_connectDone As New ManualResetEvent(False) ' Connet가 완료되면 true로 바뀌며 스레드가 블로킹 되는것이 해지된다. 아래 waitConnect할 때까지 블록상태.
    Public Shared m_bConnectDone As Boolean = False             ' m_connectDone 설정전에 설정됨. 이것이 true일 경우에는 연결이 성공된것임.
    Public Shared m_rcvDone As New ManualResetEvent(False)      ' BeginReceive 함수류 호출직전 reset되며 EndReceive의 위치에서 set된다. 즉 한번받으려 호출할 때마다 reset과 set이 짝
    Public Shared m_sndDone As New ManualResetEvent(False)      ' BeginSend 함수류 호출직전 reset되며 EndSend의 위치에서 set된다. 즉 한번보내려 호출할 때마다 reset과 set이 짝
#End Region

    Public Sub New(ByRef a_update As clsUpdate)
        m_Update = a_update
    End Sub

    Public Sub New()
    End Sub

    Public Sub setUpdate(ByRef a_Update As clsUpdate)
        m_Update = a_Update
    End Sub

#Region "서버 connect"
    '--------------------------------------------------------------------------------
    ' 기능 : 서버에 연결을 요청하고 연결완료까지 대기.
    '        완료는 비동기로 이루어지고 이 함수호출 직후 이 함수가 완료가 안되었는데 반드시 완료되기까지
    '        해야할 작업은 connect back에서 해야 한다. connect back은 완료후 즉시 개입된다.
    '        따라서 이쪽에서 작업하는것과 connect back에서 작업을 구분해야 한다. 이 함수에서는 완료가 
    '        된 후 이어져야 할 작업을 담으면 안된다. 완료되었다면 그 후에 작업가능이다.
    Public Sub connect(ByRef a_remoteEP As IPEndPoint, ByRef a_client As Socket)
        Try
            m_remoteEP = a_remoteEP
            m_client = a_client

            m_bConnectDone = False
            m_bUpdateError = False
            ' The connect all require something else from the main thread to signal completion.
            ' Reset the event being used to signal completion. Then start an asynchronous connection. 
            m_connectDone.Reset() ' Reset the event being used to signal completion. 

            ' 소켓연결 시도. 먼저 설정된 런닝포인트 정보로 연결을 한번 시도해본다.
            ' 연결타깃 포트가 열려있을 경우 연결에 성공한다.
            ' 대부분의 경우 공유기를 사용하므로 미러링설정 따위로 그 포트로 들어온 패킷들을 강제로
            ' 해당머신에 밀어넣는다. 따라서 클라이언트 입장에서는 별도로 서버를 찾을 필요가 없다.
            ' 그러나 일부 공유기는 이런 포트포워딩 기능이 없는 경우도 있으며 이때는 런닝포인트를 수정해
            ' 주면 되므로 별 문제는 없다.
            m_client.BeginConnect(m_remoteEP, AddressOf ConnectCallback, m_client)     ' Start the asynchronous connect.

            ' Ok, connectCallback은 따로 실행되기때문에 여기서 connect하는데 좀 걸려야할 것이다.
            ' 그래서 set이 될때까지 기다리게 한다. set은 connect가 성공했건 실패했건 좌우간 끝나면
            ' 한다.
            m_connectDone.WaitOne()
        Catch exSocket As SocketException
            With exSocket
                If clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10024
                            MsgBox("더이상 네트웍 소켓을 열 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10050
                            MsgBox("네트웍을 사용할 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10051
                            MsgBox("네트웍에 접근할 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10056
                            MsgBox("소켓이 이미 연결되어 있습니다.", MsgBoxStyle.Critical)
                        Case 10060
                            MsgBox("연결시도 시간이 초과되었습니다.", MsgBoxStyle.Critical)
                        Case 10061
                            MsgBox("지금은 업데이트 서버에 접속할 수 없습니다." &
                                        vbCrLf & "업데이트 서버가 점검작업 중입니다." &
                                        vbCrLf & "잠시 후에 다시 시도하여 주십시오.",
                                        MsgBoxStyle.Critical)
                        Case 10064
                            MsgBox("지금은 업데이트 서버에 접속할 수 없습니다." &
                                                    vbCrLf & "업데이트 서버가 점검작업 중입니다." &
                                                    vbCrLf & "잠시 후에 다시 시도하여 주십시오.",
                                                    MsgBoxStyle.Critical)
                        Case 10065
                            MsgBox("네트웍에서 업데이트 서버를 찾을 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10067
                            MsgBox("더이상 소켓사용 프로그램을 실행할 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10091
                            MsgBox("윈도우 소켓을 사용할 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10092
                            MsgBox("윈도우 소켓 버전이 맞지 않습니다.", MsgBoxStyle.Critical)
                        Case 10093
                            MsgBox("소켓 초기화 작업이 끝나지 않았습니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
            m_bUpdateError = True
            m_connectDone.Set()     ' Signal that the connection has been made.
        Catch exEtc As Exception
            ' 그 밖의 예외상황 처리.
            If clsUpdate.m_bViewErrorMsg Then
                MsgBox(exEtc.ToString, MsgBoxStyle.Critical)
            End If
            m_connectDone.Set()     ' Signal that the connection has been made.
            m_bUpdateError = True
        End Try
    End Sub

    ' 업데이트 서버 연결. Begin에 지정하는 콜백함수로 이 함수가 사용된다.
    Private Shared Sub ConnectCallback(ByVal ar As IAsyncResult)
        Dim client As Socket
        Try
            ' Retrieve the socket from the state object.
            client = CType(ar.AsyncState, Socket) ' The StateObject is now passed by reference

            ' Complete the connection.
            client.EndConnect(ar)

            ' 소켓 연결에 성공함.
            m_connectDone.Set() ' Signal that the connection has been made.
            m_bConnectDone = True

            ' 이제부터 수신작업 시작한다.
            Receive(client) ' Begin receiving. This is the start of an asynchronous receive, and method must be reentrant.
        Catch exSocket As SocketException
            With exSocket
                If clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10054
                            MsgBox("서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10057
                            MsgBox("서버에 연결되어 있지 않습니다.", MsgBoxStyle.Critical)
                        Case 10060
                        Case 10061
                            MsgBox("지금은 업데이트 서버에 접속할 수 없습니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
            m_bUpdateError = True
            m_connectDone.Set()  ' The receive data didn't contain good information so just signal....
        Catch exEtc As Exception
            ' 그 밖..
            If clsUpdate.m_bViewErrorMsg Then
                MsgBox(exEtc.ToString, MsgBoxStyle.Critical)
            End If
            m_connectDone.Set()  ' The receive data didn't contain good information so just signal....
            m_bUpdateError = True
        End Try
    End Sub

    ' 연결이 될 때까지 기다린다. 상대방 프로그램 서버로 접속요청을 했는데 서버측에서 에러메시지 출력후 종료하게되면
    ' 이제 폼이 사라진다. 폼이 사라지면 여 스레드도 사라진다. 왜냐하면 폼스레드가 기다리고 있기때문이다.
    ' m_connectDone스레드에 설정했어도 폼스레드또한 죽어버리는 경우가 있다. m_client로 감시하고 있기때문이다.
    ' 따라서 연결 실패시 false를 리턴한다(m_bConnectDone = false인 경우) 그러나 이 값은 true, false로 서버가 연결을
    ' 거부하는지 알 수 없으므로 그 외에 다른 이유로 m_connectDone이 설정되었을 수도 있고 m_client로 관찰하고 있으므로
    ' 실패가 아닌 성공인 경우라면 이 함수를 벗어나게 된다. 실패여부와 수락여부를 알 수 없는것이 문제이다.
    ' 수락여부를 알 수 있게 하려면 m_bConnectDone의 초기값을 true로 바꾸어 놓고 실패한 경우 false로 바꿔야 한다.
    Private Shared Sub waitConnect()
        Do Until m_bUpdateError Or m_bConnectDone : Application.DoEvents() : Loop
    End Sub
#End Region

    ' 소켓을 닫는다.
    Public Sub close()
        If m_client IsNot Nothing Then m_client.Close()
    End Sub

#Region "수신"
    ' 수신시작. 상대측에서 패킷을 보내오면 여기서 수신해야 한다. 거대한 연결된 모든 소켓을 바라보며 패킷을 수신해야
    ' 하므로 비동기로 처리한다. 수신한 즉시 콜백을 실행시킬것이다. 그 작업은 비동기로 이루어진다.
    ' 일단 시작되면 무한 수신이어야 한다. 연결이 유지되는 한 계속 받아야 하므로 그 무한 수신 처리를 콜백에서 시켜야 한다.
    Private Shared Sub Receive(ByVal client As Socket)
        If Not client.Connected Then Exit Sub

        ' Create the state object.
        ' 수신한 소켓에서 다시 무한수신을 해야하므로 stateObject변수가 필요하다.
        Dim state As New clsStateObject
        state.workSocket = client
        m_rcvDone.Reset() ' 이제 수신이니 수신이 끝나면 set이다. 이것은 EndReceive에서 set된다.

        ' Begin receiving the data from the remote device. 수신시작
        ' 비동기로 한번 시작한다. 인터럽트 전담처리하므로 콜백에서 다시 시작한다.
        ' 여기가 종단부이지만 이쪽 스레드에 의해 시작되고 이쪽에 설정된 Begin객체에 의해
        ' 제어된다는 것에 유의하고 실제 시작은 Begin으로 시작되지만 실제 수신은 콜백이 처리한다는 것도.
        client.BeginReceive(state.buffer, 0, 3149824, SocketFlags.None, AddressOf ReceiveCallback, state)
    End Sub

    ' 수신시 콜백함수. 이 비동기 콜백함수는 서버와 통신을 할 소켓의 수만큼 레지스터화 되어 있으며 본 소켓으로 수신이
    ' 발생하면 콜백매커니즘이 작동하여 이곳이 실행된다.
    Private Shared Sub ReceiveCallback(ByVal ar As IAsyncResult)
        Dim bConnected As Boolean
        Dim client As Socket
        Dim state As clsStateObject
        Try
            ' 수신주체 소켓 및 상태객체 리드.
            state = CType(ar.AsyncState, clsStateObject)
            client = state.workSocket
            If client Is Nothing Then
                m_rcvDone.Set() ' 수신 완료. 블로킹을 해지시킨다.
                Exit Sub
            End If

            bConnected = client.Connected
            If Not bConnected Then
                m_rcvDone.Set() ' 수신 완료. 블로킹을 해지시킨다.
                Exit Sub
            End If

            ' Read data from the remote device. 마지막 인수를 0으로(clsStateObject.BufferSize) 하면 읽을 값이 
            ' 없다는 의미이다. 1로하면 일부만 읽고 있다(추가로 더 읽어야 할 값이 존재)는 의미가 된다.
            ' 인터럽트에 의해 리턴받고 리턴값의 프로퍼티로 추가데이터가 존재하는지 여부가 설정된다.
            ' 아래 state.readsize가 그것이다. 이값이 0이 아니면 추가로 더 읽어야 한다는 것이고 이 때는
            ' 아래 state.readsize값을 참조하여 다시 추가로 더읽어야 한다.
            ' http://msdn.microsoft.com/ko-kr/library/system.net.sockets.socket.endreceive(v=vs.80).aspx
            ' EndReceive는  수신완료시 실행되고 실행되면 패킷을 추가로 더 수신을 위해 Blocking상태로 진입한다. 추가패킷이
            ' 없다면 여기서 블로킹된다. 이 상태에서 외부에서 추가패킷이 발생하면 인터럽트를 획득하여 스레드 수행이
            ' 타 변수에 의해 블로킹 상태에서 즉시 복귀한다. 프로세스는 아니고 스레드라서 인터럽트 가능하다.
            state.readBytes = client.EndReceive(ar)

            ' 0바이트 수신은 서버가 연결을 종료했다는 의미이므로 수신을 중단한다.
            If state.readBytes = 0 Then
                m_bUpdateError = True
                m_rcvDone.Set() ' 수신 완료. 블로킹을 해지시킨다.
                Exit Sub
            End If

            ' 읽은 크기 양수이면 데이터가 추가로 존재. 실제 데이터 읽기 시작.
            If state.readBytes > 0 Then
                Dim ms As New MemoryStream(state.buffer, 0, state.readBytes)
                ' 파일 다운로드중이면 파일사이즈를 확인해야 한다. 파일다운로드중 다른 패킷에 대한 수신이 발생하면
                ' 파일다운로드가 잘못될 수 있으므로 오류처리를 해 주어야 한다. 파일다운로드완료패킷은 파일웰노운
                ' 패킷을 수신한 후 수신되는데 만약 max사이즈개념의 패킷이 발생하는 경우라면 max사이즈 전체크기의
                ' 중간에 다른패킷이 들어와서 파일웰노운패킷이 섞이게 되면 꼬일 수 있으므로 다운로드중 다른패킷이
                ' 섞이는 경우를 처리해주어야 한다는게 요지이다.
                ' 즉 읽은 데이터 크기가 max사이즈 전체보다 작으면 다른패킷(완료패킷/에러패킷)이 섞였다는 의미이고
                ' max크기 전체가 왔다고 해서 뒤에 다른 패킷이 보낸 것이 아니라는 보장이 없으므로 그 또한 진짜
                ' 다음패킷그거인지는 판단을 해 주어야 한다. 이 부분능력을 보충해야 한다.
                ' 일단은 패킷의 큰 사이즈가 전체 패킷보다 작으면 다음패킷이 섞였다고 가정한다. 나중에 문제가
                ' 발생시 보완하자.
                If m_bWaitGetFile Then
                    ' 전체사이즈이다(바이트스트링이 포함된다).
                    Dim nSize As Integer = 385
                    nSize += 1048585
                    If Not m_bWaitNextGetFilePacket Then
                        ' 수신한 데이터 크기가 전체크기보다 작으면 다음패킷에 데이터가 더 있다고 판단한다.
                        If state.readBytes < nSize Then
                            ' 이번 패킷에 대한 처리를 보류한다.(다음패킷을 기다림)
                            m_bWaitNextGetFilePacket = True

                            ' 이번패킷의 내용을 m_bufferPrevGetFilePacket에 담아 두어서 다음패킷과 같이 처리함으로써
                            ' 올바른 파일조각 수집이 가능하도록 한다.
                            ' 전역 패킷에 담아 둔다. 수신부에 있지 말고 정적메서드인 전역변수에 담아야 동작한다.
                            ' 왜냐하면 여기서 처리하는 것이 아니라 m_bWaitNextGetFilePacket값이 true일 때 수신하여
                            ' 다시 받아서 처리하게 되고 그것이 여기로 다시 수신되므로 이곳과 아랫부분을 왔다갔다 하면서
                            ' 처리하는 것이기때문이다. 즉 윗부분의 처리가 수행되는 시점은 아랫부분이 수행된 이후의 시점이다.
                            m_bufferPrevGetFilePacket = defProtocol.g_copyArray(state.buffer, 0, state.readBytes)

                            ' 이번 수신한 패킷은 보류처리하고 블로킹 대기로 빠진다.
                            ms.Close()
                        End If
                    Else
                        ms.Close()

                        ' 전의 패킷에 현 패킷을 붙여서 파일사이즈 조각을 증가시킨다.
                        ' 수신받은 길이가 max사이즈 패킷이므로 버퍼의 모든 바이트를 수신 데이터로 취해서는 안된다.
                        ' 버퍼에서 수신받은 길이가 데이터이다.
                        Dim tmpBuf(m_bufferPrevGetFilePacket.Length + state.readBytes - 1) As Byte
                        ' 이전 패킷 복사
                        defProtocol.g_copyToArray(m_bufferPrevGetFilePacket, 0, m_bufferPrevGetFilePacket.Length, tmpBuf, 0)
                        ' 현재 패킷 복사
                        defProtocol.g_copyToArray(state.buffer, 0, state.readBytes, tmpBuf, m_bufferPrevGetFilePacket.Length)

                        ' 전역 변수로 변경. 다음블럭에서 다시 참조하게 된다.
                        ReDim m_bufferPrevGetFilePacket(0)

                        ' 메모리스트림 다시 생성. 위에서 생성했는데 수신중이라서 start stream이 아니면
                        ' EndRecevie에서 exception이 발생하므로 새로 start stream을 생성해주어야 한다.
                        ms = New MemoryStream(tmpBuf)
                        m_bWaitNextGetFilePacket = False
                        ' 아직 전체크기가 안되면 다음 패킷까지 계속 모은다(세번 이상 나뉘어 들어오는 경우).
                        If tmpBuf.Length < nSize Then m_bufferPrevGetFilePacket = tmpBuf : m_bWaitNextGetFilePacket = True
                    End If
                End If

                ' 다음 패킷을 기다리는 중이면 false이다.
                If Not m_bWaitNextGetFilePacket Then
                    clsUpdate.doCommand(ms, state)
                End If
            End If

            ' 이쪽에서 수신한 데이터가 싱크되어 Send를 수행하려면 함수콜 하나가 완료될 때 해야 한다.
            ' 따라서 일단 타스레드에의해 블로킹된 스레드는 블로킹해제한다. 수신을 완료했다.
            ' 아래에서 다시 m_rcvDone을 리셋해서 블로킹 상태를 빠져 나가더라도 이 스레드는 종료한다.
            ' 혹 수신 무한루프 내부에서 이것이 수신을 완료하지않아 멈추어있는 동안에 패킷을 서버에서
            ' 보내오더라도 타스레드에서 블로킹을 해제할 수 있으므로 에러가 발생할 것이다. 따라서
            ' 이 스레드가 루프를 돌더라도 EndReceive에의해 블로킹상태로 빠져들어가야만 타스레드에의해
            ' 인터럽트에 의해 즉시 리턴할 수 있으므로 실필요성까지는 있지는 않더라도 일단은 이렇게 처리해본다.
            ' 다만 이 스레드가 사라져야만 타스레드에서의 전송이 가능하므로 에러를 발생시키지 않으려면
            ' 1회성 송수신 스레드로 만드는 것이 좋겠다. 단 이경우 구조적으로 데이터회신여부를 알려주어야 한다.
            m_rcvDone.Set() ' 수신 완료. 블로킹을 해지시킨다.

            ' 강제종료 플래그가 설정되면 크로스스레드에러가 발생하므로 아래 무한수신처리를 하면 안된다.
            ' 따라서 아래에서 체크해서 무한수신을 하지 않게 설정한다.
            ' 연결 소켓이 연결되어 있으면 무한수신을 한번 더 시도해야 한다.
            If Not state.m_bOnlyOneTime And Not client Is Nothing AndAlso client.Connected Then
                m_rcvDone.Reset() ' 다시 리셋해준다.
                ' 무한수신을 위해 비동기 소켓의 수신 처리 함수인 BeginReceive의 콜백함수인 ReceiveCallback은 
                ' 수신 완료 시 다시 BeginReceive함수를 호출하며 무한으로 패킷이 수신될 때마다 ReceiveCallback
                ' 가 실행됨
                ' client (2차 인자변수 : Byte형열)의 크기가 데이터 조각크기이다. 송신측은 무한으로 아직
                ' 데이터를 보냈을터이나 수신측은 패킷 조각크기만 수신만 해 놓은 상태이다. 이부분을 무한 반복해서
                ' 수신을 하게 만드는것이다.
                ' BeginReceive 는 sBuffer 에 데이타를 받아들일 준비가 된 경우 즉시 복귀한다. 이후부터는 
                ' 상대편 시스템에 메시지를 보낸 후 Receive 메소드가 실제로 데이타를 얻을 때 호출되는 콜백함수 
                ' ReceiveCallback 이 실행된다.
                ' 이 ReceiveCallback 함수는 데이터 수신을 위해 별도로 생성한 스레드에 의해 시작된다.
                client.BeginReceive(state.buffer, 0, 3149824, SocketFlags.None, AddressOf ReceiveCallback, state)
            End If

        Catch exSocket As SocketException
            With exSocket
                If clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10053
                            MsgBox("업데이트 서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10054
                            MsgBox("서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10055
                            MsgBox("시스템 버퍼 공간이 부족합니다.", MsgBoxStyle.Critical)
                        Case 10061
                            MsgBox("현재 업데이트 서버가 사용 가능한 상태가 아닙니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
            m_bUpdateError = True

            m_rcvDone.Set()  ' The receive data didn't contain good information so just signal....
        Catch ex As Exception
            If clsUpdate.m_bViewErrorMsg Then
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End If
            m_bUpdateError = True

            m_rcvDone.Set()  ' The receive data didn't contain good information so just signal....
        End Try
    End Sub
#End Region

#Region "송신"
    ' 송신. 이것은 클라이언트와의 문자열통신에 담당해야 할 메서드이다.
    ' hex문자열을 패킷 직렬화 클래스에의해 직렬화한 바이트열로 변환하여야 한다. 그러나 지금은 문자열통신을 처리한다.
    Private Shared Sub Send(ByVal client As Socket, ByVal data As String)
        Try
            ' Convert the string data to byte data using Unicode encoding.
            If client Is Nothing Then
                Throw New Exception("올바른 소켓이 아닙니다.")
            End If
            If Not client.Connected Then
                Throw New Exception("서버와 연결되지 않았습니다.")
            End If

            Dim byteData As Byte() = System.Text.Encoding.Unicode.GetBytes(data)

            ' Begin sending the data to the remote device. 파라미터는 바이트버퍼, 전송할 바이트크기이다. 다 전송할 필요없는경우 조절한다.
            m_sndDone.Reset()
            ' 송신도 비동기로 이루어지는데 상대편 시스템에 메시지를 보낸 후 Send 메소드가 실제로 데이타를 보낼 때
            ' 호출되는 콜백함수 SendCallback 이 실행된다. SendCallback 함수는 데이타를 보내기 위해 별도로 생성한 
            ' 스레드에 의해 실행된다.
            client.BeginSend(byteData, 0, byteData.Length, SocketFlags.None, AddressOf SendCallback, client)
        Catch exSocket As SocketException
            ' 클라이언트측 전송과 서버측 전송을 별도로 처리하는것이 더 효율적이겠다.
            ' 실제로는 BeginSend함수 내부에 SocketException오류가 발생할 suspect는 없으므로 더 개선해도 될 부분이다.
            With exSocket
                If clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10053
                            MsgBox("업데이트 서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10054
                            MsgBox("서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10058
                            MsgBox("연결이 끊긴 상태에서 데이터를 전송할 수 없습니다.", MsgBoxStyle.Critical)
                        Case 10061
                            MsgBox("현재 업데이트 서버가 사용 가능한 상태가 아닙니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
            m_bUpdateError = True
            m_sndDone.Set()     ' 전송도 완료되면 set된다(실패했건 성공했건)
        Catch exEtc As Exception
            If clsUpdate.m_bViewErrorMsg Then
                MsgBox(exEtc.ToString, MsgBoxStyle.Critical)
            End If
            m_bUpdateError = True
            m_sndDone.Set()     ' 전송도 완료되면 set된다(실패했건 성공했건)
        End Try
    End Sub

    ' 바이트열 전송.(클라이언트->서버 전송)
    ' b오류표시가 false이면 오류 메시지를 출력하지 않는다.
    Protected Shared Sub Send(ByVal client As Socket, ByVal ms As MemoryStream, Optional ByVal b오류표시 As Boolean = True)
        Try
            ' Convert the string data to byte data using Unicode encoding.
            If client Is Nothing Then
                Throw New Exception("올바른 소켓이 아닙니다.")
            End If
            If Not client.Connected Then
                Throw New Exception("서버와 연결되지 않았습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.")
            End If

            Dim byteData As Byte() = ms.ToArray

            ' Begin sending the data to the remote device. 파라미터는 바이트버퍼, 전송할 바이트크기이다. 다 전송할 필요없는경우 조절한다.
            m_sndDone.Reset()
            client.BeginSend(byteData, 0, byteData.Length, SocketFlags.None, AddressOf SendCallback, client)
        Catch exSocket As SocketException
            ' 클라이언트측 전송과 서버측 전송을 별도로 처리하는것이 더 효율적이겠다.
            ' 실제로는 BeginSend함수 내부에 SocketException오류가 발생할 suspect는 없으므로 더 개선해도 될 부분이다.
            With exSocket
                If b오류표시 AndAlso clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10053
                            MsgBox("업데이트 서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10054
                            MsgBox("서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10061
                            MsgBox("현재 업데이트 서버가 사용 가능한 상태가 아닙니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
            m_bUpdateError = True
            m_sndDone.Set()     ' 전송도 완료되면 set된다(실패했건 성공했건)
        Catch exEtc As Exception
            If b오류표시 AndAlso clsUpdate.m_bViewErrorMsg Then
                MsgBox(exEtc.ToString, MsgBoxStyle.Critical)
            End If
            m_bUpdateError = True
            m_sndDone.Set()     ' 전송도 완료되면 set된다(실패했건 성공했건)
        End Try
    End Sub

    ' 전송완료처리. 실제 전송은 Beginxx에서 즉시 리턴하고 그때까지 데이터는 전부 전송된 상태가 아님.
    Private Shared Sub SendCallback(ByVal ar As IAsyncResult)
        Dim bComplete As Boolean = False
        Try
            ' Retrieve the socket from the state object.
            ' 서버 관리 소켓을 읽어온다. client가 데이터를 전송하기 위해 사용했던 서버측 socket이다.
            ' The StateObject is now passed by reference
            Dim client As Socket = CType(ar.AsyncState, Socket)

            ' Complete sending the data to the remote device. 실제 전체다 전송했는지는 여기서 알 수 있다.
            ' 보내지 못한 데이터가 존재한다면 서버로 연결된 소켓을 가리킴. 다른건 셋팅되어 있을것임.
            ' The SendCallback is being run on a background thread, and so the SocketException it throws is being 
            ' thrown there. Only the main-thread can receive exceptions. This means that a SocketException can't 
            ' be dealt with effectively unless it's registered using the SocketExceptionHandler(으로 등록해야만 사용 가능).
            ' 무한루프에서 처리하므로 이곳에서 실제로 성공처리 여부 에러처리는 할 필요없다. 그러나 로그로 남기면
            ' 처리효율을 높일 수 있겠다.
            ' 전송 완료 및 읽은 데이터 크기는 아래와 같이 알 수 있다.
            Dim bytesSent As Integer = client.EndSend(ar)

            ' 여기놈은 전송완료처리용이다. wait해제용은 아니다. 따라서 set(wait)이 아닌것은 당연하다.
            bComplete = True
        Catch exAnother3 As ObjectDisposedException
            ' 이때는 서버와의 연결 끊어진 상태이므로 handling할 없다. 따라서 특별히 할 일이 없다.
            ' 이곳은 서버의 메시지 전송에 대한 콜백
        Catch exSocket As SocketException
            With exSocket
                If clsUpdate.m_bViewErrorMsg Then
                    Select Case .ErrorCode
                        Case 10053
                            MsgBox("업데이트 서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10054
                            MsgBox("서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        Case 10061
                            MsgBox("현재 업데이트 서버가 사용 가능한 상태가 아닙니다.", MsgBoxStyle.Critical)
                        Case Else
                            MsgBox("ERROR: " & CStr(.ErrorCode) & ControlChars.CrLf & .ToString, MsgBoxStyle.Critical)
                    End Select
                End If
            End With
        Catch exEtc As Exception
            If clsUpdate.m_bViewErrorMsg Then
                MsgBox(exEtc.ToString, MsgBoxStyle.Critical)
            End If
        End Try
        m_sndDone.Set()
        If bComplete Then
        Else
            m_bUpdateError = True
        End If
    End Sub
#End Region

#Region "커맨드 수행 서브루틴"
    Public Sub doRQLOGIN(Optional ByVal bRunUpdate As Boolean = True)
        m_bUpdateError = False
        m_bLoginDone = False

        ' 서버 커넥션이 연결된 경우만 아래 코드를 수행한다. 서버에 커넥션되어 있지 않다면 로그인 저장도
        ' 하지 말아야 하니까 서버 커넥션 체크는 필수이다.
        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        With m_StateObject.m_rqLogin
            If bRunUpdate Then
                ' 한번만 사용하는 인증 ID로 업데이트를 진행한다.
                .USERID = "updater2"
            Else
                ' 업데이트가 필요없는 경우에서 업데이트 채크하거나 서버연결하기위해 사용
                .USERID = "mansangr2"
            End If
            .PASSWORD = Mid("XXXXXX<UPDATE_PASSWORD>", 7)
            ' 이 멤버가 가지는 패킷을 직전송(조립)한다. 반환받은 것을 전송하면 된다.
            Send(m_client, m_StateObject.RQLOGIN2MemoryStream) ' RqLogin객체로 로그인 시도. 
        End With
    End Sub

    ' 로그인 완료까지 기다림. 다음 처리인 doRQGETUPDATELIST가 진행되어도 마지막까지
    ' 데이터가 복사되어 있으므로 문제 없겠지만 main스레드의 명령을 대기하게 하려면
    ' 각 명령에 대한 결과처리시점까지 대기하도록 해야 한다.
    Public Sub waitRQLOGIN()
        Do Until m_bUpdateError Or m_bLoginDone : Application.DoEvents() : Loop
    End Sub

    Public Sub doRQCANDOWN()
        m_bUpdateError = False
        m_bCanDown = False
        m_bCanDownDone = False

        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        ' 다운가능여부 파일 존재여부 확인
        With m_StateObject.m_rqCanDown
            .PNAME = "MANSANGR2"
        End With
        Send(m_client, m_StateObject.RQCANDOWN2MemoryStream)
    End Sub

    ' 다운로드 시작까지 기다림.
    Public Sub waitRQCANDOWN()
        Do Until m_bUpdateError Or m_bCanDownDone : Application.DoEvents() : Loop
    End Sub

    ' 버전정보 확인.
    Public Sub doRQVERINFO()
        m_bUpdateError = False
        m_bVerInfoDone = False
        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        ' 버전정보 요청할 프로그램 및 파일 설정
        With m_StateObject.m_rqVerInfo
            .PNAME = "MANSANGR2"
            .FNAME = "TALBENEX.EXE"
        End With
        Send(m_client, m_StateObject.RQVERINFO2MemoryStream)
    End Sub

    ' 버전정보 확인 완료시까지 대기
    Public Sub waitRQVERINFO()
        Do Until m_bUpdateError Or m_bVerInfoDone : Application.DoEvents() : Loop
    End Sub

    ' 파일정보 얻기.
    Public Sub doRQGETFLIST()
        m_bUpdateError = False
        m_bGetFListDone = False
        m_listRSGETFLIST.Clear()
        With m_StateObject.m_rqGetFList
            .PNAME = "MANSANGR2"
            .VERSION = clsUpdate.m_strSourceManSangVersion
            .SUBCMD = 1
        End With
        Send(m_client, m_StateObject.RQGETFLIST2MemoryStream)
    End Sub

    ' 파일정보 얻기 완료시까지 대기.
    ' 주의할 것은 이 함수가 호출된 이후 이 함수확인전에 m_Update객체가 null로 설정되어 버리면
    ' 확인 불가능한 상태가 된다는 점이다. waitRQGETFLIST가 하는 역할은 어차피 m_bGetFListDone
    ' 값을 확인하기 위한것이므로 주의해서 설계를 해야 한다.
    Public Sub waitRQGETFLIST()
        Do Until m_bUpdateError Or m_bGetFListDone : Application.DoEvents() : Loop
    End Sub

    ' 파일다운로드.
    Public Sub doRQGETFILE(ByVal strFile As String)
        m_bUpdateError = False
        m_bGetFileError = False
        m_bGetFileDone = False
        With m_StateObject.m_rqGetFile
            .PNAME = "MANSANGR2"
            .VERSION = clsUpdate.m_strSourceManSangVersion
            .FNAME = strFile
            .SubCommand = 1
        End With
        Send(m_client, m_StateObject.RQGETFILE2MemoryStream)
        m_getFileDone.Reset()
    End Sub

    ' 파일다운 완료시까지 대기.
    ' m_bViewErrorMsg = false이면 오류 메시지 출력하지 않게 한다. 이 모듈에서 아래 메시지는 출력하지 않게 한다(2006.10.25).
    Public Sub waitRQGETFILE()
        Dim nCount As Integer = 0

        Do Until m_bUpdateError Or m_bGetFileError Or m_bGetFileDone
            If Not m_client Is Nothing Then
                With m_client
                    If Not .Connected Then
                        If clsUpdate.m_bViewErrorMsg Then
                            MsgBox("네트웍 연결이 끊겼습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
                        End If
                        m_bUpdateError = True
                        Exit Do
                    End If
                End With
            Else
                If clsUpdate.m_bViewErrorMsg Then
                    MsgBox("네트웍 소켓이 손실되었습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
                End If
                m_bUpdateError = True
                Exit Do
            End If

            Application.DoEvents()
        Loop
    End Sub

    ' 사용업체체크
    Public Sub doRQCHKANO(ByVal strBIZNO As String, ByVal strCOMPANY As String, ByVal strKIND As String, ByVal strANO As String)
        m_bUpdateError = False
        m_bCHKANODone = False
        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        With m_StateObject.CheckAccountNoRequest
            .PNAME = "MANSANGR2"
            .VERSION = clsUpdate.m_strTargetManSangVersion
            .BIZNO = strBIZNO
            .COMPANY = strCOMPANY
            .KIND = strKIND
            .AnoBlock = strANO
        End With
        Send(m_client, m_StateObject.RQCHKANO2MemoryStream)
    End Sub

    ' 사용업체체크 완료시까지 대기.
    Public Sub waitRQCHKANO()
        Do Until m_bUpdateError Or m_bCHKANODone : Application.DoEvents() : Loop
    End Sub


    ' 사용종료일 조회
    Public Sub doRQNETUSEEDATE(ByVal strBIZNO As String, ByVal strCOMPANY As String, ByVal strKIND As String, ByVal strANO As String)
        m_bUpdateError = False
        m_bNETUSEEDATEDone = False
        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        With m_StateObject.m_rqNetuseEDate
            .PNAME = "MANSANGR2"
            .VERSION = clsUpdate.m_strTargetManSangVersion
            .BIZNO = strBIZNO
            .COMPANY = strCOMPANY
            .KIND = strKIND
            .AnoBlock = strANO
        End With
        Send(m_client, m_StateObject.RQNETUSEEDATE2MemoryStream)
    End Sub

    ' 사용종료일 수신 완료시까지 대기.
    Public Sub waitRQNETUSEEDATE()
        Do Until m_bUpdateError Or m_bNETUSEEDATEDone : Application.DoEvents() : Loop
    End Sub

    ' 로그아웃
    ' m_bViewErrorMsg = false이면 오류 메시지 출력하지 않게 한다. 이 모듈에서 아래 메시지는 출력하지 않게 한다(2006.10.25).
    Public Sub doRQLOGOUT(Optional ByVal b오류표시 As Boolean = True)
        If m_client Is Nothing Then Exit Sub
        If Not m_client.Connected Then Exit Sub
        ' 이 멤버가 가지는 패킷을 직전송(조립)한다. 반환받은 것을 전송하면 된다.
        With m_StateObject.m_rqLogout
            .USERID = "updater2"    ' 사용안함!
            ' 직전송부에서 이 데이터를 읽는건 사용안함(2006.09.09)
        End With
        Send(m_client, m_StateObject.RQLOGOUT2MemoryStream, b오류표시)
        m_sndDone.WaitOne()
    End Sub

#End Region
End Class
