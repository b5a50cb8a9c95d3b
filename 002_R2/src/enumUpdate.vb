'업데이트CALL 순서별 전송 명령어
Public Enum CommandSequence
    ''' <summary>
    ''' The server uses these same numbers, so changing a value breaks the exchange. RQLOGOUT
    ''' has no matching response code.
    ''' </summary>
    RQLOGIN = 1
    RSLOGIN = 2
    RQLOGOUT = 3
    RQCANDOWN = 4
    RSCANDOWN = 5
    RQVERINFO = 6
    RSVERINFO = 7
    RQGETFLIST = 8
    RSGETFLIST = 9
    RQGETFILE = 10
    RSGETFILE = 11
    RQCHKANO = 12
    RSCHKANO = 13
End Enum

Public Enum SUBCMD_CODE As Byte
    ''' <summary>
    ''' INIT, Get 명령의 서브 코드
    ''' </summary>
    NULL_CODE = &H0
    ''' <summary>
    ''' Each sub-command code is a separate single bit.
    ''' </summary>
    START_CODE = &H1
    GET_CODE = &H2
    NEXT_CODE = &H4
    END_CODE = &H8
End Enum
''' <summary>
''' 수행 결과 코드
''' </summary>
Public Enum RESULT_CODE As Byte
    NULL_CODE = 0
    OK_CODE = 1      '수행 성공
    CONT_CODE = 2    '명령 수행후 이어서 처리
    DONE_CODE = 4    '작업 완료
    INVALID_CODE = 100   '해당 명령의 순서에 맞지않음
    REFUSE_CODE = 101    '해당 요청에 대해서 수행을 거부함
    ERROR_CODE = 200     '기타 에러 발생. ERRORCODE가 추가로 설정됨. REQ패킷에 HOW설정
End Enum
