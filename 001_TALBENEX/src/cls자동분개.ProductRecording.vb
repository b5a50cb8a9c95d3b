' Records the product-side effects of a voucher (전표). For each product line it writes a 매입매출장
' record, then either a purchase-price record or a cost calculation depending on the voucher kind,
' then the 상품현재고 record. There are three entry points: a spread with caller-supplied column
' numbers that accepts many voucher kinds, a single line with assembly-part expansion, and a batch
' read from a spread with fixed columns. The last two accept only purchase (매입) and sales (매출)
' vouchers. All three follow the same steps per line: decide the tax-inclusion flag, look up stock
' and the previous purchase price, write the ledger record, then do the kind-specific work. A
' failed step jumps to a shared label that returns False, while any exception is rethrown wrapped
' in a new Exception.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Web
Partial Public Class cls자동분개
	
	
    '전표 하나에 담긴 여러단가의 상품관련자료 기록
    Public Function 상품관련자료기록(ByVal scrid As String, ByRef 전표 As cls전표, ByRef spread매입매출장 As FarPoint.Win.Spread.FpSpread, ByVal COL_상품코드 As Integer, ByVal COL_현재고 As Integer, ByVal COL_수량 As Integer, ByVal COL_단가 As Integer, ByVal COL_공급가 As Integer, ByVal COL_부가세 As Integer, ByVal COL_합계금액 As Integer, ByVal COL_비고 As Integer, ByVal COL_이전단가 As Integer, ByVal COL_이전단가세액포함여부 As Integer, ByVal COL_수정전단가 As Integer, ByVal COL_수정전단가세액포함여부 As Integer, ByVal b전표갱신 As Boolean) As Boolean
		
        ' Processes every spread row in order and returns True only if every row with a product
        ' code, plus the warehouse-transfer follow-up, succeeded. A failure partway leaves the
        ' earlier rows' records already written.
        Dim lngi As Integer
        Dim 이전단가 As Double
        Dim 이전수량 As Double
        Dim 로그설명 As String
        Dim b성공체크 As Boolean = False

        ' The prefix is DB명 + "." + DB소유자 + ".", or just DB명 + "." when there is no owner, or ""
        ' when DB명 is empty. For example, "X" and "Y" give "X.Y.". It is used only for the log
        ' write at the end.
        Dim DBPrefix As String = ""
        If DB명 <> "" Then
            DBPrefix = DB명
            If DB소유자 <> "" Then
                DBPrefix = DBPrefix & "." & DB소유자
            End If
            DBPrefix = DBPrefix & "."
        End If

        ' The two flags start from the workplace settings, and a row's own test overrides them
        ' only when it gives a non-empty result.
        Dim 단가세액포함여부 As String
        Dim 매입매출장단가세액포함여부 As String = "N"
        Dim 상품매입가격단가세액포함여부 As String = "N"
        단가세액포함여부 = ""

        If g_작업환경.b부가세포함매입단가 Then
            매입매출장단가세액포함여부 = "Y"
        End If
        If g_작업환경.b부가세포함단가 Then
            상품매입가격단가세액포함여부 = "Y"
        End If

        Try
            ' Kinds are checked before any record object is made, so an unlisted kind throws
            ' without writing anything.
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, _
                        cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, _
                        cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, _
                        cls전표종류.정상품전환, cls전표종류.데모수탁, cls전표종류.데모위탁, _
                        cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.사업장입고, _
                        cls전표종류.사업장출고, cls전표종류.견적서
                Case Else
                    Throw New Exception("전표종류 '" & 전표.전표종류 & "'는 잘못된 값입니다.")
            End Select

            ' The description is built only when detail logging is on. Otherwise it stays unset,
            ' and the closing block never reads it.
            If g_작업환경.b로그기록여부_전표상세 Then
                '로그를 기록하기 시작함 - 로그용 설명 만들기
                로그설명 = "상품관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If

            ' One instance of each record class is reused for all rows. Every row overwrites the
            ' item fields, while the voucher-level fields set before the loop stay as they are.
            Dim 매입매출장 As New cls매입매출장(DB명, DB소유자)
            Dim 상품현재고 As New cls상품현재고(DB명, DB소유자)
            Dim 상품매입가격 As New cls상품매입가격(DB명, DB소유자)

            '스프레드의 컬럼번호 임시저장
            Me.COL_상품코드 = COL_상품코드
            ' The column numbers are stored on the instance so other members of this class can
            ' read the same spread layout. Each call replaces the values from any earlier call.
            Me.COL_현재고 = COL_현재고
            Me.COL_수량 = COL_수량
            Me.COL_단가 = COL_단가
            Me.COL_공급가 = COL_공급가
            Me.COL_부가세 = COL_부가세
            Me.COL_합계금액 = COL_합계금액
            Me.COL_이전단가 = COL_이전단가
            Me.COL_이전단가세액포함여부 = COL_이전단가세액포함여부
            Me.COL_수정전단가 = COL_수정전단가
            Me.COL_수정전단가세액포함여부 = COL_수정전단가세액포함여부
            Me.COL_비고 = COL_비고

            ' The voucher header is copied into the ledger object once. Only item fields change
            ' per row.
            Call 전표내용을매입매출장에대입(전표, 매입매출장)
            '매입매출장 setting
			
            '매입매출장에 스프레드 쭉 읽으면서저장
            For lngi = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                ' Inside this With block, some cells are read through .Cells and some through the
                ' full spread path. Both refer to the same active sheet.
                With spread매입매출장.ActiveSheet

                    매입매출장.상품코드 = Trim(spread매입매출장.ActiveSheet.Cells(lngi, COL_상품코드).Text)
                    상품현재고.상품코드 = 매입매출장.상품코드
                    상품매입가격.상품코드 = 매입매출장.상품코드


                    ' Rows with a blank (trimmed) product code are skipped entirely: no ledger,
                    ' price or stock write happens for them.
                    If 매입매출장.상품코드 <> "" Then
                        '창고번호 정보 추가
                        매입매출장.창고번호 = 전표.창고번호
                        매입매출장.현재고 = cls공통.checknull(.Cells(lngi, COL_현재고).Text, "D")
                        매입매출장.수량 = cls공통.checknull(.Cells(lngi, COL_수량).Text, "D")
                        매입매출장.단가 = cls공통.checknull(.Cells(lngi, COL_단가).Text, "D")
                        매입매출장.공급가 = cls공통.checknull(.Cells(lngi, COL_공급가).Text, "D")
                        매입매출장.부가세 = cls공통.checknull(.Cells(lngi, COL_부가세).Text, "D")
                        매입매출장.합계금액 = cls공통.checknull(.Cells(lngi, COL_합계금액).Text, "D")
                        매입매출장.이전단가 = cls공통.checknull(.Cells(lngi, COL_이전단가).Text, "D")
                        매입매출장.이전단가세액포함여부 = cls공통.checknull(.Cells(lngi, COL_이전단가세액포함여부).Text, "S")
                        ' Pre-edit price columns are read only when updating an existing voucher.
                        ' For a new voucher they are forced to 0 and "".
                        If b전표갱신 Then
                            매입매출장.수정전단가 = cls공통.checknull(.Cells(lngi, COL_수정전단가).Text, "D")
                            매입매출장.수정전단가세액포함여부 = cls공통.checknull(.Cells(lngi, COL_수정전단가세액포함여부).Text, "S")
                        Else
                            매입매출장.수정전단가 = 0
                            매입매출장.수정전단가세액포함여부 = ""
                        End If
                        매입매출장.비고 = cls공통.checknull(Trim(spread매입매출장.ActiveSheet.Cells(lngi, COL_비고).Text), "S")

                        단가세액포함여부 = get단가세액포함여부(매입매출장)
                        ' The flag is stored per direction and is never reset between rows. A row
                        ' whose test returns "" therefore inherits the previous row's value, not
                        ' the setting default.
                        Select Case 전표.전표종류
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                                cls전표종류.재고이동, cls전표종류.자체소모, _
                                cls전표종류.정상품전환, cls전표종류.AS입고, cls전표종류.사업장입고
                                If 단가세액포함여부 <> "" Then
                                    매입매출장단가세액포함여부 = 단가세액포함여부
                                End If
                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁, _
                                cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.사업장출고, cls전표종류.견적서
                                If 단가세액포함여부 <> "" Then
                                    상품매입가격단가세액포함여부 = 단가세액포함여부
                                End If
                        End Select


                        '현재고 체크용으로
                        상품현재고.상품현재고 = 매입매출장.현재고

                        ' In update mode the stock lookup is skipped, so 상품현재고 keeps the 현재고 value
                        ' taken from the spread just above. In add mode 매입매출장현재고대입 refreshes it,
                        ' and a False result aborts the whole call.
                        If b전표갱신 Then
                            '전표갱신일 경우에는 원가계산을 하지 않으므로
                        Else
                            '상품코드로 현재고 조회
                            If 매입매출장현재고대입(상품현재고, 매입매출장) = False Then GoTo lb_ReturnFalse

                        End If

                        '************************************************************************************************

                        '상품코드로 이전단가 조회
                        If 매입매출장.get이전매입단가(매입매출장.이전단가, 매입매출장.이전단가세액포함여부, 이전단가) = False Then GoTo lb_ReturnFalse

                        '매입매출장 write
                        If 매입매출장.write레코드(DatabaseManager.cls기록종류.추가) = False Then GoTo lb_ReturnFalse
                        '산출된 단가세액포함여부 setting
                        단가세액포함여부 = 매입매출장.이전단가세액포함여부
                        ' The flag passed on is the one the ledger object holds after the
                        ' previous-price lookup. If that is blank it falls back to "N", or to "Y"
                        ' when purchase prices are configured as tax-inclusive.
                        If 단가세액포함여부 = "" Then
                            단가세액포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 Then 단가세액포함여부 = "Y"
                        End If


                        '원가계산은 추가일 때에만 한다
                        Select Case 전표.전표종류
                            ' Inbound kinds that carry a purchase price write a 상품매입가격 record.
                            ' Other accepted kinds not listed in either branch (for example 재고이동
                            ' or AS입고) only get the ledger and stock writes.
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                                '상품매입가격 write
                                If 상품매입가격관련자료기록(전표, 매입매출장, 상품현재고, 상품매입가격, 매입매출장단가세액포함여부, 단가세액포함여부) = False Then GoTo lb_ReturnFalse

                            ' Outbound kinds are costed. The real-time option combined with moving
                            ' average uses get이동평균단가. Every other combination, whether real-time
                            ' FIFO or not real-time at all, goes through update일자별매입가격.
                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서
                                '실시간원가처리 인 경우
                                If g_작업환경.b원가계산실시간처리여부 Then
                                    '이동평균단가 사용하는 경우
                                    If g_작업환경.b이동평균단가 Then
                                        ' 이전단가 and 이전수량 are passed in uninitialised and reused
                                        ' across rows. The method receives them alongside the True
                                        ' argument.
                                        If 매입매출장.get이동평균단가(이전단가, 이전수량, True) = False Then GoTo lb_ReturnFalse
                                    Else    '선입선출 옵션의 경우
                                        If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                                    End If
                                Else    '실시간 원가처리가 아닌 경우
                                    If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                                End If

                        End Select

                        '상품현재고 write

                        If 상품현재고기록(전표, 매입매출장, 상품현재고) = False Then GoTo lb_ReturnFalse

                    End If

                End With
            Next

            '첫번째 창고에서 두번째 창고로의 이동내역을 auto로 기록해주어야 한다!
            If 전표.전표종류 = cls전표종류.재고이동 Then
                ' This runs once, after every row is written, and only for warehouse transfers. It
                ' uses the same ledger and stock objects, which still hold the last row's item
                ' fields.
                If 재고이동출고창고내역기록(b전표갱신, spread매입매출장, 전표, 매입매출장, 상품현재고) = False Then GoTo lb_ReturnFalse
            End If

            ' This is reached only when no step returned False and nothing threw. The fall-through
            ' to the label below then reports success.
            b성공체크 = True
        Catch e As Exception
            ' The whole text of the original exception, including its stack trace, becomes the
            ' message of a plain Exception. On this path the log block below is not executed.
            Throw New Exception(e.ToString)
        End Try

