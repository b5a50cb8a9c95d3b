' Imports a 플레이오토 order export into the open-market sales tables, all inside one database
' transaction. importHTML_플레이오토 opens the file in the given FpSpread and checks its layout with
' checkFormat_플레이오토. It then walks the data rows, fills this object's fields from each row, and
' writes the order record, an item line, a product-info record and a 신용카드 record. At the first row
' of each market-and-order key it deletes the stored item lines, then adds the freight and
' deduction lines once. A failed write jumps to Exit_Function, which rolls back; an exception
' rolls back and is rethrown.
Imports System.Data.Odbc
Imports System.Web
Imports FarPoint.Win.Spread

Partial Public Class cls오픈마켓매출주문서

#Region "Variables"

    'Table [오픈마켓매출주문서] Columns

#End Region

#Region "Functions - import 플레이오토"
    ''' <summary>
    ''' Returns True only after the transaction commits. b매출일자사용 replaces the parsed date with
    ''' dt매출일자, and b기존자료갱신 chooses 갱신 or 추가 for the order and item writes. b부가세포함단가 splits totals
    ''' into supply and VAT, while b운반비추가 and d운반비단가 control the freight line. On normal and GoTo
    ''' exits the cursor is restored and dlgStat is hidden.
    ''' </summary>
    Public Function importHTML_플레이오토(ByRef dlgStat As Form, ByRef spread As FpSpread, ByVal strExcelFile As String, _
                                    ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, _
                                    Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, _
                                    Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, _
                                    Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean

        ' Holds the outcome of the latest step; each write is checked right after it, and a False
        ' jumps to Exit_Function.
        Dim bRet As Boolean = False
        ' Set only between beginTrans and a successful commit, so the exit paths know whether a
        ' rollback is due.
        Dim isBeginTrans As Boolean = False

        ' The command and reader are prepared by setodbcCmd and released by resetodbcCmd on both
        ' the normal and the exception path.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        ' Reused for every item, freight and deduction line; initData clears it before each extra
        ' line, and item lines set each field they write.
        Dim lst매출주문상품 As cls오픈마켓매출주문상품 = New cls오픈마켓매출주문상품(Me.scrid)
        Dim lst상품정보 As cls오픈마켓상품정보 = New cls오픈마켓상품정보(Me.scrid)
        Dim lst계좌정보 As cls오픈마켓은행계좌 = New cls오픈마켓은행계좌(Me.scrid)
        Dim lst신용카드 As cls오픈마켓신용카드 = New cls오픈마켓신용카드(Me.scrid)

        Dim tmpStr As String = ""

        Dim bExist레코드 As Boolean = False
        Dim bExist상품 As Boolean = False

        Dim tmp주문번호 As String = ""
        ' Key of the previous row. Each real key contains a tab, so it never matches this empty
        ' start value, and the first row always counts as a new order.
        Dim prev주문키 As String = ""
        ' Keeps the caller's freight price, so each row can restore it after a row-specific fee
        ' has replaced it.
        Dim d기본운반비단가 As Double = d운반비단가
        Dim rowCount As Integer = 0

        ' Turns a percentage rate into a divisor: a rate of 10 gives 1.1.
        Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100

        Try
            rowCount = 0

            ' The transaction has not started yet, so this exit and the two below need no
            ' rollback.
            bRet = spread.OpenExcel(strExcelFile)
            If bRet = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                GoTo Exit_Function
            End If
            spread.Cursor = Cursors.WaitCursor
            ' Lets the window repaint with the wait cursor before the long loop starts.
            Application.DoEvents()

            ' rowCount is passed to the format check and then advanced by one, so the loop begins
            ' on the row after that value. With rowCount at 0, the first data row is 1.
            Dim bCheckFormat As Boolean = CBool(checkFormat_플레이오토(spread, rowCount))
            rowCount += 1

            ' The empty-sheet test runs before the format test, so an empty sheet reports "no
            ' data" rather than "wrong format".
            Dim maxrow As Integer = spread.ActiveSheet.RowCount
            If maxrow <= 0 Then
                bRet = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                GoTo Exit_Function
            End If
            bExist레코드 = True

            If bCheckFormat = False Then
                bRet = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "플레이오토 프로그램에서 주문자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                GoTo Exit_Function
            End If

            ' The transaction begins only after all checks pass. From here on, every failure must
            ' go through Exit_Function or the Catch block so that it is rolled back.
            DatabaseManager.beginTrans()
            isBeginTrans = True

            Call DatabaseManager.setodbcCmd(cmd, dr)
            bExist상품 = True

            ' The key and data are cleared once, not per row. Fields this loop never assigns, such
            ' as 사용적립금 and 기타할인금액, keep their values across all rows.
            Call initKey()
            Call initData()
            ' Ends early at the first row with an empty order number, or as soon as bRet turns
            ' False.
            For row As Integer = rowCount To maxrow - 1
                With Me
                    ' Cells are stripped of "&nbsp;" because the sheet comes from an HTML export.
                    ' A column constant of -1 means the column is absent, so the field stays
                    ' empty.
                    tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.사이트), "S").Replace("&nbsp;", "")
                    ' Both Interpark labels resolve to the same market number through get종류.
                    Select Case tmpStr
                        Case "인터파크-오픈마켓" : tmpStr = "인터파크"
                    End Select
                    .오픈마켓번호 = cls오픈마켓종류.get종류(tmpStr)

                    ' The append calls run on each row, after the row's market number has been set
                    ' on lst상품정보.
                    lst상품정보.오픈마켓번호 = .오픈마켓번호
                    lst상품정보.append운반비()
                    lst상품정보.append적립금()
                    lst상품정보.append이머니()
                    lst상품정보.append할인쿠폰()
                    lst상품정보.append기타할인금()

                    ' Each row starts with the flags at "N" and the dates at the 0001-01-01
                    ' sentinel. Later code reads a Year of 1 as "no date".
                    .승인여부 = "N"
                    .취소여부 = "N"

                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")

                    tmp주문번호 = ""
                    If EXCEL_COL_LIST_플레이오토.사이트주문번호 <> -1 Then
                        tmp주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.사이트주문번호), "S").Replace("&nbsp;", "")
                    End If
                    ' A blank order number stops the whole import, not just this row. Rows already
                    ' processed are still committed below.
                    If tmp주문번호 = "" Then
                        Exit For
                    End If

                    If tmp주문번호 <> "" Then
                        .주문번호 = tmp주문번호

                        tmpStr = ""
                        If EXCEL_COL_LIST_플레이오토.처리상태 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.처리상태), "S").Replace("&nbsp;", "")
                        End If
                        ' The status text is stored as the number get번호 maps it to.
                        tmpStr = cls오픈마켓_배송상태.get번호(tmpStr)
                        .배송상태 = tmpStr

                        tmpStr = ""
                        ' 배송일자 and 결제일자 are both read from the 등록일 column.
                        If EXCEL_COL_LIST_플레이오토.등록일 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.등록일), "S").Replace("&nbsp;", "")
                        End If
                        ' Slashes become dashes. A compact value with no dash at position 5, at
                        ' least eight characters and no dot is split after its fourth and sixth
                        ' characters, giving the form 4-2-2.
                        tmpStr = tmpStr.Replace("/", "-")
                        If Trim(tmpStr) <> "" Then
                            If Mid(tmpStr, 5, 1) <> "-" And Len(tmpStr) >= 8 And InStr(tmpStr, ".") = 0 Then
                                tmpStr = Mid(tmpStr, 1, 4) & "-" & Mid(tmpStr, 5, 2) & "-" & Mid(tmpStr, 7, 2)
                            End If
                        End If
                        ' A blank cell, or a year field of "0000", becomes the sentinel date.
                        If tmpStr = "" Or Mid(tmpStr, 1, 4) = "0000" Then
                            tmpStr = "0001-01-01"
                        End If
                        ' A value that still has no dash is taken as a numeric OLE Automation
                        ' date, as spreadsheets store it.
                        If InStr(tmpStr, "-") <> 0 Then
                            .배송일자 = Date.Parse(tmpStr)
                        Else
                            .배송일자 = Date.FromOADate(CDbl(tmpStr))
                        End If

                        .배송회사 = ""
                        If EXCEL_COL_LIST_플레이오토.배송사명 <> -1 Then
                            .배송회사 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.배송사명), "S").Replace("&nbsp;", "")
                        End If

                        .송장번호 = ""
                        If EXCEL_COL_LIST_플레이오토.송장번호 <> -1 Then
                            .송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.송장번호), "S").Replace("&nbsp;", "")
                        End If

                        tmpStr = ""
                        If EXCEL_COL_LIST_플레이오토.등록일 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.등록일), "S").Replace("&nbsp;", "")
                        End If
                        tmpStr = tmpStr.Replace("/", "-")
                        ' Here the blank and "0000" test runs before the compact-date split. Both
                        ' steps look only at the first four characters, so the result matches the
                        ' block above.
                        If tmpStr = "" Or Mid(tmpStr, 1, 4) = "0000" Then
                            tmpStr = "0001-01-01"
                        End If
                        If Trim(tmpStr) <> "" Then
                            If Mid(tmpStr, 5, 1) <> "-" And Len(tmpStr) >= 8 And InStr(tmpStr, ".") = 0 Then
                                tmpStr = Mid(tmpStr, 1, 4) & "-" & Mid(tmpStr, 5, 2) & "-" & Mid(tmpStr, 7, 2)
                            End If
                        End If
                        If (InStr(tmpStr, "-") <> 0) Then
                            .결제일자 = Date.Parse(tmpStr)
                        Else
                            .결제일자 = Date.FromOADate(CDbl(tmpStr))
                        End If

                        ' With the override, the date parsed from the sheet is discarded for every
                        ' row.
                        If b매출일자사용 = True Then
                            .결제일자 = dt매출일자
                        End If
                        ' 주문일자 always ends equal to 결제일자, so the status tests below see the same
                        ' date twice.
                        .주문일자 = .결제일자

                        .서비스이용료 = 0
                        .후불광고비 = 0

                        tmpStr = ""
                        If EXCEL_COL_LIST_플레이오토.공급가 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.공급가), "S").Replace("&nbsp;", "")
                        End If
                        ' 결제금액 comes from the 공급가 column and 주문금액 from the 판매가 column. Blank or
                        ' null cells become 0.
                        .결제금액 = CDbl(cls공통.checknull(tmpStr, "D"))

                        Dim tmpStr2 As String = ""
                        If EXCEL_COL_LIST_플레이오토.판매가 <> -1 Then
                            tmpStr2 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.판매가), "S").Replace("&nbsp;", "")
                        End If
                        .주문금액 = CDbl(cls공통.checknull(tmpStr2, "D"))

                        ' Because both dates are the same, a row with a real date ends as 주문확인 and
                        ' 입금확인. A row with the sentinel date ends with both statuses empty.
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            .주문상태 = ""
                        End If
                        If .결제일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        ElseIf .주문상태 <> "" Then
                            .결제상태 = cls오픈마켓_결제상태.입금대기
                        Else
                            .결제상태 = ""
                        End If

                        .주문자명 = ""
                        If EXCEL_COL_LIST_플레이오토.주문자 <> -1 Then
                            .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.주문자), "S").Replace("&nbsp;", "")
                        End If

                        .주문자전화번호 = ""
                        If EXCEL_COL_LIST_플레이오토.주문자전화 <> -1 Then
                            .주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.주문자전화), "S").Replace("&nbsp;", "")
                        End If

                        .주문자휴대폰 = ""
                        If EXCEL_COL_LIST_플레이오토.주문자핸드폰 <> -1 Then
                            .주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.주문자핸드폰), "S").Replace("&nbsp;", "")
                        End If

                        .주문자이메일 = ""
                        If EXCEL_COL_LIST_플레이오토.주문자이메일 <> -1 Then
                            .주문자이메일 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.주문자이메일), "S").Replace("&nbsp;", "")
                        End If

                        .주문자아이디 = ""

                        .수령인명 = ""
                        If EXCEL_COL_LIST_플레이오토.수령자 <> -1 Then
                            .수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.수령자), "S").Replace("&nbsp;", "")
                        End If

                        .수령인전화번호 = ""
                        If EXCEL_COL_LIST_플레이오토.전화 <> -1 Then
                            .수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.전화), "S").Replace("&nbsp;", "")
                        End If

                        .수령인휴대폰 = ""
                        If EXCEL_COL_LIST_플레이오토.핸드폰 <> -1 Then
                            .수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.핸드폰), "S").Replace("&nbsp;", "")
                        End If

                        .수령인주소 = ""
                        If EXCEL_COL_LIST_플레이오토.주소 <> -1 Then
                            .수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.주소), "S").Replace("&nbsp;", "")
                        End If
                        .수령인우편번호 = ""
                        If EXCEL_COL_LIST_플레이오토.우편번호 <> -1 Then
                            .수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.우편번호), "S").Replace("&nbsp;", "")
                        End If

                        tmpStr = ""
                        If EXCEL_COL_LIST_플레이오토.배송메세지 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.배송메세지), "S").Replace("&nbsp;", "")
                        End If
                        .배송메모 = tmpStr

                        .판매자메모 = ""
                        If EXCEL_COL_LIST_플레이오토.옵션 <> -1 Then
                            ' The seller memo holds the 옵션 column text.
                            .판매자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.옵션), "S").Replace("&nbsp;", "")
                        End If

                        tmpStr = ""
                        If EXCEL_COL_LIST_플레이오토.착불 <> -1 Then
                            tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.착불), "S").Replace("&nbsp;", "")
                        End If
                        ' The 착불 column decides the shipping method. Only a 선불 row reads 배송료;
                        ' every other method gets a fee of 0.
                        tmpStr = cls오픈마켓_배송방법.get번호(tmpStr)
                        .배송방법 = tmpStr

                        If .배송방법 = cls오픈마켓_배송방법.선불 Then
                            tmpStr = ""
                            If EXCEL_COL_LIST_플레이오토.배송료 <> -1 Then
                                tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.배송료), "S").Replace("&nbsp;", "")
                            End If
                            .배송비 = CDbl(cls공통.checknull(tmpStr, "D"))
                        Else
                            .배송비 = 0
                        End If

                        ' Restores the caller's price so a fee from an earlier row does not carry
                        ' over.
                        d운반비단가 = d기본운반비단가
                        If .배송비 <> 0 Then
                            If b운반비추가 Then
                                ' This overwrites the ByVal parameter for this row only. Each
                                ' row starts again from the caller's value, so a 선불 row with a
                                ' zero fee gets a freight line at 480 priced at that value, or
                                ' the default 2500.
                                d운반비단가 = .배송비
                            End If

                            ' Every market except the 십일번가 variants adds the fee to the payment.
                            ' With 공급가 20000 and fee 2500, 결제금액 becomes 22500 elsewhere and stays
                            ' 20000 for 십일번가.
                            Select Case .오픈마켓번호
                                Case cls오픈마켓종류.십일번가, cls오픈마켓종류.십일번가2, cls오픈마켓종류.십일번가3
                                Case Else
                                    .결제금액 += .배송비
                            End Select
                        End If
                    End If

                    .상품번호 = ""
                    If EXCEL_COL_LIST_플레이오토.상품코드 <> -1 Then
                        .상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.상품코드), "S").Replace("&nbsp;", "")
                    End If

                    .상품명 = ""
                    If EXCEL_COL_LIST_플레이오토.상품명 <> -1 Then
                        .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.상품명), "S").Replace("&nbsp;", "")
                    End If
                    .제조사 = ""

                    tmpStr = ""
                    If EXCEL_COL_LIST_플레이오토.수량 <> -1 Then
                        tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.수량), "S").Replace("&nbsp;", "")
                    End If
                    ' A blank or zero quantity becomes 1, so the unit-price division below never
                    ' divides by zero.
                    .수량 = CDbl(cls공통.checknull(tmpStr, "D"))
                    If .수량 = 0 Then
                        .수량 = 1
                    End If

                    tmpStr = ""
                    If EXCEL_COL_LIST_플레이오토.공급가 <> -1 Then
                        tmpStr = cls공통.checknull(spread.ActiveSheet.GetValue(row, EXCEL_COL_LIST_플레이오토.공급가), "S").Replace("&nbsp;", "")
                    End If
                    ' The line total starts from the same 공급가 cell that fed 결제금액.
                    .합계금액 = CDbl(cls공통.checknull(tmpStr, "D"))

                    ' For the 십일번가 variants, 공급가 is treated as already including the fee, so the
                    ' fee is taken out. 22500 with fee 2500 leaves an item total of 20000. For
                    ' other markets the line total stays at 공급가.
                    If .배송비 <> 0 Then
                        Select Case .오픈마켓번호
                            Case cls오픈마켓종류.십일번가, cls오픈마켓종류.십일번가2, cls오픈마켓종류.십일번가3
                                .합계금액 -= .배송비
                            Case Else
                        End Select
                    End If

                    ' The VAT split is applied only when b부가세포함단가 is True. With 합계금액 11000
                    ' and rate 10: 공급가액 10000, 세액 1000.
                    If b부가세포함단가 = True Then
                        .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                    Else
                        .공급가액 = .합계금액
                    End If
                    ' 세액 is the rounding remainder, so 공급가액 plus 세액 always equals 합계금액.
                    .세액 = .합계금액 - .공급가액
                    ' With 합계금액 11000 and quantity 2, 단가 is 5500, formatted by
                    ' format_internal_price.
                    .단가 = CDbl(cls작업환경.format_internal_price(.합계금액 / .수량))

                    ' Approval and slip fields start empty, with the sentinel date and number 0.
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                End With

                Dim isInsert As Boolean = True

                Dim bExistOK As Boolean = False
                ' bCheckFormat is always True here, because a False value exited before the loop,
                ' so this block runs for every row reached.
                bExistOK = bCheckFormat
                If bExistOK = True Then
                    bExist상품 = True

                    ' With freight disabled, any stored 운반비 line of this order is deleted. This
                    ' runs on every row, not just the first.
                    If b운반비추가 = False Then
                        bRet = lst매출주문상품.delete레코드(Me.오픈마켓번호, Me.주문번호, "운반비", "운반비")
                        If bRet = False Then
                            GoTo Exit_Function
                        End If
                    End If

                    ' Stored item lines for this market and order number are deleted once, at the
                    ' first row of the order, before they are rewritten from the sheet.
                    Dim cur주문키 As String = Me.오픈마켓번호 & vbTab & Me.주문번호
                    If cur주문키 <> prev주문키 Then
                        bRet = lst매출주문상품.delete레코드BY주문번호(Me.오픈마켓번호, Me.주문번호)
                        If bRet = False Then
                            GoTo Exit_Function
                        End If
                    Else
                        ' A later row of the same order adds its item line only. The freight and
                        ' deduction lines were written at the order's first row.
                        bExist상품 = False
                    End If
                    prev주문키 = cur주문키

                    ' The order header is written on every row, so an order spanning several rows
                    ' is written once per row.
                    If b기존자료갱신 = True Then
                        bRet = Me.write레코드(DatabaseManager.cls기록종류.갱신, True)
                    Else
                        bRet = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If

                    If bRet = False Then
                        GoTo Exit_Function
                    End If
                    ' The card record uses the market's customer name from get오픈마켓거래처명, with the
                    ' market number as the card number. delete레코드_매칭제외 runs first, and the add
                    ' runs only if it succeeds.
                    Dim [카드명] As String = Common.g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)
                    Dim [카드번호] As String = Me.오픈마켓번호
                    lst신용카드.카드명 = [카드명]
                    lst신용카드.카드번호 = [카드번호]
                    bRet = lst신용카드.delete레코드_매칭제외()
                    If bRet = True Then
                        bRet = lst신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If

                    If bRet = False Then
                        GoTo Exit_Function
                    End If
                End If

                ' Stops the loop if the last write in the block above failed.
                If bRet = False Then
                    Exit For
                End If
                ' An item line is written only when the row has a product name. A row with a blank
                ' 상품명 still writes the order and card records.
                If isInsert = True And Me.주문번호 <> "" Then
                    If bCheckFormat = True And Me.상품명 <> "" Then
                        With lst매출주문상품
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = Me.상품번호
                            .상품명 = Me.상품명
                            .수량 = Me.수량
                            .단가 = Me.단가
                            .합계금액 = Me.합계금액
                            .공급가액 = Me.공급가액
                            .세액 = Me.세액
                            ' The item line records whether its 단가 includes VAT, following
                            ' b부가세포함단가.
                            .부가세포함여부 = "N"
                            If b부가세포함단가 = True Then
                                .부가세포함여부 = "Y"
                            End If
                            If b기존자료갱신 = True Then
                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                            Else
                                bRet = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            End If

                            If bRet = False Then
                                GoTo Exit_Function
                            End If

                            ' Each item also adds a product-info record. 소매가격 is the line's unit
                            ' price, 매입가격 is 0, and 매입부가세포함여부 follows the global purchase-VAT
                            ' setting.
                            lst상품정보.오픈마켓번호 = .오픈마켓번호
                            lst상품정보.상품번호 = .상품번호
                            lst상품정보.상품명 = .상품명
                            lst상품정보.규격 = ""
                            lst상품정보.단위 = ""
                            lst상품정보.제조사 = Me.제조사
                            lst상품정보.모델명 = ""
                            lst상품정보.매입가격 = 0
                            lst상품정보.매입부가세포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 = True Then
                                lst상품정보.매입부가세포함여부 = "Y"
                            End If
                            lst상품정보.소매가격 = .단가
                            lst상품정보.매출부가세포함여부 = .부가세포함여부
                            bRet = lst상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bRet = False Then
                                GoTo Exit_Function
                            End If
                        End With
                    End If

                    ' bExist상품 stays True only at the first row of an order, so the extra lines
                    ' below are written once per order.
                    If bExist상품 = True Then
                        bExist상품 = False
                        ' The freight line is written only for 선불 orders with a nonzero price.
                        ' That price is either the row's fee, when b운반비추가 is on and the fee is
                        ' nonzero, or the caller's price.
                        If b운반비추가 = True And d운반비단가 <> 0 Then
                            Select Case 배송방법
                                Case cls오픈마켓_배송방법.선불
                                    With lst매출주문상품
                                        .initData()
                                        .오픈마켓번호 = Me.오픈마켓번호
                                        .주문번호 = Me.주문번호
                                        .상품번호 = "운반비"
                                        .상품명 = "운반비"
                                        .합계금액 = d운반비단가
                                        .단가 = d운반비단가
                                        If .단가 <> 0 Then
                                            ' 합계금액 equals 단가 here, so the quantity is 1: 2500 /
                                            ' 2500 = 1.
                                            .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                        Else
                                            .수량 = 1
                                        End If
                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 = True Then
                                            .부가세포함여부 = "Y"
                                        End If
                                        If .부가세포함여부 = "Y" Then
                                            ' Freight is split into supply and VAT the same way as
                                            ' item lines, using d부가세율.
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액
                                        If .수량 <> 0 Then
                                            ' Freight and deduction lines are always written as 갱신
                                            ' with True, whatever b기존자료갱신 is, unlike item lines.
                                            bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If bRet = False Then
                                                GoTo Exit_Function
                                            End If
                                        End If
                                    End With
                            End Select
                        End If

                        If bCheckFormat = True And 사용적립금 <> 0 Then
                            With lst매출주문상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "적립금"
                                .상품명 = "적립금"
                                ' Deductions are stored as quantity -1 times the amount, with no
                                ' VAT split. 사용적립금 3000 gives 공급가액 -3000, 세액 0 and 합계금액 -3000.
                                .수량 = -1
                                .단가 = 사용적립금
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bRet = False Then
                                    GoTo Exit_Function
                                End If
                            End With
                        End If

                        ' Uses the same negative-line pattern, for 사용이머니.
                        If bCheckFormat = True And 사용이머니 <> 0 Then
                            With lst매출주문상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "이머니"
                                .상품명 = "이머니"
                                .수량 = -1
                                .단가 = 사용이머니
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bRet = False Then
                                    GoTo Exit_Function
                                End If
                            End With
                        End If

                        ' Uses the same negative-line pattern, for 사용쿠폰금액.
                        If bCheckFormat = True And 사용쿠폰금액 <> 0 Then
                            With lst매출주문상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "할인쿠폰"
                                .상품명 = "할인쿠폰"
                                .수량 = -1
                                .단가 = 사용쿠폰금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bRet = False Then
                                    GoTo Exit_Function
                                End If
                            End With
                        End If

                        ' Uses the same negative-line pattern, for 기타할인금액.
                        If bCheckFormat = True And 기타할인금액 <> 0 Then
                            With lst매출주문상품
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "기타할인금"
                                .상품명 = "기타할인금"
                                .수량 = -1
                                .단가 = 기타할인금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bRet = False Then
                                    GoTo Exit_Function
                                End If
                            End With
                        End If
                    End If
                End If

                If bRet = False Then
                    Exit For
                End If
            Next

            ' A failed commit leaves isBeginTrans True, so Exit_Function attempts a rollback.
            bRet = DatabaseManager.commitTrans()
            If bRet = False Then
                GoTo Exit_Function
            End If
            ' Cleared only after a successful commit, so the rollback check below is skipped.
            isBeginTrans = False

            bRet = True
        Catch ex As Exception
            ' On an exception, control leaves through the Throw. The cursor reset and the hiding
            ' of dlgStat below run only on the normal and GoTo paths.
            If isBeginTrans = True Then
                DatabaseManager.rollbackTrans()
            End If
            isBeginTrans = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            ' The new exception's message carries ex.ToString, so the original type and stack text
            ' travel with it.
            Throw New Exception(ex.ToString)
        End Try

' Reached by the normal end of the Try and by every GoTo.
Exit_Function:
        Call DatabaseManager.resetodbcCmd(cmd, dr)

        ' Rolls back only when a transaction is still open and the run failed. After a successful
        ' commit, isBeginTrans is already False.
        If isBeginTrans = True And bRet = False Then
            DatabaseManager.rollbackTrans()
        End If

        spread.Cursor = Cursors.Default

        dlgStat.Visible = False

        Return bRet
    End Function

#End Region

End Class
