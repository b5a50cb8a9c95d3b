' Turns one voucher into double-entry rows of the account ledger, with one private function per
' voucher kind: goods receipt, goods issue, internal consumption, stock adjustment, after-sales
' receipt and after-sales issue. Every function fills the fields of the single ledger record it is
' handed and calls its write method in add mode once per row. Any field a row does not assign
' therefore keeps the value from the row before it. Each function returns False at the first
' failed write, leaving rows already written in place, and returns True otherwise. For freight,
' bearer code "3" pairs 운반비 with 현금 and "4" pairs it with 미지급금.
Imports TALBENEX.DatabaseManager

Partial Public Class cls자동분개
    ''' <summary>
    ''' Books a goods receipt: 상품 is debited by 공급가액, 부가세대급금 by 부가세, and freight by 운반비 when the
    ''' bearer code is "3" or "4", and then 외상매입금 is credited by 외상금액. All debit rows are written
    ''' before the credit rows.
    ''' </summary>
    Private Function 분개_입고전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_입고전표 = True

        Dim 실매입금액 As Double = 0
        Dim 부가세액 As Double = 0

        With m_계정원장
            .거래처코드 = 전표.거래처코드
            .대변금액 = 0
            .차변금액 = 전표.공급가액
            .계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.사업장입고

            ' The 상품 row's counterpart is a comma-joined label list, not a single code. For
            ' example, 공급가액 100,000 with 운반비 3,000 under bearer "4" gives "외상매입금,운반비", while
            ' freight under any other bearer code adds nothing.
            Dim 상대처목 As String = ""
            If 전표.공급가액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "외상매입금"
            End If
            If 전표.운반비 <> 0 Then
                Select Case 전표.운반비부담
                    Case "3", "4"
                        If 상대처목 <> "" Then 상대처목 &= ","
                        상대처목 &= "운반비"
                End Select
            End If
            .상대계정코드 = 상대처목
            If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
        End With

        ' 대변금액, 상대계정코드 and 표시전표종류 are not reassigned, so the tax row reuses the zero credit, the
        ' label list and the display kind set for the 상품 row.
        If 전표.부가세 <> 0 Then
            With m_계정원장
                .거래처코드 = 전표.거래처코드
                .차변금액 = 전표.부가세
                .계정코드 = cls계정코드.부가세대급금

                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End With
        End If

        ' The same bearer test guards the matching credit rows further down. For "3" or "4", this
        ' 운반비 debit is balanced below by 현금 or 미지급금, and with any other code neither side is
        ' written.
        If (전표.운반비 <> 0) And ((전표.운반비부담 = "3") Or (전표.운반비부담 = "4")) Then
            With m_계정원장
                .거래처코드 = cls작업환경.택배사_거래처코드
                .차변금액 = 전표.운반비
                .대변금액 = 0
                .계정코드 = cls계정코드.운반비
                Select Case 전표.운반비부담
                    Case "3"
                        .상대계정코드 = cls계정코드.현금
                        .표시전표종류 = cls전표종류명.출금
                    Case "4"
                        .상대계정코드 = cls계정코드.미지급금
                        .표시전표종류 = cls전표종류명.대체
                End Select
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End With
        End If
        ' The credit uses 외상금액 alone, so the entry balances only when 외상금액 equals 공급가액 plus 부가세,
        ' plus 운반비 for bearer "3" or "4".
        With m_계정원장
            .거래처코드 = 전표.거래처코드

            .차변금액 = 0
            .대변금액 = 전표.외상금액
            .계정코드 = cls계정코드.외상매입금
            .상대계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.대체

            If Not .write계정원장레코드(m_계정원장, cls작업종류.추가) Then Return False
            .차변금액 = 0
        End With

        If (전표.운반비 <> 0) And (전표.운반비부담 = "3") Then
            With m_계정원장
                ' Under bearer "3", the cash credit sits under the own-company party code, while
                ' the matching 운반비 debit above sits under the courier party.
                .거래처코드 = cls작업환경.자사_거래처코드
                .차변금액 = 0
                .대변금액 = 전표.운반비
                .계정코드 = cls계정코드.현금
                .상대계정코드 = cls계정명.운반비
                .표시전표종류 = cls전표종류명.출금
                If Not .write계정원장레코드(m_계정원장, cls작업종류.추가) Then Return False
            End With
        End If
        ' Bearer "4" leaves the freight as a payable to the courier party, with both of its rows
        ' under that party.
        If (전표.운반비 <> 0) And (전표.운반비부담 = "4") Then
            With m_계정원장
                .거래처코드 = cls작업환경.택배사_거래처코드
                .차변금액 = 0
                .대변금액 = 전표.운반비
                .계정코드 = cls계정코드.미지급금
                .상대계정코드 = cls계정명.운반비
                .표시전표종류 = cls전표종류명.대체
                If Not .write계정원장레코드(m_계정원장, cls작업종류.추가) Then Return False
            End With
        End If

        Return 분개_입고전표
    End Function
    ''' <summary>
    ''' Mirrors the receipt for an issue: 상품 and 예수부가세 are credited and 외상매출금 is debited by 외상금액.
    ''' Freight under "3" or "4" writes its credit row before the receivable and its 운반비 debit after
    ''' it.
    ''' </summary>
    Private Function 분개_출고전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_출고전표 = True

        Dim 실매출금액 As Double = 0
        Dim 부가세액 As Double = 0


        With m_계정원장
            .거래처코드 = 전표.거래처코드
            .차변금액 = 0
            .대변금액 = 전표.공급가액
            .계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.사업장출고
            Dim 상대처목 As String = ""
            If 전표.공급가액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "외상매출금"
            End If
            If 전표.운반비 <> 0 Then
                Select Case 전표.운반비부담
                    Case "3", "4"
                        If 상대처목 <> "" Then 상대처목 &= ","
                        상대처목 &= "운반비"
                End Select
            End If
            .상대계정코드 = 상대처목
            If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
        End With


        ' The tax row inherits the label list and the 사업장출고 display kind from the 상품 row, because
        ' neither is reassigned here.
        If 전표.부가세 <> 0 Then
            With m_계정원장
                .거래처코드 = 전표.거래처코드
                .차변금액 = 0
                .대변금액 = 전표.부가세
                .계정코드 = cls계정코드.예수부가세
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False

            End With
        End If
        ' The freight credit is written here, ahead of the receivable, and its matching 운반비 debit
        ' is the last row of this function.
        If (전표.운반비 <> 0) And (전표.운반비부담 = "3") Then
            With m_계정원장
                .거래처코드 = cls작업환경.자사_거래처코드
                .차변금액 = 0
                .대변금액 = 전표.운반비
                .계정코드 = cls계정코드.현금
                .상대계정코드 = cls계정코드.운반비
                .표시전표종류 = cls전표종류명.출금
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End With
        End If
        If (전표.운반비 <> 0) And (전표.운반비부담 = "4") Then
            With m_계정원장
                .거래처코드 = cls작업환경.택배사_거래처코드
                .차변금액 = 0
                .대변금액 = 전표.운반비
                .계정코드 = cls계정코드.미지급금
                .상대계정코드 = cls계정코드.운반비
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End With
        End If
        With m_계정원장
            .거래처코드 = 전표.거래처코드
            .차변금액 = 전표.외상금액
            .대변금액 = 0
            .계정코드 = cls계정코드.외상매출금
            .상대계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.사업장출고
            If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
        End With

        ' Only "3" and "4" are booked here, and "4" takes the 미지급금 branch.
        If (전표.운반비 <> 0) And ((전표.운반비부담 = "3") Or (전표.운반비부담 = "4")) Then
            With m_계정원장
                .거래처코드 = cls작업환경.택배사_거래처코드
                .차변금액 = 전표.운반비
                .대변금액 = 0
                .계정코드 = cls계정코드.운반비
                If 전표.운반비부담 = "3" Then
                    .상대계정코드 = cls계정코드.현금
                    .표시전표종류 = cls전표종류명.출금
                Else
                    .상대계정코드 = cls계정코드.미지급금
                    .표시전표종류 = cls전표종류명.대체
                End If
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End With
        End If
        Return 분개_출고전표
    End Function
    ''' <summary>
    ''' Moves the cost of internally consumed goods out of 상품, with both rows under the own-company
    ''' party. For example, 매출원가 12,000 credits 상품 12,000 and debits the voucher's 상대계정코드 account
    ''' 12,000.
    ''' </summary>
    Private Function 분개_자체소모(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_자체소모 = True

        Dim 실매출금액 As Double = 0
        Dim 부가세액 As Double = 0
        With m_계정원장
            .거래처코드 = cls작업환경.자사_거래처코드
            .차변금액 = 0
            .대변금액 = 전표.매출원가
            .계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.대체
            ' The 상품 row shows the voucher's 계정명 as its counterpart, while the debit row posts to
            ' the voucher's 상대계정코드.
            .상대계정코드 = 전표.계정명
            If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            .거래처코드 = cls작업환경.자사_거래처코드
            .차변금액 = 전표.매출원가
            .대변금액 = 0
            .계정코드 = 전표.상대계정코드
            .상대계정코드 = cls계정코드.상품
            .표시전표종류 = cls전표종류명.대체
            If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
        End With
        Return 분개_자체소모
    End Function
    ''' <summary>
    ''' Posts a stock adjustment in two stages, quantity and then unit price, each as a 상품 row
    ''' paired with a valuation gain or loss row. 거래처코드 is never assigned here, so every row keeps
    ''' the party code the record already held from the caller.
    ''' </summary>
    Private Function 분개_재고조정(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_재고조정 = True

        Dim 실매입금액 As Double = 0
        Dim 부가세액 As Double = 0

        '재고자산수량조정 
        '다음의 순서로 계정원장에 기록한다.1)수량조정, 2)단가조정


        If (전표.공급가액 = 0) And (전표.재고자산평가이익 = 0) And (전표.재고자산평가손실 = 0) Then Return True

        ' Reached only when at least one of 공급가액, 평가이익 or 평가손실 is nonzero. A positive 공급가액 is a
        ' count gain, and a negative one is a count loss booked as its absolute value. For
        ' example, 공급가액 = -5,000 credits 상품 5,000 and debits 재고재산평가손실 5,000. A zero 공급가액 writes
        ' no count rows.
        With m_계정원장
            .계정코드 = cls계정코드.상품
            .차변금액 = 0
            .대변금액 = 0
            Dim 상대계정 As String
            If 전표.공급가액 > 0 Then
                .차변금액 = 전표.공급가액
                상대계정 = cls계정코드.재고재산평가이익
            Else
                .대변금액 = -전표.공급가액
                상대계정 = cls계정코드.재고재산평가손실
            End If
            .표시전표종류 = cls전표종류명.대체
            .상대계정코드 = 상대계정
            ' Each stage prefixes 비고 with its stage name, followed by the voucher's own 비고.
            .비고 = "수량조정/" & 전표.비고
            '1)수량조정
            If 전표.공급가액 <> 0 AndAlso .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            ' This is the companion row for a count gain: it credits 재고재산평가이익 by the amount
            ' debited to 상품 above. For example, 공급가액 4,000 gives a debit to 상품 of 4,000 and then a
            ' credit to the gain account of 4,000.
            If 전표.공급가액 > 0 Then
                .차변금액 = 0
                .대변금액 = 전표.공급가액
                .계정코드 = cls계정코드.재고재산평가이익
                .상대계정코드 = cls계정코드.상품
                .표시전표종류 = cls전표종류명.대체
                '1)수량이익조정
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            If 전표.공급가액 < 0 Then
                .차변금액 = -전표.공급가액
                .대변금액 = 0
                .계정코드 = cls계정코드.재고재산평가손실
                .상대계정코드 = cls계정코드.상품
                .표시전표종류 = cls전표종류명.대체
                '1)수량손실조정
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            '2)단가조정
            .비고 = "단가조정/" & 전표.비고
            ' The unit-price gain row is written before its 상품 debit, the reverse of the quantity
            ' stage's order. The amount is used with its sign as given, unlike 공급가액. For example,
            ' 평가이익 2,000 credits the gain account 2,000 and then debits 상품 2,000.
            If 전표.재고자산평가이익 <> 0 Then
                .차변금액 = 0
                .대변금액 = 전표.재고자산평가이익
                .계정코드 = cls계정코드.재고재산평가이익
                .상대계정코드 = cls계정코드.상품
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                .차변금액 = 전표.재고자산평가이익
                .대변금액 = 0
                .계정코드 = cls계정코드.상품
                .상대계정코드 = cls계정코드.재고재산평가이익
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            ' The price loss debits 재고재산평가손실 and then credits 상품. When both 평가이익 and 평가손실 are
            ' nonzero, this stage writes four rows.
            If 전표.재고자산평가손실 <> 0 Then
                .차변금액 = 전표.재고자산평가손실
                .대변금액 = 0
                .계정코드 = cls계정코드.재고재산평가손실
                .상대계정코드 = cls계정코드.상품
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                .차변금액 = 0
                .대변금액 = 전표.재고자산평가손실
                .계정코드 = cls계정코드.상품
                .상대계정코드 = cls계정코드.재고재산평가손실
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            Return True
        End With
    End Function
    ''' <summary>
    ''' An after-sales receipt books only freight: nothing is written when 운반비 is zero or when the
    ''' bearer code is neither "3" nor "4".
    ''' </summary>
    Private Function 분개_AS입고(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_AS입고 = True

        If 전표.운반비 = 0 Then Return True

        Select Case 전표.운반비부담
            ' Bearer "3": 운반비 is debited under the courier party against cash, and then 현금 is
            ' credited under the own-company party.
            Case "3"
                With m_계정원장
                    .거래처코드 = cls작업환경.택배사_거래처코드
                    .차변금액 = 전표.운반비
                    .대변금액 = 0
                    .계정코드 = cls계정코드.운반비
                    .상대계정코드 = cls계정명.현금
                    .표시전표종류 = cls전표종류명.출금
                    If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                End With
                With m_계정원장
                    .거래처코드 = cls작업환경.자사_거래처코드

                    .차변금액 = 0
                    .대변금액 = 전표.운반비
                    .계정코드 = cls계정코드.현금
                    .상대계정코드 = cls계정명.운반비
                    .표시전표종류 = cls전표종류명.출금
                    If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                End With
            ' Bearer "4": both rows are under the courier party, debiting 운반비 and crediting 미지급금,
            ' which leaves the amount payable to the courier.
            Case "4"
                With m_계정원장
                    .거래처코드 = cls작업환경.택배사_거래처코드
                    .차변금액 = 전표.운반비
                    .대변금액 = 0
                    .계정코드 = cls계정코드.운반비
                    .상대계정코드 = cls계정명.미지급금
                    .표시전표종류 = cls전표종류명.대체
                    If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                End With
                With m_계정원장
                    .거래처코드 = cls작업환경.택배사_거래처코드
                    .차변금액 = 0
                    .대변금액 = 전표.운반비
                    .계정코드 = cls계정코드.미지급금
                    .상대계정코드 = cls계정명.운반비
                    .표시전표종류 = cls전표종류명.대체
                    If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                End With
        End Select
        Return 분개_AS입고

    End Function
    ''' <summary>
    ''' Books an after-sales issue. It credits 용역매출 by 공급가액 and 예수부가세 by 부가세, then debits each
    ''' nonzero payment amount. The card share is moved from the customer's receivable to a 미수금 held
    ''' against the card company.
    ''' </summary>
    Private Function 분개_AS출고(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        분개_AS출고 = True

        Dim 실매출금액 As Double = 0
        Dim 부가세액 As Double = 0
        With m_계정원장
            ' Builds the counterpart label list from the nonzero payment amounts in a fixed order,
            ' so 현금 50,000 and 카드 60,000 give "현금,외상매출금". 표시전표종류 ends as set by the last nonzero
            ' amount in that order, but the revenue row below replaces it with 매출 when 공급가액 is
            ' nonzero.
            Dim 상대처목 As String = ""

            If 전표.외상금액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "외상매출금"
                m_계정원장.표시전표종류 = cls전표종류명.대체
            End If
            If 전표.현금금액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "현금"
                m_계정원장.표시전표종류 = cls전표종류명.입금
            End If
            If 전표.은행금액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "보통예금"
                m_계정원장.표시전표종류 = cls전표종류명.입금
            End If
            If 전표.카드금액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "외상매출금"
                m_계정원장.표시전표종류 = cls전표종류명.대체
            End If
            If 전표.어음금액 <> 0 Then
                If 상대처목 <> "" Then 상대처목 &= ","
                상대처목 &= "받을어음"
                m_계정원장.표시전표종류 = cls전표종류명.대체
            End If
            .상대계정코드 = 상대처목
            If 전표.공급가액 <> 0 Then
                .거래처코드 = 전표.거래처코드
                .계정코드 = cls계정코드.용역매출
                .표시전표종류 = cls전표종류명.매출
                .차변금액 = 0
                .대변금액 = 전표.공급가액
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            ' The tax row keeps the label list, and it keeps the display kind of the revenue row,
            ' or of the payment scan when 공급가액 is zero.
            If 전표.부가세 <> 0 Then
                .거래처코드 = 전표.거래처코드
                .계정코드 = cls계정코드.예수부가세
                .차변금액 = 0
                .대변금액 = 전표.부가세
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            If 전표.운반비 <> 0 Then
                Select Case 전표.운반비부담
                    ' Bearer "1" credits 운반비 under the customer party, keeping the counterpart and
                    ' display kind of whichever row was written last.
                    Case "1"
                        .거래처코드 = 전표.거래처코드
                        .차변금액 = 0
                        .대변금액 = 전표.운반비
                        .계정코드 = cls계정코드.운반비
                        If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                    ' Bearers "3" and "4" write the same pairs as the after-sales receipt, under
                    ' the courier and own-company party codes.
                    Case "3"
                        .거래처코드 = cls작업환경.택배사_거래처코드
                        .차변금액 = 전표.운반비
                        .대변금액 = 0
                        .계정코드 = cls계정코드.운반비
                        .상대계정코드 = cls계정명.현금
                        .표시전표종류 = cls전표종류명.출금
                        If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                        .거래처코드 = cls작업환경.자사_거래처코드
                        .차변금액 = 0
                        .대변금액 = 전표.운반비
                        .계정코드 = cls계정코드.현금
                        .상대계정코드 = cls계정명.운반비
                        .표시전표종류 = cls전표종류명.출금
                        If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                    Case "4"
                        .거래처코드 = cls작업환경.택배사_거래처코드
                        .차변금액 = 전표.운반비
                        .대변금액 = 0
                        .계정코드 = cls계정코드.운반비
                        .상대계정코드 = cls계정명.미지급금
                        .표시전표종류 = cls전표종류명.대체
                        If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                        .거래처코드 = cls작업환경.택배사_거래처코드
                        .차변금액 = 0
                        .대변금액 = 전표.운반비
                        .계정코드 = cls계정코드.미지급금
                        .상대계정코드 = cls계정명.운반비
                        .표시전표종류 = cls전표종류명.대체
                        If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                End Select
            End If

            '4)현금 차 자사 대 A/S거래처 사 수동 입금
            If 전표.현금금액 <> 0 Then
                .거래처코드 = cls작업환경.자사_거래처코드
                .차변금액 = 전표.현금금액
                .대변금액 = 0
                .계정코드 = cls계정코드.현금
                .상대계정코드 = "용역매출"
                .표시전표종류 = cls전표종류명.입금
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            '4)보통예금 차 자사 대 A/S거래처 사 수동 입금
            If 전표.은행금액 <> 0 Then
                .거래처코드 = cls작업환경.자사_거래처코드
                .차변금액 = 전표.은행금액
                .대변금액 = 0
                .계정코드 = 전표.계좌계정코드
                .상대계정코드 = "용역매출"
                .표시전표종류 = cls전표종류명.입금
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            '2)외상매출금 차 A/S거래처 대 자사 사 수동 출고
            If 전표.외상금액 <> 0 Then
                .거래처코드 = 전표.거래처코드
                .차변금액 = 전표.외상금액
                .대변금액 = 0
                .계정코드 = cls계정코드.외상매출금
                .상대계정코드 = "용역매출"
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
            End If
            '3)외상매출금 차 A/S거래처 대 자사 사 수동
            If 전표.카드금액 <> 0 Then
                .거래처코드 = 전표.거래처코드
                .차변금액 = 전표.카드금액
                .대변금액 = 0
                .계정코드 = cls계정코드.외상매출금
                .상대계정코드 = "용역매출"
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                .거래처코드 = 전표.거래처코드
                .차변금액 = 0
                .대변금액 = 전표.카드금액
                .계정코드 = cls계정코드.외상매출금
                .상대계정코드 = "미수금"
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                ' Saves the customer's party code before switching to the card company, and it is
                ' restored after that row so the record ends the card block holding the customer's
                ' code.
                Dim 대표처코드 As String = m_계정원장.거래처코드
                .거래처코드 = 전표.카드사코드
                .차변금액 = 전표.카드금액
                .대변금액 = 0
                .계정코드 = cls계정코드.미수금
                .상대계정코드 = "외상매출금"
                .표시전표종류 = cls전표종류명.대체
                If .write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False
                .거래처코드 = 대표처코드
            End If
            ' A note payment debits 받을어음 under the customer party by 어음금액.
            If 전표.어음금액 <> 0 Then

                m_계정원장.거래처코드 = 전표.거래처코드
                m_계정원장.차변금액 = 전표.어음금액
                m_계정원장.대변금액 = 0
                m_계정원장.계정코드 = cls계정코드.받을어음
                m_계정원장.상대계정코드 = "용역매출"
                m_계정원장.표시전표종류 = cls전표종류명.대체

                If m_계정원장.write계정원장레코드(m_계정원장, cls기록종류.추가) = False Then Return False

            End If

        End With
        Return 분개_AS출고
    End Function


End Class
