' Reads an open-market sales spreadsheet into a FarPoint spread and writes each order to the
' database as a header, line items, product-master entries and payment records, all in one ODBC
' transaction. The public fields act as the current order header: the row loop refills them from
' each row that carries an order number, and rows without one keep the previous header and add
' more item lines to it. Helper objects built with scrid write the item lines, product master,
' bank account and card records. Any failed write jumps to a shared exit that releases the command
' and rolls back.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' Screen identifier handed to the constructor of every helper record object the import
    ''' creates.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' Must be set before importHTML_사용자 runs, because every header, detail, product-master, bank
    ''' and card record written during the import is keyed by it.
    ''' </summary>
    Public 오픈마켓번호 As String                  '특정 오픈마켓거래처에서 발생한매출번호
    ''' <summary>
    ''' The date fields use 0001-01-01 (Year = 1) to mean "no date", and the status rules in the
    ''' import test for that year.
    ''' </summary>
    Public 주문일자 As DateTime
    Public 주문상태 As String
    Public 주문자명 As String
    Public 주문자휴대폰 As String
    Public 수령인명 As String
    Public 수령인휴대폰 As String
    ''' <summary>
    ''' 사용적립금, 사용이머니, 사용쿠폰금액 and 기타할인금액 are not read from the sheet here; whatever they hold decides
    ''' whether a negative deduction line is written for each order.
    ''' </summary>
    Public 사용적립금 As Double                '사용된적립금
    Public 사용이머니 As Double
    Public 사용쿠폰금액 As Double              '할인쿠폰사용금액
    Public 기타할인금액 As Double               '기타요인으로 인한 할인금액
    Public 결제금액 As Double
    Public 결제방법 As String
    Public 결제상태 As String
    Public 결제일자 As DateTime
    Public 배송상태 As String                  '배송처리 상태
    Public 배송일자 As DateTime
    Public 배송회사 As String                  '배송업체명
    Public 판매자메모 As String                      '판매자가 입력한메모사항
    ''' <summary>
    ''' 단가, 공급가액, 세액 and 합계금액 are per-row item values that are cleared and re-read for every
    ''' spreadsheet row, not per order.
    ''' </summary>
    Public 단가 As Double
    Public 공급가액 As Double         '매출금액
    Public 세액 As Double             '매출세액
    Public 합계금액 As Double         '매출금액 + 매출세액
    Public 은행명 As String
    Public 계좌번호 As String
    Public 카드명 As String                    '카드사명
    Public 카드번호 As String
    Public 승인여부 As String                  '신용카드거래시 승인여부
    Public 취소여부 As String                  '신용카드거래시 취소여부
    Public 승인일자 As DateTime                '신용카드거래 승인일자
    ''' <summary>
    ''' 승인번호 and the voucher numbers and dates below are reset to zero or 0001-01-01 on every row,
    ''' so imported orders never carry approval or voucher data.
    ''' </summary>
    Public 승인번호 As Integer                '신용카드거래 승인번호
    Public 전표일자 As DateTime
    Public 전표번호 As Integer
    Public 매입전표일자 As DateTime
    Public 매입전표번호 As Integer

    ''' <summary>
    ''' Returns True only after every row has been written and the transaction committed. It returns
    ''' False after a message box when the file can't be opened, has no rows or fails the header
    ''' check, and also when any write or the commit fails. Exceptions are rethrown after rollback.
    ''' b매출일자사용 replaces the sheet date with dt매출일자. b기존자료갱신 chooses update over insert for header
    ''' and item lines. The b…추가 flags switch on the freight and deduction lines.
    ''' </summary>
    Public Function importHTML_사용자(ByRef dlgStat As Form _
                         , ByRef sb As StatusBar _
                         , ByRef spread As FarPoint.Win.Spread.FpSpread _
                         , ByVal strExcelFile As String _
                         , ByVal b매출일자사용 As Boolean _
                         , ByVal dt매출일자 As Date _
                         , Optional ByVal b기존자료갱신 As Boolean = False _
                         , Optional ByVal b부가세포함단가 As Boolean = True _
                         , Optional ByVal b운반비추가 As Boolean = True _
                         , Optional ByVal d운반비단가 As Double = 2500 _
                         , Optional ByVal b사용적립금추가 As Boolean = False _
                         , Optional ByVal b사용이머니추가 As Boolean = False _
                         , Optional ByVal b사용쿠폰추가 As Boolean = False _
                         , Optional ByVal b기타할인금액 As Boolean = False _
                         ) As Boolean

        ' Serves both as the result of the latest step and as the function's return value, so it
        ' must be True when control reaches exit_function on success.
        Dim b청구서추가 As Boolean = False
        ' True only between beginTrans and a successful commit; both exit paths use it to decide
        ' whether to roll back.
        Dim b트랜젝션시작 As Boolean = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Dim c상품 As New cls오픈마켓매출주문상품(scrid)
        Dim c등록상품 As New cls오픈마켓상품정보(scrid)
        Dim c은행계좌 As New cls오픈마켓은행계좌(scrid)
        Dim c신용카드 As New cls오픈마켓신용카드(scrid)
        Dim i행 As Integer

        Dim b헤더존재 As Boolean
        Dim b자료존재 As Boolean
        Dim b상품존재 As Boolean
        Dim s주문번호 As String
        Dim b운반비전표추가 As Boolean
        Dim s값 As String

        Dim s배송방법 As String

        ' Multipliers derived from the configured VAT rate and used to split gross amounts into
        ' supply value and tax.
        Dim d부가세계산단가 As Double
        Dim d부가세금액계산단가 As Double

        s주문번호 = ""
        b자료존재 = False
        b운반비전표추가 = False
        s배송방법 = ""
        i행 = 0
        '----------------------------------------
        d부가세계산단가 = (g_작업환경.d부가세율 + 100) / 100
        d부가세금액계산단가 = g_작업환경.d부가세율 / 100
        '----------------------------------------

        Try

            ''''''''''
            i행 = 0
            ' OpenExcel loads the workbook into the spread control, whose active sheet then serves
            ' as the row source for the rest of the import.
            b청구서추가 = spread.OpenExcel(strExcelFile)
            If b청구서추가 = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                GoTo exit_function
            End If
            ' The wait cursor is restored at both exits; DoEvents lets the form repaint before the
            ' long loop starts.
            spread.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            ' The row index is advanced by one after the header check, so data reading starts on
            ' the row after the one i행 then points to.
            b헤더존재 = checkFormat_사용자(spread, i행)
            i행 = i행 + 1

            ''''''''''''''''''''''
            Dim nRows As Integer
            nRows = spread.ActiveSheet.RowCount

            ' An empty sheet stops the import before any transaction is opened, so nothing needs
            ' rolling back.
            If nRows <= 0 Then
                b청구서추가 = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                GoTo exit_function
            End If
            ''''''''''''''''''''''

            b자료존재 = True

            ''''''''''''''''''''''''''''''''''''''
            '자료 검증
            ''''''''''''''''''''''''''''''''''''''
            If b헤더존재 = False Then
                ' The transaction starts only after this check, so rejecting the file leaves the
                ' database untouched.
                b청구서추가 = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "사용자에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                GoTo exit_function
            End If
            ''''''''''''''''''''''''''''''''''''''

            '''''''''''''''''''''''''''''''''''''''
            Call DatabaseManager.beginTrans()
            ' Set immediately after beginTrans so that any later failure or exception knows a
            ' rollback is needed.
            b트랜젝션시작 = True

            '''''''''''''''''''''''''''
            DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            '''''''''''''''''''''''''''

            c등록상품.오픈마켓번호 = 오픈마켓번호
            ' The market key is assigned first because these calls register the pseudo-products
            ' for it; their names match the 상품번호 values written later for freight and deduction
            ' lines.
            c등록상품.append운반비()
            c등록상품.append적립금()
            c등록상품.append이머니()
            c등록상품.append할인쿠폰()
            c등록상품.append기타할인금()
            ' Only primes the flag; it is set again for every row that carries an order number.
            b운반비전표추가 = True

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Call initData()
            Dim s배송일 As String
            Dim s상품번호 As String
            Dim s상품명 As String
            Dim b주문번호있는행 As Boolean
            Dim s결제금액 As String

            s배송일 = ""
            s상품명 = ""
            s상품번호 = ""

            주문번호 = ""
            ' 주문번호 is cleared before the loop so that item rows appearing before any order row are
            ' not attached to a stale order.
            For i행 = i행 To nRows - 1
                승인여부 = "N"
                취소여부 = "N"
                주문일자 = DateTime.Parse("0001-01-01")
                결제일자 = DateTime.Parse("0001-01-01")
                배송일자 = DateTime.Parse("0001-01-01")

                ' Cells can carry the HTML entity &nbsp;, so it is stripped from every value read.
                s주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.주문번호), "S").Replace("&nbsp;", "")

                '''''''''''''''''''''''''''''
                s배송일 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.거래일자), "S").Replace("&nbsp;", "")

                '-------------------------------------------
                s상품명 = ""
                ' The product columns are optional; a column index of -1 means the column is
                ' absent, and the value then stays empty.
                s상품번호 = ""
                If EXCEL_COL_LIST_사용자.상품명 <> -1 Then
                    s상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.상품명), "S").Replace("&nbsp;", "")
                End If
                If EXCEL_COL_LIST_사용자.상품번호 <> -1 Then
                    s상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.상품번호), "S").Replace("&nbsp;", "")
                End If

                ' The first row with no order number, product name or product number ends the
                ' import; any rows below it are never read.
                If s주문번호 = "" And
                    s상품명 = "" And
                    s상품번호 = "" Then
                    Exit For
                End If

                ''''''''''''''''''''''''''''''''''''''''''''
                If s주문번호 <> "" Then
                    주문번호 = s주문번호

                    ' A row with an order number starts a new order: the header fields below are
                    ' rebuilt from it, while rows without one reuse this header for extra items.
                    s값 = ""
                    배송상태 = s값
                    s값 = "0001-01-01"
                    ' Normalises the transaction date. Slashes become hyphens, and an eight-plus
                    ' character value with no hyphen at position 5 and no dot, such as yyyymmdd,
                    ' is reformatted to yyyy-mm-dd.
                    If EXCEL_COL_LIST_사용자.거래일자 <> -1 Then
                        s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.거래일자), "S").Replace("&nbsp;", "")
                        s값 = s값.Replace("/", "-")
                        If Trim(s값) <> "" AndAlso (Mid(s값, 5, 1) <> "-" And Len(s값) >= 8 And InStr(s값, ".") = 0) Then
                            s값 = Mid(s값, 1, 4) & "-" & Mid(s값, 5, 2) & "-" & Mid(s값, 7, 2)
                        End If
                    End If

                    ' A blank value or a year of 0000 falls back to 0001-01-01, the "no date"
                    ' marker.
                    If s값 = "" Or Mid(s값, 1, 4) = "0000" Then
                        s값 = "0001-01-01"
                    End If
                    ' A dotted form like yyyy.mm.dd is turned into yyyy-mm-dd; any value still
                    ' without a hyphen is treated as an OLE Automation date serial number.
                    If s값 Like "####.*.*" Then s값 = s값.Replace(".", "-")
                    If InStr(s값, "-") <> 0 Then
                        배송일자 = DateTime.Parse(s값)
                    Else
                        배송일자 = DateTime.FromOADate(CDbl(s값))
                    End If

                    배송회사 = ""
                    송장번호 = ""

                    ' The payment date is parsed from the same transaction-date column with the
                    ' same rules, so 배송일자 and 결제일자 start out equal.
                    If EXCEL_COL_LIST_사용자.거래일자 <> -1 Then
                        s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.거래일자), "S").Replace("&nbsp;", "")
                        s값 = s값.Replace("/", "-")
                        If Trim(s값) <> "" AndAlso (Mid(s값, 5, 1) <> "-" And Len(s값) >= 8 And InStr(s값, ".") = 0) Then
                            s값 = Mid(s값, 1, 4) & "-" & Mid(s값, 5, 2) & "-" & Mid(s값, 7, 2)
                        End If
                        If s값 = "" Or Mid(s값, 1, 4) = "0000" Then
                            s값 = "0001-01-01"
                        End If
                        If s값 Like "####.*.*" Then s값 = s값.Replace(".", "-")
                        If InStr(s값, "-") <> 0 Then
                            결제일자 = DateTime.Parse(s값)
                        Else
                            결제일자 = DateTime.FromOADate(CDbl(s값))
                        End If
                    End If
                    ' With b매출일자사용 the caller's date overrides the sheet for the payment and order
                    ' dates, but 배송일자 still comes from the sheet.
                    If b매출일자사용 Then
                        결제일자 = dt매출일자
                    End If

                    주문일자 = 결제일자

                    ' The sheet amount fills 주문금액, which then also becomes 결제금액.
                    If EXCEL_COL_LIST_사용자.결제금액 <> -1 Then
                        s결제금액 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.결제금액), "S").Replace("&nbsp;", "")
                        주문금액 = CDbl(cls공통.checknull(s결제금액, "D"))
                    End If

                    If EXCEL_COL_LIST_사용자.결제방법 <> -1 Then
                        s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.결제방법), "S").Replace("&nbsp;", "")
                        결제방법 = cls오픈마켓_결제방법.get번호(s값)
                    End If
                    ' An unknown or missing payment method defaults to 외상, so later logic skips
                    ' the bank and card records for it.
                    If 결제방법 = "" Then
                        결제방법 = cls오픈마켓_결제방법.외상
                    End If

                    '''''''''''''''''''''''
                    If EXCEL_COL_LIST_사용자.결제카드계좌 <> -1 Then
                        결제카드계좌 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.결제카드계좌), "S").Replace("&nbsp;", "")
                    End If

                    '''''''''''''''''''''''
                    결제금액 = 주문금액
                    서비스이용료 = 0
                    후불광고비 = 0

                    ' Because 주문일자 equals 결제일자, a dated row ends as 주문확인/입금확인 and an undated row
                    ' ends with empty order and payment status.
                    If 주문일자.Year <> 1 Then
                        주문상태 = cls오픈마켓_주문상태.주문접수
                    Else
                        주문상태 = ""
                    End If
                    If 결제일자.Year <> 1 Then
                        주문상태 = cls오픈마켓_주문상태.주문확인
                        결제상태 = cls오픈마켓_결제상태.입금확인
                    Else
                        If 주문상태 <> "" Then
                            결제상태 = cls오픈마켓_결제상태.입금대기
                        Else
                            결제상태 = ""
                        End If
                    End If
                    ' The orderer's name and phone numbers are also copied to the recipient fields
                    ' below, since the sheet has no separate recipient columns.
                    If EXCEL_COL_LIST_사용자.거래처명 <> -1 Then
                        주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.거래처명), "S").Replace("&nbsp;", "")
                    End If
                    If EXCEL_COL_LIST_사용자.거래처코드 <> -1 Then
                        주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.거래처코드), "S").Replace("&nbsp;", "")
                    End If
                    If EXCEL_COL_LIST_사용자.전화번호 <> -1 Then
                        주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.전화번호), "S").Replace("&nbsp;", "")
                    End If
                    If EXCEL_COL_LIST_사용자.휴대전화 <> -1 Then
                        주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.휴대전화), "S").Replace("&nbsp;", "")
                    End If
                    수령인명 = 주문자명
                    수령인전화번호 = 주문자전화번호
                    수령인휴대폰 = 주문자휴대폰

                    판매자메모 = ""
                    ' The method text is mapped to an internal code through cls오픈마켓_배송방법; only the
                    ' 선불 code later triggers a freight line.
                    If EXCEL_COL_LIST_사용자.배송방법 <> -1 Then
                        s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.배송방법), "S").Replace("&nbsp;", "")
                        s값 = cls오픈마켓_배송방법.get번호(s값)
                        배송방법 = s값
                    End If
                    ' When the sheet has a shipping-fee column, it overrides the caller's d운반비단가
                    ' and forces b운반비추가 on. The value carries over to every later order, including
                    ' a zero that suppresses freight.
                    If EXCEL_COL_LIST_사용자.배송비 <> -1 Then
                        s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.배송비), "S").Replace("&nbsp;", "")
                        배송비 = CDbl(cls공통.checknull(s값, "D"))
                        d운반비단가 = 배송비
                        b운반비추가 = True
                    End If
                    ' A shipping date means 배송완료. Otherwise 배송준비 is set only when the order is
                    ' paid and non-zero; else 배송상태 stays empty.
                    If 배송일자.Year <> 1 Then
                        배송상태 = cls오픈마켓_배송상태.배송완료
                    Else
                        If 결제일자.Year <> 1 And 결제금액 <> 0 Then
                            배송상태 = cls오픈마켓_배송상태.배송준비
                        End If
                    End If
                End If
                ''''''''''''''''''''''''''''''''''''''

                상품번호 = ""
                상품명 = ""
                수량 = 0
                단가 = 0
                공급가액 = 0
                세액 = 0
                합계금액 = 0

                ' Item fields are read from every row, including rows that carry an order number,
                ' so a single-line order has its item on the same row.
                If EXCEL_COL_LIST_사용자.상품번호 <> -1 Then
                    상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.상품번호), "S").Replace("&nbsp;", "")
                End If
                If EXCEL_COL_LIST_사용자.상품명 <> -1 Then
                    상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.상품명), "S").Replace("&nbsp;", "")
                End If
                If EXCEL_COL_LIST_사용자.수량 <> -1 Then
                    s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.수량), "S").Replace("&nbsp;", "")
                    수량 = CDbl(cls공통.checknull(s값, "D"))
                End If
                If EXCEL_COL_LIST_사용자.단가 <> -1 Then
                    s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.단가), "S").Replace("&nbsp;", "")
                    단가 = CDbl(cls공통.checknull(s값, "D"))
                End If
                If EXCEL_COL_LIST_사용자.공급가액 <> -1 Then
                    s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.공급가액), "S").Replace("&nbsp;", "")
                    공급가액 = CDbl(cls공통.checknull(s값, "D"))
                End If
                If EXCEL_COL_LIST_사용자.세액 <> -1 Then
                    s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.세액), "S").Replace("&nbsp;", "")
                    세액 = CDbl(cls공통.checknull(s값, "D"))
                End If
                If EXCEL_COL_LIST_사용자.합계금액 <> -1 Then
                    s값 = cls공통.checknull(spread.ActiveSheet.GetValue(i행, EXCEL_COL_LIST_사용자.합계금액), "S").Replace("&nbsp;", "")
                    합계금액 = CDbl(cls공통.checknull(s값, "D"))
                End If
                ' When only the gross amount is given, it is split. With VAT-inclusive prices and
                ' a rate of 10, a gross of 11000 gives supply 10000 and tax 1000. Otherwise the
                ' whole 11000 is supply and the tax is 1100, while the gross stays 11000.
                If 공급가액 = 0 And 합계금액 <> 0 Then
                    공급가액 = 합계금액
                    세액 = 0
                    If b부가세포함단가 Then
                        공급가액 = CDbl(cls작업환경.format_internal(합계금액 / d부가세계산단가))
                        세액 = 합계금액 - 공급가액
                    Else
                        세액 = CDbl(cls작업환경.format_internal(공급가액 * d부가세금액계산단가))
                    End If
                End If
                ' When only supply (and possibly tax) is given, the gross is rebuilt as their sum.
                If 합계금액 = 0 And 공급가액 <> 0 Then
                    합계금액 = 공급가액 + 세액
                End If

                승인일자 = DateTime.Parse("0001-01-01")
                승인번호 = 0
                전표일자 = DateTime.Parse("0001-01-01")
                전표번호 = 0
                매입전표일자 = DateTime.Parse("0001-01-01")
                매입전표번호 = 0
                ''''''''''''''''''''''''''''''''''''''''''''''''''
                sb.Panels(0).Text = "주문번호=" & 주문번호 & _
                        ", 상품번호=" & 상품번호 & _
                        ", 상품명=" & 상품명
                ' Refresh plus DoEvents keeps the status bar updated and the form responsive on
                ' every row inside the loop.
                sb.Refresh()
                System.Windows.Forms.Application.DoEvents()

                ''''''''''''''''''''''''''''''''''''''''''
                '상품 insert (1)
                ''''''''''''''''''''''''''''''''''''''''''
                b주문번호있는행 = True
                b상품존재 = False

                ' Header-level writes happen only on rows that carry their own order number;
                ' continuation rows skip straight to the item write.
                b상품존재 = False
                If s주문번호 <> "" Then
                    b상품존재 = True
                End If

                '''''''''''''''''''''''''''''''''''''''''''''
                If b상품존재 = True Then
                    '원장 업데이트
                    b운반비전표추가 = True
                    ' When freight is switched off, any 운반비 line already stored for this order is
                    ' removed; a failed delete aborts the import.
                    If b운반비추가 = False Then
                        b청구서추가 = c상품.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If b청구서추가 = False Then
                            GoTo exit_function
                        End If
                    End If

                    '''''''''''''''''''''''''
                    c상품.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                    ' Existing item lines for the order are cleared before the header is written.
                    ' The refresh option writes the header as an update, otherwise as an insert.
                    If b기존자료갱신 Then
                        b청구서추가 = write레코드(DatabaseManager.cls기록종류.갱신, True)
                    Else
                        b청구서추가 = write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If
                    If b청구서추가 = False Then
                        GoTo exit_function
                    End If

                    Dim s결제명 As String
                    Dim s결제번호 As String

                    ' The card/account text is split on spaces: the first token is the name and
                    ' the second the number. Without it, the market's name and number are used
                    ' instead.
                    If 결제카드계좌 <> "" Then
                        s결제명 = cls공통.getSplitValue(결제카드계좌, " ", 0)
                        s결제번호 = cls공통.getSplitValue(결제카드계좌, " ", 1)
                    Else
                        s결제명 = g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                        s결제번호 = 오픈마켓번호
                    End If

                    ' Cash and 외상 payments create no payment records. Every other method writes
                    ' both a bank-account and a credit-card record with the same name and number.
                    Select Case 결제방법
                        Case cls오픈마켓_결제방법.현금, cls오픈마켓_결제방법.외상
                            ''''''''''''
                        Case Else
                            ''''''''''''
                            c은행계좌.은행명 = s결제명
                            c은행계좌.계좌번호 = s결제번호
                            b청구서추가 = c은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b청구서추가 = False Then
                                GoTo exit_function
                            End If

                            ''''''''''''
                            c신용카드.카드명 = s결제명
                            c신용카드.카드번호 = s결제번호
                            b청구서추가 = c신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b청구서추가 = False Then
                                GoTo exit_function
                            End If
                    End Select
                End If

                ''''''''''''''''''''''''''''''''''''''''
                '상품: 마감
                ''''''''''''''''''''''''''''''''''''''''
                If b주문번호있는행 And 주문번호 <> "" Then

                    ''''''''''''''''''''''''''''''''
                    'detail insert
                    ''''''''''''''''''''''''''''''''
                    If b헤더존재 And 상품명 <> "" Then
                        ' An item line is written only when the product name is non-empty, so rows
                        ' holding only an order header add no detail.
                        With c상품
                            .오픈마켓번호 = 오픈마켓번호
                            .주문번호 = 주문번호
                            .상품번호 = 상품번호
                            .상품명 = cls공통.normStr(상품명)
                            .수량 = 수량
                            .단가 = 단가
                            .합계금액 = 합계금액
                            .공급가액 = 공급가액
                            .세액 = 세액
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then
                                .부가세포함여부 = "Y"
                            End If
                            If b기존자료갱신 Then
                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                            Else
                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            End If
                        End With
                        If b청구서추가 = False Then
                            GoTo exit_function
                        End If

                        '''''''''''''''''''''
                        With c등록상품
                            .오픈마켓번호 = c상품.오픈마켓번호
                            .상품번호 = c상품.상품번호
                            .상품명 = c상품.상품명
                            .규격 = ""
                            .단위 = ""
                            .제조사 = 제조사
                            .모델명 = ""
                            .매입가격 = 0
                            .매입부가세포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 Then
                                .매입부가세포함여부 = "Y"
                            End If
                            .소매가격 = c상품.단가
                            .매출부가세포함여부 = c상품.부가세포함여부
                            b청구서추가 = .write레코드(DatabaseManager.cls기록종류.추가, False)
                        End With
                        If b청구서추가 = False Then
                            GoTo exit_function
                        End If
                    End If

                    ''''''''''''''''''''''''''''''''''''''''
                    '운반비 청구서 생성: 한번만
                    ''''''''''''''''''''''''''''''''''''''''
                    If b운반비전표추가 Then
                        b운반비전표추가 = False
                        ' Freight is written only for prepaid (선불) orders with a non-zero fee. For
                        ' example, 2500 with VAT-inclusive prices at a rate of 10 gives supply
                        ' round_internal(2500/1.1), about 2272.73, with the rest as tax and a
                        ' quantity of 1.
                        If b운반비추가 And d운반비단가 <> 0 Then
                            s배송방법 = 배송방법
                            Select Case s배송방법
                                Case cls오픈마켓_배송방법.선불
                                    With c상품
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
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세계산단가)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액

                                        If .수량 <> 0 Then
                                            ' The freight line is always written as an update, so
                                            ' a re-import replaces it instead of duplicating it.
                                            b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If b청구서추가 = False Then
                                                GoTo exit_function
                                            End If
                                        End If
                                    End With
                            End Select
                        End If
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''


                        ''''''''''''''''''''''''''''''''''''''''
                        '사용적립금 차감
                        ''''''''''''''''''''''''''''''''''''''''
                        If b사용적립금추가 And b헤더존재 And 사용적립금 <> 0 Then
                            With c상품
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

                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b청구서추가 = False Then
                                    GoTo exit_function
                                End If
                            End With
                        End If
                        ''''''''''''''''''''''''''''''''''''''''
                        '사용이머니 차감
                        ''''''''''''''''''''''''''''''''''''''''
                        If b사용이머니추가 And b헤더존재 And 사용이머니 <> 0 Then
                            With c상품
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

                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b청구서추가 = False Then
                                    GoTo exit_function
                                End If
                            End With
                        End If
                        ''''''''''''''''''''''''''''''''''''''''
                        ''할인쿠폰 차감
                        ''''''''''''''''''''''''''''''''''''''''
                        If b사용쿠폰추가 And b헤더존재 And 사용쿠폰금액 <> 0 Then
                            With c상품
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

                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b청구서추가 = False Then
                                    GoTo exit_function
                                End If
                            End With
                        End If
                        ''''''''''''''''''''''''''''''''''''''''
                        ''기타할인금액
                        ''''''''''''''''''''''''''''''''''''''''
                        If b기타할인금액 And b헤더존재 And 기타할인금액 <> 0 Then
                            With c상품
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

                                b청구서추가 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If b청구서추가 = False Then
                                    GoTo exit_function
                                End If
                            End With
                        End If
                    End If

                End If

                ' A False result here stops the row loop before the commit is attempted.
                If b청구서추가 = False Then
                    Exit For
                End If
            Next i행

            '''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''''''''''''''''''''''
            b청구서추가 = DatabaseManager.commitTrans()
            If b청구서추가 = False Then
                GoTo exit_function
            End If

            ''''''''''''''''''''''''''''''''
            'tran end
            ''''''''''''''''''''''''''''''''
            b트랜젝션시작 = False
            b청구서추가 = True

        Catch ex As Exception
            ' On an exception the transaction is rolled back and the command released. The error
            ' is then raised again as a plain Exception carrying the full text of the original.
            ' This path leaves through Throw, so it restores the cursor and hides the dialog itself.
            If b트랜젝션시작 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜젝션시작 = False
            ''''''''''''''''
            DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            ''''''''''''''''
            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            Throw New Exception(ex.ToString)
        End Try

' Shared exit for success and for every handled failure. It always releases the ODBC command,
' rolls back if a transaction is still open after a failure, and restores the cursor and the
' status dialog.
exit_function:
        ''''''''''''''''
        DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        ''''''''''''''''

        If b트랜젝션시작 And b청구서추가 = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        spread.Cursor = Cursors.Default
        dlgStat.Visible = False

        ' The caller can tell a committed import (True) from a rejected or rolled-back one
        ' (False); exceptions never reach this line.
        Return b청구서추가
    End Function


End Class
