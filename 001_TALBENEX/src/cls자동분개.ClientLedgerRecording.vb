' Turns a cls전표 or cls대체전표 into one or more cls거래처원장 rows and writes them, with balance updates,
' through the ledger object's own write methods. Each public 거래처원장기록 overload creates one ledger
' object on the voucher's database and lets the matching 분개내용을거래처원장에대입 overload fill it and set
' b기록, which decides whether that first row is written. The cls전표 overload then reuses the same
' object for extra rows: card-company 미수금 transfers, general-ledger rows, freight and
' counter-account rows, each changing only the fields it needs. Each write is checked in turn, and
' the first False result ends the call with that result. Option Strict Off lets numeric amounts be
' tested directly as conditions, where any nonzero value counts as True.
Option Strict Off

Partial Public Class cls자동분개

    '
    '거래처원장
    '
    Private Sub 전표내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, _
                                       ByRef 대체전표 As cls대체전표)
        거래처원장.사업장코드 = 대체전표.사업장코드
        거래처원장.거래일자 = 대체전표.거래일자
        거래처원장.자료종류 = "0"
        거래처원장.전표번호 = 대체전표.전표번호

        거래처원장.전표종류 = 대체전표.전표종류
        거래처원장.전표종류명 = 대체전표.전표종류명

        거래처원장.거래처코드 = 대체전표.거래처코드
        거래처원장.거래처명 = 대체전표.거래처명
        거래처원장.고객담당자 = 대체전표.고객담당자

        거래처원장.계정코드 = 대체전표.계정코드

        거래처원장.매입금액 = 0
        거래처원장.매출금액 = 0

        거래처원장.외상매입차변 = 0
        거래처원장.외상매입대변 = 0
        거래처원장.외상매출차변 = 0
        거래처원장.외상매출대변 = 0
        거래처원장.카드외상매출차변 = 0
        거래처원장.카드외상매출대변 = 0

        거래처원장.폐기여부 = "N"
    End Sub

    ''' <summary>
    ''' Fills the ledger row from a cls전표 and clears b기록 when the type or account gives nothing to
    ''' post. Base fields are copied first, so each branch below only overwrites the columns it
    ''' owns; every other column keeps the zero amounts and 자료종류 "0" set by 전표내용을거래처원장에대입.
    ''' </summary>
    Private Sub 분개내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, _
                                        ByRef 전표 As cls전표, _
                                        ByRef b기록 As Boolean)
        ' Starts True, so any branch that does not clear it produces a row.
        b기록 = True

        전표내용을거래처원장에대입(거래처원장, 전표)

        Select Case 전표.전표종류
            '입출금
            Case cls전표종류.입금, cls전표종류.출금
                ' The two credit accounts post the voucher total directly. Any other account posts
                ' only its counter account, and only when that counter is one of the two credit
                ' accounts.
                Select Case 전표.계정코드
                    '외상매입금
                    Case cls계정코드.외상매입금
                        Select Case 전표.get입출금구분()
                            Case 1 '입금
                                거래처원장.외상매입대변 = 전표.합계금액
                            Case 2 '출금
                                거래처원장.외상매입차변 = 전표.합계금액
                        End Select
                    Case cls계정코드.외상매출금
                        Select Case 전표.get입출금구분()
                            Case 1
                                ' Card receipts post only for card type 거래, filling both the card
                                ' debit and the ordinary credit; a card receipt of another card
                                ' type leaves every amount zero but is still recorded.
                                If Not 전표.카드번호 = "" Then
                                    If 전표.카드거래종류 = cls카드거래종류.거래 Then
                                        거래처원장.카드외상매출차변 = 전표.카드금액
                                        거래처원장.외상매출대변 = 전표.합계금액
                                    End If
                                Else
                                    거래처원장.외상매출대변 = 전표.합계금액
                                End If
                            Case 2
                                If Not 전표.카드번호 = "" Then
                                    If 전표.카드거래종류 = cls카드거래종류.거래 Then
                                        거래처원장.카드외상매출대변 = 전표.카드금액
                                        거래처원장.외상매출차변 = 전표.합계금액
                                    Else
                                        거래처원장.카드외상매출차변 = 전표.은행금액 + 전표.카드수수료
                                    End If
                                Else
                                    거래처원장.외상매출차변 = 전표.합계금액
                                End If
                        End Select
                    Case Else
                        ' Or evaluates both sides; a blank counter account or a zero counter
                        ' amount leaves nothing to post, so the row is skipped.
                        If 전표.상대계정코드 = "" Or 전표.상대계정금액 = 0 Then
                            b기록 = False
                        Else
                            거래처원장.계정코드 = 전표.상대계정코드
                            Select Case 전표.상대계정코드
                                ' These directions mirror the own-account case above: a receipt
                                ' (1) against counter 외상매입금 fills the debit column, and a payment
                                ' (2) fills the credit column.
                                Case cls계정코드.외상매입금
                                    Select Case 전표.get입출금구분()
                                        Case 1 : 거래처원장.외상매입차변 = 전표.상대계정금액
                                        Case 2 : 거래처원장.외상매입대변 = 전표.상대계정금액
                                    End Select
                                Case cls계정코드.외상매출금
                                    Select Case 전표.get입출금구분()
                                        Case 1 : 거래처원장.외상매출차변 = 전표.상대계정금액
                                        Case 2 : 거래처원장.외상매출대변 = 전표.상대계정금액
                                    End Select
                                Case Else
                                    b기록 = False
                            End Select
                        End If
                End Select

            ' For example, 합계금액 100,000 with 외상금액 40,000 gives 매입금액 100,000, 외상매입대변 40,000 and
            ' account 외상매입금, while 외상금액 0 keeps account 상품.
            Case cls전표종류.매입
                거래처원장.매입금액 = 전표.합계금액

                거래처원장.외상매입대변 = 전표.외상금액

                거래처원장.계정코드 = cls계정코드.상품
                ' Any nonzero 외상금액, negative included, tests True here and switches the account to
                ' 외상매입금.
                If 전표.외상금액 Then
                    거래처원장.계정코드 = cls계정코드.외상매입금
                End If

            ' With 외상금액 30,000, a nonzero 상대계정금액 leaves 외상매출차변 at 0, while 상대계정금액 0 posts the
            ' 30,000. The card amount goes to 카드외상매출차변 in either case.
            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS출고, cls전표종류.AS교체

                거래처원장.매출금액 = 전표.합계금액

                '20100319 카드사에서도 외상으로 결제가 가능한것이 있어서 수정
                If 전표.상대계정금액 Then
                    거래처원장.외상매출차변 = 0
                Else
                    거래처원장.외상매출차변 = 전표.외상금액
                End If
                거래처원장.카드외상매출차변 = 전표.카드금액


                ' AS출고 with a zero total gets a blank account code, but the 외상금액 test below still
                ' overrides any of these choices with 외상매출금.
                Select Case 전표.전표종류
                    Case cls전표종류.AS출고 : 거래처원장.계정코드 = cls계정코드.용역매출
                        If 전표.합계금액 = 0 Then
                            거래처원장.계정코드 = ""
                        End If
                    Case cls전표종류.AS교체 : 거래처원장.계정코드 = cls계정코드.상품
                    Case Else : 거래처원장.계정코드 = cls계정코드.상품매출
                End Select
                If 전표.외상금액 Then
                    거래처원장.계정코드 = cls계정코드.외상매출금
                End If

                '20060621
            Case cls전표종류.AS입고
                거래처원장.계정코드 = ""

            ' These types write nothing. The empty case for the four consignment types keeps b기록
            ' True, so those vouchers get a row holding only the base fields.
            Case cls전표종류.계좌이체 : b기록 = False
            Case cls전표종류.재고조정 : b기록 = False
            Case cls전표종류.정상품전환 : b기록 = False
            Case cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁

            '20080527
            Case cls전표종류.사업장입고
                거래처원장.매입금액 = 전표.합계금액
                거래처원장.외상매입대변 = 전표.외상금액
                거래처원장.계정코드 = cls계정코드.외상매입금
            ' Unlike 매입 and 매출, 사업장입고 and 사업장출고 post to the credit accounts whatever 외상금액 is.
            Case cls전표종류.사업장출고
                거래처원장.매출금액 = 전표.합계금액
                거래처원장.외상매출차변 = 전표.외상금액
                거래처원장.카드외상매출차변 = 0
                거래처원장.계정코드 = cls계정코드.외상매출금
            Case cls전표종류.견적서
                b기록 = False

            Case Else
                b기록 = False
        End Select
    End Sub

    ''' <summary>
    ''' Posts one side of a cls대체전표 by 차대변구분; any value other than "차" or "대" skips the row. A
    ''' credit of 50,000 to 상품 stores 매입금액 -50,000, and a credit to a sales account stores 매출금액
    ''' -50,000, while the two credit accounts keep positive amounts in their own debit or credit
    ''' column.
    ''' </summary>
    Private Sub 분개내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, _
                                        ByRef 대체전표 As cls대체전표, _
                                        ByRef b기록 As Boolean)
        b기록 = True

        전표내용을거래처원장에대입(거래처원장, 대체전표)

        Select Case 대체전표.차대변구분
            Case "차"
                Select Case 대체전표.계정코드
                    Case cls계정코드.상품 : 거래처원장.매입금액 = 대체전표.금액
                    Case cls계정코드.외상매입금 : 거래처원장.외상매입차변 = 대체전표.금액

                    Case cls계정코드.상품매출, cls계정코드.제품매출, cls계정코드.용역매출, cls계정코드.기타매출
                        거래처원장.매출금액 = 대체전표.금액

                    Case cls계정코드.외상매출금 : 거래처원장.외상매출차변 = 대체전표.금액
                    ' Any other account becomes a general-ledger row, 자료종류 "7", with a debit kept
                    ' in 매입금액; the matching credit case keeps its amount, unsigned, in 매출금액.
                    Case Else
                        거래처원장.자료종류 = "7"
                        거래처원장.매입금액 = 대체전표.금액
                End Select
            Case "대"
                Select Case 대체전표.계정코드
                    Case cls계정코드.상품 : 거래처원장.매입금액 = -대체전표.금액
                    Case cls계정코드.외상매입금 : 거래처원장.외상매입대변 = 대체전표.금액

                    Case cls계정코드.상품매출, cls계정코드.제품매출, cls계정코드.용역매출, cls계정코드.기타매출
                        거래처원장.매출금액 = -대체전표.금액

                    Case cls계정코드.외상매출금 : 거래처원장.외상매출대변 = 대체전표.금액
                    Case Else
                        거래처원장.자료종류 = "7"
                        거래처원장.매출금액 = 대체전표.금액
                End Select
            Case Else
                b기록 = False
        End Select
    End Sub


    ''' <summary>
    ''' Returns True when every attempted write succeeds. The first row follows b기록, but the
    ''' card-company, general-ledger and counter-account rows for 입금/출금 further down are decided
    ''' separately and can be written even when b기록 is False.
    ''' </summary>
    Public Function 거래처원장기록(ByVal scrid As String, _
                              ByRef 전표 As cls전표, Optional ByVal b중복자료무시 As Boolean = False) As Boolean
        거래처원장기록 = True

        Dim b기록 As Boolean = True

        Try
            Dim d거래처원장 As New cls거래처원장("")
            ' The new ledger object writes to the same database as the voucher.
            d거래처원장.DB명 = 전표.DB명
            d거래처원장.DB소유자 = 전표.DB소유자

            분개내용을거래처원장에대입(d거래처원장, 전표, b기록)

            If b기록 Then
                ' ID is set to 0 before every add, because the same object is written several
                ' times in this method.
                d거래처원장.ID = 0
                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                If Not 거래처원장기록 Then Exit Function

                '현잔액기록
                Select Case 전표.전표종류
                    ' Only these types update the balance through write현잔액; consignment types are
                    ' recorded above but update no balance here.
                    Case cls전표종류.입금, cls전표종류.출금, _
                         cls전표종류.매입, cls전표종류.매출, _
                         cls전표종류.AS선출고, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, _
                         cls전표종류.사업장입고, cls전표종류.사업장출고
                        거래처원장기록 = d거래처원장.write현잔액(scrid, "+")
                        If Not 거래처원장기록 Then Exit Function
                End Select

                '20101221
                Select Case 전표.전표종류
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        ' For card sales of card type 거래, a second "7" row moves the card amount
                        ' to the card company's 미수금 as a 대체 entry. It keeps the date and voucher
                        ' number of the first row and updates its balance through write일반현잔액.
                        If (Not 전표.카드금액 = 0) And (Not 전표.카드번호 = "") And 전표.카드거래종류 = cls카드거래종류.거래 Then
                            '원래거래
                            d거래처원장.ID = 0
                            d거래처원장.init금액()

                            d거래처원장.자료종류 = "7"

                            d거래처원장.거래처코드 = 전표.카드사코드
                            d거래처원장.계정코드 = cls계정코드.미수금
                            d거래처원장.매입금액 = 전표.카드금액
                            d거래처원장.전표종류 = cls전표종류.대체
                            d거래처원장.적요 = "대체: 외상매출금(카드매출)의 미수금 대체"
                            d거래처원장.ID = 0
                            거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                            If Not 거래처원장기록 Then Exit Function
                            거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                            If Not 거래처원장기록 Then Exit Function
                        End If
                End Select

            End If

            '20100317 수정 입출금에서 외상매입금이나 외상매출금이 선택되었을때 발생되는 카드사의것
            Select Case 전표.전표종류
                ' Reuses d거래처원장 with whatever fields the writes above left on it.
                Case cls전표종류.입금, cls전표종류.출금
                    Select Case 전표.계정코드
                        ' A 외상매입금 account adds no row here.
                        Case cls계정코드.외상매입금
                        Case cls계정코드.외상매출금
                            ' A card 외상매출금 voucher of card type 거래 adds a 미수금 row for the card
                            ' company: 입금 puts the card amount in 매입금액, 출금 puts it in 매출금액. The
                            ' customer code is saved here and restored after the writes, so the
                            ' counter-account rows below still post to the customer.
                            If (Not 전표.카드금액 = 0) And (Not 전표.카드번호 = "") And 전표.카드거래종류 = cls카드거래종류.거래 Then
                                '원래거래
                                d거래처원장.ID = 0
                                d거래처원장.init금액()

                                d거래처원장.자료종류 = "7"

                                Dim s거래처코드 As String = d거래처원장.거래처코드
                                d거래처원장.거래처코드 = 전표.카드사코드
                                d거래처원장.계정코드 = cls계정코드.미수금
                                d거래처원장.전표종류 = cls전표종류.대체

                                If 전표.전표종류 = cls전표종류.입금 Then
                                    d거래처원장.매입금액 = 전표.카드금액
                                Else
                                    d거래처원장.매출금액 = 전표.카드금액
                                End If

                                d거래처원장.ID = 0
                                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                If Not 거래처원장기록 Then Exit Function
                                거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                                If Not 거래처원장기록 Then Exit Function
                                d거래처원장.거래처코드 = s거래처코드
                            Else
                            End If
                        ' Every other account becomes a "7" row under the voucher's own account:
                        ' 입금 totals go to 매출금액 and 출금 totals to 매입금액.
                        Case Else
                            d거래처원장.init금액()

                            d거래처원장.자료종류 = "7"    '일반원장기표

                            d거래처원장.계정코드 = 전표.계정코드

                            Dim b추가기표 As Boolean = False
                            Dim s거래처코드기억장소 As String = d거래처원장.거래처코드
                            ' A 미수금 voucher with a card number and card type 입출금 is posted to the
                            ' card company. If the customer is that card company, the card column
                            ' is filled on this same row; otherwise b추가기표 stays True and the
                            ' customer gets its own card row afterwards, using the code kept in
                            ' s거래처코드기억장소.
                            If 전표.계정코드 = cls계정코드.미수금 And (Not 전표.카드번호 = "") And 전표.카드거래종류 = cls카드거래종류.입출금 Then
                                b추가기표 = True
                                '먼저 카드사입출금건 원장기록
                                If d거래처원장.거래처코드 = 전표.카드사코드 Then
                                    Select Case 전표.전표종류
                                        Case cls전표종류.입금 : d거래처원장.카드외상매출대변 = 전표.합계금액
                                        Case cls전표종류.출금 : d거래처원장.카드외상매출차변 = 전표.합계금액
                                    End Select
                                    b추가기표 = False
                                End If
                                d거래처원장.거래처코드 = 전표.카드사코드
                            End If
                            Select Case 전표.전표종류
                                Case cls전표종류.입금 : d거래처원장.매출금액 = 전표.합계금액
                                Case cls전표종류.출금 : d거래처원장.매입금액 = 전표.합계금액
                            End Select
                            ' Rows without a 거래처코드 are not written, and then the extra card row is
                            ' not written either.
                            If d거래처원장.거래처코드 <> "" Then
                                d거래처원장.ID = 0
                                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                If Not 거래처원장기록 Then Exit Function
                                거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                                If Not 거래처원장기록 Then Exit Function
                                If b추가기표 Then
                                    d거래처원장.init금액()
                                    d거래처원장.거래처코드 = s거래처코드기억장소
                                    Select Case 전표.전표종류
                                        Case cls전표종류.입금 : d거래처원장.카드외상매출대변 = 전표.합계금액
                                        Case cls전표종류.출금 : d거래처원장.카드외상매출차변 = 전표.합계금액
                                    End Select
                                    d거래처원장.ID = 0
                                    거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                    If Not 거래처원장기록 Then Exit Function
                                    거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                                    If Not 거래처원장기록 Then Exit Function
                                End If
                            End If

                            '20101102 오픈마켓매출관리 샵킬러 입력건에 대한 운반비처리
                            '가맹점수수료 처리때는 운반비는 자동으로 지급수수료에 계상되므로 추가로 해줄필요없다.(샵킬러에서 그렇게 한다)
                            If g_작업환경.오픈마켓매출관리_샵킬러_사용여부 And (Not 전표.운반비 = 0) Then
                                d거래처원장.ID = 0
                                d거래처원장.init금액()

                                d거래처원장.자료종류 = "7"    '일반원장기표

                                d거래처원장.거래처코드 = 전표.카드사코드
                                d거래처원장.계정코드 = cls계정코드.외상매출금

                                d거래처원장.전표종류 = 전표.전표종류

                                If 전표.전표종류 = cls전표종류.입금 Then
                                    d거래처원장.외상매출대변 = 전표.운반비
                                Else
                                    d거래처원장.외상매출차변 = 전표.운반비
                                End If

                                d거래처원장.ID = 0
                                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                If Not 거래처원장기록 Then Exit Function
                                거래처원장기록 = d거래처원장.write현잔액(scrid, "-")
                                If Not 거래처원장기록 Then Exit Function
                            End If
                    End Select
                    ' When both the voucher account and the counter account are 외상매입금 or 외상매출금, a
                    ' "0" row posts the counter amount in the same directions as the counter case
                    ' of 분개내용을거래처원장에대입. For other voucher accounts that row was already the first
                    ' record, so nothing is added. A counter account outside the two becomes a "7"
                    ' row, 입금 into 매입금액 and 출금 into 매출금액, the reverse of the own-account row.
                    If (Not 전표.상대계정코드 = "") And (Not 전표.상대계정금액 = 0) Then
                        Select Case 전표.상대계정코드
                            Case cls계정코드.외상매입금, cls계정코드.외상매출금

                                Select Case 전표.계정코드
                                    Case cls계정코드.외상매입금, cls계정코드.외상매출금
                                        d거래처원장.init금액()

                                        d거래처원장.자료종류 = "0"

                                        d거래처원장.계정코드 = 전표.상대계정코드

                                        Select Case 전표.상대계정코드
                                            Case cls계정코드.외상매입금
                                                Select Case 전표.get입출금구분()
                                                    Case 1
                                                        d거래처원장.외상매입차변 = 전표.상대계정금액
                                                    Case 2
                                                        d거래처원장.외상매입대변 = 전표.상대계정금액
                                                End Select
                                            Case cls계정코드.외상매출금
                                                Select Case 전표.get입출금구분()
                                                    Case 1
                                                        d거래처원장.외상매출차변 = 전표.상대계정금액
                                                    Case 2
                                                        d거래처원장.외상매출대변 = 전표.상대계정금액
                                                End Select
                                        End Select

                                        d거래처원장.ID = 0
                                        거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                        If Not 거래처원장기록 Then Exit Function
                                        거래처원장기록 = d거래처원장.write현잔액(scrid, "+")
                                        If Not 거래처원장기록 Then Exit Function
                                End Select
                            Case Else
                                d거래처원장.init금액()
                                d거래처원장.자료종류 = "7"    '일반원장기표

                                d거래처원장.계정코드 = 전표.상대계정코드

                                Select Case 전표.전표종류
                                    Case cls전표종류.입금 : d거래처원장.매입금액 = 전표.상대계정금액
                                    Case cls전표종류.출금 : d거래처원장.매출금액 = 전표.상대계정금액
                                End Select

                                d거래처원장.ID = 0
                                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                                If Not 거래처원장기록 Then Exit Function
                                거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                                If Not 거래처원장기록 Then Exit Function
                        End Select
                    End If
            End Select

        Catch e As Exception
            거래처원장기록 = False
            ' The caller gets a new Exception whose message is the original's ToString text, stack
            ' trace included; the False assigned above is never returned.
            Throw New Exception(e.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Writes a single row for a cls대체전표; its balance goes through write현잔액 for the two credit
    ''' accounts and through write일반현잔액 for every other account.
    ''' </summary>
    Public Function 거래처원장기록(ByVal scrid As String, _
                              ByRef 대체전표 As cls대체전표, Optional ByVal b중복자료무시 As Boolean = False) As Boolean
        거래처원장기록 = True

        Dim b기록 As Boolean = True

        Try
            Dim d거래처원장 As New cls거래처원장("")
            d거래처원장.DB명 = 대체전표.DB명
            d거래처원장.DB소유자 = 대체전표.DB소유자

            분개내용을거래처원장에대입(d거래처원장, 대체전표, b기록)

            If b기록 Then
                d거래처원장.ID = 0
                거래처원장기록 = d거래처원장.write거래처원장레코드(scrid, d거래처원장, DatabaseManager.cls기록종류.추가, b중복자료무시)
                If Not 거래처원장기록 Then Exit Function

                '현잔액기록
                Select Case 대체전표.계정코드
                    Case cls계정코드.외상매입금, cls계정코드.외상매출금
                        거래처원장기록 = d거래처원장.write현잔액(scrid, "+")
                        If Not 거래처원장기록 Then Exit Function

                    Case Else
                        거래처원장기록 = d거래처원장.write일반현잔액(scrid, "+")
                        If Not 거래처원장기록 Then Exit Function
                End Select
            End If

        Catch e As Exception
            거래처원장기록 = False
            Throw New Exception(e.ToString)
        End Try
    End Function


End Class
