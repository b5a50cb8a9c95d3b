''' <summary>
''' Defines fixed string codes for electronic documents, one class per code set, each holding only
''' Public Const String members and no behavior. Because these are constants, Visual Basic copies
''' their values into referencing code at compile time, so changing one requires rebuilding its
''' users. The same text appears in several sets, such as "R" and "00", so a value has meaning only
''' together with its class.
''' </summary>
Public Class cls전자문서_거래구분
    Public Const 매출 As String = "1"
    Public Const 매입 As String = "2"
    Public Const 위수탁 As String = "3"
    Public Const 개인 As String = "4"
End Class

Public Class cls전자문서_문서구분
    Public Const 신규발급 As String = "N"
    Public Const 취소후재발급 As String = "U"
    Public Const 발급취소 As String = "D"
End Class

Public Class cls전자문서_시스템코드
    Public Const 금융결제원 As String = "KF"
    Public Const 제휴사없슴 As String = "NN"
End Class

Public Class cls전자문서_발행구분
    Public Const 매출 As String = "S"
    Public Const 매입 As String = "R"
    Public Const 매출역방향 As String = "RS"
    Public Const 매입역방향 As String = "RR"
End Class

Public Class cls전자문서_발행양식
    Public Const 영수 As String = "R"
    Public Const 청구 As String = "D"
End Class

Public Class cls전자문서_사업자구분
    Public Const 사업자등록번호 As String = "01"
    Public Const 주민등록번호 As String = "02"
    Public Const 외국인번호 As String = "03"
End Class

Public Class cls전자문서_발행종류
    Public Const 순발행 As String = "N"
    Public Const 역발행 As String = "R"
End Class

Public Class cls전자문서_발급상태
    ''' <summary>
    ''' Values come from cls전자문서_문서구분, so the two sets always match and an edit there changes both.
    ''' </summary>
    Public Const 신규발급 As String = cls전자문서_문서구분.신규발급
    Public Const 취소후재발급 As String = cls전자문서_문서구분.취소후재발급
    Public Const 발급취소 As String = cls전자문서_문서구분.발급취소
End Class

Public Class cls전자문서_수정사유
    Public Const 기재사항의착오정정 As String = "01"
    Public Const 공급가액의변동 As String = "02"
    Public Const 환입 As String = "03"
    Public Const 계약의해제 As String = "04"
    Public Const 내국신용장사후개설 As String = "05"
End Class

Public Class cls전자문서_문서상태
    Public Const 수신자미등록 As String = "25"
    Public Const 수신자미확인 As String = "30"
    Public Const 수신자미승인 As String = "35"
    Public Const 수신자승인 As String = "50"
    Public Const 수신자반송 As String = "60"
    Public Const 수신자발행취소요청 As String = "65"
    Public Const 공급자발행취소요청 As String = "66"
    Public Const 발행취소 As String = "99"

    ''' <summary>
    ''' Shares "00" with cls전자문서_첨부문서.없음.
    ''' </summary>
    Public Const 없음 As String = "00"

End Class

Public Class cls전자문서_전송여부
    Public Const 미전송 As String = "10"
    Public Const 실시간전송요청 As String = "11"
    Public Const 접수중 As String = "20"
    Public Const 접수완료 As String = "21"
    ''' <summary>
    ''' "30" also equals cls전자문서_문서상태.수신자미확인, so read a stored code with its own set.
    ''' </summary>
    Public Const 전송성공 As String = "30"
    Public Const 전송실패 As String = "40"
End Class

Public Class cls전자문서_첨부문서
    Public Const 없음 As String = "00"
    ''' <summary>
    ''' Codes are not contiguous: no member here has "02" or "05".
    ''' </summary>
    Public Const 영수증 As String = "01"
    Public Const 입금표 As String = "03"
    Public Const 카드전표 As String = "04"
    Public Const 계약서 As String = "06"
    Public Const 거래명세서 As String = "07"
    Public Const 청구서 As String = "08"
    Public Const 과태료 As String = "09"
End Class