' Both the success fall-through and every GoTo from a failed step arrive here, so the log records
' " 성공." or " 실패." according to b성공체크.
lb_ReturnFalse:
        If g_작업환경.b로그기록여부_전표상세 Then
            If b성공체크 Then
                로그설명 = 로그설명 & " 성공."
            Else
                로그설명 = 로그설명 & " 실패."
            End If

            ' The prefix built at the top lets the log record go to the same database named by DB명
            ' and DB소유자.
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, 로그설명, "자료추가", "1", DBPrefix, 0)
        End If

        Return b성공체크

    End Function

    '단건처리
    Public Function 상품관련자료기록_개별처리(ByVal scrid As String, ByVal b첫행 As Boolean, ByRef 전표 As cls전표, _
    ByVal str품번 As String, ByVal d수량 As Double, _
    ByVal d단가 As Double, ByVal d공급가액 As Double, ByVal d세액 As Double, ByVal d합계금액 As Double, _
    ByVal str비고 As String) As Boolean

        ' Writes one voucher line. If the product is an assembly, it also writes one line per
        ' component. 전표.매출원가 accumulates across calls, so the caller must pass b첫행 True on the
        ' first line of a voucher to reset the totals.
        Dim 이전단가 As Double
        Dim 이전수량 As Double

        Dim b성공체크 As Boolean
        b성공체크 = False

        Dim 단가세액포함여부 As String
        Dim 매입매출장단가세액포함여부 As String = "N"
        Dim 상품매입가격단가세액포함여부 As String = "N"
        단가세액포함여부 = ""

        If g_작업환경.b부가세포함단가 Then
            상품매입가격단가세액포함여부 = "Y"
        End If
        If g_작업환경.b부가세포함매입단가 Then
            매입매출장단가세액포함여부 = "Y"
        End If


        Try

            ' Only purchase and sales vouchers are accepted. The later Select branches that name
            ' other kinds are never reached from here.
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출
                    '정상전표임 - ok
                Case Else
                    Throw New Exception("매입 또는 매출전표가 아닙니다.")
            End Select

            ' These objects are built from scrid and fully initialised on every call, so nothing
            ' carries over between single-line calls except the totals on 전표.
            Dim 매입매출장 As New cls매입매출장(scrid)
            Dim 상품현재고 As New cls상품현재고(scrid)
            Dim 상품매입가격 As New cls상품매입가격(scrid)
            Dim 조립품정보 As New cls조립품정보(scrid)

            매입매출장.initData()
            상품현재고.initAll()
            상품매입가격.initAll()
            조립품정보.initData()

            '매입매출장 setting
            매입매출장.거래일자 = 전표.거래일자
            매입매출장.전표번호 = 전표.전표번호
            매입매출장.전표종류 = 전표.전표종류
            매입매출장.거래처코드 = 전표.거래처코드
            매입매출장.고객담당자 = 전표.고객담당자
            매입매출장.창고번호 = 전표.창고번호
            매입매출장.폐기여부 = "N"
            상품현재고.창고번호 = 전표.창고번호

            '매입매출장 단건 저장
            If b첫행 Then
                전표.재고자산평가이익 = 0
                전표.재고자산평가손실 = 0
                전표.매출원가 = 0
            End If

            매입매출장.init수량금액()
            매입매출장.상품코드 = str품번
            상품현재고.상품코드 = 매입매출장.상품코드
            상품매입가격.상품코드 = 매입매출장.상품코드

            ' A blank product code writes nothing and still returns True.
            If 매입매출장.상품코드 <> "" Then
                '2006.12.20 - THP.DLL로 변환
                Dim arlist_parts As ArrayList
                Dim arls_Amount As ArrayList

                arlist_parts = New ArrayList
                arls_Amount = New ArrayList

                '조립품코드를 세팅하고
                조립품정보.조립품코드 = 매입매출장.상품코드
                '부품목록, 수량을 얻는 method호출
                조립품정보.load부품목록(arlist_parts, arls_Amount)

                ' The loop runs Count + 1 times. Pass 0 is the entered product itself, and pass i
                ' is component i - 1. An empty component list still gives exactly one pass, for
                ' the product.
                For i As Integer = 0 To arlist_parts.Count
                    매입매출장.init수량금액()

                    ' Only the entered product takes the caller's money amounts. Each component
                    ' gets its quantity scaled by the assembly quantity, for example d수량 3 ×
                    ' component amount 2 = 6, and is marked "부품".
                    If i = 0 Then
                        매입매출장.수량 = d수량                        '수량
                        매입매출장.단가 = d단가                        '단가
                        매입매출장.공급가 = d공급가액                    '공급가
                        매입매출장.부가세 = d세액                        '부가세
                        매입매출장.합계금액 = d합계금액                    '합계금액
                        매입매출장.비고 = str비고                      'str비고
                    Else
                        매입매출장.상품코드 = arlist_parts(i - 1)
                        상품현재고.상품코드 = 매입매출장.상품코드
                        상품매입가격.상품코드 = 매입매출장.상품코드

                        '조립품은 수량만 입력
                        매입매출장.수량 = d수량 * CDbl(cls공통.checknull(arls_Amount(i - 1), "D"))
                        매입매출장.비고 = "부품"
                    End If

                    ' A zero-quantity line is written with all money amounts zeroed, whatever the
                    ' caller passed.
                    If 매입매출장.수량 = 0 Then
                        매입매출장.공급가 = 0
                        매입매출장.부가세 = 0
                        매입매출장.합계금액 = 0
                    End If

                    ' The test infers whether 단가 already includes tax. Take 수량 2, 공급가 200, 부가세 20,
                    ' 합계 220: 단가 110 gives 220 = 2×110, so "Y". 단가 100 gives 220 ≠ 200, so "N".
                    ' With 부가세 0 the test compares 공급가 instead: 200 = 2×100 gives "N", and a
                    ' mismatch gives "Y". Zero quantity gives "".
                    Dim str단가세액포함여부 As String
                    str단가세액포함여부 = "Y"
                    With 매입매출장
                        If .수량 <> 0 Then
                            If .부가세 <> 0 Then
                                '공급가 <> <수량 * 단가>이면 E_MISS까지 한 Case
                                '조립품인 경우는 수량이 1, 단가가 0이므로 걸리지 않는다.
                                If .합계금액 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "N"
                                Else
                                    str단가세액포함여부 = "Y"
                                End If
                            ElseIf .공급가 <> .수량 * .단가 Then
                                str단가세액포함여부 = "Y"
                            Else
                                str단가세액포함여부 = "N"
                            End If
                        Else
                            str단가세액포함여부 = ""
                        End If
                    End With

                    Select Case 전표.전표종류

                        '일괄일 경우 단가를 세액포함으로 해준 후에
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁

                            If str단가세액포함여부 <> "" Then
                                매입매출장단가세액포함여부 = str단가세액포함여부
                            End If

                            ' When purchase prices are meant to include tax but the entered 단가 did
                            ' not, 단가 is rebuilt from the total. In the example above, 220 / 2 =
                            ' 110, rounded by round_internal. Zero quantity is excluded to avoid
                            ' division by zero.
                            If g_작업환경.b부가세포함매입단가 And str단가세액포함여부 = "N" Then
                                With 매입매출장
                                    If .수량 <> 0 Then
                                        '세액 포함인데 단가가 아닌 경우. 예) 도매인터넷신청양식 
                                        '(단가* 수량= 합계금액 인데 단가에 10%가 더해져서 나와야 하는데 10%더해지기 전의 단가가 입력된 경우.
                                        '  거래명세서를 출력하면 입력된 수량,단가,합계금액 만 나온다. )
                                        '세액 포함인 경우 합계금액/수량= 단가 로 나와야 한다.
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If

                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                            If str단가세액포함여부 <> "" Then
                                상품매입가격단가세액포함여부 = str단가세액포함여부
                            End If

                            ' This mirrors the purchase branch using the sales-price setting. It
                            ' fills 상품매입가격단가세액포함여부, which is not passed to the later writes.
                            If g_작업환경.b부가세포함단가 And str단가세액포함여부 = "N" Then
                                With 매입매출장
                                    If .수량 <> 0 Then
                                        '세액 포함인데 단가가 아닌 경우. 예) 도매인터넷신청양식 
                                        '(단가* 수량= 합계금액 인데 단가에 10%가 더해져서 나와야 하는데 10%더해지기 전의 단가가 입력된 경우.
                                        '  거래명세서를 출력하면 입력된 수량,단가,합계금액 만 나온다. )
                                        '세액 포함인 경우 합계금액/수량= 단가 로 나와야 한다.
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If
                    End Select

                    '상품코드로 현재고 조회
                    If 매입매출장현재고대입(상품현재고, 매입매출장) = False Then GoTo lb_ReturnFalse

                    '************************************************************************************************

                    '상품코드로 이전단가 조회
                    If 매입매출장.get이전매입단가(매입매출장.이전단가, 매입매출장.이전단가세액포함여부, 이전단가) = False Then GoTo lb_ReturnFalse

                    '조립품인 경우에는 세금포함이 스프레드에 입력되지 않았으므로
                    '세액포함여부를 조립품인경우에는 이전단가에서 가져온다.
                    If 매입매출장.이전단가세액포함여부 = "Y" Then
                        전표.매출원가 += cls작업환경.round_internal_단가(매입매출장.이전단가 * 매입매출장.수량 / ((g_작업환경.d부가세율 + 100) / 100))
                    Else
                        전표.매출원가 += 매입매출장.이전단가 * 매입매출장.수량
                    End If

                    '매입매출장 write
                    If 매입매출장.write레코드(DatabaseManager.cls기록종류.추가) = False Then GoTo lb_ReturnFalse

                    ' By this point 전표.매출원가 already includes this line's cost: 이전단가 × 수량, or, when
                    ' the previous price included tax, that product divided by (1 + rate/100) and
                    ' rounded. With rate 10, 이전단가 110 and 수량 3, that is 330 / 1.1 = 300.
                    ' Components add to it too.
                    Select Case 전표.전표종류
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                            '상품매입가격 write
                            If 상품매입가격관련자료기록(전표, 매입매출장, 상품현재고, 상품매입가격, 매입매출장단가세액포함여부, 매입매출장.이전단가세액포함여부) = False Then GoTo lb_ReturnFalse

                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서

                            '실시간원가처리 인 경우
                            If g_작업환경.b원가계산실시간처리여부 Then
                                '이동평균단가 사용하는 경우
                                If g_작업환경.b이동평균단가 Then
                                    ' According to its comment, this call also updates the ledger
                                    ' record itself. A False result aborts the remaining
                                    ' components.
                                    If 매입매출장.get이동평균단가(이전단가, 이전수량, True) Then '함수내부에서 매입매출장 update를 해준다
                                        '원가계산했으면 update완료
                                    Else
                                        GoTo lb_ReturnFalse
                                    End If
                                Else    '선입선출 옵션의 경우
                                    If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                                End If
                            Else    '실시간 원가처리가 아닌 경우
                                If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                            End If
                    End Select

                    '상품현재고 write
                    If 상품현재고기록(전표, 매입매출장, 상품현재고) = False Then GoTo lb_ReturnFalse

                Next
            End If
            ' Success is recorded only after the product and every component have gone through all
            ' their writes.
            b성공체크 = True
        Catch e As Exception
            ' The original exception text is preserved inside a new Exception. The caller sees a
            ' throw, not a False.
            Throw New Exception(e.ToString)
        End Try

