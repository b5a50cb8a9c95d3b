' Loads one open-market order row into this object's fields and turns that order into a sale or
' purchase slip. read레코드 fills the buyer, business, recipient, payment, delivery, approval and
' slip fields from the order table, keyed by market number and order number. getNewOrderNumber
' gives 주문번호 the next free number for the current market. assignToSale and assignToBuy read those
' fields, look up or register a customer in the customer master, and copy amounts, payment codes,
' slip links and a remarks summary onto the slip passed in. The service-fee setting in g_작업환경
' decides whether the fee columns are read and whether fees count toward the totals.
Partial Public Class cls오픈마켓매출주문서

    '사업자정보

    '배송정보

    Public Function read레코드() As Boolean
        ' The function returns True after any successful query, even when no row matches. In that
        ' case initData is not called and every field keeps its previous value.
        Read레코드 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim reader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim strSQL As String
        Dim strDate As String
        Try
            ' setodbcCmd prepares the command and reader pair, and resetodbcCmd releases them.
            ' Resetting happens both after success and in the Catch block, so any new exit path
            ' must also call it.
            Call DatabaseManager.setodbcCmd(odbcCmd, reader)
            strSQL = "SELECT * FROM " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서
            strSQL += " WHERE 오픈마켓번호=? and 주문번호=?"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            ' If(..., "") sends an empty string instead of Nothing when a key is unset, so the
            ' query still runs and simply finds no row.
            odbcCmd.Parameters.AddWithValue("@오픈마켓번호", If(오픈마켓번호, ""))
            odbcCmd.Parameters.AddWithValue("@주문번호", If(주문번호, ""))
            reader = odbcCmd.ExecuteReader()
            If reader.HasRows = True Then
                ' Only the first row is read, because the two keys are expected to identify a
                ' single order.
                reader.Read()
                With Me
                    ' initData runs before any field is assigned, so a column not read below
                    ' starts from its default rather than from an earlier order.
                    .initData()
                    .오픈마켓번호 = checknull(reader.Item("오픈마켓번호"), "S")
                    .주문번호 = checknull(reader.Item("주문번호"), "S")
                    strDate = cls공통.checknull(reader.Item("주문일자"), "S")
                    ' An empty date becomes 0001-01-01 so that Date.Parse does not throw. That
                    ' value then flows on as an ordinary date: an order with no approval date gets
                    ' a sale_date of 00010101 in assignToSale.
                    If strDate = "" Then
                        strDate = "0001-01-01"
                    End If
                    .주문일자 = Date.Parse(strDate)
                    .주문금액 = checknull(reader.Item("주문금액"), "D")
                    .주문상태 = checknull(reader.Item("주문상태"), "S")

                    .주문자명 = cls공통.checknull(reader.Item("주문자명"), "S")
                    .주문자아이디 = cls공통.checknull(reader.Item("주문자아이디"), "S")
                    .주문자이메일 = cls공통.checknull(reader.Item("주문자이메일"), "S")
                    .주문자전화번호 = cls공통.checknull(reader.Item("주문자전화번호"), "S")
                    .주문자휴대폰 = cls공통.checknull(reader.Item("주문자휴대폰"), "S")
                    .주문자우편번호 = cls공통.checknull(reader.Item("주문자우편번호"), "S")
                    .주문자주소 = cls공통.checknull(reader.Item("주문자주소"), "S")

                    '사업자정보
                    .주문자상호 = cls공통.checknull(reader.Item("주문자상호"), "S")
                    .주문자사업자번호 = cls공통.checknull(reader.Item("주문자사업자번호"), "S")
                    .주문자대표자명 = cls공통.checknull(reader.Item("주문자대표자명"), "S")
                    .주문자업태 = cls공통.checknull(reader.Item("주문자업태"), "S")
                    .주문자종목 = cls공통.checknull(reader.Item("주문자종목"), "S")

                    '배송정보
                    .수령인명 = cls공통.checknull(reader.Item("수령인명"), "S")
                    .수령인전화번호 = cls공통.checknull(reader.Item("수령인전화번호"), "S")
                    .수령인휴대폰 = cls공통.checknull(reader.Item("수령인휴대폰"), "S")
                    .수령인우편번호 = cls공통.checknull(reader.Item("수령인우편번호"), "S")
                    .수령인주소 = cls공통.checknull(reader.Item("수령인주소"), "S")

                    .사용적립금 = checknull(reader.Item("사용적립금"), "D")
                    .사용쿠폰금액 = checknull(reader.Item("사용쿠폰금액"), "D")
                    .기타할인금액 = checknull(reader.Item("기타할인금액"), "D")
                    .결제금액 = checknull(reader.Item("결제금액"), "D")
                    ' With service fees switched off, the three fee fields are forced to zero
                    ' instead of being read. assignToSale and assignToBuy then add nothing for
                    ' them.
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                        .서비스이용료 = checknull(reader.Item("서비스이용료"), "D")
                        .후불광고비 = checknull(reader.Item("후불광고비"), "D")
                        .금액변동여부 = checknull(reader.Item("금액변동여부"), "S")
                    Else
                        .서비스이용료 = 0
                        .후불광고비 = 0
                        .금액변동여부 = 0
                    End If
                    .결제방법 = checknull(reader.Item("결제방법"), "S")
                    .결제카드계좌 = Trim(checknull(reader.Item("결제카드계좌"), "S"))
                    .결제상태 = checknull(reader.Item("결제상태"), "S")
                    strDate = cls공통.checknull(reader.Item("결제일자"), "S")
                    If strDate = "" Then strDate = "0001-01-01"
                    .결제일자 = Date.Parse(strDate)
                    .입금예정자 = checknull(reader.Item("입금예정자"), "S")
                    .영수증발행 = checknull(reader.Item("영수증발행"), "S")

                    '배송정보
                    .배송방법 = checknull(reader.Item("배송방법"), "S")
                    .배송비 = checknull(reader.Item("배송비"), "D")
                    .배송상태 = checknull(reader.Item("배송상태"), "S")
                    strDate = cls공통.checknull(reader.Item("배송일자"), "S")
                    If strDate = "" Then strDate = "0001-01-01"
                    .배송일자 = Date.Parse(strDate)
                    .배송회사 = checknull(reader.Item("배송회사"), "S")
                    .송장번호 = checknull(reader.Item("송장번호"), "S")
                    .배송메모 = checknull(reader.Item("배송메모"), "S")
                    .판매자메모 = checknull(reader.Item("판매자메모"), "S")

                    ' The approval and cancel flags are trimmed and upper-cased, so comparisons
                    ' ignore stored spacing and letter case.
                    .승인여부 = Trim(checknull(reader.Item("승인여부"), "S")).ToUpper
                    .취소여부 = Trim(checknull(reader.Item("취소여부"), "S")).ToUpper
                    strDate = cls공통.checknull(reader.Item("승인일자"), "S")
                    If strDate = "" Then strDate = "0001-01-01"
                    .승인일자 = Date.Parse(strDate)
                    ' Approval and slip numbers are read as numbers. A 전표번호 of zero is what the
                    ' assign methods treat as having no linked slip.
                    .승인번호 = checknull(reader.Item("승인번호"), "N")
                    strDate = cls공통.checknull(reader.Item("전표일자"), "S")
                    If strDate = "" Then strDate = "0001-01-01"
                    .전표일자 = Date.Parse(strDate)
                    .전표번호 = checknull(reader.Item("전표번호"), "N")

                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                        strDate = cls공통.checknull(reader.Item("매입전표일자"), "S")
                    End If
                    If strDate = "" Then strDate = "0001-01-01"
                    .매입전표일자 = Date.Parse(strDate)
                    ' 매입전표번호 is read only when service fees are on and is 0 otherwise. A zero
                    ' leaves the purchase slip for market orders unlinked in assignToBuy.
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                        .매입전표번호 = checknull(reader.Item("매입전표번호"), "N")
                    Else
                        .매입전표번호 = 0
                    End If

                End With
            End If
            reader.Close()
            read레코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, reader)
            read레코드 = False
            ' The caught exception is rethrown as a new Exception whose message is its full text,
            ' stack trace included. Callers therefore see only the generic type.
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, reader)
    End Function

    Public Function getNewOrderNumber() As Boolean
        ' Takes the highest stored order number for the current market and sets 주문번호 to one more:
        ' a maximum of 41 gives 42. The new number is only assigned to the field; nothing is
        ' written to the table here.
        getNewOrderNumber = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim reader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim strSQL As String
        Dim lngValue As Integer
        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, reader)
            lngValue = 0
            strSQL = "SELECT MAX(주문번호) AS 최종주문번호 FROM " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서
            strSQL += " WHERE 오픈마켓번호=?"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@오픈마켓번호", If(Me.오픈마켓번호, ""))
            reader = odbcCmd.ExecuteReader()
            If reader.HasRows = True Then
                reader.Read()
                ' When the market has no orders, MAX still returns one row holding NULL, so
                ' HasRows is True. The result then depends on checknull turning that NULL into a
                ' number; if it yields 0, the first order number becomes 1.
                lngValue = checknull(reader.Item("최종주문번호"), "N")
            End If
            reader.Close()
            lngValue = lngValue + 1
            주문번호 = lngValue
            getNewOrderNumber = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, reader)
            getNewOrderNumber = False
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, reader)
    End Function

    ''' <summary>
    ''' Fills a sale slip from this order after making sure a customer exists for it. The slip
    ''' number is left at 0, and b부가세포함여부 decides whether VAT is split out of the total.
    ''' </summary>
    Public Sub assignToSale(ByRef sale As clsSale, Optional ByVal b부가세포함여부 As Boolean = True)
        Dim lngError As Boolean = False

        Dim 거래처 As New cls거래처마스터(Me.scrid)
        Dim b존재여부 As Boolean = False
        Dim d결제금액 As Double

        With 거래처
            ' A direct user order keys the customer by buyer ID, or by name and phone when no ID
            ' exists: name A and phone 123 give code A_123. A market-user order uses the buyer ID
            ' as the customer name. Any other market maps to a single shared customer per market,
            ' taken from g_작업환경.
            Select Case 오픈마켓번호
                Case cls오픈마켓종류.사용자
                    If 주문자아이디 = "" Then
                        .거래처코드 = 주문자명 & "_" & 주문자전화번호
                    Else
                        .거래처코드 = 주문자아이디
                    End If
                    lngError = .exist레코드(b존재여부, "")
                    ' A new customer is written only when exist레코드 returns True, reports no match,
                    ' and no customer already has this name. If the name is taken, the slip still
                    ' receives the code set above, but no master record is created.
                    If lngError = True And b존재여부 = False Then
                        .거래처명 = 주문자명
                        If .exist거래처명(주문자명) = False Then
                            .거래처명 = 주문자명
                            .전화 = 주문자전화번호
                            .긴급전화 = 주문자휴대폰
                            .우편번호 = 주문자우편번호
                            .주소 = 주문자주소
                            .전자우편 = 주문자이메일
                            .사용자아이디 = 주문자아이디
                            lngError = .write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가, False)
                        End If
                    End If
                Case cls오픈마켓종류.오픈마켓사용자
                    .거래처명 = 주문자아이디
                    b존재여부 = .exist거래처명(.거래처명)
                    If b존재여부 = False Then
                        lngError = .write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가, False)
                    End If
                Case Else
                    ' The customer name comes from the market setting. The code is filled in only
                    ' when a new record is written, cut to 32 characters.
                    .거래처명 = g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)
                    b존재여부 = .exist거래처명(.거래처명)
                    If b존재여부 = False Then
                        .거래처코드 = DatabaseManager.EStr(g_작업환경.get오픈마켓거래처코드(Me.오픈마켓번호), 32)
                        lngError = .write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가, False)
                    End If
            End Select
        End With

        With sale
            .business_place = ""
            .online_place = ""
            ' Dates are written as eight digits, year then month then day, so 0001-01-01 becomes
            ' 00010101.
            .sale_date = Format(승인일자.Year, "0000") + Format(승인일자.Month, "00") + Format(승인일자.Day, "00")
            .sale_no = 0
            .거래처명 = 거래처.거래처명
            .cust_code = 거래처.거래처코드
            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0

            ' With service fees on, the fee and the ad cost are added to the paid amount: 결제금액
            ' 10000 plus 서비스이용료 800 and 후불광고비 200 gives 11000.
            d결제금액 = 결제금액
            If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                d결제금액 += 서비스이용료
                d결제금액 += 후불광고비
            End If

            ' Each of the four payment buckets is set on its own, from the stored bank and card
            ' codes and from the payment method. 합계금액 is then the sum of all four.
            If 만상_은행코드 <> "" Then .bank_open_amt = d결제금액
            If 만상_카드번호 <> "" Then .card_amt = d결제금액
            If 결제방법 = cls오픈마켓_결제방법.현금 Then .cash_amt = d결제금액
            If 결제방법 = cls오픈마켓_결제방법.외상 Then .credit_amt = d결제금액

            '합계금액
            Dim dSum As Double

            dSum = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            ' 합계금액 drops the shipping cost when 배송비 is nonzero. The VAT below still uses dSum,
            ' which includes shipping.
            .합계금액 = dSum

            '배송비 결제시
            If 배송비 <> 0 Then .합계금액 -= 배송비

            .tot_vat = 0
            If b부가세포함여부 Then
                ' VAT is the part of dSum above its net amount. With d부가세율 10 and dSum 11000,
                ' 11000 / 1.1 gives 10000, so tot_vat is 1000.
                .tot_vat = dSum - cls작업환경.round_internal(dSum / ((100 + g_작업환경.d부가세율) / 100))
            End If

            '영수구분
            .transport_cost = 배송비
            .docu_type = ""
            ' Cash leaves the bank and card fields as they already are on the slip. Credit clears
            ' them. Any other method copies the stored codes, cut to widths of 2, 2, 1 and 24.
            Select Case 결제방법
                Case cls오픈마켓_결제방법.현금
                Case cls오픈마켓_결제방법.외상
                    .bank_code = ""
                    .open_no = ""
                    .계좌번호 = ""
                    .card_type = ""
                    .card_code = ""
                    .카드수수료율 = 0
                Case Else
                    .bank_code = DatabaseManager.EStr(만상_은행코드, 2)
                    .open_no = DatabaseManager.EStr(만상_개설번호, 2)
                    .계좌번호 = 만상_계좌번호
                    .card_type = DatabaseManager.EStr(만상_카드구분, 1)
                    .card_code = DatabaseManager.EStr(만상_카드번호, 24)
                    .카드수수료율 = 0
            End Select

            '전표일자
            If 전표번호 Then
                ' A nonzero 전표번호 counts as True here and links the slip to its finance date and
                ' number. Zero leaves both blank.
                .finance_date = Format(전표일자.Year, "0000") + Format(전표일자.Month, "00") + Format(전표일자.Day, "00")
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If

            '비고
            .remarks = "/" + 오픈마켓번호 + "/" + 주문번호
            ' Remarks take the form /market/order/buyer(recipient)(mobile)[buyer ID][address],
            ' with the phone number used when the mobile is empty. The whole string is then cut to
            ' 255 characters.
            .remarks += "/" & 주문자명
            .remarks += "(" & 수령인명 & ")"
            If 수령인휴대폰 <> "" Then .remarks += "(" & 수령인휴대폰 & ")"
            If 수령인휴대폰 = "" Then .remarks += "(" & 수령인전화번호 & ")"
            .remarks += "[" & 주문자아이디 & "]" & "[" & 수령인주소 & "]"

            .remarks = DatabaseManager.EStr(.remarks, 255)
            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""

            ' work_date is today's date in the same eight-digit form, independent of the approval
            ' date used for sale_date.
            .work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
            .update_date = ""
            .emp_no = DatabaseManager.EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            ' ref_no carries the order number, cut to 64 characters, so the slip can be traced
            ' back to its order.
            .ref_no = DatabaseManager.EStr(주문번호, 64)
        End With
    End Sub

    ''' <summary>
    ''' Fills a purchase slip. Only 사용자_매입 orders look up or register the buyer as a customer; every
    ''' other market is billed to the market's own customer for its service fee and ad cost.
    ''' </summary>
    Public Sub assignToBuy(ByRef buy As clsBuy, Optional ByVal b부가세포함여부 As Boolean = True)
        Dim lngError As Boolean = False

        Dim 거래처 As New cls거래처마스터(Me.scrid)
        Dim b존재여부 As Boolean = False

        With 거래처
            Select Case 오픈마켓번호
                Case cls오픈마켓종류.사용자_매입
                    If 주문자아이디 = "" Then
                        .거래처코드 = 주문자명 & "_" & 주문자전화번호
                    Else
                        .거래처코드 = 주문자아이디
                    End If
                    lngError = .exist레코드(b존재여부, "")
                    If lngError = True And b존재여부 = False Then
                        .거래처명 = 주문자명
                        If .exist거래처명(주문자명) = False Then
                            .거래처명 = 주문자명
                            .전화 = 주문자전화번호
                            .긴급전화 = 주문자휴대폰
                            .우편번호 = 주문자우편번호
                            .주소 = 주문자주소
                            .전자우편 = 주문자이메일
                            .사용자아이디 = 주문자아이디
                            lngError = .write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가, False)
                        End If
                    End If
            End Select
        End With

        With buy
            .business_place = ""
            .online_place = ""
            .buy_date = Format(승인일자.Year, "0000") + Format(승인일자.Month, "00") + Format(승인일자.Day, "00")
            .buy_no = 0
            ' The market's customer code and name are the defaults, and they are replaced only for
            ' 사용자_매입.
            .cust_code = DatabaseManager.EStr(g_작업환경.get오픈마켓거래처코드(Me.오픈마켓번호), 32)
            .거래처명 = g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)
            Select Case Me.오픈마켓번호
                Case cls오픈마켓종류.사용자_매입
                    .거래처명 = 거래처.거래처명
                    .cust_code = 거래처.거래처코드
            End Select
            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0

            Select Case 오픈마켓번호
                Case cls오픈마켓종류.사용자_매입
                    If 만상_은행코드 <> "" Then .bank_open_amt = 결제금액
                    If 만상_카드번호 <> "" Then .card_amt = 결제금액
                    If 결제방법 = cls오픈마켓_결제방법.현금 Then .cash_amt = 결제금액
                    If 결제방법 = cls오픈마켓_결제방법.외상 Then .credit_amt = 결제금액
                Case Else
                    ' For market orders the purchase is the market's charges on credit. 서비스이용료 900
                    ' and 후불광고비 200 give credit_amt 1100, and with a 10 percent VAT rate, tot_vat
                    ' is 100.
                    .credit_amt = 서비스이용료
                    .credit_amt += 후불광고비
            End Select

            '합계금액
            Dim dSum As Double

            ' Unlike the sale, no shipping deduction is made, so 합계금액 equals the bucket sum.
            dSum = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = dSum


            .tot_vat = 0
            If b부가세포함여부 Then
                .tot_vat = dSum - cls작업환경.round_internal(dSum / ((100 + g_작업환경.d부가세율) / 100))
            End If

            '영수구분
            .docu_type = ""

            ' Only 사용자_매입 follows the sale rules for payment codes and the 전표 link. Other markets
            ' clear all bank and card fields and link to 매입전표 instead.
            Select Case Me.오픈마켓번호
                Case cls오픈마켓종류.사용자_매입
                    Select Case 결제방법
                        Case cls오픈마켓_결제방법.현금
                        Case cls오픈마켓_결제방법.외상
                            .bank_code = ""
                            .open_no = ""
                            .계좌번호 = ""
                            .card_type = ""
                            .card_code = ""
                            .카드수수료율 = 0
                        Case Else
                            .bank_code = DatabaseManager.EStr(만상_은행코드, 2)
                            .open_no = DatabaseManager.EStr(만상_개설번호, 2)
                            .계좌번호 = 만상_계좌번호
                            .card_type = DatabaseManager.EStr(만상_카드구분, 1)
                            .card_code = DatabaseManager.EStr(만상_카드번호, 24)
                            .카드수수료율 = 0
                    End Select
                    '전표일자
                    If 전표번호 Then
                        .finance_date = Format(전표일자.Year, "0000") + Format(전표일자.Month, "00") + Format(전표일자.Day, "00")
                        .slip_no = 전표번호
                    Else
                        .finance_date = ""
                        .slip_no = 0
                    End If
                Case Else
                    .bank_code = ""
                    .open_no = ""
                    .계좌번호 = ""
                    .card_type = ""
                    .card_code = ""
                    .카드수수료율 = 0
                    If 매입전표번호 Then
                        .finance_date = Format(매입전표일자.Year, "0000") + Format(매입전표일자.Month, "00") + Format(매입전표일자.Day, "00")
                        .slip_no = 매입전표번호
                    Else
                        .finance_date = ""
                        .slip_no = 0
                    End If
            End Select

            '비고
            .remarks = 주문자명
            ' Purchase remarks follow the sale format without the leading /market/order part.
            .remarks += "(" & 수령인명 & ")"
            If 수령인휴대폰 <> "" Then .remarks += "(" & 수령인휴대폰 & ")"
            If 수령인휴대폰 = "" Then .remarks += "(" & 수령인전화번호 & ")"
            .remarks += "[" & 주문자아이디 & "]" & "[" & 수령인주소 & "]"

            .remarks = DatabaseManager.EStr(.remarks, 255)
            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""

            .work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
            .update_date = ""
            .emp_no = DatabaseManager.EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            .ref_no = DatabaseManager.EStr(주문번호, 64)
        End With
    End Sub

End Class
