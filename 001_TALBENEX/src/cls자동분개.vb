' Removes the ledger, bank, card, bill, stock and customer records that slips leave behind, and
' posts the ledger entries for a receipt slip. Each public delete method builds a schema prefix
' from DB명 and DB소유자. It then composes a log line if detail logging is on and runs a chain of
' deletions that stops at the first False through Exit Try. Finally it records success or failure
' via cls작업이벤트.write레코드. The is…전표 helpers decide which slip kinds touch each kind of record, and
' skipping a record kind counts as success. 분개_입금전표 writes credit lines and then debit lines
' through one reused cls계정원장 object, so each write inherits whatever fields the earlier writes
' left set.
Partial Public Class cls자동분개
    ''' <summary>
    ''' Copied into every helper object the delete methods create, and also used to form the schema
    ''' prefix passed to logging and account lookup, so it must be set before any public method is
    ''' called.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String

    Private COL_상품코드 As Integer = -1
    Private COL_현재고 As Integer = -1
    Private COL_수량 As Integer = -1
    Private COL_단가 As Integer = -1
    Private COL_공급가 As Integer = -1
    Private COL_부가세 As Integer = -1
    Private COL_합계금액 As Integer = -1
    Private COL_이전단가 As Integer = -1
    Private COL_이전단가세액포함여부 As Integer = -1
    Private COL_수정전단가 As Integer = -1
    Private COL_수정전단가세액포함여부 As Integer = -1
    Private COL_비고 As Integer = -1

    ''' <summary>
    ''' Any slip kind not listed here, including an unknown string, returns True, so 계정원장삭제 will
    ''' attempt a ledger delete for it.
    ''' </summary>
    Private Function is분개전표(ByVal str전표종류 As String) As Boolean
        Select Case str전표종류
            Case cls전표종류.재고이동 : Return False
            Case cls전표종류.데모수탁 : Return False
            Case cls전표종류.데모위탁 : Return False
            Case cls전표종류.판매수탁 : Return False
            Case cls전표종류.판매위탁 : Return False
            Case Else : Return True
        End Select
    End Function
    ''' <summary>
    ''' The same ten kinds return False in this helper and in is카드사용전표 and is어음사용전표, so a change to
    ''' one list usually has to be repeated in the other two.
    ''' </summary>
    Private Function is계좌사용전표(ByVal str전표종류 As String) As Boolean
        Select Case str전표종류
            Case cls전표종류.재고조정 : Return False
            Case cls전표종류.재고이동 : Return False
            Case cls전표종류.자체소모 : Return False
            Case cls전표종류.정상품전환 : Return False
            Case cls전표종류.데모수탁 : Return False
            Case cls전표종류.데모위탁 : Return False
            Case cls전표종류.판매수탁 : Return False
            Case cls전표종류.판매위탁 : Return False
            Case cls전표종류.사업장입고 : Return False
            Case cls전표종류.사업장출고 : Return False
            Case Else : Return True
        End Select
    End Function
    Private Function is카드사용전표(ByVal str전표종류 As String) As Boolean
        Select Case str전표종류
            Case cls전표종류.재고조정 : Return False
            Case cls전표종류.재고이동 : Return False
            Case cls전표종류.자체소모 : Return False
            Case cls전표종류.정상품전환 : Return False
            Case cls전표종류.데모수탁 : Return False
            Case cls전표종류.데모위탁 : Return False
            Case cls전표종류.판매수탁 : Return False
            Case cls전표종류.판매위탁 : Return False
            Case cls전표종류.사업장입고 : Return False
            Case cls전표종류.사업장출고 : Return False
            Case Else : Return True
        End Select
    End Function
    Private Function is어음사용전표(ByVal str전표종류 As String) As Boolean
        Select Case str전표종류
            Case cls전표종류.재고조정 : Return False
            Case cls전표종류.재고이동 : Return False
            Case cls전표종류.자체소모 : Return False
            Case cls전표종류.정상품전환 : Return False
            Case cls전표종류.데모수탁 : Return False
            Case cls전표종류.데모위탁 : Return False
            Case cls전표종류.판매수탁 : Return False
            Case cls전표종류.판매위탁 : Return False
            Case cls전표종류.사업장입고 : Return False
            Case cls전표종류.사업장출고 : Return False
            Case Else : Return True
        End Select
    End Function

    ''' <summary>
    ''' A slip kind with no ledger postings returns True without touching the database. Otherwise
    ''' the result is whatever delete계정원장레코드 reports. Any exception is rethrown with its full
    ''' ToString text as the message, not as an inner exception.
    ''' </summary>
    Private Function 계정원장삭제(ByVal dt거래일자 As Date,
                              ByVal n전표번호 As Integer,
                              ByVal str전표종류 As String) As Boolean
        Try
            If is분개전표(str전표종류) = False Then Return True
            Dim xx As New cls계정원장("")
            xx.DB명 = DB명
            xx.DB소유자 = DB소유자
            If xx.delete계정원장레코드(dt거래일자, n전표번호) = True Then Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Follows the same pattern as 계정원장삭제, guarded by is계좌사용전표. A False from the delete falls
    ''' through to the final Return False.
    ''' </summary>
    Private Function 계좌내역삭제(ByVal dt거래일자 As Date,
                              ByVal n전표번호 As Integer,
                              ByVal str전표종류 As String) As Boolean
        Try
            If is계좌사용전표(str전표종류) = False Then Return True
            Dim xx As New cls은행계좌내역("")
            xx.DB명 = DB명
            xx.DB소유자 = DB소유자
            If xx.delete계좌내역레코드(dt거래일자, n전표번호) = True Then Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Uses the same guard-then-delete pattern for card records. 전표관련자료삭제 can bypass it entirely
    ''' through its optional flag.
    ''' </summary>
    Private Function 카드내역삭제(ByVal dt거래일자 As Date,
                              ByVal n전표번호 As Integer,
                              ByVal str전표종류 As String) As Boolean
        Try
            If is카드사용전표(str전표종류) = False Then Return True
            Dim xx As New cls카드내역("")
            xx.DB명 = DB명
            xx.DB소유자 = DB소유자
            If xx.delete카드내역레코드(dt거래일자, n전표번호) = True Then Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Uses the same pattern for the bill register. Unlike the other helpers, the data object here
    ''' is created without a constructor argument.
    ''' </summary>
    Private Function 어음대장삭제(ByVal dt거래일자 As Date,
                              ByVal n전표번호 As Integer,
                              ByVal str전표종류 As String) As Boolean
        Try
            If is어음사용전표(str전표종류) = False Then Return True
            Dim xx As New 어음관련.cls어음대장
            xx.DB명 = DB명
            xx.DB소유자 = DB소유자
            If xx.delete어음대장레코드(dt거래일자, n전표번호) = True Then Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' This overload removes only the customer ledger rows, through 거래처원장삭제, and wraps that call in
    ''' the shared logging pattern.
    ''' </summary>
    Public Function 거래처관련자료삭제(ByVal scrid As String, ByRef 전표 As cls전표) As Boolean
        Dim b성공여부 As Boolean = False
        Dim str작업 As String
        Dim str전표상세 As String = ""

        Dim str스키마 As String = ""
        ' For example, DB명 "ACC" with DB소유자 "dbo" gives "ACC.dbo.", and DB명 alone gives "ACC.". An
        ' empty DB명 gives an empty prefix whatever the owner is.
        If DB명 <> "" Then
            str스키마 = DB명
            If DB소유자 <> "" Then str스키마 = str스키마 & "." & DB소유자
            str스키마 = str스키마 & "."
        End If

        Try
            '로그기록
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str작업 = "자료삭제"
                str전표상세 = "거래처관련자료[" & 전표.전표종류명 & ", " &
                                    전표.거래일자.ToShortDateString & ", " &
                                    CStr(전표.전표번호) & ", " &
                                    전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            ' Exit Try leaves b성공여부 False, so the log line gets the failure suffix and the method
            ' returns False. An exception, by contrast, is rethrown, and then neither the log
            ' write nor the return happens.
            If (거래처원장삭제(scrid, 전표) = False) Then Exit Try

            b성공여부 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        ' The log record is written for both outcomes, but only when the flag is on; the text
        ' built before the deletion is reused with a suffix.
        If (g_작업환경.b로그기록여부_전표상세 = True) Then
            If (b성공여부 = True) Then
                str전표상세 = str전표상세 & " 성공."
            Else
                str전표상세 = str전표상세 & " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str전표상세, str작업, "1", str스키마, 0)
        End If
        Return b성공여부
    End Function
    ''' <summary>
    ''' This overload follows the same flow for a 대체전표 slip and deletes only its customer ledger
    ''' rows.
    ''' </summary>
    Public Function 거래처관련자료삭제(ByVal scrid As String, ByRef 대체전표 As cls대체전표) As Boolean
        Dim b성공여부 As Boolean = False
        Dim str작업 As String
        Dim str전표상세 As String = ""
        Dim str스키마 As String = ""

        If DB명 <> "" Then
            str스키마 = DB명
            If DB소유자 <> "" Then str스키마 = str스키마 & "." & DB소유자
            str스키마 = str스키마 & "."
        End If

        Try
            '로그기록
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str작업 = "자료삭제"
                str전표상세 = "거래처관련자료[" & 대체전표.전표종류명 & ", " &
                                    대체전표.거래일자.ToShortDateString & ", " &
                                    CStr(대체전표.전표번호) & ", " &
                                    대체전표.거래처명 & "(" & 대체전표.거래처코드 & ")] 삭제"
            End If

            If (거래처원장삭제(scrid, 대체전표) = False) Then Exit Try

            b성공여부 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        If (g_작업환경.b로그기록여부_전표상세 = True) Then
            If (b성공여부 = True) Then
                str전표상세 = str전표상세 & " 성공."
            Else
                str전표상세 = str전표상세 & " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str전표상세, str작업, "1", str스키마, 0)
        End If
        Return b성공여부
    End Function
    '전표관련 자료 삭제 (계정일계|계정원장|은행계좌내역|카드내역|어음대장)
    Public Function 전표관련자료삭제(ByVal scrid As String,
                             ByRef 전표 As cls전표,
                             Optional ByVal b카드입금전표삭제 As Boolean = True) As Boolean
        ' The cls전표 variant looks up the bank account's ledger code before deleting anything. Its
        ' optional flag lets a caller keep card records while the other records are removed.
        Dim b성공여부 As Boolean = False
        Dim str작업 As String
        Dim str전표상세 As String = ""
        Dim str스키마 As String = ""

        If DB명 <> "" Then
            str스키마 = DB명
            If DB소유자 <> "" Then str스키마 = str스키마 & "." & DB소유자
            str스키마 = str스키마 & "."
        End If

        Try
            '로그기록
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str작업 = "자료삭제"
                str전표상세 = "전표관련자료[" & 전표.전표종류명 & ", " &
                                    전표.거래일자.ToShortDateString & ", " &
                                    CStr(전표.전표번호) & ", " &
                                    전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            '계좌계정
            If 전표.계좌번호 <> "" Then
                ' A failed account lookup stops the chain before any record has been deleted.
                If cls은행계좌.get계좌계정코드(scrid, 전표.계좌번호, 전표.계좌계정코드, 전표.계좌계정명, str스키마) = False Then Exit Try
            End If

            ' The order is daily totals, then ledger, bank account, card and bill. This code opens
            ' no transaction, so a False midway leaves the earlier deletions in place.
            If 계정일계삭제(전표.거래일자, 전표.전표번호) = False Then Exit Try
            If 계정원장삭제(전표.거래일자, 전표.전표번호, 전표.전표종류) = False Then Exit Try
            If 계좌내역삭제(전표.거래일자, 전표.전표번호, 전표.전표종류) = False Then Exit Try
            ' AndAlso short-circuits, so with the flag False, 카드내역삭제 is never called and card
            ' records stay.
            If b카드입금전표삭제 = True AndAlso 카드내역삭제(전표.거래일자, 전표.전표번호, 전표.전표종류) = False Then Exit Try
            If 어음대장삭제(전표.거래일자, 전표.전표번호, 전표.전표종류) = False Then Exit Try
            b성공여부 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        If (g_작업환경.b로그기록여부_전표상세 = True) Then
            If (b성공여부 = True) Then
                str전표상세 = str전표상세 & " 성공."
            Else
                str전표상세 = str전표상세 & " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str전표상세, str작업, "1", str스키마, 0)
        End If
        Return b성공여부
    End Function
    '대체전표 관련 자료 삭제 (계정일계|계정원장|은행계좌내역|카드내역|어음대장)
    Public Function 대체전표관련자료삭제(ByVal scrid As String, ByRef 대체전표 As cls대체전표) As Boolean
        ' Unlike the cls전표 variant, this one does no account lookup and always deletes card
        ' records.
        Dim b성공여부 As Boolean = False
        Dim str작업 As String
        Dim str전표상세 As String = ""
        Dim str스키마 As String = ""

        If DB명 <> "" Then
            str스키마 = DB명
            If DB소유자 <> "" Then str스키마 = str스키마 & "." & DB소유자
            str스키마 = str스키마 & "."
        End If

        Try
            '로그기록
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str작업 = "자료삭제"
                str전표상세 = "전표관련자료[" & 대체전표.전표종류명 & ", " &
                                    대체전표.거래일자.ToShortDateString & ", " &
                                    CStr(대체전표.전표번호) & ", " &
                                    대체전표.거래처명 & "(" & 대체전표.거래처코드 & ")] 삭제"
            End If

            If (계정일계삭제(대체전표.거래일자, 대체전표.전표번호) = False) Then Exit Try
            If (계정원장삭제(대체전표.거래일자, 대체전표.전표번호, 대체전표.전표종류) = False) Then Exit Try
            If (계좌내역삭제(대체전표.거래일자, 대체전표.전표번호, 대체전표.전표종류) = False) Then Exit Try
            If (카드내역삭제(대체전표.거래일자, 대체전표.전표번호, 대체전표.전표종류) = False) Then Exit Try
            If (어음대장삭제(대체전표.거래일자, 대체전표.전표번호, 대체전표.전표종류) = False) Then Exit Try
            b성공여부 = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        If (g_작업환경.b로그기록여부_전표상세 = True) Then
            If (b성공여부 = True) Then
                str전표상세 = str전표상세 & " 성공."
            Else
                str전표상세 = str전표상세 & " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str전표상세, str작업, "1", str스키마, 0)
        End If
        Return b성공여부
    End Function
    '상품관련 자료 삭제 (전표|매입매출장|상품일자별매입가격|상품현재고)
    Public Function 상품관련자료삭제(ByVal scrid As String,
                            ByRef 전표 As cls전표,
                            Optional ByVal b영구삭제 As Boolean = False) As Boolean
        ' Only delete전표 receives b영구삭제; the restores and the purchase-price delete run the same
        ' way in either case.
        Dim b성공여부 As Boolean = False
        Dim str작업 As String
        Dim str전표상세 As String = ""
        Dim str스키마 As String = ""

        If DB명 <> "" Then
            str스키마 = DB명
            If DB소유자 <> "" Then str스키마 = str스키마 & "." & DB소유자
            str스키마 = str스키마 & "."
        End If

        Dim m_현재고 As cls상품현재고
        Dim m_매입매출장 As cls매입매출장
        Dim m_매입단가 As cls상품일자별매입가격

        Try
            '로그기록
            If g_작업환경.b로그기록여부_전표상세 = True Then
                str작업 = "자료삭제"
                str전표상세 = "상품관련자료[" & 전표.전표종류명 & ", " &
                                    전표.거래일자.ToShortDateString & ", " &
                                    CStr(전표.전표번호) & ", " &
                                    전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            m_현재고 = New cls상품현재고(DB명, DB소유자)
            m_매입매출장 = New cls매입매출장(DB명, DB소유자)
            m_매입단가 = New cls상품일자별매입가격

            ' These four properties select which rows of the sales and purchase book the restore
            ' and delete calls below act on.
            m_매입매출장.거래일자 = 전표.거래일자
            m_매입매출장.자료종류 = "0"
            m_매입매출장.전표번호 = 전표.전표번호
            m_매입매출장.전표종류 = 전표.전표종류
            ' Stock is restored first, then the purchase price, then the slip rows, and finally
            ' the dated purchase-price records. The first False skips the remaining steps, and the
            ' steps already done are not undone.
            If m_매입매출장.restore상품현재고() = False Then Exit Try
            If m_매입매출장.restore매입단가() = False Then Exit Try
            If m_매입매출장.delete전표(b영구삭제) = False Then Exit Try
            If m_매입단가.delete레코드(전표.거래일자, 전표.전표번호) = False Then Exit Try


            b성공여부 = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        If (g_작업환경.b로그기록여부_전표상세 = True) Then
            If (b성공여부 = True) Then
                str전표상세 = str전표상세 & " 성공."
            Else
                str전표상세 = str전표상세 & " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, str전표상세, str작업, "1", str스키마, 0)
        End If
        Return b성공여부
    End Function
    ''' <summary>
    ''' This method writes credit lines first and debit lines second into one cls계정원장 instance. The
    ''' first write uses whatever 계정코드 the caller left in m_계정원장. The method returns False on the
    ''' first failed write, and lines already written stay.
    ''' </summary>
    Private Function 분개_입금전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean
        Dim b성공여부 As Boolean = True

        Dim d지급수수료 As Double = 0
        Dim b운반비반영 As Boolean = False

        m_계정원장.거래처코드 = 전표.거래처코드
        m_계정원장.차변금액 = 0
        Dim str상대계정코드 As String = ""
        ' The counter-account list is built from the nonzero payment parts in the fixed order
        ' cash, bank, card sale and bill. 표시전표종류 keeps the last match, so any card-sale or bill
        ' part makes it 대체. For example, nonzero cash and bill amounts give the cash code and the
        ' bill code joined by a comma, with 대체.
        If 전표.현금금액 <> 0 Then
            If str상대계정코드 <> "" Then str상대계정코드 = str상대계정코드 & ","
            str상대계정코드 = str상대계정코드 & cls계정코드.현금
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        If 전표.은행금액 <> 0 Then
            If str상대계정코드 <> "" Then str상대계정코드 = str상대계정코드 & ","
            str상대계정코드 = str상대계정코드 & cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If

        If (전표.카드번호 <> "") And (전표.카드거래종류 = cls카드거래종류.거래) And (전표.카드금액 <> 0) Then
            If str상대계정코드 <> "" Then str상대계정코드 = str상대계정코드 & ","
            str상대계정코드 = str상대계정코드 & cls계정코드.미수금
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0 Then
            If str상대계정코드 <> "" Then str상대계정코드 = str상대계정코드 & ","
            str상대계정코드 = str상대계정코드 & cls계정코드.받을어음
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        m_계정원장.상대계정코드 = str상대계정코드


        ' The main credit equals the supply price plus freight. When the open-market flag is on,
        ' freight is instead posted as its own 외상매출금 credit below.
        m_계정원장.대변금액 = 전표.공급가액
        If g_작업환경.오픈마켓매출관리_샵킬러_사용여부 = False Then
            m_계정원장.대변금액 += 전표.운반비
        End If

        ' For a card deposit-and-withdrawal with a bank amount, the main credit line is booked
        ' against the card company rather than the customer.
        If (전표.카드번호 <> "") And (전표.카드거래종류 = cls카드거래종류.입출금) And (전표.은행금액 <> 0) Then
            m_계정원장.거래처코드 = 전표.카드사코드
        End If

        If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False

        If g_작업환경.오픈마켓매출관리_샵킬러_사용여부 = True AndAlso
            전표.운반비 <> 0 Then
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.대변금액 = 전표.운반비
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If
        ' The VAT credit line keeps the 거래처코드 and 상대계정코드 left by the previous write.
        If 전표.부가세 <> 0 Then
            m_계정원장.계정코드 = cls계정코드.예수부가세
            m_계정원장.대변금액 = 전표.부가세
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        '카드사수수료-입금-지급수수료,미수금
        d지급수수료 = 0
        ' The card fee becomes a debit to 지급수수료 against the card company, and the credit amount is
        ' zeroed so that this line carries only the debit.
        If (전표.카드번호 <> "") And (전표.카드거래종류 = cls카드거래종류.입출금) And (전표.카드수수료 <> 0) Then
            m_계정원장.거래처코드 = 전표.카드사코드
            d지급수수료 = 전표.카드수수료
            m_계정원장.차변금액 = d지급수수료
            m_계정원장.대변금액 = 0
            m_계정원장.계정코드 = cls계정코드.지급수수료
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        ' The credit amount is cleared so that none of the debit lines below inherit a leftover
        ' credit.
        m_계정원장.대변금액 = 0
        If (전표.상대계정코드 <> "") And (전표.상대계정금액 <> 0) Then
            m_계정원장.거래처코드 = 전표.거래처코드
            ' The first debit line written adds 운반비 on top of its own amount. For example, a cash amount of
            ' 10000 with freight of 2500 gives a debit of 12500.
            m_계정원장.차변금액 = 전표.상대계정금액
            If b운반비반영 = False Then m_계정원장.차변금액 += 전표.운반비 : b운반비반영 = True
            m_계정원장.계정코드 = 전표.상대계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        ' Freight lands on whichever debit line is written first. For example, with no
        ' counter-account amount, cash 0, bank 30000 and freight 3000, the bank line debits 33000
        ' and the later card or bill lines get no freight.
        If 전표.현금금액 <> 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.현금금액
            If b운반비반영 = False Then m_계정원장.차변금액 += 전표.운반비 : b운반비반영 = True
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        '은행금액-계좌계정(입금)
        If 전표.은행금액 <> 0 Then
            m_계정원장.거래처코드 = cls작업환경.자사_거래처코드
            m_계정원장.차변금액 = 전표.은행금액
            If b운반비반영 = False Then m_계정원장.차변금액 += 전표.운반비 : b운반비반영 = True
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        ' A card sale debits 미수금 against the card company. A deposit-and-withdrawal writes nothing
        ' here because its fee line was written above.
        m_계정원장.대변금액 = 0
        If 전표.카드번호 <> "" Then
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래
                    If (전표.카드금액 <> 0) Then
                        m_계정원장.거래처코드 = 전표.카드사코드
                        m_계정원장.차변금액 = 전표.카드금액
                        If b운반비반영 = False Then m_계정원장.차변금액 += 전표.운반비 : b운반비반영 = True
                        m_계정원장.계정코드 = cls계정코드.미수금
                        m_계정원장.상대계정코드 = 전표.계정명
                        m_계정원장.표시전표종류 = cls전표종류명.대체
                        If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
                    End If
                Case cls카드거래종류.입출금
                Case Else
                    ' Any other card transaction kind returns False after the credit lines have
                    ' already been written, and this method does not remove them.
                    Return False
            End Select
        End If
        If (전표.어음금액 <> 0) Then
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.차변금액 = 전표.어음금액
            If b운반비반영 = False Then m_계정원장.차변금액 += 전표.운반비 : b운반비반영 = True
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If (m_계정원장.write계정원장레코드(m_계정원장, DatabaseManager.cls기록종류.추가) = False) Then Return False
        End If

        ' b성공여부 is never changed from True; every failure path returns False directly instead.
        Return b성공여부
    End Function
End Class
