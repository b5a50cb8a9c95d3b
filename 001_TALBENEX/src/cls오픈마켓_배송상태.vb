''' <summary>
''' Codes are three-digit strings compared exactly, so "1" or " 001" finds no name and get명칭 returns
''' Nothing.
''' </summary>
Public Class cls오픈마켓_배송상태
    ''' <summary>
    ''' Each code is unique within the class, so the two lookups invert each other: get번호("배송중")
    ''' gives "013", and get명칭("013") gives back "배송중".
    ''' </summary>
    Public Shared 배송요청 As String = "001"
    Public Shared 배송준비 As String = "002"
    Public Shared 배송지연 As String = "003"
    Public Shared 배송완료 As String = "004"

    Public Shared 신규주문 As String = "010"
    Public Shared 송장입력 As String = "011"
    Public Shared 송장출력 As String = "012"
    Public Shared 배송중 As String = "013"
    Public Shared 수취확인 As String = "014"
    Public Shared 취소마감 As String = "015"
    Public Shared 정산완료 As String = "016"

    ''' <summary>
    ''' Returns Nothing for any name not listed, including an empty string.
    ''' </summary>
    Public Shared Function get번호(ByVal str명칭 As String) As String
        ' Visual Basic string comparison treats Nothing as equal to "", and no Case here is "", so
        ' passing Nothing also falls through to Return Nothing.
        Select Case str명칭
            Case "배송요청" : Return 배송요청
            Case "배송준비" : Return 배송준비
            Case "배송지연" : Return 배송지연
            Case "배송완료" : Return 배송완료
            Case "신규주문" : Return 신규주문
            Case "송장입력" : Return 송장입력
            Case "송장출력" : Return 송장출력
            Case "배송중" : Return 배송중
            Case "수취확인" : Return 수취확인
            Case "취소마감" : Return 취소마감
            Case "정산완료" : Return 정산완료
        End Select
        Return Nothing
    End Function

    Public Shared Function get명칭(ByVal str번호 As String) As String
        ' Each Case compares against the current value of a Shared field. If two fields were ever
        ' set to the same code, the first matching Case in this order would win.
        Select Case str번호
            Case 배송요청 : Return "배송요청"
            Case 배송준비 : Return "배송준비"
            Case 배송지연 : Return "배송지연"
            Case 배송완료 : Return "배송완료"
            Case 신규주문 : Return "신규주문"
            Case 송장입력 : Return "송장입력"
            Case 송장출력 : Return "송장출력"
            Case 배송중 : Return "배송중"
            Case 수취확인 : Return "수취확인"
            Case 취소마감 : Return "취소마감"
            Case 정산완료 : Return "정산완료"
        End Select
        Return Nothing
    End Function

End Class
''' <summary>
''' The names accepted by get번호 are a superset of the names returned by get명칭, so only the four
''' canonical names survive a round trip.
''' </summary>
Public Class cls오픈마켓_배송방법
    Public Shared 선불 As String = "001"
    Public Shared 착불 As String = "002"
    Public Shared 무료 As String = "003"
    Public Shared 직접방문 As String = "004"
    Public Shared Function get번호(ByVal str명칭 As String) As String
        Select Case str명칭
            ' Three names share 선불, so get명칭(get번호("선결제")) returns "선불", not the name passed in.
            Case "선불", "결제완료", "선결제" : Return 선불
            Case "착불" : Return 착불
            ' The alias "무료배송" resolves to "003", and get명칭("003") returns "무료".
            Case "무료", "무료배송" : Return 무료
            Case "직접방문" : Return 직접방문
        End Select
        Return Nothing
    End Function
    Public Shared Function get명칭(ByVal str번호 As String) As String
        Select Case str번호
            Case 선불 : Return "선불"
            Case 착불 : Return "착불"
            Case 무료 : Return "무료"
            Case 직접방문 : Return "직접방문"
        End Select
        Return Nothing
    End Function

End Class
''' <summary>
''' Only two statuses exist, so any code other than "001" or "002" gives Nothing from get명칭.
''' </summary>
Public Class cls오픈마켓_결제상태
    Public Shared 입금대기 As String = "001"
    Public Shared 입금확인 As String = "002"
    Public Shared Function get번호(ByVal str명칭 As String) As String
        Select Case str명칭
            Case "입금대기" : Return 입금대기
            Case "입금확인" : Return 입금확인
        End Select
        Return Nothing
    End Function
    Public Shared Function get명칭(ByVal str번호 As String) As String
        Select Case str번호
            Case 입금대기 : Return "입금대기"
            Case 입금확인 : Return "입금확인"
        End Select
        Return Nothing
    End Function
End Class
Public Class cls오픈마켓_결제방법
    ''' <summary>
    ''' These are Shared fields, not constants. Each Select Case reads the current field value, so
    ''' reassigning one changes what both get번호 and get명칭 return.
    ''' </summary>
    Public Shared 현금 As String = "000"
    ''' <summary>
    ''' Apart from 현금 at "000", each code is a power of two written as three digits: 1, 2, 4, 8, 16,
    ''' 32 and 64.
    ''' </summary>
    Public Shared 신용카드 As String = "001"
    Public Shared 무통장입금 As String = "002"
    Public Shared 계좌이체 As String = "004"
    Public Shared 이머니 As String = "008"
    Public Shared 적립금 As String = "016"
    Public Shared 쿠폰 As String = "032"
    Public Shared 외상 As String = "064"
    Public Shared Function get번호(ByVal str명칭 As String) As String
        ' Visual Basic treats Nothing as equal to "" in string comparison, so get번호(Nothing) also
        ' reaches the 외상 case.
        Select Case str명칭
            Case "현금" : Return 현금
            Case "신용카드" : Return 신용카드
            Case "무통장입금" : Return 무통장입금
            Case "계좌이체" : Return 계좌이체
            Case "이머니" : Return 이머니
            Case "적립금" : Return 적립금
            Case "쿠폰" : Return 쿠폰
            ' An empty name maps to 외상 instead of returning Nothing, unlike every other get번호
            ' here.
            Case "외상", "" : Return 외상
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Matching is on the exact string, so a sum of codes such as "005" (1 + 4), or the unpadded
    ''' "1", matches no Case and returns Nothing.
    ''' </summary>
    Public Shared Function get명칭(ByVal str번호 As String) As String
        Select Case str번호
            Case 현금 : Return "현금"
            Case 신용카드 : Return "신용카드"
            Case 무통장입금 : Return "무통장입금"
            Case 계좌이체 : Return "계좌이체"
            Case 이머니 : Return "이머니"
            Case 적립금 : Return "적립금"
            Case 쿠폰 : Return "쿠폰"
            ' 외상 is the only code reachable from an empty name, yet its reverse lookup returns
            ' "외상", not "".
            Case 외상 : Return "외상"
        End Select
        Return Nothing
    End Function
End Class
