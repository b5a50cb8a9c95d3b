''' <summary>
''' Holds running totals for ledger and trade reports: debit/credit pairs per account type, purchase
''' and sales amounts, payment-method totals and counts of counterparties. Callers accumulate debit
''' and credit figures, either per entry through add with two amounts or by merging another total
''' through add with a cls누계금액, then call calc잔액 to derive balances. init zeroes the totals so one
''' instance can be reset and reused, and copyFrom takes over another instance's totals. cls누계수량
''' keeps quantity totals per kind of stock movement in the same way, and cls소수점처리방법 names the
''' rounding options as string constants.
''' </summary>
Public Class cls누계금액
    ''' <summary>
    ''' General debit and credit totals filled by add with two amounts; calc잔액 with a side argument
    ''' turns them into 잔액.
    ''' </summary>
    Public 차변금액 As Double
    Public 대변금액 As Double
    Public 잔액 As Double
    Public 매입처수 As Integer '매입, 매출 합계 차수
    Public 매입 As Double '매입금액 세액포함
    Public 매입공급가액 As Double '매입금액에서 부가세 뺀 금액
    Public 매입세액 As Double
    Public 합계매입금액 As Double '매입 + 용역매입
    Public 합계출금액 As Double
    Public 매출처수 As Integer
    Public 매출 As Double '매출금액 세액 포함
    Public 매출공급가액 As Double '매출금액에서 부가세 뺀 금액
    Public 매출세액 As Double
    Public 합계매출금액 As Double '매출 + 용역매출
    Public 합계AS선출고금액 As Double
    Public 합계용역매출금액 As Double
    Public 합계운반비 As Double
    Public 합계입금액 As Double
    Public AS선출고 As Double
    Public 현금금액 As Double
    Public 은행금액 As Double
    Public 카드금액 As Double
    Public 어음금액 As Double

    ''' <summary>
    ''' Each 처수/차변/대변/잔액 group here and below follows one pattern: the count and the two sides are
    ''' accumulated, and 잔액 is only derived by calc잔액 without arguments.
    ''' </summary>
    Public 외상매입처수 As Integer '거래처수
    Public 외상매입차변 As Double  '출급
    Public 외상매입대변 As Double  '입금
    Public 외상매입잔액 As Double

    Public 외상매출처수 As Integer '거래처수
    Public 외상매출차변 As Double  '출고
    Public 외상매출대변 As Double  '입금
    Public 외상매출잔액 As Double

    Public 카드외상매출처수 As Integer    '거래처수
    Public 카드외상매출차변 As Double      '출고
    Public 카드외상매출대변 As Double      '입금
    Public 카드외상매출잔액 As Double
    ''' <summary>
    ''' Net trade balance, receivables minus payables, set by calc잔액; card receivables are not part
    ''' of it.
    ''' </summary>
    Public 외상잔액 As Double


    Public 선수금차변 As Double
    Public 선수금대변 As Double
    Public 선수금잔액 As Double

    Public 선급금차변 As Double
    Public 선급금대변 As Double
    Public 선급금잔액 As Double

    Public 미수금차변 As Double
    Public 미수금대변 As Double
    Public 미수금잔액 As Double

    Public 미지급금차변 As Double
    Public 미지급금대변 As Double
    Public 미지급금잔액 As Double

    Public 대여금차변 As Double
    Public 대여금대변 As Double
    Public 대여금잔액 As Double

    Public 차입금차변 As Double
    Public 차입금대변 As Double
    Public 차입금잔액 As Double

    Public 매입수량 As Double
    Public 매출수량 As Double

    ''' <summary>
    ''' Calls init so a new instance starts from zero, the same state a reused instance gets after a
    ''' reset.
    ''' </summary>
    Public Sub New()
        init()
    End Sub

    Public Sub init()
        차변금액 = 0
        대변금액 = 0
        잔액 = 0

        매입처수 = 0
        매입 = 0
        매입공급가액 = 0
        매입세액 = 0
        합계매입금액 = 0
        합계출금액 = 0
        매출처수 = 0
        매출 = 0
        매출공급가액 = 0
        매출세액 = 0
        합계매출금액 = 0
        합계AS선출고금액 = 0
        합계용역매출금액 = 0
        합계운반비 = 0
        합계입금액 = 0
        AS선출고 = 0
        현금금액 = 0
        은행금액 = 0
        카드금액 = 0
        어음금액 = 0

        외상매입처수 = 0
        외상매입차변 = 0
        외상매입대변 = 0
        외상매입잔액 = 0
        외상매출처수 = 0
        외상매출차변 = 0
        외상매출대변 = 0
        외상매출잔액 = 0
        카드외상매출처수 = 0
        카드외상매출차변 = 0
        카드외상매출대변 = 0
        카드외상매출잔액 = 0
        외상잔액 = 0

        선수금차변 = 0
        선수금대변 = 0
        선수금잔액 = 0

        선급금차변 = 0
        선급금대변 = 0
        선급금잔액 = 0

        미수금차변 = 0
        미수금대변 = 0
        미수금잔액 = 0

        미지급금차변 = 0
        미지급금대변 = 0
        미지급금잔액 = 0

        대여금차변 = 0
        대여금대변 = 0
        대여금잔액 = 0

        차입금차변 = 0
        차입금대변 = 0
        차입금잔액 = 0

        매입수량 = 0
        매출수량 = 0


    End Sub

    ''' <summary>
    ''' Derives every group balance from its accumulated sides, so run it after all entries or
    ''' merges are added. Accounts on the receivable or asset side (외상매출, 카드외상매출, 선급금, 미수금, 대여금) use
    ''' debit minus credit, and the payable or liability side (외상매입, 선수금, 미지급금, 차입금) uses credit
    ''' minus debit. That way both come out positive in their normal state. It leaves the general 잔액
    ''' untouched.
    ''' </summary>
    Public Sub calc잔액()
        외상매입잔액 = 외상매입대변 - 외상매입차변
        외상매출잔액 = 외상매출차변 - 외상매출대변
        카드외상매출잔액 = 카드외상매출차변 - 카드외상매출대변

        외상잔액 = 외상매출잔액 - 외상매입잔액

        선수금잔액 = 선수금대변 - 선수금차변

        선급금잔액 = 선급금차변 - 선급금대변

        미수금잔액 = 미수금차변 - 미수금대변

        미지급금잔액 = 미지급금대변 - 미지급금차변
        대여금잔액 = 대여금차변 - 대여금대변
        차입금잔액 = 차입금대변 - 차입금차변
    End Sub

    ''' <summary>
    ''' Balance for the general pair, where the argument picks the normal side. Only "차" gives debit
    ''' minus credit; any other string, including an empty one or Nothing, gives credit minus debit.
    ''' Example: 차변금액 1000 and 대변금액 300 give 700 for "차" and -700 for "대".
    ''' </summary>
    Public Sub calc잔액(ByVal str차대 As String)
        If str차대 = "차" Then
            잔액 = 차변금액 - 대변금액
        Else
            잔액 = 대변금액 - 차변금액
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the totals listed below with those of 누계, replacing rather than adding. 누계 must
    ''' be an instance, since a Nothing argument fails on the first read.
    ''' </summary>
    Public Sub copyFrom(ByVal 누계 As cls누계금액)

        차변금액 = 누계.차변금액
        대변금액 = 누계.대변금액
        잔액 = 누계.잔액

        매입처수 = 누계.매입처수
        매입 = 누계.매입
        매입공급가액 = 누계.매입공급가액
        매입세액 = 누계.매입세액
        합계매입금액 = 누계.합계매입금액
        합계출금액 = 누계.합계출금액
        매출처수 = 누계.매출처수
        매출 = 누계.매출
        매출공급가액 = 누계.매출공급가액
        매출세액 = 누계.매출세액
        합계매출금액 = 누계.합계매출금액
        합계AS선출고금액 = 누계.합계AS선출고금액
        합계용역매출금액 = 누계.합계용역매출금액
        합계운반비 = 누계.합계운반비
        합계입금액 = 누계.합계입금액
        AS선출고 = 누계.AS선출고
        현금금액 = 누계.현금금액
        은행금액 = 누계.은행금액
        카드금액 = 누계.카드금액
        어음금액 = 누계.어음금액

        외상매입처수 = 누계.외상매입처수
        외상매입차변 = 누계.외상매입차변
        외상매입대변 = 누계.외상매입대변
        외상매입잔액 = 누계.외상매입잔액
        외상매출처수 = 누계.외상매출처수
        외상매출차변 = 누계.외상매출차변
        외상매출대변 = 누계.외상매출대변
        외상매출잔액 = 누계.외상매출잔액
        카드외상매출처수 = 누계.카드외상매출처수
        카드외상매출차변 = 누계.카드외상매출차변
        카드외상매출대변 = 누계.카드외상매출대변
        카드외상매출잔액 = 누계.카드외상매출잔액
        외상잔액 = 누계.외상잔액

        선수금차변 = 누계.선수금차변
        선수금대변 = 누계.선수금대변
        선수금잔액 = 누계.선수금잔액

        선급금차변 = 누계.선급금차변
        선급금대변 = 누계.선급금대변
        선급금잔액 = 누계.선급금잔액

        미수금차변 = 누계.미수금차변
        미수금대변 = 누계.미수금대변
        미수금잔액 = 누계.미수금잔액

        미지급금차변 = 누계.미지급금차변
        미지급금대변 = 누계.미지급금대변
        미지급금잔액 = 누계.미지급금잔액

        대여금차변 = 누계.대여금차변
        대여금대변 = 누계.대여금대변
        대여금잔액 = 누계.대여금잔액

        차입금차변 = 누계.차입금차변
        차입금대변 = 누계.차입금대변
        차입금잔액 = 누계.차입금잔액

    End Sub

    ''' <summary>
    ''' Adds one entry to the general pair only; 잔액 stays stale until calc잔액 with a side is called.
    ''' </summary>
    Public Sub add(ByVal d차변금액 As Double, ByVal d대변금액 As Double)
        차변금액 = 차변금액 + d차변금액
        대변금액 = 대변금액 + d대변금액
    End Sub

    ''' <summary>
    ''' Merges another total field by field, balances included. Because each balance is a plain
    ''' difference, summed balances equal the balance of the summed sides. Example: balances 300 and
    ''' 50 add to 350, the same result calc잔액 gives afterwards.
    ''' </summary>
    Public Sub add(ByVal 누계 As cls누계금액)

        차변금액 = 차변금액 + 누계.차변금액
        대변금액 = 대변금액 + 누계.대변금액
        잔액 = 잔액 + 누계.잔액

        매입처수 = 매입처수 + 누계.매입처수
        매입 = 매입 + 누계.매입
        매입공급가액 = 매입공급가액 + 누계.매입공급가액
        매입세액 = 매입세액 + 누계.매입세액
        합계매입금액 = 합계매입금액 + 누계.합계매입금액
        합계출금액 = 합계출금액 + 누계.합계출금액
        매출처수 = 매출처수 + 누계.매출처수
        매출 = 매출 + 누계.매출
        매출공급가액 = 매출공급가액 + 누계.매출공급가액
        매출세액 = 매출세액 + 누계.매출세액
        합계매출금액 = 합계매출금액 + 누계.합계매출금액
        합계AS선출고금액 = 합계AS선출고금액 + 누계.합계AS선출고금액
        합계용역매출금액 = 합계용역매출금액 + 누계.합계용역매출금액
        합계운반비 = 합계운반비 + 누계.합계운반비
        합계입금액 = 합계입금액 + 누계.합계입금액
        AS선출고 = AS선출고 + 누계.AS선출고
        현금금액 = 현금금액 + 누계.현금금액
        은행금액 = 은행금액 + 누계.은행금액
        카드금액 = 카드금액 + 누계.카드금액
        어음금액 = 어음금액 + 누계.어음금액

        외상매입처수 = 외상매입처수 + 누계.외상매입처수
        외상매입차변 = 외상매입차변 + 누계.외상매입차변
        외상매입대변 = 외상매입대변 + 누계.외상매입대변
        외상매입잔액 = 외상매입잔액 + 누계.외상매입잔액

        외상매출처수 = 외상매출처수 + 누계.외상매출처수
        외상매출차변 = 외상매출차변 + 누계.외상매출차변
        외상매출대변 = 외상매출대변 + 누계.외상매출대변
        외상매출잔액 = 외상매출잔액 + 누계.외상매출잔액

        카드외상매출처수 = 카드외상매출처수 + 누계.카드외상매출처수
        카드외상매출차변 = 카드외상매출차변 + 누계.카드외상매출차변
        카드외상매출대변 = 카드외상매출대변 + 누계.카드외상매출대변
        카드외상매출잔액 = 카드외상매출잔액 + 누계.카드외상매출잔액
        외상잔액 = 외상잔액 + 누계.외상잔액

        선수금차변 = 선수금차변 + 누계.선수금차변
        선수금대변 = 선수금대변 + 누계.선수금대변
        선수금잔액 = 선수금잔액 + 누계.선수금잔액

        선급금차변 = 선급금차변 + 누계.선급금차변
        선급금대변 = 선급금대변 + 누계.선급금대변
        선급금잔액 = 선급금잔액 + 누계.선급금잔액

        미수금차변 = 미수금차변 + 누계.미수금차변
        미수금대변 = 미수금대변 + 누계.미수금대변
        미수금잔액 = 미수금잔액 + 누계.미수금잔액

        미지급금차변 = 미지급금차변 + 누계.미지급금차변
        미지급금대변 = 미지급금대변 + 누계.미지급금대변
        미지급금잔액 = 미지급금잔액 + 누계.미지급금잔액

        대여금차변 = 대여금차변 + 누계.대여금차변
        대여금대변 = 대여금대변 + 누계.대여금대변
        대여금잔액 = 대여금잔액 + 누계.대여금잔액

        차입금차변 = 차입금차변 + 누계.차입금차변
        차입금대변 = 차입금대변 + 누계.차입금대변
        차입금잔액 = 차입금잔액 + 누계.차입금잔액
    End Sub
End Class

''' <summary>
''' Quantity totals per movement kind, for example purchase, sale, AS, demo, consignment and site
''' transfers. New leaves the fields at their Double default of zero; init resets them for reuse.
''' </summary>
Public Class cls누계수량
    Public 매입 As Double
    Public 매입단가 As Double
    Public 매출 As Double
    Public 매출단가 As Double
    Public AS선출고 As Double
    Public AS교체 As Double

    Public 자체소모 As Double
    Public 재고조정 As Double
    Public 재고이동 As Double
    Public 정상품전환 As Double
    Public 재고수량 As Double
    Public 데모출입 As Double
    Public 위탁출입 As Double
    Public 실재고 As Double

    Public AS입출 As Double
    Public AS입고 As Double
    Public AS출고 As Double
    Public AS매출 As Double
    Public 데모입출 As Double
    Public 수탁입출 As Double
    Public 사업장입고 As Double
    Public 사업장출고 As Double

    Public Sub New()
    End Sub

    Public Sub init()
        매입 = 0
        매입단가 = 0
        매출 = 0
        매출단가 = 0
        AS선출고 = 0
        AS교체 = 0
        자체소모 = 0
        재고조정 = 0
        재고이동 = 0
        정상품전환 = 0
        재고수량 = 0
        데모출입 = 0
        위탁출입 = 0
        실재고 = 0
        AS입출 = 0
        AS입고 = 0
        AS출고 = 0
        AS매출 = 0
        데모입출 = 0
        수탁입출 = 0
        사업장입고 = 0
        사업장출고 = 0
    End Sub

    ''' <summary>
    ''' Writes these quantities into the object passed in, mutating its fields; 누계수량 must not be
    ''' Nothing.
    ''' </summary>
    Public Sub copyto(ByRef 누계수량 As cls누계수량)
        누계수량.매입 = 매입

        누계수량.매출 = 매출
        누계수량.AS선출고 = AS선출고
        누계수량.AS교체 = AS교체

        누계수량.자체소모 = 자체소모
        누계수량.재고조정 = 재고조정
        누계수량.재고이동 = 재고이동
        누계수량.정상품전환 = 정상품전환
        누계수량.재고수량 = 재고수량
        누계수량.데모출입 = 데모출입
        누계수량.위탁출입 = 위탁출입
        누계수량.실재고 = 실재고
        누계수량.AS입출 = AS입출
        누계수량.AS입고 = AS입고
        누계수량.AS출고 = AS출고
        누계수량.AS매출 = AS매출
        누계수량.데모입출 = 데모입출
        누계수량.수탁입출 = 수탁입출
        누계수량.사업장입고 = 사업장입고
        누계수량.사업장출고 = 사업장출고

    End Sub

End Class

''' <summary>
''' Names for the rounding choices, namely round half, round up and truncate. Callers compare a
''' configured method against these instead of repeating the literals.
''' </summary>
Public Class cls소수점처리방법
    Public Const 반올림 As String = "반올림"
    Public Const 올림 As String = "올림"
    Public Const 버림 As String = "버림"

End Class
