' Holds year-end product report totals: purchases, sales, an AS pre-shipment total, cost of sales,
' and per-site inbound and outbound totals. Each accumulator class holds public Double totals plus
' two filter fields, and one container class owns one instance of each category. The container's
' constructor and ResetAll zero every total through each member's own reset method, so one
' container can be reused. No arithmetic happens here; the totals hold only what callers write
' into them.
Partial Module 결산보고서

#Region "계산분 : 년/상품/입고/ 매입"
    Public Class cls결산상품매입계
        ''' <summary>
        ''' These filter fields start as an empty string and False, and initVars does not clear
        ''' them, so a reset keeps whatever filter was last set.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double

        Public Sub New()
            initVars()
        End Sub
        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0
        End Sub
    End Class
#End Region
#Region "계산분 : 년/상품/출고/ 판매"
    Public Class cls결산상품매출계
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double

        ''' <summary>
        ''' These two fields exist only in the sales layout, and initVars zeroes them along with the
        ''' shared payment totals.
        ''' </summary>
        Public 카드수수료 As Double
        Public 카드수수료세액미포함 As Double

        Public Sub New()
            initVars()
        End Sub
        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0

            카드수수료 = 0
            카드수수료세액미포함 = 0
        End Sub
    End Class
#End Region
#Region "계산분 : 년/상품/AS선출고/ 매입"
    Public Class cls결산상품AS선출고계
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double

        Public Sub New()
            initVars()
        End Sub
        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0
        End Sub
    End Class
#End Region

#Region "계산분 : 년/상품/매출원가"
    Public Class cls결산상품매출원가
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 매출원가세액포함 As Double
        Public 매출원가 As Double
        Public 매출이익세액포함 As Double
        Public 매출이익 As Double

        Public Sub New()
            initData()
        End Sub

        ''' <summary>
        ''' This method is named initData rather than initVars, so ResetAll must call it by this
        ''' name when resetting the container.
        ''' </summary>
        Public Sub initData()
            With Me
                .매출원가세액포함 = 0
                .매출원가 = 0
                .매출이익세액포함 = 0
                .매출이익 = 0
            End With
        End Sub
    End Class

#End Region

    Partial Public Class cls결산상품계
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

#Region "계산분 : 년/상품/입고/ 매입"
        Public 상품매입계 As New cls결산상품매입계
#End Region
#Region "계산분 : 년/상품/출고/ 판매"
        Public 상품매출계 As New cls결산상품매출계
#End Region
#Region "계산분 : 년/상품/AS선출고/ 매입"
        Public AS선출고계 As New cls결산상품AS선출고계
#End Region
#Region "계산분 : 년/상품/매출원가"
        Public 상품매출원가 As New cls결산상품매출원가
#End Region
#Region "계산분 : 년/상품/입고/ 사업장입고"
        ''' <summary>
        ''' This member reuses the purchase layout, so it has the same fields, and the next member
        ''' reuses the sales layout, card fee fields included.
        ''' </summary>
        Public 사업장입고계 As New cls결산상품매입계
#End Region
#Region "계산분 : 년/상품/출고/ 사업장출고"
        Public 사업장출고계 As New cls결산상품매출계
#End Region

        Sub New()
            ResetAll()
        End Sub

        ''' <summary>
        ''' The six members are reset in place rather than replaced, so any reference a caller holds
        ''' to a member stays valid and sees zeroed totals.
        ''' </summary>
        Public Sub ResetAll()
            상품매입계.initVars()
            상품매출계.initVars()

            AS선출고계.initVars()

            상품매출원가.initData()

            사업장입고계.initVars()
            사업장출고계.initVars()
        End Sub

    End Class
End Module
