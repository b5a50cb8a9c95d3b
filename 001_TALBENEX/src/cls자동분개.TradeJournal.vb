' Turns one voucher object into double-entry ledger records for four kinds of transaction: cash or
' bank payments, account transfers, purchases and sales. Each private function takes a voucher and
' one shared ledger object. It sets that object's partner, account, counter-account, debit, credit
' and display-kind fields, then calls its write method in add mode once per entry line. The same
' ledger object is reused for every record, so any field not reset before a write carries over
' from the previous record, and the order of assignments matters. Each function returns True
' unless a write fails or a case is unhandled; then it returns False at once and does not undo
' records already added.
Option Strict Off
Option Explicit On
Partial Public Class cls자동분개

    ''' <summary>
    ''' Writes the debit side first: the supply amount, then the VAT and fee lines. The credit side
    ''' follows for the counter-account, cash, bank, card and note amounts. The first record uses
    ''' the 계정코드 already on m_계정원장 on entry, since this function does not set it before the first
    ''' write.
    ''' </summary>
    Private Function 분개_출금전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        분개_출금전표 = True
        Dim 차변분개 As Double
        Dim 대변분개 As Double
        ' Comma-joined list of the credit-side account names, shown as the counter-account on the
        ' first debit record.
        Dim 대변상대계정 As String

        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.대변금액 = 0

        '차변분개를 기록: 공급가액과 부가세 금액으로 나눈다.
        대변상대계정 = ""
        ' With cash and bank both nonzero the list becomes "현금,보통예금" and the display kind is 출금.
        ' Adding a note amount makes it "현금,보통예금,지급어음" with display kind 대체, because each later
        ' nonzero amount overwrites the display kind.
        If 전표.현금금액 <> 0 Then
            If 대변상대계정 <> "" Then
                대변상대계정 = 대변상대계정 & ","
            End If
            대변상대계정 = 대변상대계정 & "현금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        If 전표.은행금액 <> 0 Then
            If 대변상대계정 <> "" Then
                대변상대계정 = 대변상대계정 & ","
            End If
            대변상대계정 = 대변상대계정 & "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        ' Only card purchases (type 거래) with a card number and a nonzero amount add 미지급비용; card
        ' bank-movement vouchers get their fee line further down instead.
        If Not 전표.카드번호 = "" And 전표.카드거래종류 = cls카드거래종류.거래 And Not 전표.카드금액 = 0 Then
            If 대변상대계정 <> "" Then
                대변상대계정 = 대변상대계정 & ","
            End If
            대변상대계정 = 대변상대계정 & "미지급비용"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0 Then
            If 대변상대계정 <> "" Then
                대변상대계정 = 대변상대계정 & ","
            End If
            대변상대계정 = 대변상대계정 & "지급어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        m_계정원장.상대계정코드 = 대변상대계정
        m_계정원장.차변금액 = 전표.공급가액
        ' Main debit record; 대변금액 was zeroed at the top, so this record is debit only.
        If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
            Return False
        End If

        ' The VAT debit reuses the partner, counter-account and display kind of the record just
        ' written.
        If 전표.부가세 <> 0 Then
            m_계정원장.계정코드 = cls계정코드.부가세대급금
            m_계정원장.차변금액 = 전표.부가세
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' On a card bank-movement voucher, the card fee is booked to 지급수수료 under the card
        ' company's partner code, against 보통예금.
        If Not 전표.카드번호 = "" And 전표.카드거래종류 = cls카드거래종류.입출금 And Not 전표.카드수수료 = 0 Then
            m_계정원장.거래처코드 = 전표.카드사코드
            m_계정원장.차변금액 = 전표.카드수수료
            m_계정원장.계정코드 = cls계정코드.지급수수료
            m_계정원장.상대계정코드 = cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' With no card number and no card amount, a nonzero 카드수수료 on a bank payment is booked as
        ' 송금수수료 under the general partner code.
        If Not 전표.은행금액 = 0 And Not 전표.카드수수료 = 0 And 전표.카드번호 = "" And 전표.카드금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.일반거래처코드
            m_계정원장.차변금액 = 전표.카드수수료
            m_계정원장.계정코드 = cls계정코드.송금수수료
            m_계정원장.상대계정코드 = cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        '대변상대계정분개를 기록한다.
        m_계정원장.차변금액 = 0
        ' Both the counter-account code and its amount must be present. The record credits that
        ' account, with the voucher's account name as its counter-account.
        If Not 전표.상대계정코드 = "" And Not 전표.상대계정금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.대변금액 = 전표.상대계정금액
            m_계정원장.계정코드 = 전표.상대계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' Cash and bank credits are recorded under the company's own partner code, not the
        ' voucher's partner.
        If Not 전표.현금금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.대변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        If Not 전표.은행금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.대변금액 = 전표.은행금액
            ' The bank credit goes to the voucher's own bank account code, not to a fixed code.
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        '-대변상대계정에 카드거래
        If Not 전표.카드번호 = "" Then
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래
                    If 전표.카드금액 <> 0 Then
                        With m_계정원장
                            .거래처코드 = 전표.카드사코드
                            .대변금액 = 전표.카드금액
                            .계정코드 = cls계정코드.미지급비용
                            .상대계정코드 = 전표.계정코드
                            .표시전표종류 = cls전표종류명.대체
                            If Not .write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                                Return False
                            End If
                            ' Restores the voucher partner so that later records do not inherit
                            ' the card company's code.
                            .거래처코드 = 전표.거래처코드
                        End With
                    End If

                Case cls카드거래종류.입출금

                    Select Case 전표.계정코드

                        Case cls계정코드.미지급비용
                            '전표의 청구금액으로 처리불가. 전체에서 제외해야 한다.
                            대변분개 = 전표.합계금액 - (전표.현금금액 + (전표.은행금액 - 전표.카드수수료) + 전표.어음금액)
                            If 대변분개 <> 0 Then
                                With m_계정원장
                                    m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
                                    .대변금액 = 대변분개
                                    .계정코드 = cls계정코드.잡이익
                                    .상대계정코드 = 전표.계정코드
                                    .표시전표종류 = cls전표종류명.출금
                                    If Not .write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                                        Return False
                                    End If
                                End With
                            End If

                        ' For a card bank-movement voucher, only the 미지급비용 account is handled; any
                        ' other account returns False after the fee record may already have been
                        ' written.
                        Case Else
                            Return False

                    End Select

                ' Any card type other than 거래 or 입출금 returns False, and the cash, bank and
                ' counter-account records already written stay in place.
                Case Else
                    Return False

            End Select
        End If

        ' The note credit is booked under the voucher's partner with display kind 대체.
        If Not 전표.어음금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.대변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.지급어음
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes at most four records: a debit of 합계금액 to the voucher account, an optional fee debit,
    ''' a credit of 합계금액 to the counter-account, and an optional fee credit back to the voucher
    ''' account. Example: 합계금액 50000 and 카드수수료 500 give debits 50000 + 500 and credits 50000 + 500,
    ''' so each side totals 50500.
    ''' </summary>
    Private Function 분개_계좌이체(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        분개_계좌이체 = True

        Dim 차변분개 As Double
        Dim 대변분개 As Double

        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.계정코드 = 전표.계정코드
        m_계정원장.상대계정코드 = 전표.상대계정명
        m_계정원장.표시전표종류 = cls전표종류명.출금
        m_계정원장.차변금액 = 전표.합계금액
        m_계정원장.대변금액 = 0
        If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
            Return False
        End If
        ' The 카드수수료 field serves as the transfer fee here and is debited to 송금수수료.
        If Not 전표.카드수수료 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.계정코드 = cls계정코드.송금수수료
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            m_계정원장.차변금액 = 전표.카드수수료
            m_계정원장.대변금액 = 0
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If
        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.계정코드 = 전표.상대계정코드
        m_계정원장.상대계정코드 = 전표.계정명
        ' The counter-account side is shown as 입금, while the other records are shown as 출금.
        m_계정원장.표시전표종류 = cls전표종류명.입금
        m_계정원장.차변금액 = 0
        m_계정원장.대변금액 = 전표.합계금액
        If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
            Return False
        End If
        ' This credit record is written only when 카드수수료 is nonzero, matching the fee debit.
        If Not 전표.카드수수료 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.계정코드 = 전표.계정코드
            m_계정원장.상대계정코드 = cls계정코드.송금수수료명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.카드수수료
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Debits 상품 for the supply amount and 부가세대급금 for VAT. It then credits each nonzero payment
    ''' means (cash, bank, payable, card, note) and books inventory valuation gains and losses as
    ''' offsetting record pairs.
    ''' </summary>
    Private Function 분개_매입전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        분개_매입전표 = True

        Dim 대변금액 As Double
        Dim 차변금액 As Double
        Dim 상대계정명 As String
        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.대변금액 = 0
        m_계정원장.차변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.상품
        m_계정원장.표시전표종류 = cls전표종류명.매입

        상대계정명 = ""
        ' The names are added in the order 외상매입금, 현금, 보통예금, 미지급비용, 지급어음. The display kind comes
        ' from the last nonzero amount, so a voucher with both 외상 and cash shows 출금.
        If Not 전표.외상금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "외상매입금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        If Not 전표.현금금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "현금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If

        If Not 전표.은행금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If

        If Not 전표.카드금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "미지급비용"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If Not 전표.어음금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "지급어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        m_계정원장.상대계정코드 = 상대계정명

        If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
            Return False
        End If

        ' Keeps the counter-account list and display kind of the goods record; 대변금액 is still 0
        ' from above.
        If Not 전표.부가세 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.부가세
            m_계정원장.계정코드 = cls계정코드.부가세대급금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' Zeroes the debit once, so each credit record below only needs to set 대변금액.
        m_계정원장.차변금액 = 0
        If Not 전표.현금금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.대변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        If Not 전표.은행금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.대변금액 = 전표.은행금액
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        If Not 전표.외상금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.대변금액 = 전표.외상금액
            m_계정원장.계정코드 = cls계정코드.외상매입금
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        ' Card purchases are credited to 미지급비용 under the card company's partner code.
        If Not 전표.카드금액 = 0 Then
            m_계정원장.거래처코드 = 전표.카드사코드
            m_계정원장.대변금액 = 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.미지급비용
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        If Not 전표.어음금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.대변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.지급어음
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        ' The remark prefix is set before the checks. It therefore stays on the shared ledger
        ' object for the valuation records, and after return, even when both valuation amounts are
        ' zero.
        m_계정원장.비고 = "재고재평가" & "/" & 전표.비고
        '재고평가손익 기록
        If Not 전표.재고자산평가이익 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.재고자산평가이익
            m_계정원장.계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
            ' Mirror record: the same amount on the debit side, with account and counter-account
            ' swapped from the record above.
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.재고자산평가이익
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls전표종류명.매입
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If

        ' The reverse of the gain case: the loss account is debited first and the mirror record
        ' credits.
        If Not 전표.재고자산평가손실 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.재고자산평가손실
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.재고자산평가손실
            m_계정원장.계정코드 = cls전표종류명.매입
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, "추가") Then
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Credits 상품매출 for the supply amount and 예수부가세 for VAT, and books freight according to who
    ''' bears it. It then debits each nonzero receipt means and finally records cost of goods sold
    ''' against 상품.
    ''' </summary>
    Private Function 분개_매출전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        분개_매출전표 = True
        Dim 상대계정명 As String
        Dim 대변금액 As Double
        Dim 차변금액 As Double

        '상대계정을 구한다.
        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.차변금액 = 0
        m_계정원장.대변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.상품매출
        m_계정원장.표시전표종류 = cls전표종류명.매출

        상대계정명 = ""
        If Not 전표.외상금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        If Not 전표.현금금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "현금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If

        If Not 전표.은행금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If

        ' Card sales also add 외상매출금, so a voucher with both 외상 and card amounts lists
        ' "외상매출금,외상매출금".
        If Not 전표.카드금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If Not 전표.어음금액 = 0 Then
            If Not 상대계정명 = "" Then 상대계정명 = 상대계정명 & ","
            상대계정명 = 상대계정명 & "받을어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        m_계정원장.상대계정코드 = 상대계정명
        If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
            Return False
        End If

        ' The VAT credit reuses the counter-account list and display kind of the sales record.
        If Not 전표.부가세 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.부가세
            m_계정원장.계정코드 = cls계정코드.예수부가세
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        If Not 전표.운반비 = 0 Then
            ' Freight bearer codes: "1" credits 운반비 under the customer, "3" pays freight in cash
            ' under the general partner, and "4" books it as payable to the courier partner. Any
            ' other value writes nothing and is not treated as a failure.
            Select Case 전표.운반비부담
                Case "1"
                    m_계정원장.거래처코드 = 전표.거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.운반비
                    If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                        Return False
                    End If
                Case "3"
                    m_계정원장.거래처코드 = cls작업환경.일반거래처코드
                    m_계정원장.차변금액 = 전표.운반비
                    m_계정원장.대변금액 = 0
                    m_계정원장.계정코드 = cls계정코드.운반비
                    m_계정원장.상대계정코드 = cls계정명.현금
                    m_계정원장.표시전표종류 = cls전표종류.출금
                    If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                        Return False
                    End If

                    ' Cash credit matching the freight debit above, under the company's own
                    ' partner code.
                    m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.현금
                    m_계정원장.상대계정코드 = cls계정명.운반비
                    m_계정원장.표시전표종류 = cls전표종류.출금
                    If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                        Return False
                    End If
                Case "4"
                    m_계정원장.거래처코드 = cls작업환경.택배사_거래처코드
                    m_계정원장.차변금액 = 전표.운반비
                    m_계정원장.대변금액 = 0
                    m_계정원장.계정코드 = cls계정코드.운반비
                    m_계정원장.상대계정코드 = cls계정명.미지급금
                    m_계정원장.표시전표종류 = cls전표종류.대체
                    If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                        Return False
                    End If
                    ' Payable credit matching the courier freight debit above.
                    m_계정원장.거래처코드 = cls작업환경.택배사_거래처코드
                    m_계정원장.차변금액 = 0
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.미지급금
                    m_계정원장.상대계정코드 = cls계정명.운반비
                    m_계정원장.표시전표종류 = cls전표종류.대체
                    If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                        Return False
                    End If
            End Select
        End If

        ' Moves 상대계정금액 from the customer's 외상매출금 onto the voucher's counter-account under the card
        ' company's partner. The counter-account and display kind are whatever the previous record
        ' left.
        If Not 전표.상대계정금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.상대계정금액
            m_계정원장.계정코드 = cls계정코드.외상매출금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
            m_계정원장.거래처코드 = 전표.카드사코드
            m_계정원장.차변금액 = 전표.상대계정금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = 전표.상대계정코드
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' Receipt debits use the literal "매출" as their counter-account name.
        If Not 전표.현금금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.현금금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        If Not 전표.은행금액 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.은행금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        If Not 전표.외상금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.외상금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        ' A card sale writes three records: a debit to 외상매출금 for the customer, a credit back
        ' against 미수금, then a debit to 미수금 for the card company. Example: 카드금액 33000 gives the
        ' customer +33000 and -33000, and the card company +33000.
        If Not 전표.카드금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.카드금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If

            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = "미수금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
            ' Saves the customer partner so that the card company's code does not carry over into
            ' the note and cost records below.
            Dim m_거래처코드일시 As String = m_계정원장.거래처코드
            m_계정원장.거래처코드 = 전표.카드사코드
            m_계정원장.차변금액 = 전표.카드금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.미수금
            m_계정원장.상대계정코드 = "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
            m_계정원장.거래처코드 = m_거래처코드일시
        End If

        If Not 전표.어음금액 = 0 Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.어음금액
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If

        '재고평가가 아니므로 대변분개없다.
        m_계정원장.대변금액 = 0

        ' Cost of goods sold is debited to 상품매출원가 here and credited to 상품 below, both under the
        ' company's own partner code.
        If Not 전표.매출원가 = 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.매출원가
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.상품매출원가
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If
        m_계정원장.차변금액 = 0
        If Not 전표.매출원가 = 0 Then '재고평가가 아닌 경우
            '계정원장에서 제품 출고건에 대해 매출원가를 인식해야 한다.
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 0
            m_계정원장.대변금액 = 전표.매출원가
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.상품매출원가
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If Not m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) Then
                Return False
            End If
        End If
    End Function

End Class
