' Removes and writes the ledger rows that follow from posting a voucher, with one overload for a
' single voucher (cls전표) and one for a transfer-voucher line (cls대체전표). The deletion methods fill
' a customer-ledger object from the voucher and delete its rows. They then write "-" balance rows
' for the main entry, any card-company receivable and any counter account. 계좌내역기록 turns a voucher
' into bank-account history rows: in single-account mode it writes them directly, otherwise it
' copies temporary rows and then deletes them. The public 관련자료기록 methods run a fixed chain of
' writes, stop at the first step that returns False, and log the outcome when detailed logging is
' on; every method rethrows exceptions as a plain Exception carrying the original's full text.
Partial Public Class cls자동분개
    ''' <summary>
    ''' Deletes a single voucher's customer-ledger rows, then writes the balance rows that go with
    ''' them, each with "-". It returns False at the first step that fails, and the steps already
    ''' done are not undone here.
    ''' </summary>
    Private Function 거래처원장삭제(ByVal scrid As String, ByRef 전표 As cls전표) As Boolean
        거래처원장삭제 = True
        ' Starts True and is checked after 분개내용을거래처원장에대입 has filled ol; the main current-balance
        ' row below is written only if it is still True.
        Dim b현잔액생성 As Boolean = True
        Try
            ' One ledger object serves every write below. Each block calls init금액 before setting
            ' its own amounts, but any field a block does not set keeps whatever the earlier steps
            ' left in ol.
            Dim ol As New cls거래처원장(DB명, DB소유자)
            Call 분개내용을거래처원장에대입(ol, 전표, b현잔액생성)
            거래처원장삭제 = ol.delete레코드(scrid, 전표.거래일자, 전표.전표번호, 전표.거래처코드)
            If 거래처원장삭제 = False Then Exit Function
            If b현잔액생성 = True Then
                ' Only these voucher types get a current-balance row for the main entry; 대체 and
                ' any other type skip straight to the card and counter-account blocks.
                Select Case 전표.전표종류
                    Case cls전표종류.입금, cls전표종류.출금, cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS입고, cls전표종류.AS출고
                        거래처원장삭제 = ol.write현잔액(scrid, "-")
                        If 거래처원장삭제 = False Then Exit Function
                End Select
            End If
            Select Case 전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    ' A card-paid sale also booked a receivable from the card company, and this
                    ' writes it as a 미수금 row under 카드사코드. All three conditions must hold: a
                    ' non-zero card amount, a card number, and card type 거래.
                    If 전표.카드금액 <> 0 And 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.거래 Then
                        ol.ID = 0
                        ol.init금액()
                        ol.자료종류 = "7"
                        ol.거래처코드 = 전표.카드사코드
                        ol.계정코드 = cls계정코드.미수금
                        ol.매입금액 = 전표.카드금액
                        ol.카드외상매출차변 = 전표.카드금액
                        ol.전표종류 = cls전표종류.대체
                        ol.적요 = "대체: 외상매출금(카드매출)의 미수금 대체"
                        거래처원장삭제 = ol.write일반현잔액(scrid, "-")
                        If 거래처원장삭제 = False Then Exit Function
                    End If
                Case cls전표종류.입금, cls전표종류.출금
                    ' For cash vouchers the row depends on the account. 외상매입금 writes nothing here,
                    ' 외상매출금 writes only the card-company receivable, and any other account gets a
                    ' general-balance row.
                    Select Case 전표.계정코드
                        Case cls계정코드.외상매입금
                        Case cls계정코드.외상매출금
                            If 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.거래 Then
                                ol.ID = 0
                                ol.init금액()
                                ol.자료종류 = "7"
                                ol.거래처코드 = 전표.카드사코드
                                ol.계정코드 = cls계정코드.미수금
                                ol.전표종류 = cls전표종류.대체
                                ' The side flips with direction. A 입금 of 30000 puts 30000 in 매입금액
                                ' and 카드외상매출차변, while a 출금 puts it in 매출금액 and 카드외상매출대변.
                                If 전표.전표종류 = cls전표종류.입금 Then
                                    ol.매입금액 = 전표.카드금액
                                    ol.카드외상매출차변 = 전표.카드금액
                                Else
                                    ol.매출금액 = 전표.카드금액
                                    ol.카드외상매출대변 = 전표.카드금액
                                End If
                                거래처원장삭제 = ol.write일반현잔액(scrid, "-")
                                If 거래처원장삭제 = False Then Exit Function
                            End If
                        Case Else
                            ' On this path no earlier write in the method has changed 거래처코드, so it
                            ' keeps the value 분개내용을거래처원장에대입 gave it, unless the card 미수금 case
                            ' below replaces it.
                            ol.init금액()
                            ol.자료종류 = "7"
                            ol.계정코드 = 전표.계정코드
                            ' A 미수금 entry with a card number and card type 입출금 moves to the card
                            ' company. The total goes on the opposite card side: 입금 to 대변, 출금 to
                            ' 차변.
                            If 전표.계정코드 = cls계정코드.미수금 And 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.입출금 Then
                                ol.거래처코드 = 전표.카드사코드
                                Select Case 전표.전표종류
                                    Case cls전표종류.입금
                                        ol.카드외상매출대변 = 전표.합계금액
                                    Case cls전표종류.출금
                                        ol.카드외상매출차변 = 전표.합계금액
                                End Select
                            End If
                            ' The total also goes to 매출금액 for 입금 and to 매입금액 for 출금, alongside
                            ' whatever the card case above set.
                            Select Case 전표.전표종류
                                Case cls전표종류.입금
                                    ol.매출금액 = 전표.합계금액
                                Case cls전표종류.출금
                                    ol.매입금액 = 전표.합계금액
                            End Select
                            거래처원장삭제 = ol.write일반현잔액(scrid, "-")
                            If 거래처원장삭제 = False Then Exit Function
                    End Select
                    ' Second pass, for the counter account. If both the account and the counter
                    ' account are 외상매입금 or 외상매출금, it writes a current-balance row with 자료종류 "0". A
                    ' 외상 counter account paired with a non-외상 account writes nothing. Any other
                    ' non-empty counter account with a non-zero amount gets a general row with
                    ' 자료종류 "7".
                    Select Case 전표.상대계정코드
                        Case cls계정코드.외상매입금, cls계정코드.외상매출금
                            Select Case 전표.계정코드
                                Case cls계정코드.외상매입금, cls계정코드.외상매출금
                                    If 전표.상대계정금액 <> 0 Then
                                        ol.init금액()
                                        ol.자료종류 = "0"
                                        ol.계정코드 = 전표.상대계정코드
                                        Select Case 전표.상대계정코드
                                            Case cls계정코드.외상매입금
                                                ' get입출금구분 gives 1 or 2 (see cls입출금구분). For 외상매입금, 1
                                                ' lands on 차변 and 2 on 대변; any other value sets no
                                                ' amount before the write.
                                                Select Case 전표.get입출금구분()
                                                    Case cls입출금구분.입금
                                                        ol.외상매입차변 = 전표.상대계정금액
                                                    Case cls입출금구분.출금
                                                        ol.외상매입대변 = 전표.상대계정금액
                                                End Select
                                            Case cls계정코드.외상매출금
                                                Select Case 전표.get입출금구분()
                                                    Case cls입출금구분.입금
                                                        ol.외상매출차변 = 전표.상대계정금액
                                                    Case cls입출금구분.출금
                                                        ol.외상매출대변 = 전표.상대계정금액
                                                End Select
                                        End Select
                                        거래처원장삭제 = ol.write현잔액(scrid, "-")
                                        If 거래처원장삭제 = False Then Exit Function
                                    End If
                            End Select
                        Case Else
                            If 전표.상대계정코드 <> "" And 전표.상대계정금액 <> 0 Then
                                ol.init금액()
                                ol.자료종류 = "7"
                                ol.계정코드 = 전표.상대계정코드
                                ' Sides mirror the main entry. A 입금 voucher with 상대계정금액 5000 puts
                                ' 5000 in 매입금액 here, while its main total went to 매출금액.
                                Select Case 전표.전표종류
                                    Case cls전표종류.입금
                                        ol.매입금액 = 전표.상대계정금액
                                    Case cls전표종류.출금
                                        ol.매출금액 = 전표.상대계정금액
                                End Select
                                거래처원장삭제 = ol.write일반현잔액(scrid, "-")
                                If 거래처원장삭제 = False Then Exit Function
                            End If
                    End Select

            End Select
        Catch ex As Exception
            거래처원장삭제 = False
            ' The caller sees the original type and stack only as message text, and the False set
            ' just above is never returned.
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' For a transfer line, this returns True without deleting anything when b현잔액생성 is False after
    ''' 분개내용을거래처원장에대입. Otherwise it deletes the line's rows and writes one "-" balance row.
    ''' </summary>
    Private Function 거래처원장삭제(ByVal scrid As String, ByRef 대체전표 As cls대체전표) As Boolean
        거래처원장삭제 = True
        Dim b현잔액생성 As Boolean = True
        Try
            Dim ol As New cls거래처원장("")
            Call 분개내용을거래처원장에대입(ol, 대체전표, b현잔액생성)
            If b현잔액생성 = False Then Exit Function

            거래처원장삭제 = ol.delete레코드(scrid, 대체전표.거래일자, 대체전표.전표번호, 대체전표.거래처코드)
            If 거래처원장삭제 = False Then Exit Function
            ' 외상매입금 and 외상매출금 lines use the current-balance write; every other account uses the
            ' general one.
            Select Case 대체전표.계정코드
                Case cls계정코드.외상매입금, cls계정코드.외상매출금
                    거래처원장삭제 = ol.write현잔액(scrid, "-")
                    If 거래처원장삭제 = False Then Exit Function
                Case Else
                    거래처원장삭제 = ol.write일반현잔액(scrid, "-")
                    If 거래처원장삭제 = False Then Exit Function
            End Select

        Catch ex As Exception
            거래처원장삭제 = False
            Throw New Exception(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Returns True on success, and also when the voucher has nothing to write; exceptions are
    ''' rethrown rather than turned into False.
    ''' </summary>
    Private Function 계좌내역기록(ByRef 전표 As cls전표) As Boolean
        Try
            Dim b차대구분 As Integer
            ' In single-account mode with no bank amount and no freight charged to the account,
            ' there is nothing to write, so this returns True.
            If g_작업환경.b단일계좌사용 = True And 전표.은행금액 = 0 And Not (전표.운반비 <> 0 And 전표.운반비부담 = "8") Then
                계좌내역기록 = True
                Exit Function
            End If
            Dim ob As New cls은행계좌내역("")
            ob.DB명 = 전표.DB명
            ob.DB소유자 = 전표.DB소유자
            ' Only types with a bank side get rows. 입금, 매출 and AS선출고 are deposits; 출금, 매입 and 계좌이체
            ' are withdrawals; any other type returns True with nothing written.
            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                    b차대구분 = cls입출금구분.입금
                Case cls전표종류.출금, cls전표종류.매입
                    b차대구분 = cls입출금구분.출금
                Case cls전표종류.계좌이체
                    b차대구분 = cls입출금구분.출금
                Case Else
                    계좌내역기록 = True
                    Exit Function
            End Select
            With ob
                .거래일자 = 전표.거래일자
                .자료종류 = "0"
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류

                ' In single-account mode up to three rows are added from the same ob: the bank
                ' amount, the receiving side of a transfer, and freight charged to the account.
                If g_작업환경.b단일계좌사용 = True Then
                    If 전표.은행금액 <> 0 Then
                        .거래처코드 = 전표.거래처코드
                        .계좌번호 = 전표.계좌번호
                        .적요 = 전표.적요
                        Select Case b차대구분
                            Case cls입출금구분.입금
                                .입금액 = 전표.은행금액
                                .출금액 = 0
                            Case cls입출금구분.출금
                                .입금액 = 0
                                .출금액 = 전표.은행금액
                                ' A transfer withdraws the amount plus the card fee from the
                                ' source account. For example, 은행금액 100000 with 카드수수료 500 gives a
                                ' 100500 withdrawal here and a 100000 deposit below.
                                If 전표.전표종류 = cls전표종류.계좌이체 Then
                                    .출금액 += 전표.카드수수료
                                End If
                        End Select
                        .비고 = 전표.비고
                        .폐기여부 = "N"
                        계좌내역기록 = .write계좌내역레코드(ob, DatabaseManager.cls기록종류.추가)
                        If 계좌내역기록 = False Then Exit Function
                        Select Case 전표.전표종류
                            Case cls전표종류.계좌이체
                                ' For 계좌이체 the receiving account number is held in 어음번호. The same
                                ' ob is rewritten as a deposit to that account and added as a
                                ' second row.
                                .계좌번호 = 전표.어음번호
                                .입금액 = 전표.은행금액
                                .출금액 = 0
                                계좌내역기록 = .write계좌내역레코드(ob, DatabaseManager.cls기록종류.추가)
                                If 계좌내역기록 = False Then Exit Function
                        End Select
                    End If

                    ' Freight with 운반비부담 "8" is written as its own row in the voucher's direction,
                    ' even when 은행금액 is 0.
                    If 전표.운반비 <> 0 And 전표.운반비부담 = "8" Then
                        .거래처코드 = 전표.거래처코드
                        .계좌번호 = 전표.계좌번호
                        .적요 = 전표.적요
                        Select Case b차대구분
                            Case cls입출금구분.입금
                                .입금액 = 전표.운반비
                                .출금액 = 0
                            Case cls입출금구분.출금
                                .입금액 = 0
                                .출금액 = 전표.운반비
                        End Select
                        .비고 = 전표.비고
                        .폐기여부 = "N"
                        계좌내역기록 = .write계좌내역레코드(ob, DatabaseManager.cls기록종류.추가)
                        If 계좌내역기록 = False Then Exit Function
                    End If
                Else
                    계좌내역기록 = .copy계좌내역임시레코드(ob)
                    If 계좌내역기록 = False Then Exit Function
                    계좌내역기록 = ob.delete계좌내역임시레코드(전표.거래일자, 전표.전표번호)
                    If 계좌내역기록 = False Then Exit Function
                End If
            End With
            계좌내역기록 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' For a transfer line, the 차 or 대 side decides deposit or withdrawal; any other side value
    ''' returns True with nothing written.
    ''' </summary>
    Private Function 계좌내역기록(ByRef 대체전표 As cls대체전표) As Boolean
        Try
            ' In single-account mode a line without an account number has no bank row.
            If g_작업환경.b단일계좌사용 = True And 대체전표.계좌번호 = "" Then
                계좌내역기록 = True
                Exit Function
            End If
            Dim ob As New cls은행계좌내역("")
            ob.DB명 = 대체전표.DB명
            ob.DB소유자 = 대체전표.DB소유자

            Dim b차대구분 As Integer = 0
            Select Case 대체전표.차대변구분
                Case "차"
                    b차대구분 = cls입출금구분.입금
                Case "대"
                    b차대구분 = cls입출금구분.출금
                Case Else
                    계좌내역기록 = True
                    Exit Function
            End Select
            With ob
                .거래일자 = 대체전표.거래일자
                .자료종류 = "0"
                .전표번호 = 대체전표.전표번호
                .전표종류 = 대체전표.전표종류
                If g_작업환경.b단일계좌사용 = True Then
                    .거래처코드 = 대체전표.거래처코드
                    .계좌번호 = 대체전표.계좌번호
                    .적요 = 대체전표.적요
                    Select Case b차대구분
                        Case cls입출금구분.입금
                            .입금액 = 대체전표.은행금액
                            .출금액 = 0
                        Case cls입출금구분.출금
                            .입금액 = 0
                            .출금액 = 대체전표.은행금액
                        Case Else
                            .입금액 = 0
                            .출금액 = 0
                    End Select
                    .비고 = 대체전표.비고
                    .폐기여부 = "N"
                    ' A row is written only if one of the amounts is non-zero, so a 0 은행금액 adds no
                    ' empty row.
                    If .입금액 <> 0 Or .출금액 <> 0 Then
                        계좌내역기록 = .write계좌내역레코드(ob, DatabaseManager.cls기록종류.추가)
                        If 계좌내역기록 = False Then Exit Function
                    End If
                Else
                    계좌내역기록 = .copy계좌내역임시레코드(ob)
                    If 계좌내역기록 = False Then Exit Function
                    계좌내역기록 = ob.delete계좌내역임시레코드(대체전표.거래일자, 대체전표.전표번호)
                    If 계좌내역기록 = False Then Exit Function
                End If
            End With

            계좌내역기록 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Writes everything a single voucher drives except the customer ledger, in this order: account
    ''' ledger, daily totals, bank history, card history, notes register. It returns False if any
    ''' step returns False; later steps are skipped and earlier ones are not undone here. b일마감여부초기화
    ''' is only passed on to 계정일계기록.
    ''' </summary>
    Public Function 전표관련자료기록(ByVal scrid As String, ByRef 전표 As cls전표, Optional ByVal b일마감여부초기화 As Boolean = True) As Boolean
        Dim str이벤트명 As String, str작업내용 As String
        전표관련자료기록 = False
        ' This prefix names the target database for the lookup and the log. DB명 "ACC" with DB소유자
        ' "dbo" gives "ACC.dbo.", with no owner it gives "ACC.", and an empty DB명 leaves it empty.
        Dim str실행DB As String = ""
        If Me.DB명 <> "" Then
            str실행DB = Me.DB명
            If Me.DB소유자 <> "" Then str실행DB &= "." & Me.DB소유자
            str실행DB &= "."
        End If
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str이벤트명 = "자료추가"
                str작업내용 = "전표관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If
            ' When a bank amount and account number are present, the account's ledger code and
            ' name are looked up before any ledger is written; a failed lookup ends with False.
            ' Transfers skip the lookup.
            If 전표.은행금액 <> 0 Then
                Select Case 전표.전표종류
                    Case cls전표종류.계좌이체
                    Case Else
                        If 전표.계좌번호 <> "" Then
                            If cls은행계좌.get계좌계정코드(scrid, 전표.계좌번호, 전표.계좌계정코드, 전표.계좌계정명, str실행DB) = False Then Exit Try
                        End If
                End Select
            End If
            If 계정원장기록(전표) = False Then Exit Try
            If 계정일계기록(전표, b일마감여부초기화) = False Then Exit Try
            If 계좌내역기록(전표) = False Then Exit Try
            If 카드내역기록(전표) = False Then Exit Try
            If 어음대장기록(전표) = False Then Exit Try

            전표관련자료기록 = True
        Catch ex As Exception
            ' An exception leaves through this Throw, so the log entry below is written only for
            ' runs that end with True or False.
            Throw New Exception(ex.ToString)
        End Try
        ' The log line is the text built above with " 성공." or " 실패." added, recorded as a 자료추가
        ' event against str실행DB.
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If 전표관련자료기록 = True Then
                str작업내용 &= " 성공."
            Else
                str작업내용 &= " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str작업내용, str이벤트명, "1", str실행DB, 0)
        End If
    End Function

    ''' <summary>
    ''' Same order and failure rules as 전표관련자료기록, without the account-code lookup. It runs once
    ''' per line: the voucher's lines written so far are first taken out of the day totals (which also
    ''' clears the day's close flag), and 계정일계기록 then adds the whole voucher, so each line counts once.
    ''' </summary>
    Public Function 대체전표관련자료기록(ByVal scrid As String, ByRef 대체전표 As cls대체전표, Optional ByVal b일마감여부초기화 As Boolean = True) As Boolean
        Dim str이벤트명 As String, str작업내용 As String
        대체전표관련자료기록 = False
        Dim str실행DB As String = ""
        If Me.DB명 <> "" Then
            str실행DB = Me.DB명
            If Me.DB소유자 <> "" Then str실행DB &= "." & Me.DB소유자
            str실행DB &= "."
        End If
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str이벤트명 = "자료추가"
                str작업내용 = "전표관련자료[" & 대체전표.전표종류명 & ", " & 대체전표.거래일자.ToShortDateString & ", " & 대체전표.전표번호 & ", " & 대체전표.거래처명 & "(" & 대체전표.거래처코드 & ")] 추가"
            End If
            ' If removing the day totals fails, this returns False before any ledger row is
            ' written.
            If 계정일계삭제(대체전표.거래일자, 대체전표.전표번호) = False Then Exit Try
            If 계정원장기록(대체전표) = False Then Exit Try
            If 계정일계기록(대체전표, b일마감여부초기화) = False Then Exit Try
            If 계좌내역기록(대체전표) = False Then Exit Try
            If 카드내역기록(대체전표) = False Then Exit Try
            If 어음대장기록(대체전표) = False Then Exit Try
            대체전표관련자료기록 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If 대체전표관련자료기록 = True Then
                str작업내용 &= " 성공."
            Else
                str작업내용 &= " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str작업내용, str이벤트명, "1", str실행DB, 0)
        End If
    End Function

    ''' <summary>
    ''' Writes only the customer ledger for a single voucher, by calling 거래처원장기록 with False as its
    ''' third argument. When detailed logging is on, the result is logged under the 거래처관련자료 label.
    ''' </summary>
    Public Function 거래처관련자료기록(ByVal scrid As String, ByRef 전표 As cls전표) As Boolean
        Dim str이벤트명 As String, str작업내용 As String
        거래처관련자료기록 = False
        Dim str실행DB As String = ""
        If Me.DB명 <> "" Then
            str실행DB = Me.DB명
            If Me.DB소유자 <> "" Then str실행DB &= "." & Me.DB소유자
            str실행DB &= "."
        End If
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str이벤트명 = "자료추가"
                str작업내용 = "거래처관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If
            If 거래처원장기록(scrid, 전표, False) = False Then Exit Try

            거래처관련자료기록 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If 거래처관련자료기록 = True Then
                str작업내용 &= " 성공."
            Else
                str작업내용 &= " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str작업내용, str이벤트명, "1", str실행DB, 0)
        End If
    End Function
    ''' <summary>
    ''' Same as the overload above, for one line of a transfer voucher.
    ''' </summary>
    Public Function 거래처관련자료기록(ByVal scrid As String, ByRef 대체전표 As cls대체전표) As Boolean
        Dim str이벤트명 As String, str작업내용 As String
        거래처관련자료기록 = False
        Dim str실행DB As String = ""
        If Me.DB명 <> "" Then
            str실행DB = Me.DB명
            If Me.DB소유자 <> "" Then str실행DB &= "." & Me.DB소유자
            str실행DB &= "."
        End If
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str이벤트명 = "자료추가"
                str작업내용 = "거래처관련자료[" & 대체전표.전표종류명 & ", " & 대체전표.거래일자.ToShortDateString & ", " & 대체전표.전표번호 & ", " & 대체전표.거래처명 & "(" & 대체전표.거래처코드 & ")] 추가"
            End If
            If 거래처원장기록(scrid, 대체전표, False) = False Then Exit Try

            거래처관련자료기록 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If 거래처관련자료기록 = True Then
                str작업내용 &= " 성공."
            Else
                str작업내용 &= " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str작업내용, str이벤트명, "1", str실행DB, 0)
        End If
    End Function

End Class
''' <summary>
''' cls전표.get입출금구분의 반환값: 1은 입금, 2는 출금이다.
''' </summary>
Public Class cls입출금구분
    ''' <summary>
    ''' 계좌내역기록 also uses these as the row direction, mapping a transfer line's 차 to 입금 and 대 to 출금.
    ''' </summary>
    Public Const 입금 As Integer = 1
    Public Const 출금 As Integer = 2
End Class
