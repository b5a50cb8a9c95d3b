' Imports a G마켓 sales export, opened into a FarPoint spread, into the open-market order tables
' inside one database transaction. importHTML_G마켓 checks the sheet with checkFormat_G마켓, then
' walks rows from the position it reports until the first empty order number. Each row fills this
' object's order header and item fields, which write레코드 saves, while helper objects save item
' lines, product master rows, a bank account and a card record. Consecutive rows with the same
' order number form one order: its first row clears and rewrites the order, and later rows are
' written in 누적 mode. A failed write jumps to a shared exit that rolls back, and an exception
' rolls back and is rethrown.
Partial Public Class cls오픈마켓매출주문서
    '-----------------------------------------------------------------------------------------------

    Public Function importHTML_G마켓(ByRef spread As FarPoint.Win.Spread.FpSpread,
    ByVal strExcelFile As String, ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date,
    Optional ByVal b기존자료갱신 As Boolean = False,
    Optional ByVal b부가세포함단가 As Boolean = True,
    Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500,
    Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False,
    Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False
    ) As Boolean

        ' Command and reader are prepared by setodbcCmd once the transaction opens and are
        ' released by resetodbcCmd on both the exception path and the shared exit.
        Dim odbccmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcdr As System.Data.Odbc.OdbcDataReader = Nothing

        ' Overall result returned to the caller; it becomes True only after a successful commit,
        ' and the shared exit rolls back whenever it is still False while a transaction is open.
        Dim b성공 As Boolean = False
        ' True from beginTrans until commit or rollback, so each exit path knows whether a
        ' rollback is still owed.
        Dim b트랜잭션 As Boolean = False
        ' Holds checkFormat_G마켓's result, where True means the sheet passed the check; despite its
        ' name, False aborts the import and True is required again before item and discount lines
        ' are written.
        Dim b에러 As Boolean
        ' VAT multiplier rather than a rate, e.g. a 10 percent rate gives (10 + 100) / 100 = 1.1.
        Dim d부가세 As Double

        Dim i As Integer

        Dim 문자열 As String
        Dim od상품 As New cls오픈마켓매출주문상품(scrid)
        Dim o상품 As New cls오픈마켓상품정보(scrid)
        Dim o은행계좌 As New cls오픈마켓은행계좌(scrid)
        Dim o신용카드 As New cls오픈마켓신용카드(scrid)

        ' Order number of the previous row, compared with the current one to tell a new order from
        ' a further item row of the same order.
        Dim s기존 As String = ""

        Dim b검증 As Boolean = False
        ' Gates the one-off freight and discount lines of an order; it is set True again on every
        ' row before that block is reached.
        Dim b첫레코드 As Boolean = False
        Dim s배송방법 As String = ""

        ' Row index where data starts; it is passed to checkFormat_G마켓 and then moved one row
        ' further on.
        Dim i탐색 As Integer = 0

        d부가세 = (Common.g_작업환경.d부가세율 + 100) / 100
        Try

            i탐색 = 0

            ' OpenExcel loads the workbook into the spread and reports success as a Boolean, so a
            ' load failure skips straight to the exit before any transaction exists.
            b성공 = spread.OpenExcel(strExcelFile)
            If b성공 = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                GoTo goto_Exit
            End If

            ' Wait cursor plus DoEvents lets the form repaint before the long import; every exit
            ' path restores the default cursor.
            spread.Cursor = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            '파일 포맷 체크 
            b에러 = checkFormat_G마켓(spread, i탐색)
            ' Skips one row past the position the format check leaves, so the loop begins at the
            ' first data row.
            i탐색 = i탐색 + 1


            ' RowCount bounds the loop; an empty sheet is rejected before the transaction starts.
            Dim lastRow As Integer = spread.ActiveSheet.RowCount
            Dim b다음레코드 As Boolean
            Dim b상품정보 As Boolean
            Dim b갱신 As Boolean

            If lastRow <= 0 Then
                b성공 = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                GoTo goto_Exit
            End If
            '-----
            b검증 = True
            ' A failed format check stops the import with a message asking for a fresh G마켓 export.
            If b에러 = False Then
                b성공 = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbNewLine & vbNewLine & "G마켓에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                GoTo goto_Exit
            End If

            '---------------------------------------------------------------------------
            '      Transaction begin
            '---------------------------------------------------------------------------
            Call DatabaseManager.beginTrans()
            ' From here on, any failure must roll back, which the exception handler and the shared
            ' exit both check through this flag.
            b트랜잭션 = True

            Call DatabaseManager.setodbcCmd(odbccmd, odbcdr)

            ' o상품 needs the market number before the append calls, which run once per import
            ' before any row is processed.
            o상품.오픈마켓번호 = Me.오픈마켓번호

            Call o상품.append운반비()
            Call o상품.append적립금()
            Call o상품.append이머니()
            Call o상품.append할인쿠폰()
            Call o상품.append기타할인금()

            '배송비, 적립금 및 이머니, 할인쿠폰이 있는 경우 상품목록에 추가한다.
            b첫레코드 = True

            ' Clears this object's key and data fields once before the loop; later rows only
            ' overwrite the fields they assign.
            Call initKey()
            Call initData()

            b다음레코드 = False

            ' Rows are walked from the first data row; the loop also ends early on an empty order
            ' number or a failed write.
            For i = i탐색 To lastRow - 1

                '기본설정값 입력
                With Me
                    ' Every row resets status flags and the three dates to year 1, which later
                    ' tests treat as no date through .Year <> 1.
                    .오픈마켓번호 = cls오픈마켓종류.G마켓
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")
                End With
                '-주문번호
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.체결번호), "S").Replace("&nbsp;", "") '주문번호

                ' An empty order number marks the end of the data, so any rows after it are
                ' ignored.
                If 문자열 = "" Then
                    Exit For
                Else
                    ' A repeated order number marks a further item row of the same order; b다음레코드
                    ' then selects 누적 writing and skips deleting the order's existing lines.
                    If s기존 = 문자열 Then
                        b다음레코드 = True
                    Else
                        b다음레코드 = False
                    End If
                    If 문자열 <> "" Then
                        s기존 = 문자열
                        Me.주문번호 = 문자열  'sub행
                        '배송상태-----------------
                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송상태), "S").Replace("&nbsp;", "")
                        문자열 = cls오픈마켓_배송상태.get번호(문자열)
                        ' Delivery state text is mapped to the code returned by
                        ' cls오픈마켓_배송상태.get번호; it may be overridden below from the dates.
                        Me.배송상태 = 문자열
                        '배송확인일-----------------
                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송일), "S").Replace("&nbsp;", "")
                        문자열 = 문자열.Replace("/", "-")
                        ' An empty or 0000-prefixed delivery date becomes the year-1 sentinel, so
                        ' an undelivered order still parses.
                        If 문자열 = "" Or Mid(문자열, 1, 4) = "0000" Then 문자열 = "0001-01-01"
                        ' Compact eight-character dates without a dash or dot, YYYYMMDD, are
                        ' rebuilt as YYYY-MM-DD before parsing.
                        If Trim(문자열) <> "" _
                        AndAlso (Mid(문자열, 5, 1) <> "-" And Len(문자열) >= 8 _
                            And InStr(문자열, ".") = 0) Then
                            문자열 = Mid(문자열, 1, 4) & "-" & Mid(문자열, 5, 2) & "-" & Mid(문자열, 7, 2)
                        End If
                        ' Text with a dash is parsed as a date; anything else, such as the serial
                        ' 45000, is read as an OLE Automation day number, and non-numeric text
                        ' throws into the Catch.
                        If InStr(문자열, "-") <> 0 Then
                            Me.배송일자 = Date.Parse(문자열)
                        Else
                            Me.배송일자 = Date.FromOADate(CDbl(문자열))
                        End If
                        '배송회사-----------------
                        Me.배송회사 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.택배사), "S").Replace("&nbsp;", "")
                        '송장번호-----------------
                        Me.송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.송장번호), "S").Replace("&nbsp;", "")

                        '결제일자-----------------
                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송확인일), "S").Replace("&nbsp;", "")
                        문자열 = 문자열.Replace("/", "-")
                        ' The payment date is read from the 배송확인일 column and normalised the same
                        ' way as the delivery date.
                        If Trim(문자열) <> "" _
                        AndAlso (Mid(문자열, 5, 1) <> "-" And Len(문자열) >= 8 _
                            And InStr(문자열, ".") = 0) Then
                            문자열 = Mid(문자열, 1, 4) & "-" & Mid(문자열, 5, 2) & "-" & Mid(문자열, 7, 2)
                        End If
                        ' A 0000-prefixed value is treated as missing so it falls back to the
                        ' delivery date instead of failing to parse.
                        If Mid(문자열, 1, 4) = "0000" Then 문자열 = ""
                        If 문자열 <> "" Then
                            If InStr(문자열, "-") <> 0 Then
                                Me.결제일자 = Date.Parse(문자열)
                            Else
                                Me.결제일자 = Date.FromOADate(CDbl(문자열))
                            End If
                        Else
                            Me.결제일자 = Me.배송일자
                        End If
                        ' A caller-supplied sales date replaces the sheet's date, and the order
                        ' date then copies whichever payment date won.
                        If b매출일자사용 = True Then
                            Me.결제일자 = dt매출일자
                        End If
                        Me.주문일자 = Me.결제일자
                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.구매자결제금액), "S").Replace("&nbsp;", "")
                        ' checknull with "D" is relied on to give numeric text for CDbl, so a
                        ' blank amount cell yields a number rather than an exception.
                        Me.결제금액 = CDbl(cls공통.checknull(문자열, "D"))

                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.총체결액), "S").Replace("&nbsp;", "")
                        ' 주문금액 and the item 합계금액 below come from the same 총체결액 column.
                        Me.주문금액 = CDbl(cls공통.checknull(문자열, "D"))

                        ' Because 주문일자 was just copied from 결제일자, both tests see the same year: a
                        ' real date ends as 주문확인 with 입금확인, while a year-1 date leaves both states
                        ' empty.
                        If Me.주문일자.Year <> 1 Then
                            Me.주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            Me.주문상태 = ""
                        End If

                        If Me.결제일자.Year <> 1 Then
                            Me.주문상태 = cls오픈마켓_주문상태.주문확인
                            Me.결제상태 = cls오픈마켓_결제상태.입금확인
                        Else
                            If Me.주문상태 <> "" Then Me.결제상태 = cls오픈마켓_결제상태.입금대기 Else Me.결제상태 = ""
                        End If
                        Me.주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.구매자명), "S").Replace("&nbsp;", "")

                        Me.주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.구매자연락처1), "S").Replace("&nbsp;", "")
                        Me.주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.구매자연락처2), "S").Replace("&nbsp;", "")
                        ' The export supplies no e-mail or buyer ID, so both are cleared to stop
                        ' values carrying over from an earlier row.
                        Me.주문자이메일 = ""
                        Me.주문자아이디 = ""
                        Me.수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.수취인명), "S").Replace("&nbsp;", "")
                        Me.수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.수취인연락처1), "S").Replace("&nbsp;", "")
                        Me.수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.수취인연락처2), "S").Replace("&nbsp;", "")
                        Me.수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송지), "S").Replace("&nbsp;", "")
                        Me.수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송지우편번호), "S").Replace("&nbsp;", "")
                        Me.배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.구매자메모), "S").Replace("&nbsp;", "")
                        Me.판매자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.G마켓메모), "S").Replace("&nbsp;", "")

                        '배송방법
                        문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.배송비형태), "S").Replace("&nbsp;", "")
                        문자열 = cls오픈마켓_배송방법.get번호(문자열)
                        Me.배송방법 = 문자열
                        Me.배송비 = 0
                        ' Only prepaid shipping carries a fee, set to the caller's unit price
                        ' (2500 by default); any other method leaves 배송비 at 0.
                        If Me.배송방법 = cls오픈마켓_배송방법.선불 Then
                            Me.배송비 = d운반비단가
                        End If

                        '배송상태
                        If Me.배송일자.Year <> 1 Then
                            Me.배송상태 = cls오픈마켓_배송상태.배송완료
                        Else
                            If Me.결제일자.Year <> 1 And Me.결제금액 <> 0 Then
                                Me.배송상태 = cls오픈마켓_배송상태.배송준비
                            End If
                        End If
                    End If

                End If

                '상품번호
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.상품번호), "S").Replace("&nbsp;", "")
                ' Item fields are read on every row, including further rows of the same order, so
                ' each row supplies its own line.
                Me.상품번호 = 문자열

                '상품명
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.상품명), "S").Replace("&nbsp;", "")
                Me.상품명 = 문자열

                '제조사
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.브랜드), "S").Replace("&nbsp;", "")
                Me.제조사 = 문자열

                '수량
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.수량), "S").Replace("&nbsp;", "")
                Me.수량 = CDbl(cls공통.checknull(문자열, "D"))

                '단가
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.체결가), "S").Replace("&nbsp;", "")
                Me.단가 = CDbl(cls공통.checknull(문자열, "D"))

                '합계금액
                문자열 = cls공통.checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_G마켓.총체결액), "S").Replace("&nbsp;", "")
                Me.합계금액 = CDbl(cls공통.checknull(문자열, "D"))

                ' With VAT-inclusive prices the supply value is backed out of the total, e.g.
                ' 11000 / 1.1 = 10000 before round_internal, leaving 1000 as tax.
                If b부가세포함단가 Then
                    Me.공급가액 = cls작업환경.round_internal(Me.합계금액 / d부가세)
                Else
                    Me.공급가액 = Me.합계금액
                End If
                ' Tax is taken as the remainder so 공급가액 plus 세액 always equals 합계금액 exactly,
                ' whatever round_internal does.
                Me.세액 = Me.합계금액 - Me.공급가액
                ' Approval and slip fields start empty (year-1 dates and zero numbers) for every
                ' imported row.
                Me.승인일자 = Date.Parse("0001-01-01")
                Me.승인번호 = 0
                Me.전표일자 = Date.Parse("0001-01-01")
                Me.전표번호 = 0
                Me.매입전표일자 = Date.Parse("0001-01-01")
                Me.매입전표번호 = 0

                '오픈마켓 상품정보
                b상품정보 = True
                b갱신 = True

                If b갱신 Then
                    '매출주문상품 및 상품정보 갱신

                    '기존 운반비 제거
                    b첫레코드 = True
                    ' When freight lines are not wanted, any 운반비 line already stored for this
                    ' order is removed.
                    If b운반비추가 = False Then
                        b성공 = od상품.delete레코드(Me.오픈마켓번호, Me.주문번호, "운반비", "운반비")
                        If b성공 = False Then
                            GoTo goto_Exit
                        End If
                    End If
                    ' The first row of an order deletes all of its stored item lines, so
                    ' re-importing an order replaces its lines instead of adding duplicates.
                    If b다음레코드 = False Then
                        b성공 = od상품.delete레코드BY주문번호(Me.오픈마켓번호, Me.주문번호)
                        If b성공 = False Then
                            GoTo goto_Exit
                        End If
                    End If
                    ' The first row writes the header with 갱신 or 추가 depending on b기존자료갱신; further
                    ' rows of the same order write it with 누적.
                    If b다음레코드 = False Then
                        If b기존자료갱신 = True Then
                            b성공 = write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            b성공 = write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                    Else
                        b성공 = write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If

                    If b성공 = False Then
                        GoTo goto_Exit
                    End If

                    ' The market's customer name and market number are written as a bank account
                    ' and as a card record with 추가 on every row, and a failure aborts the import.
                    Dim s거래처명 As String
                    Dim s계좌번호 As String
                    s거래처명 = Common.g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)
                    s계좌번호 = Me.오픈마켓번호
                    o은행계좌.은행명 = s거래처명
                    o은행계좌.계좌번호 = s계좌번호
                    b성공 = o은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If b성공 = False Then
                        GoTo goto_Exit
                    End If

                    o신용카드.카드명 = s거래처명
                    o신용카드.카드번호 = s계좌번호
                    b성공 = o신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If b성공 = False Then
                        GoTo goto_Exit
                    End If

                End If

                ' Ends the loop if a write above left b성공 False.
                If b성공 = False Then Exit For

                '체결번호가 있는 경우, 운반비, 적립금 및 이머니, 할인쿠폰 및 기타할인금액 추가
                If (b상품정보 And Me.주문번호 <> "") Then '오류 처리
                    ' Item and product master rows are written only for a sheet that passed the
                    ' format check and a row with both a product number and a name.
                    If b에러 And Me.상품번호 <> "" And Me.상품명 <> "" Then
                        With od상품
                            ' ID is reset to 0 because od상품 is reused for every line of the
                            ' import.
                            .ID = 0
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = Me.상품번호
                            .상품명 = cls공통.normStr(Me.상품명)
                            .수량 = Me.수량
                            .단가 = Me.단가
                            .합계금액 = Me.합계금액
                            .공급가액 = Me.공급가액
                            .세액 = Me.세액
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then
                                .부가세포함여부 = "Y"
                            End If
                            b성공 = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b성공 = False Then
                                GoTo goto_Exit
                            End If

                            ' The product master row takes the product's number, normalised name,
                            ' maker and this sale's unit price; purchase price is left at 0, and
                            ' the purchase VAT flag follows the global work setting.
                            o상품.오픈마켓번호 = .오픈마켓번호
                            o상품.상품번호 = .상품번호
                            o상품.상품명 = .상품명
                            o상품.규격 = ""
                            o상품.단위 = ""
                            o상품.제조사 = Me.제조사
                            o상품.모델명 = ""
                            o상품.매입가격 = 0
                            o상품.매입부가세포함여부 = "N"
                            If Common.g_작업환경.b부가세포함매입단가 Then
                                o상품.매입부가세포함여부 = "Y"
                            End If
                            o상품.소매가격 = .단가
                            o상품.매출부가세포함여부 = .부가세포함여부
                            b성공 = o상품.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b성공 = False Then
                                GoTo goto_Exit
                            End If
                        End With
                    End If

                    ' Freight and discount lines are meant to be written once per order; since
                    ' b첫레코드 is set True again on every row, this block runs for each row that
                    ' reaches it.
                    If b첫레코드 Then
                        b첫레코드 = False

                        '운반비 추가
                        If b운반비추가 And d운반비단가 <> 0 Then
                            ' Only prepaid shipping produces a freight line; other methods add
                            ' nothing.
                            s배송방법 = Me.배송방법
                            Select Case s배송방법
                                Case cls오픈마켓_배송방법.선불
                                    With od상품
                                        ' initData clears whatever the previous item write left in
                                        ' od상품 before the freight line is built.
                                        .initData()
                                        .오픈마켓번호 = Me.오픈마켓번호
                                        .주문번호 = Me.주문번호
                                        .상품번호 = "운반비"
                                        .상품명 = "운반비"
                                        .합계금액 = d운반비단가
                                        .단가 = d운반비단가
                                        If .단가 <> 0 Then
                                            ' Total and unit price are both d운반비단가, so the
                                            ' quantity works out to 1, e.g. 2500 / 2500; the zero
                                            ' check avoids division by zero.
                                            .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                        Else
                                            .수량 = 1
                                        End If
                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 Then
                                            .부가세포함여부 = "Y"
                                        End If

                                        '공급가액 및 세액
                                        If .부가세포함여부 = "Y" Then
                                            ' VAT-inclusive freight is split like an item line,
                                            ' e.g. 2500 / 1.1 ≈ 2272.7 before round_internal, with
                                            ' the remainder as tax.
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액
                                        ' A zero quantity skips the write instead of storing an
                                        ' empty freight line.
                                        If .수량 <> 0 Then
                                            b성공 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If b성공 = False Then
                                                GoTo goto_Exit
                                            End If
                                        End If
                                    End With

                                Case Else
                                    '후불인 경우, 운반비가 없음.
                            End Select
                        End If

                        '적립금 추가
                        If b사용적립금추가 And b에러 And Me.사용적립금 <> 0 Then
                            ' Discount-type lines use quantity -1 so they subtract from the order,
                            ' e.g. 사용적립금 3000 gives 공급가액 and 합계금액 of -3000 with no tax.
                            With od상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "적립금"
                                .상품명 = "적립금"
                                .수량 = -1
                                .단가 = Me.사용적립금
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                b성공 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b성공 = False Then
                                    GoTo goto_Exit
                                End If
                            End With

                        End If

                        '이머니 추가
                        If b사용이머니추가 And b에러 And Me.사용이머니 <> 0 Then
                            ' E-money used is stored the same way as points, as a negative untaxed
                            ' line.
                            With od상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "이머니"
                                .상품명 = "이머니"
                                .수량 = -1
                                .단가 = Me.사용이머니
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                b성공 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b성공 = False Then
                                    GoTo goto_Exit
                                End If
                            End With

                        End If

                        '할인쿠폰 추가
                        If b사용쿠폰추가 And b에러 And Me.사용쿠폰금액 <> 0 Then
                            ' Coupon discounts follow the same negative, untaxed pattern as
                            ' points.
                            With od상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "할인쿠폰"
                                .상품명 = "할인쿠폰"
                                .수량 = -1
                                .단가 = Me.사용쿠폰금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                b성공 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b성공 = False Then
                                    GoTo goto_Exit
                                End If
                            End With

                        End If

                        '기타할인금액 추가
                        If b기타할인금액 And b에러 And Me.기타할인금액 <> 0 Then
                            ' Other discounts are written last, again as a negative untaxed line.
                            With od상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "기타할인금"
                                .상품명 = "기타할인금"
                                .수량 = -1
                                .단가 = Me.기타할인금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                b성공 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b성공 = False Then
                                    GoTo goto_Exit
                                End If
                            End With

                        End If

                    End If
                End If


                ' Final stop for a write that failed without jumping out.
                If b성공 = False Then Exit For
            Next


            '---------------------------------------------------------------------------
            '      Transaction commit
            '---------------------------------------------------------------------------
            b성공 = DatabaseManager.commitTrans()
            ' A failed commit leaves b트랜잭션 True and b성공 False, so the shared exit rolls back.
            If b성공 = False Then GoTo goto_Exit

            ' Clearing the flag after commit stops the shared exit from rolling back committed
            ' work.
            b트랜잭션 = False
            b성공 = True
        Catch ex As Exception
            ' Any exception from parsing or writing undoes the whole import, so no partial orders
            ' remain.
            If b트랜잭션 = True Then Call DatabaseManager.rollbackTrans()
            b트랜잭션 = False
            '---------------------------------------------------------------------------
            '      Exception
            '---------------------------------------------------------------------------
            Call DatabaseManager.resetodbcCmd(odbccmd, odbcdr)
            spread.Cursor = System.Windows.Forms.Cursors.Default
            ' The original exception is rethrown as a new Exception whose message is its full
            ' text, so callers get a plain Exception type.
            Throw New Exception(ex.ToString)
        End Try
' Shared exit reached by every early GoTo and by normal completion after the commit.
goto_Exit:
        Call DatabaseManager.resetodbcCmd(odbccmd, odbcdr)
        ' Rollback happens only while a transaction is still open and the import has not
        ' succeeded.
        If b트랜잭션 = True And b성공 = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        ' The cursor is restored before returning, on success and on failure alike.
        spread.Cursor = System.Windows.Forms.Cursors.Default
        Return b성공
    End Function
End Class