' Unlike the spread-based methods, this one writes no log entry. It simply returns the flag, which
' is False when a step failed.
lb_ReturnFalse:
        Return b성공체크

    End Function

    'spread에 표시된 모든 상품의 매입매출장 관련된 자료 기록
    Public Function 상품관련자료기록_일괄처리(ByVal scrid As String, ByRef 전표 As cls전표, ByRef spread상품리스트 As FarPoint.Win.Spread.FpSpread) As Boolean

        ' Writes every product row of a spread with a fixed column layout for a purchase or sales
        ' voucher. It resets and then accumulates 전표.매출원가 and the valuation totals over all rows.
        Dim 이전단가 As Double
        Dim 이전수량 As Double
        Dim 로그설명 As String

        Dim b성공체크 As Boolean = False

        Dim 단가세액포함여부 As String
        Dim 매입매출장단가세액포함여부 As String = "N"
        Dim 상품매입가격단가세액포함여부 As String = "N"
        단가세액포함여부 = ""

        If g_작업환경.b부가세포함단가 Then
            상품매입가격단가세액포함여부 = "Y"
        End If
        If g_작업환경.b부가세포함매입단가 Then
            매입매출장단가세액포함여부 = "Y"
        End If

        Try

            ' Only 매입 and 매출 pass this check. Anything else throws before the voucher totals are
            ' reset.
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출
                    '정상전표임 - ok
                Case Else
                    Throw New Exception("매입 또는 매출전표가 아닙니다.")
            End Select

            If g_작업환경.b로그기록여부_전표상세 Then
                '로그를 기록하기 시작함 - 로그용 설명 만들기
                로그설명 = "상품관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가(일괄처리)"
            End If

            ' The record objects are built with an empty argument and shared by all rows.
            ' 매입매출장.init수량금액 runs at the top of each row before the row's values are loaded.
            Dim 매입매출장 As New cls매입매출장("")
            Dim 상품현재고 As New cls상품현재고("")
            Dim 상품매입가격 As New cls상품매입가격("")

            '전표 -> 매입매출장 복사 모듈 변환
            매입매출장.거래일자 = 전표.거래일자
            매입매출장.전표번호 = 전표.전표번호
            매입매출장.전표종류 = 전표.전표종류
            매입매출장.거래처코드 = 전표.거래처코드
            매입매출장.고객담당자 = 전표.고객담당자
            매입매출장.창고번호 = 전표.창고번호
            매입매출장.폐기여부 = "N"
            상품현재고.창고번호 = 전표.창고번호
            전표.재고자산평가이익 = 0
            전표.재고자산평가손실 = 0
            전표.매출원가 = 0



            '매입매출장에 스프레드 쭉 읽으면서저장
            For lngi As Integer = 0 To spread상품리스트.ActiveSheet.RowCount - 1
                매입매출장.init수량금액()
                매입매출장.상품코드 = Trim(spread상품리스트.ActiveSheet.Cells(lngi, 14).Text)
                상품현재고.상품코드 = 매입매출장.상품코드
                상품매입가격.상품코드 = 매입매출장.상품코드

                ' Columns are fixed: 14 is the product code, 8 quantity, 9 unit price, 10 supply
                ' value, 11 tax, 12 total and 13 remark. A blank code skips the row.
                If 매입매출장.상품코드 <> "" Then
                    '2006.12.20 - THP.DLL로 변환
                    '************************************************************************************************
                    '여기서부터 TRCommon.전표관리.frmTR매입매출정리의 cmd적용_Click
                    '************************************************************************************************

                    매입매출장.수량 = CDbl(cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 8).Text), "D"))
                    매입매출장.단가 = CDbl(cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 9).Text), "D"))
                    매입매출장.공급가 = CDbl(cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 10).Text), "D"))

                    매입매출장.부가세 = CDbl(cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 11).Text), "D"))
                    매입매출장.비고 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 13).Text), "S")

                    매입매출장.합계금액 = CDbl(cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(lngi, 12).Text), "D"))

                    ' Zero-quantity rows keep their unit price but have all amounts zeroed before
                    ' the tax test runs.
                    If 매입매출장.수량 = 0 Then
                        매입매출장.공급가 = 0
                        매입매출장.부가세 = 0
                        매입매출장.합계금액 = 0
                    End If

                    ' This uses the same inference as the single-line method: a total equal to 수량
                    ' × 단가 with non-zero tax means the price already includes tax, and so on. The
                    ' result also feeds the batch-level flag for later rows when it is non-empty.
                    Dim str단가세액포함여부 As String
                    str단가세액포함여부 = "Y"
                    With 매입매출장
                        If .수량 <> 0 Then
                            If .부가세 <> 0 Then
                                '공급가 <> <수량 * 단가>이면 E_MISS까지 한 Case
                                '조립품인 경우는 수량이 1, 단가가 0이므로 걸리지 않는다.
                                If .합계금액 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "N"
                                Else
                                    str단가세액포함여부 = "Y"
                                End If
                            ElseIf .공급가 <> .수량 * .단가 Then
                                str단가세액포함여부 = "Y"

                            Else
                                str단가세액포함여부 = "N"
                            End If
                        Else
                            str단가세액포함여부 = ""
                        End If
                    End With

                    ' Only the 매입 and 매출 cases can match here, given the kind check above.
                    Select Case 전표.전표종류

                        '일괄일 경우 단가를 세액포함으로 해준 후에
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁

                            If str단가세액포함여부 <> "" Then
                                매입매출장단가세액포함여부 = str단가세액포함여부
                            End If

                            ' The unit price is rebuilt as 합계금액 / 수량 when tax-inclusive purchase
                            ' prices are configured but the row's price was not. For example, 합계
                            ' 330 and 수량 3 give 110.
                            If g_작업환경.b부가세포함매입단가 And str단가세액포함여부 = "N" Then
                                With 매입매출장
                                    If .수량 <> 0 Then
                                        '세액 포함인데 단가가 아닌 경우. 예) 도매인터넷신청양식 
                                        '(단가* 수량= 합계금액 인데 단가에 10%가 더해져서 나와야 하는데 10%더해지기 전의 단가가 입력된 경우.
                                        '  거래명세서를 출력하면 입력된 수량,단가,합계금액 만 나온다. )
                                        '세액 포함인 경우 합계금액/수량= 단가 로 나와야 한다.
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If

                        ' For sales rows the flag goes into 상품매입가격단가세액포함여부. The price is
                        ' re-derived only under the sales-side tax-inclusive setting.
                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁

                            If str단가세액포함여부 <> "" Then
                                상품매입가격단가세액포함여부 = str단가세액포함여부
                            End If

                            If g_작업환경.b부가세포함단가 And str단가세액포함여부 = "N" Then
                                With 매입매출장
                                    If .수량 <> 0 Then
                                        '세액 포함인데 단가가 아닌 경우. 예) 도매인터넷신청양식 
                                        '(단가* 수량= 합계금액 인데 단가에 10%가 더해져서 나와야 하는데 10%더해지기 전의 단가가 입력된 경우.
                                        '  거래명세서를 출력하면 입력된 수량,단가,합계금액 만 나온다. )
                                        '세액 포함인 경우 합계금액/수량= 단가 로 나와야 한다.
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If
                    End Select

                    '상품코드로 현재고 조회
                    If 매입매출장현재고대입(상품현재고, 매입매출장) = False Then GoTo lb_ReturnFalse

                    '************************************************************************************************

                    '상품코드로 이전단가 조회
                    If 매입매출장.get이전매입단가(매입매출장.이전단가, 매입매출장.이전단가세액포함여부, 이전단가) = False Then GoTo lb_ReturnFalse

                    '조립품인 경우에는 세금포함이 스프레드에 입력되지 않았으므로
                    '세액포함여부를 조립품인경우에는 이전단가에서 가져온다.
                    If 매입매출장.이전단가세액포함여부 = "Y" Then
                        전표.매출원가 += 매입매출장.수량 * cls작업환경.round_internal(매입매출장.이전단가 / ((g_작업환경.d부가세율 + 100) / 100))
                    Else
                        전표.매출원가 += 매입매출장.수량 * 매입매출장.이전단가
                    End If

                    '매입매출장 write
                    If 매입매출장.write레코드(DatabaseManager.cls기록종류.추가) = False Then GoTo lb_ReturnFalse

                    ' Here cost is 수량 × the rounded tax-excluded unit price, so rounding applies
                    ' per unit before multiplying. The single-line method instead rounds the line
                    ' total. For 이전단가 105, 수량 3 and rate 10, the two paths can round differently.
                    ' Only 매입 writes a purchase-price record.
                    Select Case 전표.전표종류
                        Case cls전표종류.매입
                            '상품매입가격 write
                            If 상품매입가격관련자료기록(전표, 매입매출장, 상품현재고, 상품매입가격, 매입매출장단가세액포함여부, 매입매출장.이전단가세액포함여부) = False Then GoTo lb_ReturnFalse
                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서

                            '실시간원가처리 인 경우
                            If g_작업환경.b원가계산실시간처리여부 Then
                                '이동평균단가 사용하는 경우
                                If g_작업환경.b이동평균단가 Then
                                    ' When moving-average costing fails, the remaining rows are
                                    ' abandoned and the rows already written stay recorded.
                                    If 매입매출장.get이동평균단가(이전단가, 이전수량, True) Then '함수내부에서 매입매출장 update를 해준다
                                        '원가계산했으면 update완료
                                    Else
                                        GoTo lb_ReturnFalse
                                    End If
                                Else    '선입선출 옵션의 경우
                                    If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                                End If
                            Else    '실시간 원가처리가 아닌 경우
                                If 매입매출장.update일자별매입가격 = False Then GoTo lb_ReturnFalse
                            End If
                    End Select

                    '상품현재고 write
                    If 상품현재고기록(전표, 매입매출장, 상품현재고) = False Then GoTo lb_ReturnFalse

                End If
            Next

            ' Success is set only once every non-blank row has completed all its writes.
            b성공체크 = True

        Catch e As Exception
            Throw New Exception(e.ToString)
        End Try

' The label is reached from failed steps and from normal completion alike. Exceptions bypass it,
' so no log entry is written for them.
lb_ReturnFalse:
        If g_작업환경.b로그기록여부_전표상세 Then
            If b성공체크 Then
                로그설명 = 로그설명 & " 성공."
            Else
                로그설명 = 로그설명 & " 실패."
            End If

            ' Unlike the column-configurable method, no database prefix is passed here. The log
            ' record is written with an empty prefix.
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, 로그설명, "자료추가", "1", "", 0)

        End If

        Return b성공체크

    End Function
End Class
