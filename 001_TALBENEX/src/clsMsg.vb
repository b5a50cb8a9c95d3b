''' <summary>
''' Holds the Korean message texts shown to users as constants, so callers pass a name such as
''' MSG_RETRY to MsgBox or ERRMSG_NORMAL to disErrMsg instead of repeating the wording. Several
''' names share identical text, and multi-line texts are joined with vbCrLf.
''' </summary>
Public Class clsMsg

    Public Const MSG_알림 As String = "알림 메시지"
    Public Const MSG_활성 As String = "활성"
    Public Const MSG_비활성 As String = "비활성"
    Public Const MSG_종료 As String = "종료"
    Public Const MSG_작업상태 As String = "작업 상태"
    Public Const MSG_DB서버_연결중 As String = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
    Public Const MSG_DB테이블_생성중 As String = "데이터테이블을 생성하고 있습니다." & vbCrLf
    ''' <summary>
    ''' RETRY, MSG_RETRY and 잠시후다시시도 hold the same text, so a wording change must be made in all
    ''' three to stay consistent.
    ''' </summary>
    Public Const RETRY As String = "잠시 후에 다시 시도하여주십시오."
    Public Const MSG_RETRY As String = "잠시 후에 다시 시도하여주십시오."
    Public Const 잠시후다시시도 As String = "잠시 후에 다시 시도하여주십시오."
    Public Const WAIT As String = "작업 준비 중입니다." & vbCrLf & "잠시 후에 다시 실행하시기 바랍니다."
    ''' <summary>
    ''' {0} is a composite-format placeholder that must be filled with String.Format, for example
    ''' with a feature name; shown unformatted, the braces appear literally.
    ''' </summary>
    Public Const MSDE에서사용가능 As String = "이 {0}은(는) MSDE(Microsoft SQL Server Desktop Engine)를" & vbCrLf & "사용하는 경우에만 지원합니다." & vbCrLf
    Public Const ERRMSG_NORMAL As String = "오류가 발생되었습니다."
    Public Const ERRMSG_odbcDB As String = "네트워크 또는 DB관련 오류가 발생되었습니다."
    Public Const ERRMSG_ADONET As String = "ADO.NET 관련 오류가 발생되었습니다."
    Public Const ERRMSG_DBMS_CANNOT_CONNECT As String = "오류: DB 서버에 연결하는데 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오."
    Public Const ERRMSG_NETWORK As String = "DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."
    ''' <summary>
    ''' ERRMSG_INVALID_FUNCTION and ERRMSG_NOT_SUPPORT share one text, as do
    ''' ERRMSG_UNKNOWN_SLIP_KIND and ERRMSG_전표종류오류 below.
    ''' </summary>
    Public Const ERRMSG_INVALID_FUNCTION As String = "지원되지 않는 기능입니다."
    Public Const ERRMSG_NOT_SUPPORT As String = "지원되지 않는 기능입니다."
    Public Const ERRMSG_SAVE2EXCEL As String = "엑셀파일로 저장중 오류가 발생하였습니다."
    Public Const ERRMSG_INVALID_BALANCE_SHEETS_KIND As String = "결산보고서 종류가 아닙니다."
    Public Const ERRMSG_NOT_FOUND_USER_ID As String = "등록되지 않은 사용자 입니다"
    Public Const ERRMSG_INVALID_USER_PWD As String = "비밀번호가 일치하지 않습니다"
    Public Const ERRMSG_사용불가 As String = "이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."
    Public Const ERRMSG_불법사용 As String = "프로그램 사용이 승인되지 않았습니다."
    Public Const ERRMSG_NOT_FOUND_ACT_KEY As String = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
    Public Const ERRMSG_INVALID_ACT_KEY As String = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
    Public Const ERRMSG_전표종류로딩 As String = "전표종류 로딩 중 오류가 발생하였습니다."
    Public Const ERRMSG_UNKNOWN_SLIP_KIND As String = "알수 없는 전표종류입니다."
    Public Const ERRMSG_전표종류오류 As String = "알수 없는 전표종류입니다."
    Public Const ERRMSG_신규전표번호 As String = "신규 전표번호를 구할 수 없습니다."
    Public Const ERRMSG_거래처코드_미지정 As String = "거래처코드가 지정되지 않았습니다."
    Public Const ERRMSG_NOT_CONNECTION_TEST As String = "연결테스트를 실행하지 않았습니다."
    Public Const ERRMSG_CANNOT_USE_NETWORK As String = "네트워크 연결 사용기간이 만료되었습니다." & vbCrLf & vbCrLf & "로컬 컴퓨터에만 연결이 가능합니다." & vbCrLf & vbCrLf & "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & vbCrLf & "연결하여 사용할 수 있습니다." & vbCrLf
    Public Const ERRMSG_INVALID_VALUE As String = "잘못된 값입니다."

End Class
