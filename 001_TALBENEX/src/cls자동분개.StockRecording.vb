' Records the stock side of a slip's detail lines: purchase-price history, current-stock changes,
' and the outgoing half of a warehouse transfer. 재고이동출고창고내역기록 walks the grid rows and copies each
' row into the shared 매입매출장 object. It then writes that ledger record and calls 상품현재고기록 to post
' the stock change. 상품매입가격관련자료기록 handles purchases, stock adjustments and site receipts: it
' re-prices earlier purchases that covered negative stock, converts unit prices between
' VAT-inclusive and exclusive, writes the price records and builds the inventory valuation totals.
' 전표내용을매입매출장에대입 fills header fields such as 전표종류 and 창고번호 that the other methods later read from
' 매입매출장, and it zeroes the slip's valuation totals.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class cls자동분개

    ''' <summary>
    ''' Returns False as soon as any data-access call reports failure, and True otherwise. Slip
    ''' types other than purchase, adjustment and site receipt do nothing and return True.
    ''' </summary>
    Private Function 상품매입가격관련자료기록(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장, ByRef 상품현재고 As cls상품현재고,
                                  ByRef 상품매입가격 As cls상품매입가격, ByVal str매입단가세액포함여부 As String, ByVal str이전매입가격세액포함여부 As String) As Boolean
        Try
            Dim 상품일자별매입가격 As cls상품일자별매입가격

            Dim n부가세율 As Double
            Dim n단가계산용 As Double
            Dim n이동평균단가 As Double

            Dim n이전재고수량 As Double

            Dim n부분매입합계금액 As Double
            Dim n부분매입수량 As Double
            Dim n부분매입단가 As Double

            Dim col매입일자들 As ArrayList
            Dim col매입전표번호들 As ArrayList

            Dim i As Integer

            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고
                    ' A line with zero quantity skips all price work, except on a stock
                    ' adjustment, which goes on even at zero quantity.
                    If 전표.전표종류 <> cls전표종류.재고조정 And 매입매출장.수량 = 0 Then
                        Return True
                    End If

                    상품일자별매입가격 = New cls상품일자별매입가격

                    n이전재고수량 = 0
                    ' Loads the dated price record just before this line's date and slip for the
                    ' product. Its 재고수량 is the stock before this line.
                    If 상품일자별매입가격.get이전레코드(매입매출장.거래일자, 매입매출장.전표번호, 매입매출장.상품코드) = False Then
                        Return False
                    End If
                    n이전재고수량 = 상품일자별매입가격.재고수량 + 매입매출장.수량 '더해서 양수이면 처리!<-상품일자별매입가격.재고수량 은 음수임!!!

                    ' Runs only when this line turns negative stock positive. For example, stock
                    ' of -3 plus a purchase of 5 gives 2.
                    If 상품일자별매입가격.재고수량 < 0 And n이전재고수량 > 0 Then
                        n부분매입합계금액 = 0
                        n부분매입수량 = 0
                        col매입일자들 = New ArrayList
                        col매입전표번호들 = New ArrayList

                        If 상품일자별매입가격.get부분매입합계(매입매출장.거래일자, 매입매출장.전표번호, 매입매출장.상품코드, _
                                                         n부분매입합계금액, n부분매입수량, col매입일자들, col매입전표번호들) = False Then
                            Return False
                        End If

                        ' Adds the units that fill the shortfall, priced at this line's unit
                        ' price. With 5 bought and 2 left over, 3 units are added to the totals
                        ' from get부분매입합계.
                        n부분매입합계금액 = n부분매입합계금액 + ((매입매출장.수량 - n이전재고수량) * 매입매출장.단가)
                        n부분매입수량 = n부분매입수량 + 매입매출장.수량 - n이전재고수량

                        ' Stops a division by zero. When the quantity sums to zero, the unit price
                        ' becomes the total amount itself.
                        If n부분매입수량 = 0 Then n부분매입수량 = 1

                        n부분매입단가 = cls작업환경.round_internal_단가(n부분매입합계금액 / n부분매입수량)

                        ' The date list and the slip list are read by the same index, so their
                        ' entries are paired. Each listed purchase gets the new average price in
                        ' the ledger and in the dated price record, and its slip's cost of sales
                        ' is then recomputed.
                        If col매입일자들.Count > 0 Then
                            For i = 0 To col매입일자들.Count - 1

                                If 매입매출장.update이전매입단가(col매입일자들.Item(i), col매입전표번호들.Item(i), _
                                                                                            매입매출장.상품코드, n부분매입단가) = False Then
                                    Return False
                                End If
                                If 상품일자별매입가격.update매입가격(col매입일자들.Item(i), col매입전표번호들.Item(i), _
                                                                                            매입매출장.상품코드, n부분매입단가) = False Then
                                    Return False
                                End If
                                If 전표.update매출원가with매입매출장(col매입일자들.Item(i), col매입전표번호들.Item(i)) = False Then
                                    Return False
                                End If
                            Next
                        End If
                    Else
                    End If
                    ' When the line carries no previous price, it is fetched from the product's
                    ' current purchase-price record, together with that record's VAT flag.
                    If 매입매출장.이전단가 = 0 Then
                        상품매입가격.상품코드 = 매입매출장.상품코드
                        If 상품매입가격.get매입가격세액포함(매입매출장.이전단가, str이전매입가격세액포함여부) = False Then
                            Return False
                        End If
                        매입매출장.이전단가세액포함여부 = str이전매입가격세액포함여부
                    End If
                    '------------      
                    '상품매입가격 처리
                    '------------              
                    상품매입가격관련자료기록 = True

                    ' Turns the VAT percentage into a multiplier; a rate of 10 gives 1.1.
                    n부가세율 = (g_작업환경.d부가세율 + 100) / 100
                    n이동평균단가 = 0
                    n단가계산용 = 0
                    With 상품매입가격
                        .상품코드 = 매입매출장.상품코드
                        .매입가격 = 매입매출장.단가

                        ' The stored price follows the VAT-inclusive setting. With an exclusive
                        ' setting, an inclusive 11000 becomes 11000 / 1.1 = 10000; with an
                        ' inclusive setting, an exclusive price is multiplied by the rate instead.
                        .매입가격세액포함 = "N"
                        If g_작업환경.b부가세포함매입단가 = True Then .매입가격세액포함 = "Y"

                        If str매입단가세액포함여부 = "Y" And g_작업환경.b부가세포함매입단가 = False And n부가세율 <> 0 Then
                            .매입가격 = cls작업환경.round_internal(.매입가격 / n부가세율)
                        End If
                        If str매입단가세액포함여부 = "N" And g_작업환경.b부가세포함매입단가 = True Then
                            .매입가격 = cls작업환경.round_internal(.매입가격 * n부가세율)
                        End If

                        ' If the fetch above still left the previous price at zero, this line's
                        ' own price and VAT flag are used as the previous ones.
                        If 매입매출장.이전단가 = 0 Then
                            매입매출장.이전단가 = 매입매출장.단가
                            매입매출장.이전단가세액포함여부 = 매입매출장.단가세액포함여부
                        End If

                        ' With real-time costing, get이동평균단가 computes the price. The True flag asks
                        ' for a moving average; the False path passes in the converted purchase
                        ' price first. The result is rounded to unit-price precision before it is
                        ' stored. Without real-time costing, n단가계산용 keeps the converted price for
                        ' the dated record below.
                        If g_작업환경.b원가계산실시간처리여부 = True Then
                            If g_작업환경.b이동평균단가 = True Then
                                If 매입매출장.get이동평균단가(n이동평균단가, n단가계산용, True) = False Then
                                    Return False
                                End If
                            Else
                                n이동평균단가 = .매입가격
                                n단가계산용 = n이동평균단가
                                If 매입매출장.get이동평균단가(n이동평균단가, n단가계산용, False) = False Then
                                    Return False
                                End If
                            End If
                            .매입가격 = cls작업환경.round_internal_단가(n이동평균단가)
                        Else
                            n단가계산용 = .매입가격 '선입선출...
                        End If
                        ' The accumulated fields hold only this line's quantity and its amount at
                        ' the unconverted ledger price.
                        .누적수량 = 매입매출장.수량
                        .누적매입금액 = 매입매출장.수량 * 매입매출장.단가

                        .폐기여부 = "N"
                        .최종거래일자 = 전표.거래일자
                        .최종전표번호 = 전표.전표번호

                        ' Zero or negative quantities, such as an outgoing stock adjustment, never
                        ' write the purchase-price record.
                        If 매입매출장.수량 > 0 Then
                            If .write레코드() = False Then
                                Return False
                            End If
                        End If
                    End With

                    ' Only without real-time costing is a dated price record written, keeping both
                    ' the VAT-exclusive and the VAT-inclusive price. The lowest and highest price
                    ' both start at the same single value. For example, an inclusive 11000 at 10%
                    ' stores 10000 as the price.
                    If g_작업환경.b원가계산실시간처리여부 = False Then
                        With 상품일자별매입가격
                            .initAll()
                            .거래일자 = 매입매출장.거래일자
                            .전표번호 = 매입매출장.전표번호
                            .상품코드 = 매입매출장.상품코드
                            .전표종류 = 매입매출장.전표종류
                            If g_작업환경.b부가세포함매입단가 = True Then
                                .매입가격세액미분리 = n단가계산용
                                .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / n부가세율)
                                .매입최저가격 = .매입가격세액미분리
                                .매입최고가격 = .매입가격세액미분리
                            Else
                                .매입가격 = n단가계산용
                                .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * n부가세율)
                                .매입최저가격 = .매입가격
                                .매입최고가격 = .매입가격
                            End If
                            .매출가격 = 0
                            .매출가격세액미분리 = 0
                            .수량 = 매입매출장.수량
                            ' Stores the stock after this line, which is the previous record's
                            ' stock plus this quantity.
                            .재고수량 = n이전재고수량
                            If .write매입가격레코드("") = False Then
                                Return False
                            End If
                        End With
                    End If

                    ' Valuation applies only without moving average, with positive current stock
                    ' and a positive quantity. The amount is (new ex-VAT price − previous ex-VAT
                    ' price) × current stock. For example, a new inclusive price of 1100 becomes
                    ' 1000; against a previous price of 900 and stock of 10, that is a gain of
                    ' 1000.
                    If g_작업환경.b이동평균단가 = False And 상품현재고.상품현재고 > 0 And 매입매출장.수량 > 0 Then
                        Dim n매입가격평가액 As Double
                        Dim n매입가격계산용 As Double
                        Dim n이전매입가격 As Double

                        n매입가격계산용 = 매입매출장.단가
                        If str매입단가세액포함여부 = "Y" Then
                            If n부가세율 <> 0 Then
                                n매입가격계산용 = cls작업환경.round_internal(n매입가격계산용 / n부가세율)
                            End If
                        End If

                        ' A price recorded before an edit takes priority over 이전단가 when it is
                        ' nonzero. Each price is stripped of VAT according to its own flag.
                        If 매입매출장.수정전단가 <> 0 Then
                            n이전매입가격 = 매입매출장.수정전단가
                            If 매입매출장.수정전단가세액포함여부 = "Y" Then
                                If n부가세율 <> 0 Then
                                    n이전매입가격 = cls작업환경.round_internal(n이전매입가격 / n부가세율)
                                End If
                            End If
                        Else
                            n이전매입가격 = 매입매출장.이전단가
                            If str이전매입가격세액포함여부 = "Y" Then
                                If n부가세율 <> 0 Then
                                    n이전매입가격 = cls작업환경.round_internal(n이전매입가격 / n부가세율)
                                End If
                            End If
                        End If

                        n매입가격평가액 = (n매입가격계산용 - n이전매입가격) * 상품현재고.상품현재고

                        ' Losses are added as positive amounts, so the loss and gain totals both
                        ' grow upward.
                        If n매입가격평가액 < 0 Then
                            전표.재고자산평가손실 = 전표.재고자산평가손실 + n매입가격평가액 * -1
                        Else
                            전표.재고자산평가이익 = 전표.재고자산평가이익 + n매입가격평가액
                        End If
                    End If
                    전표.재고자산평가손실 = 0
                    전표.재고자산평가이익 = 0
                Case Else
            End Select

            상품매입가격관련자료기록 = True

        Catch ex As Exception
            ' Re-throws as a plain Exception whose message is the full text of the original, stack
            ' trace included.
            Throw New Exception(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Clears all six stock buckets, then sets a signed change only in the bucket or buckets for
    ''' the slip type, and writes it. A sale of 4 posts -4 to regular stock. 정상품전환 moves the
    ''' quantity from AS stock to regular stock. Unlisted types write nothing and still return True.
    ''' </summary>
    Private Function 상품현재고기록(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장, ByRef 상품현재고 As cls상품현재고) As Boolean
        Try
            Dim b진행 As Boolean

            b진행 = True

            With 상품현재고
                ' The stock record is keyed by the date parsed from the 현재고 base-date constant and
                ' by the line's warehouse.
                .재고기준일자 = Date.Parse(DatabaseManager.cls기준일자종류.현재고)
                .창고번호 = 매입매출장.창고번호
                .상품현재고 = 0
                .상품AS현재고 = 0
                .상품데모현재고 = 0
                .상품수탁현재고 = 0
                .상품데모출고수량 = 0
                .상품위탁출고수량 = 0
            End With

            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.사업장입고
                    상품현재고.상품현재고 = 매입매출장.수량

                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS교체, cls전표종류.자체소모, cls전표종류.사업장출고
                    상품현재고.상품현재고 = -매입매출장.수량

                Case cls전표종류.정상품전환
                    상품현재고.상품AS현재고 = -매입매출장.수량
                    상품현재고.상품현재고 = 매입매출장.수량

                Case cls전표종류.AS입고
                    상품현재고.상품AS현재고 = 매입매출장.수량

                Case cls전표종류.AS출고
                    상품현재고.상품AS현재고 = -매입매출장.수량

                Case cls전표종류.데모수탁
                    상품현재고.상품데모현재고 = 매입매출장.수량

                Case cls전표종류.판매수탁
                    상품현재고.상품수탁현재고 = 매입매출장.수량

                Case cls전표종류.데모위탁
                    상품현재고.상품데모출고수량 = 매입매출장.수량

                Case cls전표종류.판매위탁
                    상품현재고.상품위탁출고수량 = 매입매출장.수량

                Case Else
                    b진행 = False
            End Select

            If b진행 = True Then
                If 상품현재고.write현재고() = False Then
                    Return False
                End If
            End If

            상품현재고기록 = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Header fields are copied once per slip, and the line is marked as not discarded. The
    ''' valuation totals are reset so that 상품매입가격관련자료기록 can add to them line by line.
    ''' </summary>
    Private Sub 전표내용을매입매출장에대입(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장)
        매입매출장.거래일자 = 전표.거래일자
        매입매출장.전표번호 = 전표.전표번호
        매입매출장.전표종류 = 전표.전표종류

        매입매출장.거래처코드 = 전표.거래처코드
        매입매출장.고객담당자 = 전표.고객담당자
        매입매출장.창고번호 = 전표.창고번호
        매입매출장.폐기여부 = "N"

        전표.재고자산평가이익 = 0
        전표.재고자산평가손실 = 0
    End Sub

    ''' <summary>
    ''' get현재고 uses the product and warehouse already set on 상품현재고. The bucket matching the slip
    ''' type is then copied into the line. AS slips, 정상품전환, AS교체 and 자체소모 get 0.
    ''' </summary>
    Private Function 매입매출장현재고대입(ByRef 상품현재고 As cls상품현재고, ByRef 매입매출장 As cls매입매출장) As Boolean
        If 상품현재고.get현재고() = False Then Return False

        Select Case 매입매출장.전표종류
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.사업장입고, cls전표종류.사업장출고
                매입매출장.현재고 = 상품현재고.상품현재고
            Case cls전표종류.데모수탁
                매입매출장.현재고 = 상품현재고.상품데모현재고
            Case cls전표종류.판매수탁
                매입매출장.현재고 = 상품현재고.상품수탁현재고
            Case cls전표종류.데모위탁
                매입매출장.현재고 = 상품현재고.상품데모출고수량
            Case cls전표종류.판매위탁
                매입매출장.현재고 = 상품현재고.상품위탁출고수량
            Case Else
                매입매출장.현재고 = 0
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Works out whether the unit price includes VAT from the line's amounts. The comparisons use
    ''' exact floating-point equality.
    ''' </summary>
    Public Function get단가세액포함여부(ByRef 매입매출장 As cls매입매출장) As String
        Dim str단가세액포함여부 As String

        str단가세액포함여부 = ""

        With 매입매출장
            ' With VAT, a total equal to quantity × price means the price is VAT-inclusive. For
            ' example, 2 × 1100 = 2200 gives "Y", while 2 × 1000 ≠ 2200 gives "N". Without VAT, a
            ' supply amount different from quantity × price gives "Y". A zero quantity gives "".
            If .수량 = 0 Then
                str단가세액포함여부 = ""
            Else
                If .부가세 <> 0 Then
                    If .합계금액 <> .수량 * .단가 Then
                        str단가세액포함여부 = "N"
                    Else
                        str단가세액포함여부 = "Y"
                    End If
                Else
                    If .공급가 <> .수량 * .단가 Then
                        str단가세액포함여부 = "Y"
                    Else
                        str단가세액포함여부 = "N"
                    End If
                End If
            End If
        End With

        Return str단가세액포함여부
    End Function

    ''' <summary>
    ''' Writes the outgoing side of a warehouse transfer. Each grid row is recorded against 창고번호2
    ''' with quantity and amounts negated, while the prices stay positive. A row of 5 is written as
    ''' -5, so 상품현재고기록 posts -5 to that warehouse.
    ''' </summary>
    Private Function 재고이동출고창고내역기록(ByVal b전표갱신 As Boolean, ByRef spread매입매출장 As FpSpread, ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장, ByRef 상품현재고 As cls상품현재고) As Boolean
        Dim b기록 As Boolean
        Dim row As Integer

        Try
            b기록 = False
            row = 0

            With spread매입매출장
                For row = 0 To .ActiveSheet.RowCount - 1
                    매입매출장.상품코드 = Trim$(.ActiveSheet.Cells(row, COL_상품코드).Text)
                    상품현재고.상품코드 = 매입매출장.상품코드

                    ' Blank product rows are skipped, although the blank code has already been
                    ' copied onto 상품현재고.
                    If 매입매출장.상품코드 = "" Then
                        Continue For
                    End If

                    매입매출장.창고번호 = 전표.창고번호2

                    With .ActiveSheet
                        매입매출장.현재고 = CDbl(cls공통.checknull(.Cells(row, COL_현재고).Text, "D"))
                        매입매출장.수량 = -CDbl(cls공통.checknull(.Cells(row, COL_수량).Text, "D"))
                        매입매출장.단가 = CDbl(cls공통.checknull(.Cells(row, COL_단가).Text, "D"))
                        매입매출장.공급가 = -CDbl(cls공통.checknull(.Cells(row, COL_공급가).Text, "D"))
                        매입매출장.부가세 = -CDbl(cls공통.checknull(.Cells(row, COL_부가세).Text, "D"))
                        매입매출장.합계금액 = -CDbl(cls공통.checknull(.Cells(row, COL_합계금액).Text, "D"))
                        매입매출장.이전단가 = CDbl(cls공통.checknull(.Cells(row, COL_이전단가).Text, "D"))
                        매입매출장.이전단가세액포함여부 = cls공통.checknull(.Cells(row, COL_이전단가세액포함여부).Text, "S")
                        ' When an existing slip is updated, the pre-edit price comes from the
                        ' grid; a new slip clears it.
                        If b전표갱신 = True Then
                            매입매출장.수정전단가 = CDbl(cls공통.checknull(.Cells(row, COL_수정전단가).Text, "D"))
                            매입매출장.수정전단가세액포함여부 = cls공통.checknull(.Cells(row, COL_수정전단가세액포함여부).Text, "S")
                        Else
                            매입매출장.수정전단가 = 0
                            매입매출장.수정전단가세액포함여부 = ""
                        End If
                    End With

                    매입매출장.비고 = cls공통.checknull(Trim$(spread매입매출장.ActiveSheet.Cells(row, COL_비고).Text), "S")

                    상품현재고.상품현재고 = 매입매출장.현재고
                    ' For a new slip, the stored stock for the slip type replaces the grid value
                    ' just copied; an update keeps the grid value.
                    If b전표갱신 = False Then
                        If 매입매출장현재고대입(상품현재고, 매입매출장) = False Then
                            GoTo INSERT_ERR
                        End If
                    End If
                    ' The ledger row is written first, then the stock change. The first failure in
                    ' either step jumps out without processing the remaining rows.
                    If 매입매출장.write레코드(DatabaseManager.cls기록종류.추가) = False Then
                        GoTo INSERT_ERR
                    End If

                    If 상품현재고기록(전표, 매입매출장, 상품현재고) = False Then
                        GoTo INSERT_ERR
                    End If
                Next row
            End With

            재고이동출고창고내역기록 = True

            ' Leaves with the True set just above.
            Exit Function


' Reaching the label leaves the return value at its default of False.
INSERT_ERR:
            Exit Function

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

End Class
