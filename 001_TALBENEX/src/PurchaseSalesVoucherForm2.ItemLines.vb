' Fills and recalculates the item rows of a purchase/sales voucher grid, from picking a product by
' barcode or dialog to setting the row's unit price and deriving the supply amount, VAT and
' VAT-inclusive total. Voucher types fall into two groups: the purchase-side group (매입, 재고조정, AS입고
' and others) reads g_작업환경.b부가세포함매입단가, and every other type reads g_작업환경.b부가세포함단가 to decide
' whether entered prices include VAT. m_bDoEvents is the shared guard: the event handlers return
' at once while it is False, and the routines that write cells clear it first. 상품선택 calls
' updateRowSpread매입매출장, which sets column 11 and then calls calc금액. For sales assemblies it also
' appends zero-priced part rows marked "/조립부품", and calc조립부품수량 later rescales their quantities.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports DatabaseManager
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class PurchaseSalesVoucherForm2

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The column toggle and the recalculation are skipped while rows are being filled
    ''' programmatically, so cell writes don't re-trigger a full VAT recalculation.
    ''' </summary>
    Private Sub chk부가세계산_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk부가세계산.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        ' Columns 13 and 14 hold the supply amount and the VAT that calc금액 writes. They are only
        ' shown while VAT calculation is on; column 15, the total, stays visible.
        With spread매입매출장.ActiveSheet
            .Columns.Get(13).Visible = chk부가세계산.Checked
            .Columns.Get(14).Visible = chk부가세계산.Checked
        End With

        ' Recalculates every row after the setting flips, because the split between supply amount
        ' and VAT changes.
        process부가세재계산()

    End Sub


    ''' <summary>
    ''' Reads quantity from column 10 and unit price from column 11, then writes supply amount, VAT
    ''' and total to columns 13, 14 and 15. A zero quantity writes zero to all three. Blank cells
    ''' count as zero through checknull with "D".
    ''' </summary>
    Public Sub calc금액(ByVal row As Integer)

        Dim b부가세포함단가 As Boolean
        Dim exp부가세미포함공급가액 As Double = 0
        Dim exp부가세 As Double = 0
        Dim exp부가세포함금액 As Double
        Dim exp단가 As Double
        Dim exp수량 As Double = 1

        b부가세포함단가 = True

        exp수량 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 10).Text, "D"))
        exp단가 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 11).Text, "D"))

        exp부가세미포함공급가액 = 0 : exp부가세 = 0 : exp부가세포함금액 = 0

        ' Purchase-side voucher types use the purchase VAT-inclusive setting, and all other types
        ' use the sales setting. calc수량 and updateRowSpread매입매출장 use the same grouping.
        Select Case m_전표.전표종류
            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환, _
                cls전표종류.AS입고, cls전표종류.AS교체
                b부가세포함단가 = g_작업환경.b부가세포함매입단가
            Case Else
                b부가세포함단가 = g_작업환경.b부가세포함단가
        End Select

        If exp수량 <> 0 Then
            If chk부가세계산.Checked = True Then
                ' Example at a 10% rate, VAT-inclusive: qty 2 × price 11000 = 22000 total, supply
                ' = round(22000 / 1.1) = 20000, VAT = 22000 - 20000 = 2000. VAT is taken as the
                ' remainder, so supply + VAT always equals the total exactly.
                If b부가세포함단가 = True Then
                    '입력된 단가, 금액은 부가세가 포함된것
                    exp부가세포함금액 = exp수량 * exp단가
                    exp부가세미포함공급가액 = cls작업환경.round_internal(exp부가세포함금액 / ((g_작업환경.d부가세율 + 100) / 100))
                    exp부가세 = exp부가세포함금액 - exp부가세미포함공급가액
                Else
                    '입력된 단가, 금액은 부가세가 포함되지않은것
                    exp부가세미포함공급가액 = exp수량 * exp단가
                    ' Example, VAT-exclusive: qty 2 × price 10000 = 20000 supply, VAT =
                    ' round(20000 × 0.1) = 2000, total 22000. Here rounding applies to the VAT,
                    ' not the supply.
                    exp부가세 = cls작업환경.round_internal(exp부가세미포함공급가액 * (g_작업환경.d부가세율 / 100))
                    exp부가세포함금액 = exp부가세미포함공급가액 + exp부가세

                End If
            Else
                '입력된 단가, 금액은 부가세가 포함된것
                exp부가세미포함공급가액 = exp수량 * exp단가
                ' With VAT calculation off, the product is taken as the supply amount whatever the
                ' inclusive setting says, and the total equals it.
                exp부가세 = 0
                exp부가세포함금액 = exp부가세미포함공급가액 + exp부가세
            End If
        End If

        spread매입매출장.ActiveSheet.Cells(row, 13).Text = cls작업환경.format_internal(exp부가세미포함공급가액)
        spread매입매출장.ActiveSheet.Cells(row, 14).Text = cls작업환경.format_internal(exp부가세)
        spread매입매출장.ActiveSheet.Cells(row, 15).Text = cls작업환경.format_internal(exp부가세포함금액)

    End Sub

    ''' <summary>
    ''' Works backwards from the amount columns: divides an amount by the value in column 11, the
    ''' unit price cell calc금액 reads, and writes the quotient to column 10 formatted as a quantity.
    ''' </summary>
    Private Sub calc수량(ByVal row As Integer)
        Dim b점검 As Boolean = m_bDoEvents
        Dim bool단가포함부가세 As Double
        Dim exp단가 As Double
        Dim exp공급 As Double
        Dim exp부가세 As Double
        Dim exp부가세포함 As Double
        Dim exp수량 As Double

        Try
            ' Events are suppressed while the cell is written, and the caller's flag is restored
            ' after the Try block. It is restored even on the early Exit Try or an exception.
            m_bDoEvents = False
            With spread매입매출장.ActiveSheet
                exp수량 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
                ' A zero divisor leaves column 10 untouched, which avoids division by zero.
                If exp수량 = 0 Then Exit Try
                exp공급 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
                exp부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
                exp부가세포함 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))
            End With
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                    cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환, _
                    cls전표종류.AS입고, cls전표종류.AS교체
                    bool단가포함부가세 = g_작업환경.b부가세포함매입단가
                Case Else
                    bool단가포함부가세 = g_작업환경.b부가세포함단가
            End Select
            ' The total (column 15) is divided only when prices include VAT and VAT calculation is
            ' on; otherwise the supply amount (column 13) is used. Example: total 22000 / 11000 =
            ' 2.
            If bool단가포함부가세 Then
                If chk부가세계산.Checked = True Then
                    exp단가 = cls작업환경.round_internal(exp부가세포함 / exp수량)
                Else
                    exp단가 = cls작업환경.round_internal(exp공급 / exp수량)
                End If
            Else
                exp단가 = cls작업환경.round_internal(exp공급 / exp수량)
            End If
            spread매입매출장.ActiveSheet.Cells(row, 10).Text = cls작업환경.format_internal_qty(exp단가)

        Catch ex As System.Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = b점검

    End Sub

    ''' <summary>
    ''' Writes product details into a row, keeps the purchase-price reference columns current, picks
    ''' a unit price and then recalculates amounts. Parts of an assembly pass b조립부품 = True and
    ''' always get price 0.
    ''' </summary>
    Private Sub updateRowSpread매입매출장(ByVal row As Integer, ByRef 상품 As cls상품마스터, Optional ByVal b조립부품 As Boolean = False)
        Dim b점검 As Boolean = m_bDoEvents
        Dim str전표종류 As String
        Dim bool거래처단가 As Boolean
        Dim dbl단가 As Double
        Dim exp최근단가 As Double

        Try
            m_bDoEvents = False
            bool거래처단가 = False
            getDialogItems()

            With spread매입매출장.ActiveSheet
                ' In edit mode, column 20 is seeded with the row's existing product code. The
                ' later comparison can then tell whether the product on this row was actually
                ' changed.
                If m_str작업종류 = cls작업종류.수정 AndAlso (VB.Trim(.Cells(row, 20).Text) = "" And VB.Trim(.Cells(row, 4).Text) <> "") Then
                    .Cells(row, 20).Text = .Cells(row, 4).Text
                End If
                .Cells(row, 1).Text = 상품.상품분류명
                .Cells(row, 2).Text = 상품.상품제조사
                .Cells(row, 3).Text = 상품.상품모델명
                .Cells(row, 4).Text = 상품.상품코드
                .Cells(row, 5).Text = 상품.상품명
                .Cells(row, 6).Text = 상품.상품규격
                .Cells(row, 7).Text = 상품.상품단위
                ' New vouchers always refresh purchase price (9), its VAT-inclusive flag (17) and
                ' current stock (8), and clear the price-history columns 18 and 19.
                If m_str작업종류 = cls작업종류.추가 Then
                    .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                    .Cells(row, 17).Text = 상품.매입가격세액포함여부
                    ' Stock comes from the shared 상품현재고 member of cls상품마스터, not from the 상품
                    ' argument.
                    .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                    .Cells(row, 18).Text = ""
                    .Cells(row, 19).Text = ""
                ElseIf VB.Trim(.Cells(row, 9).Text) = "" Or VB.Trim(.Cells(row, 20).Text) <> 상품.상품코드 Then
                    .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                    .Cells(row, 17).Text = 상품.매입가격세액포함여부
                    .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                    .Cells(row, 20).Text = 상품.상품코드
                    .Cells(row, 18).Text = ""
                    .Cells(row, 19).Text = ""

                End If
            End With

            str전표종류 = m_전표.전표종류
            Select Case str전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                    cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환, _
                    cls전표종류.AS입고, cls전표종류.AS교체
                    dbl단가 = 상품.매입가격

                    ' The supplier's last transaction price replaces the master price only when
                    ' the option is on, a record is found and the price is nonzero. bool거래처단가
                    ' comes back from that lookup and says whether the stored price already
                    ' includes VAT.
                    If chk거래처최근단가사용.Checked AndAlso m_매입매출장.get최근거래단가(ScreenId, m_전표.거래처코드, 상품.상품코드, cls전표종류.매입, exp최근단가, bool거래처단가) AndAlso exp최근단가 <> 0 Then
                        dbl단가 = exp최근단가
                        ' The recent price is converted only when it and the current VAT mode
                        ' disagree. Example at 10%: a stored exclusive 10000 with VAT on becomes
                        ' 11000; a stored inclusive 11000 with VAT off becomes 10000.
                        If g_작업환경.b부가세포함매입단가 = True Then
                            If chk부가세계산.Checked = True And bool거래처단가 = False Then
                                dbl단가 = cls작업환경.round_internal(dbl단가 * (g_작업환경.d부가세율 + 100) / 100)
                            ElseIf chk부가세계산.Checked = False And bool거래처단가 = True Then
                                dbl단가 = cls작업환경.round_internal(dbl단가 / ((100 + g_작업환경.d부가세율) / 100))
                            End If
                        End If

                        ' A pink price cell marks a price taken from the supplier history rather
                        ' than the product master.
                        spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    ElseIf g_작업환경.b부가세포함매입단가 = True Then
                        If chk부가세계산.Checked = False Then
                            dbl단가 = cls작업환경.round_internal(dbl단가 / ((100 + g_작업환경.d부가세율) / 100))
                        End If
                    End If
                ' Every other voucher type starts from the retail price and looks up history under
                ' the 매출 type, with the same conversion rules.
                Case Else
                    dbl단가 = 상품.상품소매출가격

                    If chk거래처최근단가사용.Checked AndAlso m_매입매출장.get최근거래단가(ScreenId, m_전표.거래처코드, 상품.상품코드, cls전표종류.매출, exp최근단가, bool거래처단가) AndAlso exp최근단가 <> 0 Then
                        dbl단가 = exp최근단가
                        If g_작업환경.b부가세포함단가 = True Then
                            If chk부가세계산.Checked = True And bool거래처단가 = False Then
                                dbl단가 = cls작업환경.round_internal(dbl단가 * (g_작업환경.d부가세율 + 100) / 100)
                            ElseIf chk부가세계산.Checked = False And bool거래처단가 = True Then
                                dbl단가 = cls작업환경.round_internal(dbl단가 / ((100 + g_작업환경.d부가세율) / 100))
                            End If
                        End If
                        spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    ElseIf g_작업환경.b부가세포함단가 = True Then
                        If chk부가세계산.Checked = False Then
                            dbl단가 = cls작업환경.round_internal(dbl단가 / ((100 + g_작업환경.d부가세율) / 100))
                        End If
                    End If
            End Select

            If b조립부품 = True Then dbl단가 = 0
            ' The price goes into the grid unformatted. calc금액 then reads it back from this cell,
            ' so this write must come first.
            spread매입매출장.ActiveSheet.Cells(row, 11).Text = dbl단가

            Call calc금액(row)

            ' A zero price leaves the cursor on the price cell for manual entry; otherwise the
            ' cursor goes to the quantity cell.
            If dbl단가 = 0 Then
                spread매입매출장.ActiveSheet.SetActiveCell(row, 11)
                spread매입매출장.ActiveSheet.AddSelection(row, 11, 1, 1)
                Exit Try
            End If
            spread매입매출장.ActiveSheet.SetActiveCell(row, 10)
            spread매입매출장.ActiveSheet.AddSelection(row, 10, 1, 1)

        Catch ex As System.Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = b점검

    End Sub

    ''' <summary>
    ''' Resolves a search text to a product and fills the active row. It returns True only when a
    ''' product code was obtained and the row filling did not throw.
    ''' </summary>
    Private Function 상품선택(ByVal str검색어 As String) As Boolean
        Dim b성공 As Boolean = False
        Dim str바코드품번 As String
        Dim frm상품선택 As ProductSelectForm
        Dim str조립품코드 As String
        Dim exp부품수량 As Double
        Dim exp조립품수량 As Double
        Dim i As Integer
        Dim n As Integer
        Dim row As Integer
        Dim cls바코드 As cls상품바코드
        Dim arr부품코드 As System.Collections.ArrayList '부품코드
        Dim arr부품수량 As System.Collections.ArrayList '배열사이즈 // 배열의 값은 부품소계 부품1EA
        '------------------------------------------------------------------------------------------조립품관련변수
        Dim cls조립품 As cls조립품정보
        Dim cls상품 As cls상품마스터
        '------------------------------------------------------------------------------------------------------

        Try
            ' The flag is set to True on exit, whatever its value on entry.
            m_bDoEvents = False

            If VB.Trim(str검색어) = "" Then Exit Try

            str바코드품번 = ""

            ' A barcode hit loads m_상품 directly. An empty 품번, or barcode use turned off, falls
            ' back to the modal product dialog.
            If chk바코드사용.Checked = True Then
                cls바코드 = New cls상품바코드(ScreenId)
                cls바코드.read레코드(str검색어)
                str바코드품번 = cls바코드.품번
            End If

            If chk바코드사용.Checked = False Or str바코드품번 = "" Then
                frm상품선택 = New ProductSelectForm
                frm상품선택.m_str검색어 = str검색어
                ' The warehouse number is the second field of the combo text as split by
                ' getSplitValue.
                frm상품선택.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고번호.Text, 1))
                frm상품선택.m_선택된상품코드 = ""
                ' The row is later filled from m_상품, which the dialog receives here, while the
                ' chosen code comes back in m_선택된상품코드.
                frm상품선택.m_cls상품마스터 = m_상품
                frm상품선택.ShowDialog()

                str바코드품번 = frm상품선택.m_선택된상품코드
            Else
                m_상품.상품코드 = str바코드품번
                m_상품.read레코드(False)
            End If

            If str바코드품번 <> "" Then

                str조립품코드 = ""

                With spread매입매출장.ActiveSheet
                    ' Column 4 is read before the row is overwritten. Parts are expanded only if
                    ' the row had no product, so re-picking on a filled row does not append the
                    ' parts again.
                    str조립품코드 = cls공통.checknull(.GetValue(.ActiveRowIndex, 4), "S") '입력전 상태 확인하는 기능, 조립품식별
                    updateRowSpread매입매출장(.ActiveRowIndex, m_상품, False)
                    ' A blank quantity defaults to 1, so the part quantities below have a nonzero
                    ' multiplier.
                    If VB.Trim(.GetValue(.ActiveRowIndex, 10)) = "" Then
                        .SetValue(.ActiveRowIndex, 10, 1)
                    End If

                    ' Parts are added only when the patch flag is on, the voucher is 매출 or AS선출고,
                    ' and the setting to include parts is enabled.
                    If g_작업환경.패치_조립품정보_부품수량 _
                        AndAlso ((m_전표.전표종류 = cls전표종류.매출 Or m_전표.전표종류 = cls전표종류.AS선출고) _
                        And g_작업환경.조립품선택시_b부품포함여부 _
                        And str조립품코드 = "") Then
                        '---------------------------------------------------------------- 조립품 값세팅
                        exp조립품수량 = CDbl(cls공통.checknull(.GetValue(.ActiveRowIndex, 10), "D"))
                        row = .ActiveRowIndex 'Col셋팅
                        arr부품코드 = New System.Collections.ArrayList
                        arr부품수량 = New System.Collections.ArrayList
                        exp부품수량 = 1
                        cls조립품 = New cls조립품정보(ScreenId)
                        With cls조립품
                            .조립품코드 = str바코드품번
                            ' Fills the two lists in parallel: part codes and per-unit part
                            ' quantities for one assembly.
                            .load부품목록(arr부품코드, arr부품수량)
                        End With
                        ' Starts at the last row and moves one past it if that row is already
                        ' used, so part rows are appended after existing items.
                        n = (.RowCount - 1)
                        If cls공통.checknull(.GetValue(n, 4), "S") <> "" Then
                            n = n + 1
                        End If
                        cls상품 = New cls상품마스터(ScreenId)
                        For i = 0 To arr부품코드.Count - 1
                            If n >= .RowCount Then
                                .AddRows(n, 1)
                            End If
                            exp부품수량 = CDbl(cls공통.checknull(arr부품수량(i), "D"))
                            With cls상품
                                .상품코드 = arr부품코드(i)
                                .창고번호 = CInt(cls공통.getSplitValue(cb창고번호.Text, 1))
                                ' A part missing from the master stops the loop; parts already
                                ' appended stay in the grid.
                                If .read레코드(False) = False Then
                                    Exit For
                                End If
                            End With

                            ' Example: assembly quantity 3 with 2 of this part per unit gives 6.
                            .SetValue(n, 10, exp조립품수량 * exp부품수량) '부품수량
                            ' The "/조립부품" marker in the remarks column is what calc조립부품수량 looks
                            ' for to find these rows again.
                            .SetValue(n, 16, "/조립부품") '비고

                            ' Each call moves the active cell to the part row, so the assembly row
                            ' saved earlier is restored after the loop.
                            updateRowSpread매입매출장(n, cls상품, True)
                            n = n + 1
                        Next
                        .ActiveRowIndex = row 'Col셋팅
                    End If
                End With
                b성공 = True
            End If

        Catch ex As System.Exception
            b성공 = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
        상품선택 = b성공

    End Function

    '이유 : 입력숫자를 처리하는 함수. 현재 spread는 변화량을 Change event를 이용해서 알려준다.
    '       이 방법을 사용하면, 입력라인에서 입력된 값에 대해서도 처리가 가능하지만, old value와 new
    '       value를 처리할 수 있는 code가 누락되어있다. 그리고 그 code전개가 그다지 바람직하지 않다.
    '       지금처럼 change이벤트에서 처리하면, 값이 변경될때마다 처리를 할수밖에 없다.
    '       KEY-IN 할때마다 처리하게 되는것이다. 본래 의도와는 다른 처리현상을 나타내는 것이다.
    '       따라서, 본래 함수 취지에 맞게 처리하도록 할려면 함수위치를 EditModeStarting(또는CellClick)
    '       에서 처리할수 있도록 하는 것이 바람직하다.

    '에디트가 시작되면서 이전 값을 기억한다.
    Private Sub spread매입매출장_EditModeStarting(ByVal eventSender As Object, ByVal eventArgs As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread매입매출장.EditModeStarting
        ' Captures the cell's value before editing starts and, for rows with a product, refreshes
        ' or snapshots the purchase-price reference columns. Errors are swallowed.
        If m_bDoEvents = False Then Exit Sub

        Dim sheet As FarPoint.Win.Spread.SheetView = Me.spread매입매출장.ActiveSheet
        Dim row As Integer
        Dim col As Integer
        Dim str상품코드 As String
        Dim obj상품매입가격 As cls상품매입가격

        Try
            If sheet.RowCount <= 0 Then Exit Sub
            row = sheet.ActiveRowIndex
            col = sheet.ActiveColumnIndex
            m_strOldCellValue = cls공통.checknull(sheet.GetValue(row, col), "S")
            str상품코드 = cls공통.checknull(sheet.Cells(row, 4).Text, "S")
            ' Rows without a product code only record the old value.
            If str상품코드 = "" Then Exit Sub
            obj상품매입가격 = New cls상품매입가격("")
            obj상품매입가격.상품코드 = str상품코드
            If obj상품매입가격.get매입가격세액포함(obj상품매입가격.매입가격, obj상품매입가격.매입가격세액포함) = True Then
                If m_str작업종류 = cls작업종류.추가 Then
                    sheet.Cells(row, 9).Text = cls작업환경.format_internal_price(obj상품매입가격.매입가격)
                    sheet.Cells(row, 17).Text = obj상품매입가격.매입가격세액포함
                    sheet.Cells(row, 18).Text = ""
                    sheet.Cells(row, 19).Text = ""
                Else
                    ' Edit mode snapshots column 11 into column 18 only once, while 18 is blank,
                    ' so later edits keep the first captured price. Non-purchase voucher types
                    ' clear both columns instead.
                    If VB.Trim(sheet.Cells(row, 18).Text) = "" Then
                        Select Case m_전표.전표종류
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                                cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환, _
                                cls전표종류.AS입고, cls전표종류.AS교체
                                sheet.Cells(row, 18).Text = sheet.Cells(row, 11).Text
                                sheet.Cells(row, 19).Text = "N" '19번 열의 의미는 거래처에 의한 단가계산을 적용한 값인지 여부이다 a / n
                                ' Y is set only when the purchase price includes VAT and VAT
                                ' calculation is on.
                                If g_작업환경.b부가세포함매입단가 = True And chk부가세계산.Checked = True Then sheet.Cells(row, 19).Text = "Y"
                            Case Else
                                sheet.Cells(row, 18).Text = ""
                                sheet.Cells(row, 19).Text = ""
                        End Select
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rescales the part rows that follow an assembly row after its quantity changes. Part rows are
    ''' found by position, directly below a_row.
    ''' </summary>
    Private Sub calc조립부품수량(ByVal a_row As Integer)
        Dim row As Integer = a_row
        Dim exp조립품수량 As Double = 0
        Dim b조립부품 As Boolean
        Dim exp부품수량 As Double
        Dim exp부품수량_Single As Double = 1
        Dim n As Integer
        Dim str바코드품번 As String
        Dim str부속부품 As String
        Dim arr부품코드 As System.Collections.ArrayList '부품코드
        Dim arr부품수량 As System.Collections.ArrayList '배열사이즈 // 배열의 값은 부품소계 부품1EA
        Dim cls조립품 As cls조립품정보

        Try
            With spread매입매출장.ActiveSheet
                exp조립품수량 = CDbl(cls공통.checknull(.GetValue(row, 10), "D"))

                exp부품수량_Single = 1
                cls조립품 = New cls조립품정보(ScreenId)
                arr부품코드 = New System.Collections.ArrayList
                arr부품수량 = New System.Collections.ArrayList
                cls조립품.조립품코드 = cls공통.checknull(.GetValue(row, 4), "S")

                ' An assembly with no part list, or a failed load, leaves the grid unchanged.
                If cls조립품.load부품목록(arr부품코드, arr부품수량) = False Then Exit Sub
                exp부품수량 = 0
                b조립부품 = False
                Do
                    row = row + 1
                    ' The scan stops at the end of the grid or at the first row that is not a
                    ' recognised part.
                    If row >= .RowCount Then Exit Do
                    str바코드품번 = cls공통.checknull(.GetValue(row, 4), "S")
                    str부속부품 = cls공통.checknull(.GetValue(row, 16), "S")

                    ' A row counts as a part only if its price (column 11) is zero, its remarks
                    ' contain "/조립부품" and its code is in this assembly's part list. A manually
                    ' priced part row therefore ends the scan.
                    exp부품수량 = CDbl(cls공통.checknull(.GetValue(row, 11), "D"))
                    b조립부품 = False
                    '---------------------------------------------------------------------InStr-0은 문자열이 존재하지않음
                    If InStr(str부속부품, "/조립부품") <> 0 And exp부품수량 = 0 Then

                        For n = 0 To arr부품코드.Count - 1
                            If str바코드품번 = arr부품코드(n) Then
                                b조립부품 = True
                                Exit For
                            End If
                        Next
                        If b조립부품 = True Then
                            ' n still holds the index of the matched code, so this reads that
                            ' part's per-unit quantity. Example: assembly 4 × per-unit 2 gives a
                            ' quantity of 8.
                            exp부품수량_Single = CDbl(cls공통.checknull(arr부품수량(n), "D"))
                            '부품수량
                            .SetValue(row, 10, exp조립품수량 * exp부품수량_Single)
                        End If

                    End If
                    If b조립부품 = False Then Exit Do

                Loop

            End With
        Catch ex As System.Exception
        End Try

    End Sub

End Class
