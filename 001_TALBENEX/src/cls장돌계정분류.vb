''' <summary>
''' Holds fixed account-category labels as string constants, covering items, products, banks, cards,
''' partners, consumers, costs and other accounts.
''' </summary>
Public Class cls장돌계정분류

    Public Const 품목 As String = "품목"
    Public Const 단일상품 As String = "단일상품"
    Public Const 조립상품 As String = "조립상품"
    Public Const 은행 As String = "은행"
    Public Const 신용카드 As String = "신용카드"
    Public Const 내부고정거래처 As String = "내부고정거래처"
    Public Const 거래처 As String = "거래처"
    Public Const 소비자 As String = "소비자"
    Public Const 고정비용 As String = "고정비용"
    Public Const 소모비용 As String = "소모비용"
    Public Const 기타계정 As String = "기타계정"
    
End Class
