' Maps slip kinds to display colours, copies slip fields between instances, fills a slip from a
' batch sale or purchase record, works out whether a slip is money in or out, and deletes a slip
' with its dependent data. The assign…ToFields methods overwrite almost every field of the current
' instance from a clsSale or clsBuy. They expect the source date as an eight-character
' year-month-day string. delete전표 changes its own key fields while deleting a linked card slip. It
' therefore snapshots itself with copyTo first and restores from that snapshot afterwards, so
' copyTo must cover every field that delete전표 can disturb.
Imports System
Imports MySql.Data.MySqlClient
Imports merchant

Partial Public Class cls전표
    ''' <summary>
    ''' Picks the foreground colour by matching the kind string against the cls전표종류 constants, and
    ''' any unmatched kind gets the 기타 colour. Both demo and sale consignment-in kinds share the 수탁
    ''' colour, and both consignment-out kinds share the 위탁 colour. The case list must stay in step
    ''' with get전표배경색상 so that each kind gets a matching foreground and background pair.
    ''' </summary>
    Public Shared Function get전표전경색상(ByVal str전표종류 As String) As Color
        Select Case str전표종류
            Case cls전표종류.입금
                Return 색상_입금전표_전경
            Case cls전표종류.출금
                Return 색상_출금전표_전경
            Case cls전표종류.대체
                Return 색상_대체전표_전경
            Case cls전표종류.계좌이체
                Return 색상_계좌이체_전경
            Case cls전표종류.매입
                Return 색상_매입전표_전경
            Case cls전표종류.매출
                Return 색상_매출전표_전경
            Case cls전표종류.재고조정
                Return 색상_재고조정_전경
            Case cls전표종류.AS선출고
                Return 색상_AS선출고_전경
        Case cls전표종류.데모수탁, cls전표종류.판매수탁
                Return 색상_수탁전표_전경
        Case cls전표종류.데모위탁, cls전표종류.판매위탁
                Return 색상_위탁전표_전경
            Case cls전표종류.AS입고
                Return 색상_AS입고_전경
            Case cls전표종류.AS출고
                Return 색상_AS출고_전경
            Case cls전표종류.AS교체
                Return 색상_AS교체_전경
            Case cls전표종류.재고이동
                Return 색상_재고이동_전경
            Case cls전표종류.자체소모
                Return 색상_자체소모_전경
            Case cls전표종류.정상품전환
                Return 색상_정상품전환_전경
            Case cls전표종류.사업장입고
                Return 색상_사업장입고_전경
            Case cls전표종류.사업장출고
                Return 색상_사업장출고_전경
            Case Else
                Return 색상_기타전표_전경
        End Select

    End Function

    ''' <summary>
    ''' Background counterpart of get전표전경색상, with the same case list and the same fallback to the 기타
    ''' colour.
    ''' </summary>
    Public Shared Function get전표배경색상(ByVal str전표종류 As String) As Color
        Select Case str전표종류
            Case cls전표종류.입금
                Return 색상_입금전표_배경
            Case cls전표종류.출금
                Return 색상_출금전표_배경
            Case cls전표종류.대체
                Return 색상_대체전표_배경
            Case cls전표종류.계좌이체
                Return 색상_계좌이체_배경
            Case cls전표종류.매입
                Return 색상_매입전표_배경
            Case cls전표종류.매출
                Return 색상_매출전표_배경
            Case cls전표종류.재고조정
                Return 색상_재고조정_배경
            Case cls전표종류.AS선출고
                Return 색상_AS선출고_배경
        Case cls전표종류.데모수탁, cls전표종류.판매수탁
                Return 색상_수탁전표_배경
        Case cls전표종류.데모위탁, cls전표종류.판매위탁
                Return 색상_위탁전표_배경
            Case cls전표종류.AS입고
                Return 색상_AS입고_배경
            Case cls전표종류.AS출고
                Return 색상_AS출고_배경
            Case cls전표종류.AS교체
                Return 색상_AS교체_배경
            Case cls전표종류.재고이동
                Return 색상_재고이동_배경
            Case cls전표종류.자체소모
                Return 색상_자체소모_배경
            Case cls전표종류.정상품전환
                Return 색상_정상품전환_배경
            Case cls전표종류.사업장입고
                Return 색상_사업장입고_배경
            Case cls전표종류.사업장출고
                Return 색상_사업장출고_배경
            Case Else
                Return 색상_기타전표_배경
        End Select
    End Function

    ''' <summary>
    ''' Records the given slip's own date, number and kind as this slip's 이전 key, linking this slip
    ''' back to that one.
    ''' </summary>
    Public Sub assign이전거래일자(ByVal s전표 As cls전표)
        이전거래일자 = s전표.거래일자
        이전전표번호 = s전표.전표번호
        이전전표종류 = s전표.전표종류
    End Sub

    ''' <summary>
    ''' Copies the source slip's 관련 key (date, number, kind) unchanged, so both slips point at the
    ''' same related slip.
    ''' </summary>
    Public Sub assign관련일자(ByVal s전표 As cls전표)
        관련일자 = s전표.관련일자
        관련전표번호 = s전표.관련전표번호
        관련전표종류 = s전표.관련전표종류
    End Sub

    ''' <summary>
    ''' Copies only the identifying fields (ID, date, number, kind, kind name, sub-kind) into the
    ''' target and leaves its amounts and parties untouched.
    ''' </summary>
    Public Function copy전표번호To(ByRef t전표 As cls전표) As Boolean
        t전표.ID = ID
        t전표.거래일자 = 거래일자
        t전표.전표번호 = 전표번호
        t전표.전표종류 = 전표종류
        t전표.전표종류명 = 전표종류명
        t전표.전표보조종류 = 전표보조종류

    End Function

    ''' <summary>
    ''' Field-by-field copy onto the target object. delete전표 uses it both to snapshot and to restore
    ''' the current slip, so a field missing here would not be restored after a delete.
    ''' </summary>
    Public Function copyTo(ByRef t전표 As cls전표) As Boolean

        t전표.DB명 = DB명
        t전표.DB소유자 = DB소유자
        t전표.ID = ID
        t전표.사업장코드 = 사업장코드
        t전표.거래일자 = 거래일자
        t전표.전표번호 = 전표번호
        t전표.전표종류 = 전표종류
        t전표.전표종류명 = 전표종류명
        t전표.전표보조종류 = 전표보조종류
        t전표.환입품처리방법 = 환입품처리방법
        t전표.표시전표종류명 = 표시전표종류명
        t전표.입출금구분 = 입출금구분

        t전표.이전거래일자 = 이전거래일자
        t전표.이전전표번호 = 이전전표번호
        t전표.이전전표종류 = 이전전표종류
        t전표.거래처코드 = 거래처코드
        t전표.거래처명 = 거래처명
        t전표.전화 = 전화
        t전표.긴급전화 = 긴급전화
        t전표.지불방법 = 지불방법
        t전표.계정코드 = 계정코드
        t전표.계정명 = 계정명
        t전표.공급가액 = 공급가액
        t전표.부가세 = 부가세
        t전표.부가세율 = 부가세율
        t전표.합계금액 = 합계금액
        t전표.운반비부담 = 운반비부담
        t전표.운반비 = 운반비
        t전표.재고자산평가이익 = 재고자산평가이익
        t전표.재고자산평가손실 = 재고자산평가손실
        t전표.이전_재고자산평가이익 = 이전_재고자산평가이익
        t전표.이전_재고자산평가손실 = 이전_재고자산평가손실
        t전표.매출원가 = 매출원가
        t전표.매출이익 = 매출이익
        t전표.매출이익2 = 매출이익2
        t전표.매출이익3 = 매출이익3
        t전표.현금금액 = 현금금액
        t전표.외상금액 = 외상금액
        t전표.은행금액 = 은행금액
        t전표.계좌번호 = 계좌번호
        t전표.은행코드 = 은행코드
        t전표.개설번호 = 개설번호
        t전표.계좌명 = 계좌명
        t전표.은행명 = 은행명
        t전표.계좌계정코드 = 계좌계정코드
        t전표.계좌계정명 = 계좌계정명
        t전표.카드거래종류 = 카드거래종류
        t전표.카드금액 = 카드금액
        t전표.카드구분 = 카드구분
        t전표.카드번호 = 카드번호
        t전표.카드명 = 카드명
        t전표.카드은행명 = 카드은행명
        t전표.카드은행코드 = 카드은행코드
        t전표.카드개설번호 = 카드개설번호
        t전표.카드계좌명 = 카드계좌명
        t전표.카드수수료율 = 카드수수료율
        t전표.카드수수료 = 카드수수료
        t전표.카드사코드 = 카드사코드
        t전표.수수료계산 = 수수료계산
        t전표.어음금액 = 어음금액
        t전표.어음번호 = 어음번호
        t전표.적요 = 적요
        t전표.상대계정코드 = 상대계정코드
        t전표.상대계정명 = 상대계정명
        t전표.상대계정금액 = 상대계정금액
        t전표.비고 = 비고
        t전표.명세서출력여부 = 명세서출력여부
        t전표.계산서출력여부 = 계산서출력여부
        t전표.매입계산서등록여부 = 매입계산서등록여부
        t전표.등록일자 = 등록일자
        t전표.등록자 = 등록자
        t전표.최종수정일자 = 최종수정일자
        t전표.최종수정자 = 최종수정자
        t전표.관련일자 = 관련일자
        t전표.관련전표번호 = 관련전표번호
        t전표.관련전표종류 = 관련전표종류
        t전표.폐기여부 = 폐기여부
        t전표.폐기일자 = 폐기일자
        t전표.폐기자 = 폐기자
        t전표.내부전달사항 = 내부전달사항
        t전표.고객담당자 = 고객담당자
        t전표.창고번호 = 창고번호
        t전표.창고명 = 창고명
        t전표.창고번호2 = 창고번호2
        t전표.창고명2 = 창고명2
        t전표.타사업장전표번호 = 타사업장전표번호
        t전표.미처리여부 = 미처리여부

    End Function

    ''' <summary>
    ''' The sale date is cut with Mid at positions 1–4, 5–6 and 7–8. For example, "20040413" becomes
    ''' "2004-04-13" before parsing, so any other format makes DateTime.Parse throw. Only a str거래구분
    ''' equal to cls전표종류.매출 produces a sales slip, and every other value, including the default,
    ''' produces a purchase slip. Previous and related keys are reset to 0001-01-01, 0 and "".
    ''' </summary>
    Public Sub assignSaleToFields(ByVal aSale As clsSale, _
                                  ByVal aSaleItem As clsSaleItem, ByVal n품목개수 As Integer, ByVal str품명 As String, Optional ByVal str거래구분 As String = "4")
        Dim sDesc As String

        거래일자 = DateTime.Parse(Mid(aSale.sale_date, 1, 4) & "-" & _
                                  Mid(aSale.sale_date, 5, 2) & "-" & _
                                  Mid(aSale.sale_date, 7, 2))

        전표번호 = aSale.slip_no

        If str거래구분 = cls전표종류.매출 Then '매출(판매), 계산서 출력 대상
            전표종류 = cls전표종류.매출
            전표종류명 = cls전표종류명.매출
        Else
            전표종류 = cls전표종류.매입
            전표종류명 = cls전표종류명.매입
        End If

        이전거래일자 = DateTime.Parse("0001-01-01")
        이전전표번호 = 0
        이전전표종류 = ""

        관련일자 = DateTime.Parse("0001-01-01")
        관련전표번호 = 0
        관련전표종류 = ""

        거래처코드 = aSale.cust_code
        거래처명 = aSale.거래처명

        전화 = ""
        긴급전화 = ""

        고객담당자 = aSale.salesman

        지불방법 = 0
        ' The account follows the same sale/purchase test as the slip kind: product sales for a
        ' sale, product (goods) for a purchase.
        If str거래구분 = cls전표종류.매출 Then '매출(판매), 계산서 출력 대상
            계정코드 = cls계정코드.상품매출
            계정명 = cls계정명.상품매출
        Else
            계정코드 = cls계정코드.상품
            계정명 = cls계정명.상품
        End If

        ' Builds the summary only when at least one item is given, otherwise 적요 stays empty. With
        ' customer "A", item name "B" and 3 items on a sale, the result is "매출: A에 B외 2개 품목".
        sDesc = ""
        If n품목개수 >= 1 Then
            If str거래구분 = cls전표종류.매출 Then '매출(판매), 계산서 출력 대상
                sDesc = "매출: "
                sDesc = sDesc & 거래처명 & "에 " & str품명
            Else
                sDesc = "매입: "
                sDesc = sDesc & 거래처명 & "에서 " & str품명
            End If

            If n품목개수 >= 2 Then
                sDesc = sDesc & "외 " & CStr(n품목개수 - 1) & "개"
            End If

            sDesc = sDesc & " 품목"
        End If
        적요 = sDesc

        운반비부담 = ""
        운반비 = CDbl(aSale.transport_cost)

        ' Marks freight as borne ("1") only when the freight cost is nonzero, otherwise the burden
        ' flag stays empty.
        If 운반비 <> 0.0 Then
            운반비부담 = "1"
        End If

        매출원가 = CDbl(aSaleItem.상품매출원가)

        부가세 = CDbl(aSale.tot_vat)

        ' The VAT rate comes from the global work environment only when VAT is nonzero. The supply
        ' amount is then total minus VAT; for example, 11000 total with 1000 VAT gives 10000.
        If 부가세 <> 0 Then
            부가세율 = g_작업환경.d부가세율
        Else
            부가세율 = 0.0
        End If

        합계금액 = CDbl(aSale.합계금액)

        공급가액 = 합계금액 - 부가세

        현금금액 = aSale.cash_amt
        외상금액 = CDbl(aSale.credit_amt)
        은행금액 = CDbl(aSale.bank_open_amt)
        계좌번호 = aSale.계좌번호
        계좌명 = ""
        은행명 = ""

        카드거래종류 = cls카드거래종류.거래

        카드금액 = CDbl(aSale.card_amt)
        카드구분 = aSale.card_type
        카드번호 = aSale.card_code
        카드명 = 거래처명
        카드수수료율 = aSale.카드수수료율
        카드수수료 = aSale.정액수수료

        카드사코드 = 거래처코드 '20040413 수정

        어음금액 = 0.0
        어음번호 = ""
        상대계정코드 = ""
        상대계정금액 = 0.0
        ' Remarks start with a batch sale or batch purchase prefix, and the sale's remarks and
        ' reference number are appended after it, separated by "/".
        If str거래구분 = cls전표종류.매출 Then  '매출(판매), 계산서 출력 대상
            비고 = "일괄매출: "
        Else
            비고 = "일괄매입: "
        End If
        With Me
            .비고 = .비고 & aSale.remarks & "/" & aSale.ref_no '20040430 수정
        End With
        내부전달사항 = ""

        등록일자 = Date.Now
        등록자 = g_작업환경.작업자아이디
        최종수정일자 = Date.Now
        최종수정자 = ""

        폐기여부 = "N"
        명세서출력여부 = "N"
        계산서출력여부 = "N"
        창고번호 = 1
        창고번호2 = 1
        타사업장전표번호 = 0
        미처리여부 = "0"

    End Sub

    ''' <summary>
    ''' Always produces a purchase slip under the product account. Unlike the sale version, 이전거래일자
    ''' is set to the current time, and the 관련 key fields are not touched. 매출원가 is set to the supply
    ''' amount, and card fees are zeroed.
    ''' </summary>
    Public Sub assignBuyToFields(ByVal aBuy As clsBuy, _
                                  ByVal aBuyItem As clsBuyItem, ByVal n품목개수 As Integer, ByVal str품명 As String)
        Dim sDesc As String

        거래일자 = DateTime.Parse(Mid(aBuy.buy_date, 1, 4) & "-" & _
                                  Mid(aBuy.buy_date, 5, 2) & "-" & _
                                  Mid(aBuy.buy_date, 7, 2))

        전표번호 = aBuy.slip_no
        전표종류 = cls전표종류.매입
        전표종류명 = cls전표종류명.매입

        이전거래일자 = Date.Now '20041207 수정
        이전전표번호 = 0
        이전전표종류 = ""

        거래처코드 = aBuy.cust_code
        거래처명 = aBuy.거래처명
        전화 = ""
        긴급전화 = ""


        고객담당자 = aBuy.고객담당자 '20040409 입력 오류 수정

        지불방법 = 0
        계정코드 = cls계정코드.상품
        계정명 = cls계정명.상품

        ' Same summary format as the sale version, purchase wording only. For example, customer
        ' "A", item "B" and 2 items give "매입: A에서 B외 1개 품목".
        sDesc = ""
        If n품목개수 >= 1 Then
            sDesc = "매입: "
            sDesc = sDesc & 거래처명 & "에서 " & str품명

            If n품목개수 >= 2 Then
                sDesc = sDesc & "외 " & CStr(n품목개수 - 1) & "개"
            End If

            sDesc = sDesc & " 품목"
        End If
        적요 = sDesc

        운반비부담 = ""
        운반비 = 0

        부가세 = CDbl(aBuy.tot_vat)
        공급가액 = CDbl(aBuy.합계금액) - 부가세
        합계금액 = CDbl(aBuy.합계금액)

        매출원가 = 공급가액

        현금금액 = aBuy.cash_amt
        외상금액 = CDbl(aBuy.credit_amt)
        은행금액 = CDbl(aBuy.bank_open_amt)
        계좌번호 = aBuy.계좌번호

        카드거래종류 = cls카드거래종류.거래
        카드금액 = CDbl(aBuy.card_amt)
        카드구분 = aBuy.card_type
        카드번호 = aBuy.card_code
        카드수수료율 = aBuy.카드수수료율
        카드수수료 = 0

        어음금액 = 0
        어음번호 = ""

        ' VAT rate is taken from the global environment only for nonzero VAT, matching
        ' assignSaleToFields.
        If 부가세 <> 0 Then
            부가세율 = g_작업환경.d부가세율
        Else
            부가세율 = 0
        End If

        상대계정코드 = ""
        상대계정금액 = 0

        '20050309 비고 수정
        비고 = "일괄매입: " & aBuy.remarks & "/" & aBuy.ref_no

        등록일자 = Date.Now
        등록자 = g_작업환경.작업자아이디
        최종수정일자 = Date.Now
        최종수정자 = ""

        폐기여부 = "N"
        명세서출력여부 = "N"
        계산서출력여부 = "N"
        창고번호 = 1
        창고번호2 = 1
        타사업장전표번호 = 0
        미처리여부 = "0"


    End Sub

    ''' <summary>
    ''' Turns a batch purchase record into a withdrawal slip under the 지급수수료 account. The summary is
    ''' built from the customer name and the account name.
    ''' </summary>
    Public Sub assign출금ToFields(ByVal aBuy As clsBuy, _
                                  ByVal aBuyItem As clsBuyItem)

        거래일자 = DateTime.Parse(Mid(aBuy.buy_date, 1, 4) & "-" & _
                                  Mid(aBuy.buy_date, 5, 2) & "-" & _
                                  Mid(aBuy.buy_date, 7, 2))

        전표번호 = aBuy.slip_no
        전표종류 = cls전표종류.출금
        전표종류명 = cls전표종류명.출금

        이전거래일자 = Date.Now '20041207 수정
        이전전표번호 = 0
        이전전표종류 = ""

        거래처코드 = aBuy.cust_code
        거래처명 = aBuy.거래처명
        전화 = ""
        긴급전화 = ""


        고객담당자 = aBuy.고객담당자 '20040409 입력 오류 수정

        지불방법 = 0
        계정코드 = cls계정코드.지급수수료
        계정명 = cls계정명.지급수수료

        적요 = "출금: " & 거래처명 & "에 " & 계정명

        운반비부담 = ""
        운반비 = 0

        부가세 = 0
        공급가액 = CDbl(aBuy.합계금액) - 부가세
        합계금액 = CDbl(aBuy.합계금액)

        매출원가 = 공급가액

        현금금액 = aBuy.cash_amt
        외상금액 = CDbl(aBuy.credit_amt)
        은행금액 = CDbl(aBuy.bank_open_amt)
        계좌번호 = aBuy.계좌번호

        카드거래종류 = cls카드거래종류.거래
        카드금액 = CDbl(aBuy.card_amt)
        카드구분 = aBuy.card_type
        카드번호 = aBuy.card_code
        카드수수료율 = aBuy.카드수수료율
        카드수수료 = 0

        어음금액 = 0
        어음번호 = ""

        ' VAT was set to 0 just above, so this branch always yields a rate of 0, and the supply
        ' amount equals the total.
        If 부가세 <> 0 Then
            부가세율 = g_작업환경.d부가세율
        Else
            부가세율 = 0
        End If

        상대계정코드 = ""
        상대계정금액 = 0

        '20050309 비고 수정
        비고 = "일괄출금: 지급수수료," & aBuy.remarks & "/" & aBuy.ref_no

        등록일자 = Date.Now
        등록자 = g_작업환경.작업자아이디
        최종수정일자 = Date.Now
        최종수정자 = ""

        폐기여부 = "N"
        명세서출력여부 = "N"
        계산서출력여부 = "N"
        창고번호 = 1
        창고번호2 = 1
        타사업장전표번호 = 0
        미처리여부 = "0"


    End Sub

    ''' <summary>
    ''' Returns 1 for inflow kinds (입금, 매출, AS선출고, 판매수탁, 사업장출고), 2 for outflow kinds (출금, 매입, 판매위탁,
    ''' 사업장입고) and 0 for every other kind. A sub-kind of "2" swaps 1 and 2; for example, a 매출 slip
    ''' with sub-kind "2" gives 2. The result is also stored in 입출금구분.
    ''' </summary>
    Public Function get입출금구분() As Integer
        Dim n구분 As Integer = 0

        Try
            Select Case 전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.판매수탁, cls전표종류.사업장출고
                    n구분 = 1
                    If 전표보조종류 = "2" Then
                        n구분 = 2
                    End If
                Case cls전표종류.출금, cls전표종류.매입, cls전표종류.판매위탁, cls전표종류.사업장입고
                    n구분 = 2
                    If 전표보조종류 = "2" Then
                        n구분 = 1
                    End If
                Case Else
                    n구분 = 0
            End Select
        Catch ex As Exception
            ' Any error is shown to the user and treated as "neither", so the field gets 0.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
            n구분 = 0
        End Try

        입출금구분 = n구분
        Return n구분
    End Function

    ''' <summary>
    ''' Deletes this slip's goods, journal, customer and slip records in that order. For a card sale
    ''' or deposit it also deletes the linked slip found through the card record. When bUseTrans is
    ''' False no transaction is opened or committed here, so the caller must manage one.
    ''' </summary>
    Public Function delete전표(ByVal scrid As String, Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim d관련일자 As Date
        Dim bResult As Boolean = True
        Dim bTrans As Boolean = False
        Dim strDB As String
        Dim o자동분개 As New cls자동분개
        Dim o백업전표 As cls전표
        Dim n관련전표번호 As Integer
        Dim o카드내역 As New cls카드내역("")

        n관련전표번호 = 0
        o백업전표 = New cls전표("")
        strDB = ""

        copyTo(o백업전표)

        o자동분개.DB명 = DB명
        o자동분개.DB소유자 = DB소유자
        o카드내역.DB명 = DB명
        o카드내역.DB소유자 = DB소유자

        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB = strDB & "."
        End If

        ' The card-record lookup runs before the transaction starts. A linked slip is remembered
        ' only when the record is found with a nonzero ID and a nonzero related slip number.
        Try
            Select Case 전표종류
                Case cls전표종류.매출, cls전표종류.입금
                    If 카드거래종류 = cls카드거래종류.거래 Then
                        With o카드내역
                            If .get레코드(거래일자, 전표번호) AndAlso Not (.ID = 0) And Not (.관련전표번호 = 0) Then
                                d관련일자 = .관련일자
                                n관련전표번호 = .관련전표번호
                            End If
                        End With
                    End If
            End Select

            If bUseTrans Then
                DatabaseManager.beginTrans()
                bTrans = True
            End If

            ' Deposit and withdrawal slips carry no goods lines, so only the other kinds go
            ' through goods-data deletion.
            Select Case 전표종류
                Case cls전표종류.입금, cls전표종류.출금
                Case Else
                    bResult = o자동분개.상품관련자료삭제(scrid, Me, False)
                    If Not bResult Then Exit Try
            End Select

            ' Each step that fails leaves bResult False and exits the Try block. The check after
            ' the block then rolls back, so no later step runs on a half-deleted slip.
            bResult = o자동분개.전표관련자료삭제(scrid, Me, True)
            If Not bResult Then Exit Try

            bResult = o자동분개.거래처관련자료삭제(scrid, Me)
            If Not bResult Then Exit Try

            bResult = delete전표레코드(scrid, False)
            If Not bResult Then Exit Try

            ' Switches this instance's key to the linked slip and re-reads it, because the helpers
            ' act on Me. Only its journal, customer and slip records are deleted, not goods data.
            If n관련전표번호 <> 0 Then
                거래일자 = d관련일자
                전표번호 = n관련전표번호
                bResult = read레코드()
                If Not bResult Then Exit Try

                bResult = o자동분개.전표관련자료삭제(scrid, Me, True)
                If Not bResult Then Exit Try

                bResult = o자동분개.거래처관련자료삭제(scrid, Me)
                If Not bResult Then Exit Try

                bResult = delete전표레코드(scrid, False)
                If Not bResult Then Exit Try
            End If

            If bTrans Then
                ' A failed commit sets bResult to False, which triggers the rollback after the Try
                ' block.
                bResult = DatabaseManager.commitTrans()
            End If

            If bResult Then
                cls작업환경.bDataModified = True
            End If
        Catch ex As Exception
            ' On an exception the fields are restored from the snapshot and any open transaction
            ' is rolled back. The error is then rethrown as a plain Exception carrying the
            ' original's text.
            o백업전표.copyTo(Me)
            bResult = False
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Throw New Exception(ex.ToString())
        End Try

        If bTrans And Not bResult Then
            DatabaseManager.rollbackTrans()
        End If

        ' Restores the original fields on every normal path, so the caller's object keeps its own
        ' key even after the linked slip was read into it.
        o백업전표.copyTo(Me)
        Return bResult
    End Function

End Class
