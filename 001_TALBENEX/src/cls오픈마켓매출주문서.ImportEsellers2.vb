' Imports an order spreadsheet saved by 이셀러스2 into the open-market sales order tables, all inside
' one database transaction. The file is loaded into the FarPoint grid and its header is checked.
' Each data row then fills this object's order fields, writes the order header and a card record,
' and splits the product text into item lines and product-info records. It then adds extra lines
' for shipping, service fee, deferred ad fee and discounts. Consecutive rows that share an order
' number form one order: the first row clears that order's stored lines, and later rows add to the
' header. The transaction commits only if every write succeeds; otherwise it is rolled back.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Returns True only after the transaction commits. Returns False when the file cannot be
    ''' opened, has no rows, fails the format check or any write fails. Errors are rethrown as a new
    ''' Exception whose message is the original exception's full text. b매출일자사용 with dt매출일자 overrides
    ''' every row's payment and order date. b기존자료갱신 writes header and item records as updates
    ''' instead of inserts. d운반비단가 is replaced by each row's shipping fee before it is used.
    ''' </summary>
    Function importHTML_이셀러스2(ByRef dlgStat As System.Windows.Forms.Form, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strExcelFile As String, ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim bSuccess As Boolean = False
        Dim bTrans As Boolean = False
        Dim bValidExcelFile As Boolean
        Dim bodbc As Boolean

        Dim price As Double
        Dim svat As Double
        Dim Qty As Double
        Dim i As Integer
        Dim startRow As Integer

        Dim part() As String
        Dim partCode() As String
        Dim partOption() As String

        Dim sDate As String
        Dim tmp As String
        Dim tmp결제금액 As String
        Dim strItem As String
        Dim s실결제금액 As String
        Dim s주문번호 As String
        Dim sItem As String

        Dim o_spread1 As New cls오픈마켓매출주문상품(scrid)
        Dim o오픈마켓상품정보 As cls오픈마켓상품정보 = New cls오픈마켓상품정보(scrid)
        Dim o우리은행 As cls오픈마켓은행계좌 = New cls오픈마켓은행계좌(scrid)
        Dim o카드 As cls오픈마켓신용카드 = New cls오픈마켓신용카드(scrid)

        Dim bCheckFormat As Boolean
        Dim bNext1 As Boolean
        Dim d서비스이용료합계 As Double
        Dim d후불광고비합계 As Double
        Dim r As Integer
        Dim rowCount As Integer
        Dim old주문번호 As String
        Dim old수령인주소 As String
        Dim bValidDataCode As Boolean
        Dim bNext2 As Boolean
        Dim s카드번호 As String
        Dim s카드명 As String
        Dim pos1 As Integer
        Dim pos2 As Integer
        Dim pos3 As Integer
        Dim j As Integer
        Dim strSharp() As String
        Dim nPos As Integer
        Dim nPos2 As Integer

        s주문번호 = ""
        bValidExcelFile = False
        bodbc = False
        tmp결제금액 = ""
        startRow = 0

        ' Divisor that turns a VAT-inclusive amount into its supply value. For example, a rate of
        ' 10 gives 1.1, so a total of 11000 yields a supply value of 10000 and tax of 1000.
        svat = (g_작업환경.d부가세율 + 100) / 100

        Try
            startRow = 0

            ' Loads the workbook into the grid so that every later read uses ActiveSheet.GetValue.
            ' On failure the progress dialog is hidden before the message box, and Exit Try skips
            ' to cleanup with bSuccess False.
            bSuccess = spread.OpenExcel(strExcelFile)
            If bSuccess = False Then
                dlgStat.Hide()
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                Exit Try
            End If

            spread.Cursor = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            ' checkFormat_이셀러스2 reports through ByRef startRow the row where the header sits.
            ' Adding one moves to the first data row. The format result is only acted on after the
            ' empty-sheet check, so an empty file reports "no data" rather than a bad format.
            bCheckFormat = Me.checkFormat_이셀러스2(spread, startRow)
            startRow = startRow + 1

            ' RowCount includes the header rows, which is why the loop below runs from startRow to
            ' rowCount - 1 and not from zero.
            rowCount = spread.ActiveSheet.RowCount
            If rowCount <= 0 Then
                dlgStat.Hide()
                bSuccess = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            bValidExcelFile = True

            If bCheckFormat = False Then
                dlgStat.Hide()
                bSuccess = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "이셀러스2 프로그램에서 주문자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            ' The transaction opens before the command and reader are prepared. bTrans and bodbc
            ' record what was acquired, so both the Catch block and the code after End Try know
            ' whether to roll back and release.
            DatabaseManager.beginTrans()
            bTrans = True

            DatabaseManager.setodbcCmd(odbcCmd, dr)
            bodbc = True

            '모든 변수들 초기화  
            initKey()
            ' Clears this object's key and data fields once, before the loop. They are not cleared
            ' again per row, so any field the loop does not assign keeps its value from the
            ' previous row.
            initData()

            ' Per-order running state. bNext1 is True for the second and later rows of the same
            ' order. The two fee totals add up the service fee and deferred ad fee across the rows
            ' of one order. old주문번호 and old수령인주소 hold the previous row's values for comparison.
            bNext1 = False
            d서비스이용료합계 = 0
            d후불광고비합계 = 0
            old주문번호 = ""
            old수령인주소 = ""
            ' One iteration per spreadsheet row. A blank order number ends the loop early, and a
            ' False bSuccess after any write stops it as well.
            For r = startRow To rowCount - 1

                With Me
                    '오픈마켓번호
                    tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.사이트), "S").Replace("&nbsp;", "")
                    ' Maps the site text to a market number. That number is then placed on the
                    ' product-info object before the append calls, so those calls act on this
                    ' row's market.
                    .오픈마켓번호 = cls오픈마켓종류.get종류(tmp)
                    o오픈마켓상품정보.오픈마켓번호 = .오픈마켓번호
                    ' Invoked on every row. The service-fee and deferred-ad variants run only when
                    ' the global service-fee setting is on, which matches the condition on the fee
                    ' lines written further down.
                    o오픈마켓상품정보.append운반비()
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                        o오픈마켓상품정보.append서비스이용료()
                        o오픈마켓상품정보.append후불광고비()
                    End If
                    o오픈마켓상품정보.append적립금()
                    o오픈마켓상품정보.append이머니()
                    o오픈마켓상품정보.append할인쿠폰()
                    o오픈마켓상품정보.append기타할인금()

                    .승인여부 = "N"
                    .취소여부 = "N"

                    ' The year-1 date is the "no date" sentinel. Later branches test Year <> 1
                    ' instead of comparing with Nothing.
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")

                    '주문번호
                    s주문번호 = ""
                    ' Every column read in this loop is guarded by a -1 check on its index. When
                    ' the index is -1, the field keeps the blank or zero assigned just before the
                    ' check.
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.낙찰구매번호 <> -1 Then
                        s주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.낙찰구매번호), "S").Replace("&nbsp;", "")
                    End If

                    ' An empty order number is treated as the end of the data. Exit For leaves the
                    ' loop with bSuccess still True, so the rows already written are committed
                    ' below and the user sees a completion message.
                    If s주문번호 = "" Then
                        dlgStat.Hide()
                        MsgBox(" 가져오기 작업이 완료되었습니다", MsgBoxStyle.Information)
                        Exit For
                    End If

                    ' Rows that repeat the previous order number are continuation rows of one
                    ' order. A new number resets the fee totals so that they never carry over from
                    ' one order into the next.
                    If old주문번호 = s주문번호 Then
                        bNext1 = True
                    Else
                        bNext1 = False
                        d서비스이용료합계 = 0
                        d후불광고비합계 = 0
                    End If

                    If s주문번호 <> "" Then
                        old주문번호 = s주문번호
                        .주문번호 = s주문번호

                        .배송상태 = ""

                        '배송일
                        tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송일), "S").Replace("&nbsp;", "")
                        ' An empty cell or a year written as "0000" becomes the year-1 sentinel,
                        ' so the date conversion below does not fail on it.
                        If tmp = "" Or Mid(tmp, 1, 4) = "0000" Then
                            tmp = "0001-01-01"
                        End If

                        ' Text containing a dash is parsed as a date string. Anything else is
                        ' taken as an OLE Automation serial number, which is how a spreadsheet
                        ' date cell can come through as a plain number.
                        If InStr(tmp, "-") <> 0 Then
                            .배송일자 = Date.Parse(tmp)
                        Else
                            .배송일자 = Date.FromOADate(tmp)
                        End If

                        '배송회사 
                        .배송회사 = ""

                        '송장번호
                        .송장번호 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.송장번호우편등기 <> -1 Then
                            .송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.송장번호우편등기), "S").Replace("&nbsp;", "")
                        End If

                        '결제일
                        tmp = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.결제일 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.결제일), "S").Replace("&nbsp;", "")
                        End If
                        ' An empty payment date keeps the "no date" value. Text containing a dash is
                        ' parsed as a date string; anything else is taken as an OLE Automation serial.
                        If tmp = "" Then
                            .결제일자 = Date.Parse("0001-01-01")
                        ElseIf InStr(tmp, "-") <> 0 Then
                            .결제일자 = Date.Parse(tmp)
                        Else
                            .결제일자 = Date.FromOADate(tmp)
                        End If
                        ' When the service-fee setting is on and a shipping date exists, the
                        ' shipping date replaces the payment date. An explicit sales date then
                        ' overrides both. The order date is always copied from the final payment
                        ' date.
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                            If .배송일자.Year <> 1 Then .결제일자 = .배송일자
                        End If
                        If b매출일자사용 = True Then
                            .결제일자 = dt매출일자
                        End If
                        .주문일자 = .결제일자

                        '결제금액
                        tmp = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.정산금액 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.정산금액), "S").Replace("&nbsp;", "")
                        End If
                        ' The payment amount comes from the settlement-amount column, and the
                        ' order amount comes from the actual-payment column. A blank cell becomes
                        ' zero through checknull with "D".
                        .결제금액 = CDbl(cls공통.checknull(tmp, "D"))

                        '주문금액
                        s실결제금액 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.실결제금액 <> -1 Then
                            s실결제금액 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.실결제금액), "S").Replace("&nbsp;", "")
                        End If
                        .주문금액 = CDbl(cls공통.checknull(s실결제금액, "D"))

                        '서비스이용료
                        .서비스이용료 = 0
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.서비스이용료 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.서비스이용료), "S").Replace("&nbsp;", "")
                            .서비스이용료 = CDbl(cls공통.checknull(tmp, "D"))
                        End If
                        ' Each row's service fee and deferred ad fee are added to order-level
                        ' totals. These totals, not the single-row values, become the fee lines
                        ' written at the end of the row.
                        d서비스이용료합계 += .서비스이용료

                        '후불광고비
                        .후불광고비 = 0
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.후불광고비 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.후불광고비), "S").Replace("&nbsp;", "")
                            .후불광고비 = CDbl(cls공통.checknull(tmp, "D"))
                        End If
                        d후불광고비합계 += .후불광고비

                        ' Because the order date was just copied from the payment date, both dates
                        ' have the same year. A real date therefore ends as 주문확인 with 입금확인, and a
                        ' sentinel date leaves both statuses blank.
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            '주문자료가 아니면 공란
                            .주문상태 = ""
                        End If

                        If .결제일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        Else
                            If .주문상태 <> "" Then
                                .결제상태 = cls오픈마켓_결제상태.입금대기
                            Else
                                .결제상태 = ""
                            End If
                        End If

                        '주문자명
                        .주문자명 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자이름 <> -1 Then
                            .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자이름), "S").Replace("&nbsp;", "")
                        End If

                        '주문자전화번호
                        .주문자전화번호 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자전화번호 <> -1 Then
                            .주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자전화번호), "S").Replace("&nbsp;", "")
                        End If

                        '주문자휴대폰
                        .주문자휴대폰 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자핸드폰 <> -1 Then
                            .주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자핸드폰), "S").Replace("&nbsp;", "")
                        End If

                        '주문자이메일 
                        .주문자이메일 = ""

                        '주문자아이디
                        .주문자아이디 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자아이디 <> -1 Then
                            .주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매자아이디), "S").Replace("&nbsp;", "")
                        End If

                        '수령인명
                        .수령인명 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자이름 <> -1 Then
                            .수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자이름), "S").Replace("&nbsp;", "")
                        End If

                        '수령인전화번호 
                        .수령인전화번호 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자전화번호 <> -1 Then
                            .수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자전화번호), "S").Replace("&nbsp;", "")
                        End If

                        '수령인휴대폰 
                        .수령인휴대폰 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자핸드폰 <> -1 Then
                            .수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자핸드폰), "S").Replace("&nbsp;", "")
                        End If

                        '수령인주소
                        .수령인주소 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자주소 <> -1 Then
                            .수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자주소), "S").Replace("&nbsp;", "")
                        End If

                        '수령인우편번호 
                        .수령인우편번호 = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자우편번호 <> -1 Then
                            .수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.수령자우편번호), "S").Replace("&nbsp;", "")
                        End If

                        '배송메모
                        tmp = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송요구사항1 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송요구사항1), "S").Replace("&nbsp;", "")
                        End If
                        .배송메모 = tmp

                        '판매자메모 
                        .판매자메모 = ""

                        '배송방법
                        tmp = ""
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송비지불방식 <> -1 Then
                            tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송비지불방식), "S").Replace("&nbsp;", "")
                        End If
                        ' The raw shipping-payment text is turned into a method code. Only the
                        ' prepaid code reads the shipping-fee column; every other method leaves
                        ' 배송비 at zero.
                        tmp = cls오픈마켓_배송방법.get번호(tmp)
                        .배송방법 = tmp

                        '배송비
                        .배송비 = 0
                        If .배송방법 = cls오픈마켓_배송방법.선불 Then
                            tmp = ""
                            If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송비 <> -1 Then
                                tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.배송비), "S").Replace("&nbsp;", "")
                            End If
                            .배송비 = CDbl(cls공통.checknull(tmp, "D"))
                        End If

                        ' The shipping fee is charged once per run of identical recipient
                        ' addresses, and the check also spans different orders. For example, two
                        ' consecutive orders to the same address each with a fee of 2500 keep 2500
                        ' on the first and 0 on the second. A first row with a blank address also
                        ' gets 0, because old수령인주소 starts empty.
                        If old수령인주소 = .수령인주소 Then
                            .배송비 = 0
                        End If
                        old수령인주소 = .수령인주소

                        ' The shipping line written later uses this row's fee, not the value
                        ' passed in. A fee of zero therefore suppresses that line even when b운반비추가
                        ' is True.
                        d운반비단가 = .배송비

                        ' For the three 11번가 market numbers the payment amount is left as read.
                        ' Every other market adds the shipping fee to it.
                        Select Case .오픈마켓번호
                            Case cls오픈마켓종류.십일번가, cls오픈마켓종류.십일번가2, cls오픈마켓종류.십일번가3
                            Case Else
                                .결제금액 = .결제금액 + .배송비
                        End Select
                    End If

                    '상품번호
                    .상품번호 = ""
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.상품번호 <> -1 Then
                        .상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.상품번호), "S").Replace("&nbsp;", "")
                    End If

                    '상품명
                    .상품명 = ""
                    ' The name taken from the order-options column wins. The plain product-name
                    ' column is used only when the options cell is blank, and the options text is
                    ' what the parsing below splits into items and quantities.
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.주문선택사항 <> -1 Then
                        .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.주문선택사항), "S").Replace("&nbsp;", "")
                    End If
                    If .상품명 = "" Then
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.상품명 <> -1 Then
                            .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.상품명), "S").Replace("&nbsp;", "")
                        End If
                    End If

                    '제조사 
                    .제조사 = ""

                    ' Overwrites the blank seller memo set earlier with the additional-components
                    ' text. The same cell is read again below to build zero-priced component
                    ' lines.
                    .판매자메모 = ""
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.주문추가구성 <> -1 Then
                        .판매자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.주문추가구성), "S").Replace("&nbsp;", "")
                    End If

                    '수량
                    tmp = ""
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매수량 <> -1 Then
                        tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.구매수량), "S").Replace("&nbsp;", "")
                    End If
                    .수량 = CDbl(cls공통.checknull(tmp, "D"))

                    '단가
                    tmp = ""
                    If cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.정산금액 <> -1 Then
                        tmp = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.정산금액), "S").Replace("&nbsp;", "")
                    End If

                    ' The unit price is the settlement amount divided by the quantity, and a zero
                    ' quantity gives zero. For example, 30000 for 3 items gives 10000, formatted
                    ' by format_internal_price. The total is then quantity times price, and the
                    ' supply value is split from it with svat when prices include VAT.
                    .단가 = CDbl(cls작업환경.format_internal_price(If(.수량 = 0, 0, CDbl(cls공통.checknull(tmp, "D")) / .수량)))

                    '합계금액
                    .합계금액 = .수량 * .단가

                    '공급가액
                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / svat), .합계금액)

                    '세액
                    .세액 = (.합계금액 - .공급가액)

                    '승인일자 
                    .승인일자 = Date.Parse("0001-01-01")

                    '승인번호 
                    .승인번호 = 0

                    '전표일자 
                    .전표일자 = Date.Parse("0001-01-01")

                    '전표번호 
                    .전표번호 = 0

                End With

                bValidDataCode = True
                bNext2 = False

                ' A False bCheckFormat already left through Exit Try, so at this point bNext2 is
                ' True and the block below runs for every row.
                bNext2 = bCheckFormat

                If bNext2 Then
                    bodbc = True
                    ' Existing extra lines for this order are deleted first because they are
                    ' rewritten from scratch at the end of the row. Shipping lines are deleted
                    ' only when shipping lines will not be added, and fee lines only when the
                    ' service-fee setting is on.
                    If Not b운반비추가 Then
                        bSuccess = o_spread1.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If Not bSuccess Then
                            Exit Try
                        End If
                    End If
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                        bSuccess = o_spread1.delete레코드(오픈마켓번호, 주문번호, "서비스이용료", "서비스이용료")
                        If Not bSuccess Then
                            Exit Try
                        End If
                        bSuccess = o_spread1.delete레코드(오픈마켓번호, 주문번호, "후불광고비", "후불광고비")
                        If Not bSuccess Then
                            Exit Try
                        End If
                    End If
                    ' Only the first row of an order removes every stored line for that order
                    ' number. Continuation rows must not do this, or they would erase the items
                    ' written by earlier rows of the same order.
                    If Not bNext1 Then
                        bSuccess = o_spread1.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                        If Not bSuccess Then
                            Exit Try
                        End If
                    End If

                    '상품을 추가한다.
                    If Not bNext1 Then
                        If b기존자료갱신 Then
                            bSuccess = write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            bSuccess = write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                    Else
                        bSuccess = write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If
                    If Not bSuccess Then
                        Exit Try
                    End If

                    ' A card record is written for every row, using the market's customer name as
                    ' the card name and the market number as the card number.
                    s카드명 = g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    s카드번호 = 오픈마켓번호
                    o카드.카드명 = s카드명
                    o카드.카드번호 = s카드번호
                    bSuccess = o카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If Not bSuccess Then
                        Exit Try
                    End If
                End If

                If Not bSuccess Then Exit For

                '유효한 데이타 일때
                If bValidDataCode And 주문번호 <> "" Then
                    If bCheckFormat And 상품명 <> "" Then
                        ' A 상품번호 with no slash is handled as a single item, and its quantity text
                        ' is parsed from the name. A 상품번호 containing slashes sends the
                        ' slash-separated 상품명 through the multi-part branch below.
                        part = 상품번호.Split("/"c)

                        If UBound(part) = 0 Then
                            sItem = 상품명
                            pos1 = 0
                            pos2 = 0
                            pos3 = 0

                            ' For markets other than 11번가 and 인터파크, the text after the last pipe
                            ' is treated as the option part and cut off the name. A count before
                            ' "개" in it is parsed into Qty, and pos1 is reset so the suffix search
                            ' below is skipped.
                            pos1 = InStrRev(sItem, "|")
                            If pos1 <> 0 And 오픈마켓번호 <> cls오픈마켓종류.십일번가 And 오픈마켓번호 <> cls오픈마켓종류.인터파크 Then
                                sDate = Mid(sItem, pos1 + 1)
                                sItem = Left(sItem, pos1 - 1)

                                pos1 = InStrRev(sDate, "개")
                                If pos1 > 0 Then
                                    sDate = Left(sDate, pos1 - 1)
                                    Qty = CDbl(cls공통.checknull(sDate, "D"))
                                End If
                                pos1 = 0

                            Else
                                ' Without a usable pipe, the quantity suffix is located by the
                                ' last "개" in the name.
                                pos1 = InStrRev(sItem, "개")
                            End If

                            If pos1 <> 0 Then
                                sDate = Left(sItem, pos1 - 1)

                                ' The separator before the count is the last dash, unless a
                                ' closing parenthesis comes after it. With no dash, a parenthesis
                                ' or pipe is used. For example, "티셔츠 A타입-2개" gives "티셔츠 A타입-2",
                                ' the dash is chosen, Qty becomes 2 and sItem becomes "티셔츠 A타입".
                                pos1 = InStrRev(sDate, "-")
                                pos2 = InStrRev(sDate, ")")
                                pos3 = InStrRev(sDate, "|")
                                If pos1 <= 0 Then
                                    If pos2 > 0 Then
                                        pos1 = pos2
                                    ElseIf pos3 > 0 Then
                                        pos1 = pos3
                                    End If
                                Else
                                    If pos1 < pos2 Then pos1 = pos2
                                End If

                                tmp = ""
                                If pos1 > 0 Then
                                    tmp = Mid(sDate, pos1 + 1).Replace("개", "")
                                End If

                                Qty = CDbl(cls공통.checknull(tmp, "D"))

                                ' The name is cut only when the separator is not the first
                                ' character, so a name cannot become empty here.
                                If pos1 >= 2 Then
                                    sItem = Left(sDate, pos1 - 1)
                                End If
                            End If

                            상품명 = cls공통.normStr(sItem)
                            상품명 = 상품명.Replace("★필수선택★:", "")
                            상품명 = 상품명.Replace("오늘만특가-", "")
                            상품번호 = ""

                            With o_spread1
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = 상품번호
                                .상품명 = 상품명
                                .수량 = 수량
                                .단가 = 단가
                                .합계금액 = 합계금액
                                .공급가액 = 공급가액
                                .세액 = 세액

                                ' For 11번가 with a nonzero shipping fee, the fee is taken out of
                                ' the item line and the price and VAT are recomputed. For example,
                                ' a total of 32500 with a fee of 2500 and a quantity of 3 becomes
                                ' 30000 at a unit price of 10000.
                                If 오픈마켓번호 = cls오픈마켓종류.십일번가 And 배송비 <> 0 Then
                                    .합계금액 = 합계금액 - 배송비
                                    .단가 = If(.수량 = 0, 0, .합계금액 / .수량)
                                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / svat), .합계금액)
                                    .세액 = (.합계금액 - .공급가액)
                                End If

                                .부가세포함여부 = "N"
                                If b부가세포함단가 Then
                                    .부가세포함여부 = "Y"
                                End If

                                If b기존자료갱신 Then
                                    bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                Else
                                    bSuccess = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                End If
                                If bSuccess = False Then
                                    Exit Try
                                End If

                                ' Registers the item in the market product catalogue with no
                                ' purchase price and the sale unit price as the retail price. The
                                ' purchase VAT flag follows the global setting and the sale VAT
                                ' flag follows this line.
                                o오픈마켓상품정보.오픈마켓번호 = 오픈마켓번호
                                o오픈마켓상품정보.상품번호 = .상품번호
                                o오픈마켓상품정보.상품명 = .상품명
                                o오픈마켓상품정보.규격 = ""
                                o오픈마켓상품정보.단위 = ""
                                o오픈마켓상품정보.제조사 = 제조사
                                o오픈마켓상품정보.모델명 = ""
                                o오픈마켓상품정보.매입가격 = 0
                                o오픈마켓상품정보.매입부가세포함여부 = "N"
                                If g_작업환경.b부가세포함매입단가 Then o오픈마켓상품정보.매입부가세포함여부 = "Y"
                                o오픈마켓상품정보.소매가격 = .단가
                                o오픈마켓상품정보.매출부가세포함여부 = .부가세포함여부

                                bSuccess = o오픈마켓상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                                If bSuccess = False Then
                                    Exit Try
                                End If
                            End With
                        Else
                            ' Each slash-separated part of the product name becomes its own item
                            ' line. Blank parts are skipped.
                            part = 상품명.Split("/"c)
                            partCode = 상품번호.Split("/"c)

                            For i = 0 To UBound(part)
                                If Trim(part(i)) <> "" Then
                                    ' For 인터파크, the pipe-separated pieces are joined back together
                                    ' without the selection labels, and no option text is kept.
                                    ' For other markets, the first pipe piece is the name and the
                                    ' second is option text. For 11번가, a leading "제품선택" label
                                    ' makes the second piece the name.
                                    If 오픈마켓번호 = cls오픈마켓종류.인터파크 Then
                                        strSharp = part(i).Split("|"c)
                                        sItem = ""
                                        sDate = ""
                                        For j = 0 To UBound(strSharp)
                                            Select Case Trim(strSharp(j))
                                                Case "기종선택", "색상선택"
                                                Case Else
                                                    sItem = sItem & strSharp(j)
                                            End Select
                                        Next
                                    Else
                                        sItem = Trim(cls공통.getSplitValue(part(i), "|", 0))
                                        sDate = Trim(cls공통.getSplitValue(part(i), "|", 1))
                                        If 오픈마켓번호 = cls오픈마켓종류.십일번가 Then
                                            If sItem = "제품선택" Then
                                                sItem = sDate
                                                sDate = ""
                                            End If
                                        End If
                                    End If

                                    price = 0
                                    Qty = 0

                                    ' Option text such as "5000원-2개" is split at the dash. A first
                                    ' piece with "원" gives price 5000, a first piece with "개"
                                    ' gives the quantity, and the second piece gives Qty 2.
                                    If sDate <> "" Then
                                        tmp = cls공통.getSplitValue(sDate, "-", 0)
                                        If tmp <> "" Then
                                            If InStr(tmp, "원") <> 0 Then
                                                tmp = tmp.Replace("원", "")
                                                price = CDbl(cls공통.checknull(tmp, "D"))
                                            ElseIf InStr(tmp, "개") <> 0 Then
                                                tmp = tmp.Replace("개", "")
                                                tmp = tmp.Replace("-", "")
                                                tmp = Trim(tmp)
                                                Qty = CDbl(cls공통.checknull(tmp, "D"))
                                            End If
                                        End If

                                        tmp = cls공통.getSplitValue(sDate, "-", 1)
                                        If tmp <> "" Then
                                            tmp = tmp.Replace("개", "")
                                            tmp = tmp.Replace("-", "")
                                            tmp = Trim(tmp)
                                            Qty = CDbl(cls공통.checknull(tmp, "D"))
                                        End If
                                    Else
                                        ' Without option text, the quantity comes from a "-N개"
                                        ' suffix on the name. "A타입-2개" yields Qty 2 and the name
                                        ' "A타입". With no dash, the message is shown and Exit For
                                        ' skips the remaining parts of this row, but the
                                        ' additional-components step still runs.
                                        nPos = InStrRev(sItem, "개")
                                        If nPos <> 0 Then
                                            sDate = Left(sItem, InStrRev(sItem, "개") - 1)
                                            nPos = InStrRev(sDate, "-")
                                            tmp = Mid(sDate, nPos + 1).Replace("개", "")
                                            Qty = CDbl(cls공통.checknull(tmp, "D"))
                                            If nPos >= 2 Then
                                                sItem = Left(sDate, nPos - 1)
                                            Else
                                                MsgBox(sItem + vbCrLf + vbCrLf + "수량 구분 문자 '-'가 없는 자료가 있습니다." + vbCrLf + "수량을 분리하려면 해당 문자가 필요합니다." + vbCrLf + vbCrLf + "예) 상품명 A타입-2개" + vbCrLf + "2개 앞에 '-' 문자가 있어야 수량을 분리할 수 있습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                                                Exit For
                                            End If
                                        End If
                                    End If

                                    With o_spread1
                                        ' Any price parsed from the option text is replaced by the
                                        ' row's unit price. Each part line therefore costs Qty
                                        ' times the order row's 단가.
                                        price = 단가

                                        .오픈마켓번호 = 오픈마켓번호
                                        .주문번호 = 주문번호
                                        .상품명 = cls공통.normStr(sItem)
                                        .상품명 = .상품명.Replace("★필수선택★:", "")
                                        .상품번호 = ""
                                        .수량 = Qty
                                        .단가 = price
                                        .합계금액 = Qty * price
                                        .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / svat), .합계금액)
                                        .세액 = (.합계금액 - .공급가액)
                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 Then
                                            .부가세포함여부 = "Y"
                                        End If

                                        If b기존자료갱신 Then
                                            bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        Else
                                            bSuccess = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                        End If
                                        If bSuccess = False Then
                                            Exit Try
                                        End If

                                        o오픈마켓상품정보.오픈마켓번호 = 오픈마켓번호
                                        o오픈마켓상품정보.상품번호 = .상품번호
                                        o오픈마켓상품정보.상품명 = .상품명
                                        o오픈마켓상품정보.규격 = ""
                                        o오픈마켓상품정보.단위 = ""
                                        o오픈마켓상품정보.제조사 = 제조사
                                        o오픈마켓상품정보.모델명 = ""
                                        o오픈마켓상품정보.매입가격 = 0
                                        o오픈마켓상품정보.매입부가세포함여부 = "N"
                                        If g_작업환경.b부가세포함매입단가 Then o오픈마켓상품정보.매입부가세포함여부 = "Y"
                                        o오픈마켓상품정보.소매가격 = .단가
                                        o오픈마켓상품정보.매출부가세포함여부 = .부가세포함여부

                                        bSuccess = o오픈마켓상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                                        If bSuccess = False Then
                                            Exit Try
                                        End If
                                    End With
                                End If
                            Next
                        End If

                        ' The additional-components cell is split on slashes. Each piece may be
                        ' "name|3000원-2개", "name|2개" or "name-2개". Only the quantity is kept,
                        ' because price is set to zero before the line is written.
                        strItem = cls공통.checknull(spread.ActiveSheet.GetValue(r, cls오픈마켓매출주문서.EXCEL_COL_LIST_이셀러스2.주문추가구성), "S").Replace("&nbsp;", "")
                        partOption = strItem.Split("/"c)
                        For i = 0 To UBound(partOption)
                            If Trim(partOption(i)) <> "" Then
                                sItem = Trim(cls공통.getSplitValue(partOption(i), "|", 0))
                                sDate = Trim(cls공통.getSplitValue(partOption(i), "|", 1))
                                price = 0
                                Qty = 0

                                If sDate <> "" Then
                                    If InStr(sDate, "-") > 0 Then
                                        tmp = cls공통.getSplitValue(sDate, "-", 0)
                                        If tmp <> "" Then tmp = tmp.Replace("원", "") : price = CDbl(cls공통.checknull(tmp, "D"))
                                        tmp = cls공통.getSplitValue(sDate, "-", 1)
                                        If tmp <> "" Then tmp = tmp.Replace("개", "") : Qty = CDbl(cls공통.checknull(tmp, "D"))
                                    Else
                                        tmp = sDate.Replace("개", "")
                                        Qty = CDbl(cls공통.checknull(tmp, "D"))
                                    End If
                                Else
                                    ' With no pipe part, the count follows the last dash. A dash
                                    ' in the first position, or no dash at all, shows the message
                                    ' and stops the component loop for this row.
                                    nPos2 = InStrRev(sItem, "-")
                                    If nPos2 <> 0 Then
                                        tmp = Mid(sItem, nPos2 + 1).Replace("개", "")
                                        Qty = CDbl(cls공통.checknull(tmp, "D"))

                                        If nPos2 >= 2 Then
                                            sItem = Left(sItem, nPos2 - 1)
                                        Else
                                            MsgBox(partOption(i) + vbCrLf + vbCrLf + "수량 구분 문자 '-'가 없는 자료가 있습니다." + vbCrLf + "수량을 분리하려면 해당 문자가 필요합니다." + vbCrLf + vbCrLf + "예) 상품명 A타입-2개" + vbCrLf + "2개 앞에 '-' 문자가 있어야 수량을 분리할 수 있습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                                            Exit For
                                        End If
                                    End If
                                End If

                                price = 0

                                ' The market and order numbers on o_spread1 still hold the values
                                ' set by the item lines of this row, so the component lines attach
                                ' to the same order. With a zero price, the total, supply value
                                ' and tax all come out as 0.
                                With o_spread1
                                    .상품번호 = ""
                                    .상품명 = cls공통.normStr(sItem)
                                    .수량 = Qty
                                    .단가 = price
                                    .합계금액 = Qty * price
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / svat)
                                    .세액 = (.합계금액 - .공급가액)

                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then
                                        .부가세포함여부 = "Y"
                                    End If

                                    If b기존자료갱신 Then
                                        bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    Else
                                        bSuccess = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                    End If
                                    If bSuccess = False Then
                                        Exit Try
                                    End If

                                    o오픈마켓상품정보.상품번호 = ""
                                    o오픈마켓상품정보.상품명 = .상품명
                                    o오픈마켓상품정보.규격 = ""
                                    o오픈마켓상품정보.단위 = ""
                                    o오픈마켓상품정보.제조사 = 제조사
                                    o오픈마켓상품정보.모델명 = ""
                                    o오픈마켓상품정보.매입가격 = 0
                                    o오픈마켓상품정보.매입부가세포함여부 = "N"
                                    If g_작업환경.b부가세포함매입단가 Then o오픈마켓상품정보.매입부가세포함여부 = "Y"
                                    o오픈마켓상품정보.소매가격 = .단가
                                    o오픈마켓상품정보.매출부가세포함여부 = .부가세포함여부

                                    bSuccess = o오픈마켓상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                                    If bSuccess = False Then
                                        Exit Try
                                    End If
                                End With
                            End If
                        Next
                    End If

                    ' bodbc is set to True for every row at the start of the write block and
                    ' cleared here. The extra lines are therefore written once per row, and each
                    ' continuation row rewrites them with the running totals.
                    If bodbc Then
                        bodbc = False

                        '운반비
                        If b운반비추가 And d운반비단가 <> 0 Then
                            tmp결제금액 = 배송방법
                            If tmp결제금액 = cls오픈마켓_배송방법.선불 Then
                                With o_spread1
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "운반비"
                                    .상품명 = "운반비"
                                    .합계금액 = d운반비단가
                                    .단가 = d운반비단가
                                    If .단가 <> 0 Then
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If
                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then
                                        .부가세포함여부 = "Y"
                                    End If
                                    If .부가세포함여부 = "Y" Then
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / svat)
                                    Else
                                        .공급가액 = .합계금액
                                    End If
                                    .세액 = .합계금액 - .공급가액
                                    If .수량 <> 0 Then
                                        bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If Not bSuccess Then
                                            Exit Try
                                        End If
                                    End If
                                End With
                            End If
                        End If

                        '서비스이용료
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And d서비스이용료합계 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "서비스이용료"
                                .상품명 = "서비스이용료"
                                .합계금액 = d서비스이용료합계
                                .단가 = d서비스이용료합계
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If
                                .부가세포함여부 = "N"
                                If b부가세포함단가 Then
                                    .부가세포함여부 = "Y"
                                End If
                                If .부가세포함여부 = "Y" Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / svat)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSuccess Then
                                        Exit Try
                                    End If
                                End If
                            End With
                        End If

                        '후불광고비
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And d후불광고비합계 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "후불광고비"
                                .상품명 = "후불광고비"
                                .합계금액 = d후불광고비합계
                                .단가 = d후불광고비합계
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If
                                .부가세포함여부 = "N"
                                If b부가세포함단가 Then
                                    .부가세포함여부 = "Y"
                                End If
                                If .부가세포함여부 = "Y" Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / svat)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSuccess Then
                                        Exit Try
                                    End If
                                End If
                            End With
                        End If

                        '적립금
                        If b사용적립금추가 And bCheckFormat And 사용적립금 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "적립금"
                                .상품명 = "적립금"
                                .수량 = -1
                                .단가 = 사용적립금
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not bSuccess Then
                                    Exit Try
                                End If
                            End With
                        End If

                        '이머니
                        If b사용이머니추가 And bCheckFormat And 사용이머니 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "이머니"
                                .상품명 = "이머니"
                                .수량 = -1
                                .단가 = 사용이머니
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not bSuccess Then
                                    Exit Try
                                End If
                            End With
                        End If

                        '할인쿠폰
                        If b사용쿠폰추가 And bCheckFormat And 사용쿠폰금액 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "할인쿠폰"
                                .상품명 = "할인쿠폰"
                                .수량 = -1
                                .단가 = 사용쿠폰금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not bSuccess Then
                                    Exit Try
                                End If
                            End With
                        End If

                        '기타할인금
                        If b기타할인금액 And bCheckFormat And 기타할인금액 <> 0 Then
                            With o_spread1
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "기타할인금"
                                .상품명 = "기타할인금"
                                .수량 = -1
                                .단가 = 기타할인금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                bSuccess = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not bSuccess Then
                                    Exit Try
                                End If
                            End With
                        End If
                    End If
                End If

                ' Any failed write leaves the row loop. Most failures already used Exit Try, which
                ' leaves bTrans True so the rollback after End Try runs.
                If Not bSuccess Then Exit For
            Next

            ' A commit failure exits with bTrans still True, so the code after End Try rolls the
            ' transaction back.
            bSuccess = DatabaseManager.commitTrans()
            If Not bSuccess Then
                Exit Try
            End If

            bTrans = False
            bSuccess = True

        Catch ex As Exception
            ' Releases everything acquired so far and restores the UI before rethrowing. Wrapping
            ' ex.ToString as the message carries the inner stack trace into the new exception's
            ' text.
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, dr)

            spread.Cursor = System.Windows.Forms.Cursors.Default
            dlgStat.Visible = False
            Throw New Exception(ex.ToString)
        End Try

        ' Reached on normal completion and on every Exit Try. The reader and command are released
        ' in both cases, and a transaction left open with bSuccess False is rolled back.
        Call DatabaseManager.resetodbcCmd(odbcCmd, dr)

        If bTrans And Not bSuccess Then
            DatabaseManager.rollbackTrans()
        End If

        spread.Cursor = System.Windows.Forms.Cursors.Default
        dlgStat.Visible = False

        importHTML_이셀러스2 = bSuccess
    End Function
End Class
