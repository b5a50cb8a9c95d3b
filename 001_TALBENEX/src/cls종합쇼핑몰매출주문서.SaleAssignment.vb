' Turns one shopping-mall order held in this partial class into a sales record. assignToSale first
' works out the customer, adding or importing it when it does not exist yet, and then fills a
' clsSale from the order's fields. The payment-method string decides two things: which customer is
' used and which payment amount gets the money. Each named mall maps to a customer code and name
' configured in cls작업환경, while bank, cash, card and credit methods use a customer built from the
' orderer's own details. The nested classes hold Shared integer fields with a COUNT, and the two
' enums number the order-grid columns and list field lengths.
Partial Public Class cls종합쇼핑몰매출주문서

    ''' <summary>
    ''' Fills sale from this order's fields; spread is passed only to importHTML_거래처. When b부가세포함여부
    ''' is False, tot_vat stays 0 and the whole 결제금액 is treated as the total with no tax split out.
    ''' </summary>
    Public Sub assignToSale(ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef sale As clsSale, Optional ByVal b부가세포함여부 As Boolean = True)
        ' Holds the outcome of exist레코드. A failed lookup leaves it False, which skips both
        ' customer creation and import.
        Dim bResult As Boolean = False
        Dim b쇼핑몰 As Boolean, b외상 As Boolean, b통장 As Boolean, bExist As Boolean, b카드 As Boolean, b현금 As Boolean
        Dim d합계금액 As Double, d부가세비율 As Double
        Dim 거래처 As New cls거래처마스터(scrid)

        bExist = False
        ' Turns a percentage rate into a divisor, e.g. a d부가세율 of 10 gives (10 + 100) / 100 = 1.1.
        ' The VAT split at the end of the method uses this divisor.
        d부가세비율 = (Common.g_작업환경.d부가세율 + 100) / 100
        b통장 = False
        b현금 = False
        b카드 = False
        b쇼핑몰 = False
        b외상 = False

        ' The URL is cleared before get사용상점. The customer import further down runs only if the URL
        ' is non-empty after that call.
        Dim 상점 As New cls종합쇼핑몰상점(scrid)
        상점.상점URL = ""
        상점.get사용상점()

        Dim d결제금액 As Double, d결제잔액 As Double, d외상금액 As Double

        With 거래처
            ' Each mall case sets b쇼핑몰 and takes the customer code and name from cls작업환경. The
            ' non-mall cases only set one payment flag. A 결제방법 matching no case sets no flag at
            ' all, so the customer is built from the orderer below.
            Select Case 결제방법
                Case "옥션"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.옥션_거래처코드
                    .거래처명 = cls작업환경.옥션_거래처명
                Case "인터파크"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.인터파크_거래처코드
                    .거래처명 = cls작업환경.인터파크_거래처명
                Case "지마켓"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.G마켓_거래처코드
                    .거래처명 = cls작업환경.G마켓_거래처명
                Case "11번가"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.십일번가_거래처코드
                    .거래처명 = cls작업환경.십일번가_거래처명
                Case "미니샵"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.미니샵_거래처코드
                    .거래처명 = cls작업환경.미니샵_거래처명
                Case "샵N"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.샵N_거래처코드
                    .거래처명 = cls작업환경.샵N_거래처명
                Case "롯데닷컴"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.롯데닷컴_거래처코드
                    .거래처명 = cls작업환경.롯데닷컴_거래처명
                Case "GS홈쇼핑"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.GS홈쇼핑_거래처코드
                    .거래처명 = cls작업환경.GS홈쇼핑_거래처명
                Case "디앤샵"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.디앤샵_거래처코드
                    .거래처명 = cls작업환경.디앤샵_거래처명
                Case "롯데아이몰"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.롯데아이몰_거래처코드
                    .거래처명 = cls작업환경.롯데아이몰_거래처명
                Case "CJ홈쇼핑"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.CJ홈쇼핑_거래처코드
                    .거래처명 = cls작업환경.CJ홈쇼핑_거래처명
                Case "AK몰"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.AK몰_거래처코드
                    .거래처명 = cls작업환경.AK몰_거래처명
                Case "위메이크프라이스"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.위메이크프라이스_거래처코드
                    .거래처명 = cls작업환경.위메이크프라이스_거래처명
                Case "쿠팡"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.쿠팡_거래처코드
                    .거래처명 = cls작업환경.쿠팡_거래처명
                Case "티켓몬스터"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.티켓몬스터_거래처코드
                    .거래처명 = cls작업환경.티켓몬스터_거래처명
                Case "그루폰"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.그루폰_거래처코드
                    .거래처명 = cls작업환경.그루폰_거래처명
                Case "다나와PC"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와PC_거래처코드
                    .거래처명 = cls작업환경.다나와PC_거래처명
                Case "다나와조립PC"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와조립PC_거래처코드
                    .거래처명 = cls작업환경.다나와조립PC_거래처명
                Case "가상온라인견적"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.가상온라인견적_거래처코드
                    .거래처명 = cls작업환경.가상온라인견적_거래처명
                Case "특가몰(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.특가몰카드_거래처코드
                    .거래처명 = cls작업환경.특가몰카드_거래처명
                Case "특가몰(무통장)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.특가몰무통장_거래처코드
                    .거래처명 = cls작업환경.특가몰무통장_거래처명
                Case "다나와연동몰(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰카드_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰카드_거래처명
                Case "다나와연동몰(무통장)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰무통장_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰무통장_거래처명
                Case "다나와연동몰(부분보증카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰부분보증카드_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰부분보증카드_거래처명
                Case "다나와연동몰(부분보증무통장)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰부분보증무통장_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰부분보증무통장_거래처명
                Case "다나와연동몰(전체보증카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰전체보증카드_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰전체보증카드_거래처명
                Case "다나와연동몰(전체보증무통장)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와연동몰전체보증무통장_거래처코드
                    .거래처명 = cls작업환경.다나와연동몰전체보증무통장_거래처명
                Case "다나와추천PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와추천PC카드_거래처코드
                    .거래처명 = cls작업환경.다나와추천PC카드_거래처명
                Case "다나와추천PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와추천PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.다나와추천PC가상계좌_거래처명
                Case "네티즌추천PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.네티즌추천PC카드_거래처코드
                    .거래처명 = cls작업환경.네티즌추천PC카드_거래처명
                Case "네티즌추천PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.네티즌추천PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.네티즌추천PC가상계좌_거래처명
                Case "다나와표준PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와표준PC카드_거래처코드
                    .거래처명 = cls작업환경.다나와표준PC카드_거래처명
                Case "다나와표준PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와표준PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.다나와표준PC가상계좌_거래처명
                Case "조립브랜드PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.조립브랜드PC카드_거래처코드
                    .거래처명 = cls작업환경.조립브랜드PC카드_거래처명
                Case "조립브랜드PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.조립브랜드PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.조립브랜드PC가상계좌_거래처명
                Case "얼티메이트PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.얼티메이트PC카드_거래처코드
                    .거래처명 = cls작업환경.얼티메이트PC카드_거래처명
                Case "얼티메이트PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.얼티메이트PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.얼티메이트PC가상계좌_거래처명
                Case "PC구매신청(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.PC구매신청카드_거래처코드
                    .거래처명 = cls작업환경.PC구매신청카드_거래처명
                Case "PC구매신청(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.PC구매신청가상계좌_거래처코드
                    .거래처명 = cls작업환경.PC구매신청가상계좌_거래처명
                Case "PC구매상담(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.PC구매상담카드_거래처코드
                    .거래처명 = cls작업환경.PC구매상담카드_거래처명
                Case "PC구매상담(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.PC구매상담가상계좌_거래처코드
                    .거래처명 = cls작업환경.PC구매상담가상계좌_거래처명
                Case "방문설치(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.방문설치카드_거래처코드
                    .거래처명 = cls작업환경.방문설치카드_거래처명
                Case "방문설치(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.방문설치가상계좌_거래처코드
                    .거래처명 = cls작업환경.방문설치가상계좌_거래처명
                Case "멀쩡한중고PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.멀쩡한중고PC카드_거래처코드
                    .거래처명 = cls작업환경.멀쩡한중고PC카드_거래처명
                Case "멀쩡한중고PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.멀쩡한중고PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.멀쩡한중고PC가상계좌_거래처명
                Case "디어비즈(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.디어비즈카드_거래처코드
                    .거래처명 = cls작업환경.디어비즈카드_거래처명
                Case "디어비즈(무통장)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.디어비즈무통장_거래처코드
                    .거래처명 = cls작업환경.디어비즈무통장_거래처명
                Case "기업용PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.기업용PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.기업용PC가상계좌_거래처명
                Case "가상온라인견적(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.가상온라인견적카드_거래처코드
                    .거래처명 = cls작업환경.가상온라인견적카드_거래처명
                Case "가상온라인견적(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.가상온라인견적가상계좌_거래처코드
                    .거래처명 = cls작업환경.가상온라인견적가상계좌_거래처명
                Case "다나와온라인견적서(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와온라인견적서카드_거래처코드
                    .거래처명 = cls작업환경.다나와온라인견적서카드_거래처명
                Case "다나와온라인견적서(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와온라인견적서가상계좌_거래처코드
                    .거래처명 = cls작업환경.다나와온라인견적서가상계좌_거래처명
                Case "판매점조립PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.판매점조립PC카드_거래처코드
                    .거래처명 = cls작업환경.판매점조립PC카드_거래처명
                Case "판매점조립PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.판매점조립PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.판매점조립PC가상계좌_거래처명
                Case "다나와미니샵(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와미니샵카드_거래처코드
                    .거래처명 = cls작업환경.다나와미니샵카드_거래처명
                Case "다나와미니샵(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와미니샵가상계좌_거래처코드
                    .거래처명 = cls작업환경.다나와미니샵가상계좌_거래처명
                Case "다나와딜러몰(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.다나와딜러몰가상계좌_거래처코드
                    .거래처명 = cls작업환경.다나와딜러몰가상계좌_거래처명
                Case "중고PC(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고PC가상계좌_거래처코드
                    .거래처명 = cls작업환경.중고PC가상계좌_거래처명
                Case "중고PC(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고PC카드_거래처코드
                    .거래처명 = cls작업환경.중고PC카드_거래처명
                Case "중고모니터(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고모니터가상계좌_거래처코드
                    .거래처명 = cls작업환경.중고모니터가상계좌_거래처명
                Case "중고모니터(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고모니터카드_거래처코드
                    .거래처명 = cls작업환경.중고모니터카드_거래처명
                Case "중고부품(가상계좌)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고부품가상계좌_거래처코드
                    .거래처명 = cls작업환경.중고부품가상계좌_거래처명
                Case "중고부품(카드)"
                    b쇼핑몰 = True
                    .거래처코드 = cls작업환경.중고부품카드_거래처코드
                    .거래처명 = cls작업환경.중고부품카드_거래처명
                ' The bank and virtual-account methods share one flag, and their remainder goes to
                ' bank_open_amt.
                Case "은행", "가상계좌"
                    b통장 = True
                Case "현금"
                    b현금 = True
                ' Both card variants set the same flag and are handled like mall orders when the
                ' amounts are assigned.
                Case "온라인카드", "오프라인카드"
                    b카드 = True
                Case "외상"
                    b외상 = True
            End Select

            ' When no mall matched, the customer is identified by the orderer's ID. Contact and
            ' delivery details are copied from the order.
            If Not b쇼핑몰 Then
                If 주문자아이디 = "" Then
                    ' Without an ID, the code is composed from name and phone. For example, 주문자명
                    ' "ABC" with 주문자연락처 "0101234" gives "ABC_0101234", so the same guest with the
                    ' same phone maps to the same code.
                    .거래처코드 = 주문자명 & "_" & 주문자연락처
                Else
                    .거래처코드 = 주문자아이디
                End If
                .거래처명 = 주문자명
                .전화 = 주문자연락처
                .긴급전화 = 수령자휴대폰
                .우편번호 = 수령자우편번호
                .주소 = 수령자주소
                .사용자아이디 = 주문자아이디
            End If

            ' Looks the customer up by the code set above; bExist reports whether it was found.
            ' Nothing is written when the lookup itself fails.
            bResult = .exist레코드(bExist, "")
            If bResult And Not bExist Then
                ' Guests without an ID are saved directly from the fields filled above. Customers
                ' with an ID are instead imported from the active shop, but only when a shop URL
                ' was loaded.
                If 주문자아이디 = "" Then
                    bResult = .write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가, False)
                ElseIf 상점.상점URL <> "" Then
                    ' Shop ID and password are joined with a comma into one argument. The customer
                    ' code is passed so the import targets that customer.
                    importHTML_거래처(False, spread, 상점.상점명, 상점.아이디 & "," & 상점.암호, 상점.상점URL, .거래처코드, "", False)
                End If
            End If
        End With

        With sale
            ' Uses the customer's assigned manager, falling back to the current worker's name when
            ' none is set.
            .salesman = 거래처.고객담당자
            If .salesman = "" Then
                .salesman = Common.g_작업환경.작업자명
            End If
            .business_place = ""
            .online_place = 마켓종류
            ' Builds an 8-digit yyyyMMdd string from the approval date, with month and day
            ' zero-padded to two digits.
            .sale_date = Format(승인일자.Year, "0000") & Format(승인일자.Month, "00") & Format(승인일자.Day, "00")
            .sale_no = 0
            .거래처명 = 거래처.거래처명
            .cust_code = 거래처.거래처코드

            ' All four payment amounts are reset so that only the bucket chosen below carries the
            ' paid remainder.
            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0

            d결제금액 = 결제금액
            d외상금액 = 외상금액
            ' The credit part is split off first. For example, 결제금액 110000 with 외상금액 10000 leaves
            ' a remainder of 100000 for the chosen method.
            d결제잔액 = d결제금액 - d외상금액

            ' Only one bucket receives the remainder, checked in the order credit, cash, bank,
            ' card or mall. Mall orders always land in card_amt.
            If b외상 Then
                .credit_amt = CDec(d결제잔액)
            ElseIf b현금 Then
                .cash_amt = d결제잔액
            ElseIf b통장 Then
                .bank_open_amt = CDec(d결제잔액)
            ElseIf b카드 Or b쇼핑몰 Then
                .card_amt = CDec(d결제잔액)
            End If
            ' 외상금액 is added to credit in every case. In the example, a card order ends with
            ' card_amt 100000 and credit_amt 10000, and a credit order with credit_amt 110000.
            .credit_amt += d외상금액

            d합계금액 = 결제금액
            ' The total is the full 결제금액, so the four payment buckets together add up to it.
            .합계금액 = CDec(d합계금액)
            .tot_vat = 0
            If b부가세포함여부 Then
                ' VAT is the total minus the net amount, rounded by round_internal. With a divisor
                ' of 1.1 and a total of 110000, the net is 100000 and tot_vat is 10000.
                .tot_vat = CDec(d합계금액 - cls작업환경.round_internal(d합계금액 / d부가세비율))
            End If
            .transport_cost = 0
            .docu_type = ""
            ' Bank, account and card details come from this order's 만상_ fields. Each string field
            ' is passed through EStr with its own length argument.
            .bank_code = DatabaseManager.EStr(만상_은행코드, 2)
            .open_no = DatabaseManager.EStr(만상_개설번호, 2)
            .계좌번호 = 만상_계좌번호
            .card_type = DatabaseManager.EStr(만상_카드구분, 1)
            .card_code = DatabaseManager.EStr(만상_카드번호, 24)
            .카드수수료율 = 만상_카드수수료율
            .정액수수료 = 만상_정액수수료

            ' A nonzero 전표번호 means a slip exists, so its date and number are carried over.
            ' Otherwise both are left empty or zero.
            If 전표번호 <> 0 Then
                .finance_date = Format(전표일자.Year, "0000") & Format(전표일자.Month, "00") & Format(전표일자.Day, "00")
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If

            ' Remarks take the form /market/order no/orderer(recipient)/phone[ID][mobile/address].
            ' Optional parts from the memo and the card approval number are appended after that.
            .remarks = "/" & 마켓종류 & "/" & 마켓주문번호 & "/" & 주문자명 & "(" & 수령자명 & ")/" & 주문자연락처
            .remarks &= "[" & 주문자아이디 & "]" & "[" & 수령자휴대폰 & "/" & 수령자주소 & "]"
            ' The memo's comma-separated piece at index 1 is appended only when the memo contains
            ' a comma. Its index 0 piece becomes the warehouse below.
            If InStr(메모사항, ",") <> 0 Then
                .remarks &= "/" & cls공통.getSplitValue(메모사항, ",", 1)
            End If
            If 카드승인번호 <> "" Then
                .remarks &= "/" & 카드승인번호
            End If
            .warehouse = cls공통.getSplitValue(메모사항, ",", 0)
            ' The remarks are assembled in full first and only then passed to EStr with 255, so
            ' every appended part is present before that call.
            .remarks = DatabaseManager.EStr(.remarks, 255)

            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""
            ' The work date is today's date, in the same yyyyMMdd form as sale_date.
            .work_date = Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00")
            .update_date = ""
            .emp_no = DatabaseManager.EStr(Common.g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            ' The market order number becomes the reference number, with a length argument of 64.
            ' This matches FLD_LEN.마켓주문번호.
            .ref_no = DatabaseManager.EStr(마켓주문번호, 64)
        End With
    End Sub

    '-------------------------------------------------------------------------------
    ' 자식 클래스 
    '-------------------------------------------------------------------------------

    Public Class EXCEL_COL_LIST_거래처
        ''' <summary>
        ''' Each field is Shared, so one value per name is held for the whole program, not per
        ''' instance of the outer class.
        ''' </summary>
        Public Shared 거래처구분 As Integer
        Public Shared 거래처코드 As Integer
        Public Shared 거래처명 As Integer
        Public Shared 사업자번호 As Integer
        Public Shared 대표자명 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 주소 As Integer
        Public Shared 업태 As Integer
        Public Shared 업종 As Integer
        Public Shared 전화 As Integer
        Public Shared 팩스 As Integer
        Public Shared 이메일 As Integer
        Public Shared 거래처번호 As Integer
        ''' <summary>
        ''' COUNT is a Shared field like the others and is not derived from the number of fields
        ''' declared here.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Holds Shared integer slots for category names and their codes at four levels, plus a COUNT.
    ''' </summary>
    Public Class EXCEL_COL_LIST_상품분류
        Public Shared 대분류명 As Integer
        Public Shared 중분류명 As Integer
        Public Shared 소분류명 As Integer
        Public Shared 세분류명 As Integer
        Public Shared 대분류코드 As Integer
        Public Shared 중분류코드 As Integer
        Public Shared 소분류코드 As Integer
        Public Shared 세분류코드 As Integer
        ''' <summary>
        ''' Like the other COUNT fields, this is an ordinary Shared integer that must be assigned
        ''' separately.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Holds Shared integer slots for product attributes, including purchase and sale unit prices,
    ''' plus a COUNT.
    ''' </summary>
    Public Class EXCEL_COL_LIST_상품
        Public Shared 상품분류코드 As Integer
        Public Shared 상품제조사 As Integer
        Public Shared 상품모델명 As Integer
        Public Shared 상품코드 As Integer
        Public Shared 상품명 As Integer
        Public Shared 상품규격 As Integer
        Public Shared 상품단위 As Integer
        Public Shared 매입단가 As Integer
        Public Shared 매출단가 As Integer
        ''' <summary>
        ''' This COUNT is also an ordinary Shared integer that must be assigned separately.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' The order-level set of Shared integer slots. It covers payer, recipient and payment fields,
    ''' the four extra-amount fields per payment kind, and line-item product fields.
    ''' </summary>
    Public Class EXCEL_COL_LIST
        Public Shared 마켓종류 As Integer
        Public Shared 마켓주문번호 As Integer
        Public Shared 솔루션주문번호 As Integer
        Public Shared 주문자아이디 As Integer
        Public Shared 주문자명 As Integer
        Public Shared 주문자연락처 As Integer
        Public Shared 수령자명 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 수령자휴대폰 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 결제방법 As Integer
        Public Shared 사용적립금 As Integer
        Public Shared 상품총액 As Integer
        Public Shared 배송비 As Integer
        Public Shared 추가할인금액 As Integer
        Public Shared 결제금액 As Integer
        Public Shared 카드사 As Integer
        Public Shared 카드승인번호 As Integer
        Public Shared 입금은행 As Integer
        Public Shared 입금자명 As Integer
        Public Shared 입금예정일 As Integer
        Public Shared 습득적립금 As Integer
        Public Shared 주문일 As Integer
        Public Shared 입금확인일 As Integer
        Public Shared 완료일 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 결제금액기본 As Integer
        Public Shared 추가금액카드 As Integer
        Public Shared 추가금액통장 As Integer
        Public Shared 추가금액현금 As Integer
        Public Shared 추가금액외상 As Integer
        Public Shared 추가금액기타 As Integer
        Public Shared 상품분류코드 As Integer
        Public Shared 상품코드 As Integer
        Public Shared 상품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 매출단가 As Integer
        Public Shared 창고번호 As Integer
        ''' <summary>
        ''' COUNT here also keeps only what is assigned to it; adding a field does not change it.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Holds Shared integer slots for purchase rows, from ID and date to supplier, warehouse and
    ''' order info.
    ''' </summary>
    Public Class EXCEL_COL_LIST_매입
        Public Shared 고유번호 As Integer
        Public Shared 매입날짜 As Integer
        Public Shared 상품분류코드 As Integer
        Public Shared 상품코드 As Integer
        Public Shared 상품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 매입단가 As Integer
        Public Shared 매입처 As Integer
        Public Shared 매입처코드 As Integer
        Public Shared 창고번호 As Integer
        Public Shared 주문정보 As Integer
        ''' <summary>
        ''' COUNT keeps only what is assigned to it, like the other COUNT fields.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Numbers the order-grid columns consecutively from ID = 0, so each member's value is its
    ''' position in the list.
    ''' </summary>
    Public Enum COL_LIST
        ''' <summary>
        ''' Because numbering starts at 0 and increases by one, inserting a member shifts the value
        ''' of every member after it.
        ''' </summary>
        ID = 0
        상점명
        마켓종류
        마켓주문번호
        솔루션주문번호
        주문일자
        주문자명
        입금자명
        주문자아이디
        상품총액
        추가할인금
        사용적립금
        배송비
        결제금액
        결제방법
        입금은행
        결제카드
        입금확인일
        완료일
        승인여부
        취소여부
        카드승인번호
        주문자연락처
        수령자명
        수령자전화번호
        수령자휴대폰
        수령자우편번호
        수령자주소
        전표일자
        전표번호
        승인일자
        승인번호
        수정여부
        ''' <summary>
        ''' COUNT follows the last column and equals the number of columns declared before it, 33
        ''' here. It grows automatically when columns are added above it.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Gives a length for each order field, e.g. 255 for the address and memo and 1 for the
    ''' approval and cancel flags. assignToSale passes literal lengths to EStr instead of these
    ''' members.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32
        거래구분 = 2
        마켓종류 = 32
        마켓주문번호 = 64
        솔루션주문번호 = 64
        주문자아이디 = 32
        주문자명 = 64
        주문자연락처 = 64
        수령자명 = 64
        수령자전화번호 = 64
        수령자휴대폰 = 64
        수령자우편번호 = 11
        수령자주소 = 255
        결제방법 = 32
        카드사 = 64
        카드승인번호 = 128
        입금은행 = 128
        입금자명 = 64
        메모사항 = 255
        승인여부 = 1
        취소여부 = 1
    End Enum

End Class
