' Recalculates the item lines of the voucher sheets (FarPoint Spread grids), keeping quantity,
' unit price, amount, tax and total consistent with the tax checkbox and the tax-inclusive price
' settings in g_작업환경. updateRowSpread fills a row from a product record and picks its starting
' unit price, then hands off to calc금액 for amount, tax and total; process부가세재계산 reworks every row
' when the tax option changes, and calc수량 works backward from money to quantity. 상품선택 runs the
' product picker and can append zero-priced component rows for an assembly, which calc조립부품수량 later
' rescales. The shared flag m_bDoEvents is cleared while these methods write cells, so the
' handlers that test it stand aside.
Imports System

Imports System.Data
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reworks every row of the sheet for the current tax option. Example with rate 10, quantity 4
    ''' and amount 1000 on a sales voucher with tax-inclusive prices and the box checked: tax 100,
    ''' total 1100, unit price 1100/4 = 275, and the total is rebuilt as 4 × 275. With the box
    ''' unchecked, tax is 0 and the price drops to 1000/4 = 250.
    ''' </summary>
    Private Sub process부가세재계산(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread)
        '//입고, 출고, 매출, 교체
        '// 금액 = 단가 * 수량
        '// "부가세포함단가"라면, 단가를 부가세포함단가로 보고 부가세제외단가를 계산한다
        Dim d부가세계산 As Double = 0.0#
        Dim d금액 As Double = 0.0#
        Dim d수량 As Double = 0.0#
        Dim d단가 As Double = 0.0#
        Dim d세액 As Double = 0.0#
        Dim d합계 As Double = 0.0#
        Dim row As Integer
        Dim n부가세율 As Double
        Dim n부가세율2 As Double

        Try
            ' Cleared for the whole pass so that cell writes below do not re-enter handlers that
            ' test m_bDoEvents.
            m_bDoEvents = False
            ' Turns a percent setting into a fraction, e.g. 10 becomes 0.1.
            n부가세율 = g_작업환경.d부가세율 / 100.0#
            n부가세율2 = (g_작업환경.d부가세율 + 100.0) / 100.0#

            With spread.ActiveSheet
                If .RowCount <= 0 Then Exit Try

                For row = 0 To .RowCount - 1
                    d수량 = CDbl(cls공통.checknull(.Cells(row, 10).Text, "D"))
                    d단가 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
                    d금액 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))

                    d부가세계산 = 0.0#
                    d합계 = 0.0#

                    ' A row with quantity and price but no amount yet gets amount, tax and total
                    ' from calc금액 first, and the amount is reread from the sheet.
                    If d금액 = 0 And d수량 <> 0 And d단가 <> 0 Then
                        '//현재의 수량과 단가로 계산했을 때 금액이 0이면 계산 다시산정
                        calc금액(spread, row)
                        d금액 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
                    End If

                    ' Rows with zero quantity or zero amount skip the price work and keep their
                    ' price cell; their tax and total are written as 0 below, because both were
                    ' reset at the top of the loop.
                    If d수량 <> 0 And d금액 <> 0 Then

                        If chk부가세계산.Checked = True Then
                            d부가세계산 = cls작업환경.round_internal(d금액 * n부가세율)
                        Else
                            d부가세계산 = 0.0#
                        End If
                        d합계 = d금액 + d부가세계산

                        ' Purchase-side voucher kinds follow the purchase tax-inclusive setting
                        ' and sales-side kinds follow the sales one; any other kind leaves the
                        ' unit price unchanged.
                        Select Case str전표종류
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                                If g_작업환경.b부가세포함매입단가 = True Then
                                    d단가 = cls작업환경.round_internal(d합계 / d수량)
                                    If chk부가세계산.Checked = True Then
                                        d단가 = cls작업환경.round_internal(d단가)
                                        ' Rebuilding the total from the rounded unit price and
                                        ' taking tax as total minus amount means any rounding in
                                        ' the per-unit price ends up in the tax, not in the
                                        ' amount.
                                        d합계 = d수량 * d단가
                                        d부가세계산 = d합계 - d금액
                                    Else
                                        d금액 = d수량 * d단가
                                        d합계 = d금액
                                    End If
                                End If
                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁, cls전표종류.AS출고
                                If g_작업환경.b부가세포함단가 = True Then
                                    d단가 = cls작업환경.round_internal(d합계 / d수량)
                                    If chk부가세계산.Checked = True Then
                                        d단가 = cls작업환경.round_internal(d단가)
                                        d합계 = d수량 * d단가
                                        d부가세계산 = d합계 - d금액
                                    Else
                                        d금액 = d수량 * d단가
                                        d합계 = d금액
                                    End If
                                End If
                        End Select

                        ' Only rows that passed the quantity and amount check get their unit price
                        ' rewritten.
                        .Cells(row, 11).Text = cls작업환경.format_internal_price(d단가)
                    End If

                    .Cells(row, 13).Text = cls작업환경.format_internal(d금액)
                    .Cells(row, 14).Text = cls작업환경.format_internal(d부가세계산)
                    .Cells(row, 15).Text = cls작업환경.format_internal(d합계)
                Next row
            End With

            ' Called once, after every row has been rewritten, with the same voucher kind and
            ' sheet.
            Call calcSpread(str전표종류, spread)
            spread.Focus()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Set back to True rather than to a saved value, unlike calc수량 and updateRowSpread.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Does nothing while m_bDoEvents is False, so programmatic changes to the checkbox do not
    ''' trigger a recalculation.
    ''' </summary>
    Private Sub chk부가세계산_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk부가세계산.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        '// 세액열 표시
        Call set세액열표시(spread입고)
        Call set세액열표시(spread출고)
        Call set세액열표시(spread매출)
        Call set세액열표시(spread교체)
        Call set세액열표시(spread선출고)
        Call set세액열표시(spread환입)
        ' The tax edit box can be edited only while tax calculation is on.
        ed부가세.ReadOnly = Not chk부가세계산.Checked
        With MainTabs
            ' Only the 매출 tab has its rows recalculated; the other tab keys match a case with no
            ' action.
            Select Case .ActiveTab.Key
                Case "입고"
                Case "출고"
                Case "매출"
                    process부가세재계산(cls전표종류.매출, spread매출)
                Case "교체"
                Case "선출고"
                Case "환입"
            End Select
        End With
    End Sub

    '// 수량, 단가, 금액, 부가세, 합계
    '// 현재의 수량, 단가로 계산할 수 있는 데이터를 계산해서 돌려준다
    '// 부가세포함단가 적용
    '매출, 매입, 반품, 조정의 경우부가세계산 정확하게 됨.
    Public Sub calc금액(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer)
        ' Derives amount, tax and total for one row from its quantity and unit price. The voucher
        ' kind comes from m_전표, not from a parameter. A zero quantity writes zeros to all three
        ' cells.
        Dim d계산금액 As Double = 0.0#
        Dim d계산단가 As Double = 0.0#
        Dim d계산수량 As Double = 1.0#
        Dim d부가세 As Double = 0.0#
        Dim d합계 As Double = 0.0#
        Dim b부가세포함단가 As Boolean = True

        d계산수량 = CDbl(cls공통.checknull(spread.ActiveSheet.Cells(row, 10).Text, "D"))
        d계산단가 = CDbl(cls공통.checknull(spread.ActiveSheet.Cells(row, 11).Text, "D"))
        d계산금액 = 0.0#
        d부가세 = 0.0#
        d합계 = 0.0#

        ' Purchase-side kinds take the purchase tax-inclusive setting and every other kind takes
        ' the sales one.
        Select Case m_전표.전표종류
            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                b부가세포함단가 = g_작업환경.b부가세포함매입단가
            Case Else
                b부가세포함단가 = g_작업환경.b부가세포함단가
        End Select

        If Not d계산수량 = 0 Then
            '//부가세계산
            If chk부가세계산.Checked = True Then
                '//부가세별도로 표시되는 경우, 기존자료의 부가세포함단가 취급 문제
                If b부가세포함단가 = True Then
                    ' The price is treated as tax-inclusive, so the tax is split out of the total.
                    ' Example with quantity 2, price 550 and rate 10: total 1100, amount 1100 /
                    ' 1.1 = 1000, tax 100.
                    d합계 = d계산수량 * d계산단가 '//우선 부가세포함된 금액
                    d계산금액 = cls작업환경.round_internal(d합계 / ((g_작업환경.d부가세율 + 100.0#) / 100.0#))
                    d부가세 = d합계 - d계산금액
                Else
                    ' The price is treated as tax-exclusive, so the tax is added on top. Quantity
                    ' 2 and price 550 give amount 1100, tax 110 and total 1210.
                    d계산금액 = d계산수량 * d계산단가
                    d부가세 = cls작업환경.round_internal(d계산금액 * (g_작업환경.d부가세율 / 100.0#))
                    d합계 = d계산금액 + d부가세
                End If
            Else
                ' With tax calculation off, the tax is 0 and the total equals quantity × price.
                d계산금액 = d계산수량 * d계산단가
                d부가세 = 0.0#
                d합계 = d계산금액 + d부가세
            End If

        End If
        ' Written even when the quantity is zero, which clears stale amount, tax and total values.
        spread.ActiveSheet.Cells(row, 13).Text = cls작업환경.format_internal(d계산금액)
        spread.ActiveSheet.Cells(row, 14).Text = cls작업환경.format_internal(d부가세)
        spread.ActiveSheet.Cells(row, 15).Text = cls작업환경.format_internal(d합계)

    End Sub

    ''' <summary>
    ''' Inverse of calc금액: takes quantity from amount or total divided by unit price. Example: price
    ''' 550, total 1100 and amount 1000 give 2 when the tax-inclusive setting and the checkbox are
    ''' both on, and 1000/550 otherwise. The caller's m_bDoEvents value is saved and restored.
    ''' </summary>
    Private Sub calc수량(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer)
        Dim b건전성 As Boolean = m_bDoEvents
        Dim b부가세포함단가 As Double
        Dim d단가 As Double = 0.0#
        Dim d금액 As Double = 0.0#
        Dim d부가세 As Double = 0.0#
        Dim d합계 As Double = 0.0#
        Dim d수량 As Double = 0.0#

        Try
            m_bDoEvents = False

            With spread.ActiveSheet
                d단가 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
                ' A zero price would divide by zero, so the row is left as it is. Exit Try still
                ' reaches the flag restore at the end.
                If d단가 = 0 Then Exit Try

                d금액 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
                d부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
                d합계 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))

                Select Case str전표종류
                    Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                        b부가세포함단가 = g_작업환경.b부가세포함매입단가
                    Case Else
                        b부가세포함단가 = g_작업환경.b부가세포함단가
                End Select

                ' The variable is a Double, so the Boolean setting converts to -1 or 0, and a
                ' nonzero value means the setting is on. With the setting off, both branches
                ' divide the amount.
                If Not b부가세포함단가 = 0 Then
                    If chk부가세계산.Checked = True Then
                        d수량 = cls작업환경.round_internal(d합계 / d단가)
                    Else
                        d수량 = cls작업환경.round_internal(d금액 / d단가)
                    End If
                Else
                    d수량 = cls작업환경.round_internal(d금액 / d단가)
                End If
                .Cells(row, 10).Text = cls작업환경.format_internal_qty(d수량)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = b건전성
    End Sub

    ''' <summary>
    ''' Fills a row from a product record, chooses its starting unit price and calls calc금액. The
    ''' caller's m_bDoEvents value is saved and restored. When b조립부품 is True the price is forced to
    ''' 0.
    ''' </summary>
    Private Sub updateRowSpread(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByRef 상품 As cls상품마스터, _
                                Optional ByVal b조립부품 As Boolean = False)
        Dim d최근단가 As Double
        Dim b부가세포함여부 As Boolean
        Dim 임시단가 As Double
        Dim b건전성 As Boolean = m_bDoEvents

        Try
            m_bDoEvents = False

            b부가세포함여부 = False
            Call getDialogItems()

            With spread.ActiveSheet
                If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
                    ' In edit mode, the row's product code is copied into column 20 before column
                    ' 4 is overwritten below. This keeps the code that was there when the row was
                    ' first touched.
                    If Trim(.Cells(row, 20).Text) = "" And Not Trim(.Cells(row, 4).Text) = "" Then
                        .Cells(row, 20).Text = .Cells(row, 4).Text
                    End If
                End If

                .Cells(row, 1).Text = 상품.상품분류명
                .Cells(row, 2).Text = 상품.상품제조사
                .Cells(row, 3).Text = 상품.상품모델명
                .Cells(row, 4).Text = 상품.상품코드
                .Cells(row, 5).Text = 상품.상품명
                .Cells(row, 6).Text = 상품.상품규격
                .Cells(row, 7).Text = 상품.상품단위

                If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                    '// 추가의 경우 쌩쌩한 데이터를  가져온다. 수정,삭제 등의 경우 기존의 데이터를 살리기 위함
                    .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                    .Cells(row, 17).Text = 상품.매입가격세액포함여부
                    ' The stock figure is read through the class cls상품마스터, not through the 상품
                    ' argument.
                    .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                    .Cells(row, 18).Text = ""
                    .Cells(row, 19).Text = ""
                Else
                    ' In edit mode, purchase price, stock and the helper columns 18 and 19 are
                    ' refreshed only when no price is stored yet or the product differs from the
                    ' one saved in column 20. This keeps values loaded with an existing voucher.
                    If Trim(.Cells(row, 9).Text) = "" Or (Not Trim(.Cells(row, 20).Text) = 상품.상품코드) Then
                        .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                        .Cells(row, 17).Text = 상품.매입가격세액포함여부
                        .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                        .Cells(row, 20).Text = 상품.상품코드
                        .Cells(row, 18).Text = ""
                        .Cells(row, 19).Text = ""
                    End If
                End If

            End With

            '// 전표종류에 맞는 단가와 수량, 금액, 세액, 합계를 계산해서 넣어준다 --------------------------------------
            Select Case str전표종류
                ' Starts from the product's purchase price. When the recent-price option is on and
                ' a nonzero last trade price is found for this customer, that price is used
                ' instead.
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                    임시단가 = 상품.매입가격
                    '// 거래처별 최근단가 로딩
                    If chk거래처최근단가사용.Checked = True AndAlso m_매입매출장.get최근거래단가(ScreenId, _
                                                     m_전표.거래처코드, 상품.상품코드, cls전표종류.매입, d최근단가, b부가세포함여부) = True AndAlso d최근단가 <> 0 Then
                        임시단가 = d최근단가
                        ' The recent price is converted between tax-inclusive and tax-exclusive to
                        ' match the checkbox. Example with rate 10: a stored exclusive price of
                        ' 1000 becomes 1100 when the box is checked.
                        If g_작업환경.b부가세포함매입단가 = True Then
                            If chk부가세계산.Checked = True And b부가세포함여부 = False Then
                                임시단가 = cls작업환경.round_internal(임시단가 * (g_작업환경.d부가세율 + 100.0) / 100.0)
                            ElseIf chk부가세계산.Checked = False And b부가세포함여부 = True Then
                                임시단가 = cls작업환경.round_internal(임시단가 / ((100.0 + g_작업환경.d부가세율) / 100.0))
                            End If
                        End If
                        ' Shows the user that the price came from the customer's trade history.
                        spread.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    Else
                        ' With no recent price, a tax-inclusive default price is divided by 1 +
                        ' rate only when tax calculation is off.
                        If g_작업환경.b부가세포함매입단가 = True Then
                            If chk부가세계산.Checked = False Then
                                임시단가 = cls작업환경.round_internal(임시단가 / ((100.0 + g_작업환경.d부가세율) / 100.0))
                            End If
                        End If
                    End If
                ' Every non-purchase kind starts from the product's 상품소매출가격 and follows the same
                ' recent-price and conversion rules, using the sales setting.
                Case Else
                    임시단가 = 상품.상품소매출가격
                    '// 거래처별 최근단가 로딩
                    If chk거래처최근단가사용.Checked = True AndAlso m_매입매출장.get최근거래단가(ScreenId, _
                                                     m_전표.거래처코드, 상품.상품코드, cls전표종류.매출, d최근단가, b부가세포함여부) = True AndAlso d최근단가 <> 0 Then
                        임시단가 = d최근단가
                        ' Same conversion as on the purchase side, but checked against the sales
                        ' tax-inclusive setting.
                        If g_작업환경.b부가세포함단가 = True Then
                            If chk부가세계산.Checked = True And b부가세포함여부 = False Then
                                임시단가 = cls작업환경.round_internal(임시단가 * (g_작업환경.d부가세율 + 100.0) / 100.0)
                            ElseIf chk부가세계산.Checked = False And b부가세포함여부 = True Then
                                임시단가 = cls작업환경.round_internal(임시단가 / ((100.0 + g_작업환경.d부가세율) / 100.0))
                            End If
                        End If
                        ' Same pink marker as on the purchase side for a price taken from the
                        ' trade history.
                        spread.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    Else
                        ' Only the tax-inclusive default price is reduced, and only while tax
                        ' calculation is off.
                        If g_작업환경.b부가세포함단가 = True Then
                            If chk부가세계산.Checked = False Then
                                임시단가 = cls작업환경.round_internal(임시단가 / ((100.0 + g_작업환경.d부가세율) / 100.0))
                            End If
                        End If
                    End If
            End Select

            '//2009.02.09. 조립품조립시단가 0처리
            If b조립부품 = True Then 임시단가 = 0.0#

            ' The price goes in unformatted; calc금액 then reads it back to fill amount, tax and
            ' total.
            spread.ActiveSheet.Cells(row, 11).Text = CStr(임시단가)
            Call calc금액(spread, row)

            ' With a zero price the cursor lands on the price cell so it can be entered; otherwise
            ' it lands on the quantity cell.
            If 임시단가 = 0 Then
                spread.ActiveSheet.SetActiveCell(row, 11)
                spread.ActiveSheet.AddSelection(row, 11, 1, 1)
            Else
                spread.ActiveSheet.SetActiveCell(row, 10)
                spread.ActiveSheet.AddSelection(row, 10, 1, 1)
            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = b건전성
    End Sub

    ''' <summary>
    ''' Returns True only when the picker dialog returned a product code. Blank search text opens no
    ''' dialog and returns False. m_bDoEvents is set to True at the end whatever its value on entry.
    ''' </summary>
    Private Function 상품선택(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal str검색어 As String) As Boolean
        Dim bResult As Boolean = False
        Dim dlg As ProductSelectForm
        Dim str조립품코드 As String
        Dim n부품수량 As Double
        Dim n조립품수량 As Double
        Dim n활성행 As Integer
        Dim n최근전표행 As Integer
        Dim cls상품 As cls상품마스터
        Dim cls조립품 As cls조립품정보
        Dim s부품코드 As ArrayList = Nothing
        Dim lst부품수량 As ArrayList = Nothing

        Try
            m_bDoEvents = False
            If Not Trim(str검색어) = "" Then
                dlg = New ProductSelectForm
                dlg.m_str검색어 = str검색어
                dlg.m_선택된상품코드 = ""
                dlg.m_cls상품마스터 = m_상품

                dlg.ShowDialog()

                If Not dlg.m_선택된상품코드 = "" Then '//찾았다 --------------------------------
                    str조립품코드 = ""
                    With spread.ActiveSheet
                        ' Read before the row is overwritten. A blank value means the row had no
                        ' product yet, which is the only case where component rows get added.
                        str조립품코드 = cls공통.checknull(.GetValue(.ActiveRowIndex, 4), "S")

                        ' The row is filled from m_상품, the same object handed to the dialog as
                        ' dlg.m_cls상품마스터.
                        Call updateRowSpread(str전표종류, spread, .ActiveRowIndex, m_상품)
                        ' A blank quantity defaults to 1 so the assembly quantity used below is
                        ' not zero.
                        If Trim(.GetValue(.ActiveRowIndex, 10)) = "" Then
                            .SetValue(.ActiveRowIndex, 10, 1)
                        End If

                        '//조립품이면 부품을 같이 출고한다.
                        '//부품수량 = 부품을 포함한 조립품수량 * 1조립품당 부품수량
                        If g_작업환경.패치_조립품정보_부품수량 = True Then
                            '//조립품정보 부품수량관련 버그패치 20080926
                            If (str전표종류 = cls전표종류.매출 Or str전표종류 = cls전표종류.AS선출고) _
                      And g_작업환경.조립품선택시_b부품포함여부 = True _
                      And str조립품코드 = "" Then
                                ' Component rows are added only for sales and AS선출고 vouchers, and
                                ' only when both settings are on and the row was empty. Each
                                ' component quantity is assembly quantity × per-unit quantity; an
                                ' assembly quantity of 3 with 2 per unit gives 6.
                                n조립품수량 = CDbl(cls공통.checknull(.GetValue(.ActiveRowIndex, 10), "D"))

                                n활성행 = .ActiveRowIndex
                                s부품코드 = New ArrayList
                                lst부품수량 = New ArrayList
                                n부품수량 = 1.0#
                                cls조립품 = New cls조립품정보(ScreenId)
                                With cls조립품
                                    .조립품코드 = dlg.m_선택된상품코드
                                    .load부품목록(s부품코드, lst부품수량)
                                End With

                                '//조립품의 부품들 입고
                                '//총 조립수량 * 1조립품당 부품수량
                                n최근전표행 = .RowCount - 1

                                ' The new rows start after the last row, or at the last row itself
                                ' when it has no product code yet.
                                If Not cls공통.checknull(.GetValue(n최근전표행, 4), "S") = "" Then
                                    n최근전표행 = n최근전표행 + 1
                                End If

                                cls상품 = New cls상품마스터(ScreenId)
                                For row As Integer = 0 To s부품코드.Count - 1
                                    ' The sheet grows one row at a time as components need space.
                                    If n최근전표행 >= .RowCount Then
                                        .AddRows(n최근전표행, 1)
                                    End If

                                    n부품수량 = CDbl(cls공통.checknull(lst부품수량.Item(row), "D"))
                                    .SetValue(n최근전표행, 10, n조립품수량 * n부품수량) '수량
                                    ' This marker in column 16 is how calc조립부품수량 later recognises
                                    ' component rows.
                                    .SetValue(n최근전표행, 16, "/조립부품")

                                    With cls상품
                                        .상품코드 = CStr(s부품코드(row))
                                        .창고번호 = 1
                                        ' If a component's record cannot be read, the remaining
                                        ' components are not added. Rows already added stay.
                                        If .read레코드(False) = False Then
                                            Exit For
                                        End If
                                    End With

                                    ' Passing True gives each component row a zero price.
                                    Call updateRowSpread(str전표종류, spread, n최근전표행, cls상품, True)
                                    n최근전표행 = n최근전표행 + 1
                                Next
                                ' The cursor goes back to the assembly row after the components
                                ' are appended.
                                .ActiveRowIndex = n활성행
                            Else
                                '//조립품의 부품을 같이 출고하지 않는다.
                            End If
                        End If
                    End With

                    bResult = True
                End If

                dlg.Dispose()
            End If


        Catch ex As Exception
            bResult = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
        Return bResult
    End Function

    '// 행이동시에도 고려할 것. 입력에 대한 키를 가진것이므로 ------------------------------------------
    Private Sub doEditModeStarting(ByRef spread As FarPoint.Win.Spread.FpSpread)
        Dim n행 As Integer
        Dim n열 As Integer
        Dim str상품코드 As String
        Dim n전표종류 As String

        With spread.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            n행 = .ActiveRowIndex
            n열 = .ActiveColumnIndex
            ' Captured before the product check, so rows without a product still record their old
            ' value.
            m_strOldCellValue = cls공통.checknull(.GetValue(n행, n열), "S")
            str상품코드 = cls공통.checknull(.Cells(n행, 4).Text, "S")
            If str상품코드 = "" Then Exit Sub

            Dim cls매입가 As New cls상품매입가격("")
            cls매입가.상품코드 = str상품코드
            If cls매입가.get매입가격세액포함(cls매입가.매입가격, cls매입가.매입가격세액포함) = True Then
                ' A new voucher always takes the current purchase price and clears columns 18 and
                ' 19.
                If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                    .Cells(n행, 9).Text = cls작업환경.format_internal_price(cls매입가.매입가격)
                    .Cells(n행, 17).Text = cls매입가.매입가격세액포함
                    .Cells(n행, 18).Text = ""
                    .Cells(n행, 19).Text = ""
                Else
                    '//수정, 삭제, 보기의 경우 : 기존 판매키값으로
                    If Trim(.Cells(n행, 18).Text) = "" Then
                        ' For an existing voucher, columns 18 and 19 are filled only while 18 is
                        ' empty, so the first value stays. On the purchase side, 18 gets the
                        ' current unit price and 19 gets "Y" only when the purchase tax-inclusive
                        ' setting and the checkbox are both on.
                        n전표종류 = m_전표.전표종류
                        Select Case n전표종류
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                                .Cells(n행, 18).Text = .Cells(n행, 11).Text
                                .Cells(n행, 19).Text = "N"
                                If g_작업환경.b부가세포함매입단가 = True And chk부가세계산.Checked = True Then
                                    .Cells(n행, 19).Text = "Y"
                                End If
                            Case Else
                                .Cells(n행, 18).Text = ""
                                .Cells(n행, 19).Text = ""
                        End Select
                    End If
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Routes edit-start events to doEditModeStarting unless m_bDoEvents is False. Errors are
    ''' reported with an empty message.
    ''' </summary>
    Private Sub spread입고_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread입고.EditModeStarting
        If m_bDoEvents = False Then Exit Sub

        Try
            Call doEditModeStarting(spread입고)

        Catch ex As Exception
            disErrMsg(ScreenId, "", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same routing as the 입고 sheet handler, for the 매출 sheet.
    ''' </summary>
    Private Sub spread매출_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread매출.EditModeStarting
        If m_bDoEvents = False Then Exit Sub

        Try
            Call doEditModeStarting(spread매출)

        Catch ex As Exception
            disErrMsg(ScreenId, "", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Rescales the component rows below an assembly row after its quantity changes. Example: an
    ''' assembly quantity of 5 with 2 per unit sets the component to 10. Nothing changes if the
    ''' component list cannot be loaded.
    ''' </summary>
    Private Sub calc조립부품수량(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal a_row As Integer)
        Dim row As Integer = a_row
        Dim d조립품수량 As Double = 0.0#
        Dim n부품수량 As Double
        Dim d부품단가 As Double = 0.0#
        Dim flg부품목록에존재 As Boolean
        Dim i부품코드index As Integer
        Dim str부품코드 As String
        Dim str부가정보 As String
        Dim s부품코드 As ArrayList
        Dim lst부품수량 As ArrayList
        Dim 조립품 As cls조립품정보

        Try
            With spread.ActiveSheet
                d조립품수량 = CDbl(cls공통.checknull(.GetValue(row, 10), "D"))
                n부품수량 = 1.0#
                조립품 = New cls조립품정보(ScreenId)
                s부품코드 = New ArrayList
                lst부품수량 = New ArrayList
                조립품.조립품코드 = cls공통.checknull(.GetValue(row, 4), "S")
                If 조립품.load부품목록(s부품코드, lst부품수량) = False Then Exit Sub

                d부품단가 = 0.0#
                flg부품목록에존재 = False

                ' Scans downward from the row after the assembly and stops at the end of the sheet
                ' or at the first row that is not a recognised component.
                Do While True
                    row = row + 1
                    If Not row < .RowCount Then
                        Exit Do
                    End If

                    str부품코드 = cls공통.checknull(.GetValue(row, 4), "S")
                    str부가정보 = cls공통.checknull(.GetValue(row, 16), "S")
                    d부품단가 = CDbl(cls공통.checknull(.GetValue(row, 11), "D"))
                    flg부품목록에존재 = False
                    ' A row counts as a component only if column 16 contains the marker anywhere
                    ' (InStr is nonzero) and its price is still 0, so a component whose price was
                    ' entered ends the scan.
                    If Not (InStr(str부가정보, "/조립부품") = 0) And d부품단가 = 0 Then
                        For i부품코드index = 0 To s부품코드.Count - 1
                            If str부품코드 = s부품코드.Item(i부품코드index) Then
                                flg부품목록에존재 = True
                                Exit For
                            End If
                        Next

                        If flg부품목록에존재 = True Then
                            ' After Exit For, the loop index still points at the matched
                            ' component, so it selects that component's per-unit quantity.
                            n부품수량 = CDbl(cls공통.checknull(lst부품수량.Item(i부품코드index), "D"))
                            .SetValue(row, 10, d조립품수량 * n부품수량)
                        End If
                    End If

                    If Not flg부품목록에존재 Then Exit Do
                Loop
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


End Class
