' Handles editing in the spread grid of purchase/sales voucher lines. When a cell edit ends or
' Enter is pressed, the code branches on the column: it looks up a product, recomputes a row's
' amounts, or moves the active cell forward. A product lookup fills the row, and on 견적서 vouchers
' it can append the assembly's component rows; calc조립부품수량 rescales those rows when the parent
' quantity changes. The shared flag m_bDoEvents makes handlers return early, and the longer
' routines clear it on entry and set it back before returning, so the cell changes they make do
' not re-enter other handlers. EditModeStarting saves the cell's prior text in m_strOldCellValue,
' and EditModeOff compares against it to set m_b품목수정됨.
Imports Microsoft.Win32
Imports FarPoint.Win.Spread

Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form




#Region " if 전표종류 = 견적서 then "

    ''' <summary>
    ''' Returns True only when a product code was obtained and the active row was refilled. A blank
    ''' search word returns False without opening any dialog. With barcode use checked, the barcode
    ''' lookup runs first. The search dialog opens when barcode use is unchecked or the barcode gave
    ''' no 품번. Column numbers used below follow the code: 4 is the product code, 10 the quantity, 16
    ''' the remark.
    ''' </summary>
    Private Function 상품선택(ByVal str검색어 As String) As Boolean
        Dim bResult As Boolean = False

        Try
            m_bDoEvents = False
            ' Exit Try jumps past the Catch to the restore of m_bDoEvents, so the function returns
            ' False.
            If Trim(str검색어) = "" Then Exit Try

            Dim str선택된상품코드 As String = ""

            If chk바코드사용.Checked Then
                Dim cls상품바코드 As New cls상품바코드(ScreenId)
                cls상품바코드.read레코드(str검색어)
                str선택된상품코드 = cls상품바코드.품번
            End If

            If chk바코드사용.Checked = False Or str선택된상품코드 = "" Then   '상품코드로 찾을때
                Dim dlg상품검색 As New ProductSelectForm
                dlg상품검색.m_str검색어 = str검색어
                ' The dialog is limited to the warehouse part of the combo text that getSplitValue
                ' returns for index 1.
                dlg상품검색.m_n창고번호 = getSplitValue(cb창고번호.Text, 1)
                dlg상품검색.m_선택된상품코드 = ""
                dlg상품검색.m_cls상품마스터 = m_상품
                dlg상품검색.ShowDialog()
                str선택된상품코드 = dlg상품검색.m_선택된상품코드

            Else    '바코드로 찾을때
                m_상품.상품코드 = str선택된상품코드 '부품코드
                m_상품.read레코드(False)
            End If

            If str선택된상품코드 <> "" Then '상품이 선택되었으면
                Dim strOldValue As String = ""

                With spread매입매출장.ActiveSheet
                    ' The product code is read before the row is overwritten. Components are
                    ' appended only when the row had no product before, so replacing an existing
                    ' product on a row does not append a second set.
                    strOldValue = checknull(.GetValue(.ActiveRowIndex, 4), "S")

                    updateRowSpread매입매출장(.ActiveRowIndex, m_상품, False)
                    ' A blank quantity defaults to 1. The component quantities below are multiples
                    ' of this value.
                    If Trim(.GetValue(.ActiveRowIndex, 10)) = "" Then .SetValue(.ActiveRowIndex, 10, 1)

                    ' Components are expanded only when both option flags are on and the voucher
                    ' kind is 견적서.
                    If g_작업환경.패치_조립품정보_부품수량 Then
                        Select Case m_전표.전표종류
                            Case cls전표종류.견적서
                                If g_작업환경.조립품선택시_b부품포함여부 And strOldValue = "" Then
                                    Dim dbl수량 As Double = checknull(.GetValue(.ActiveRowIndex, 10), "D")
                                    Dim nStartRow As Integer = .ActiveRowIndex

                                    Dim i, n부품수 As Integer
                                    Dim dbl부품수량 As Double
                                    Dim arr부품코드 As New ArrayList
                                    Dim arr부품수량 As New ArrayList

                                    dbl부품수량 = 1

                                    Dim cls조립품 As New cls조립품정보(ScreenId)
                                    With cls조립품
                                        .조립품코드 = str선택된상품코드
                                        .load부품목록(arr부품코드, arr부품수량)
                                    End With

                                    ' Components start at the last row, reusing it if it has no
                                    ' product code; otherwise they start one past it. Example:
                                    ' RowCount 5 with row 4 empty starts at row 4; with row 4
                                    ' filled it starts at 5, and AddRows then creates that row.
                                    n부품수 = .RowCount - 1

                                    If checknull(.GetValue(n부품수, 4), "S") <> "" Then
                                        n부품수 += 1
                                    End If

                                    Dim cls상품 As New cls상품마스터(ScreenId)

                                    For i = 0 To arr부품코드.Count - 1
                                        ' A row is inserted only once the index reaches RowCount,
                                        ' so an empty trailing row is filled rather than pushed
                                        ' down.
                                        If n부품수 >= .RowCount Then
                                            .AddRows(n부품수, 1)
                                        End If

                                        dbl부품수량 = checknull(arr부품수량(i), "D")

                                        With cls상품
                                            .상품코드 = arr부품코드(i)
                                            .창고번호 = getSplitValue(cb창고번호.Text, 1)

                                            ' The loop stops at the first component whose product
                                            ' record cannot be read. Components written before it
                                            ' stay in the sheet.
                                            If .read레코드(False) = False Then
                                                Exit For
                                            End If
                                        End With

                                        ' The component quantity is the parent quantity times the
                                        ' per-assembly count; a parent of 3 with a count of 2
                                        ' gives 6.
                                        .SetValue(n부품수, 10, dbl수량 * dbl부품수량)
                                        ' calc조립부품수량 looks for this marker in column 16 to
                                        ' recognise component rows.
                                        .SetValue(n부품수, 16, "/조립부품")

                                        updateRowSpread매입매출장(n부품수, cls상품, True)
                                        n부품수 += 1
                                    Next

                                    ' The writes above moved nothing, but resetting the active row
                                    ' keeps the caret on the parent row after expansion.
                                    .ActiveRowIndex = nStartRow


                                End If

                        End Select
                    End If
                End With

                bResult = True
            End If

        Catch ex As Exception
            bResult = False
            ' Any exception is reported and the result is False; m_bDoEvents is still restored
            ' below.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
        m_bDoEvents = True
        Return bResult

    End Function


    ''' <summary>
    ''' Runs each time editing begins, in any column. It stores the cell's current text for
    ''' EditModeOff to compare. If the row has a product code and the purchase price lookup returns
    ''' True, then in 추가 mode it writes that price to column 9 and the tax-included text to column
    ''' 17, and blanks 18 and 19. Exceptions are swallowed so an edit can always start.
    ''' </summary>
    Private Sub spread매입매출장_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread매입매출장.EditModeStarting
        If m_bDoEvents = False Then Exit Sub

        Try
            With spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                Dim nRow As Integer = .ActiveRowIndex
                Dim nCol As Integer = .ActiveColumnIndex
                m_strOldCellValue = checknull(.GetValue(nRow, nCol), "S")

                Dim str상품코드 As String

                str상품코드 = checknull(.Cells(nRow, 4).Text, "S")
                ' Rows without a product code get no price lookup; only the old value is recorded.
                If str상품코드 = "" Then Exit Sub

                Dim cls매입가격 As New cls상품매입가격("")
                cls매입가격.상품코드 = str상품코드

                If cls매입가격.get매입가격세액포함(cls매입가격.매입가격, cls매입가격.매입가격세액포함) Then
                    If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                        ' Column 9 is rewritten at every edit start in 추가 mode. processEditModeOff
                        ' compares the unit price in column 11 against it.
                        .Cells(nRow, 9).Text = cls작업환경.format_internal_price(cls매입가격.매입가격)
                        ''단가에서 부가세가 포함이냐 아니냐에 대한 문자열 추가
                        .Cells(nRow, 17).Text = cls매입가격.매입가격세액포함
                        .Cells(nRow, 18).Text = ""
                        .Cells(nRow, 19).Text = ""
                    Else
                        If Trim(.Cells(nRow, 18).Text) = "" Then
                            .Cells(nRow, 18).Text = ""
                            .Cells(nRow, 19).Text = ""
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Walks the rows after the parent row and rescales the quantity of each component row to
    ''' parent quantity × per-assembly count. Example: the parent changes to 4 and a component is
    ''' listed with 2, so that row becomes 8. The walk ends at the first row that is not a matching
    ''' component. Errors are swallowed and leave earlier rows already updated.
    ''' </summary>
    Private Sub calc조립부품수량(ByVal a_row As Integer)
        Dim nRow As Integer = a_row
        Dim n부품수 As Integer
        Dim dbl수량 As Double = 0
        Dim dbl단가 As Double
        Dim dbl부품수량 As Double
        Dim arr부품코드 As ArrayList
        Dim arr부품수량 As ArrayList
        Dim str부품코드, str비고 As String
        Dim bRowAdded As Boolean
        Dim cls조립품 As cls조립품정보

        Try
            With spread매입매출장.ActiveSheet
                dbl수량 = checknull(.GetValue(nRow, 10), "D")
                dbl부품수량 = 1

                cls조립품 = New cls조립품정보(ScreenId)
                arr부품코드 = New ArrayList
                arr부품수량 = New ArrayList
                cls조립품.조립품코드 = checknull(.GetValue(nRow, 4), "S")

                ' A product with no component list leaves every row untouched.
                If cls조립품.load부품목록(arr부품코드, arr부품수량) = False Then Exit Try '부품목록을 구함

                dbl단가 = 0
                bRowAdded = False

                Do
                    nRow += 1
                    If nRow >= .RowCount Then Exit Do

                    str부품코드 = checknull(.GetValue(nRow, 4), "S")
                    str비고 = checknull(.GetValue(nRow, 16), "S")
                    dbl단가 = checknull(.GetValue(nRow, 11), "D")

                    bRowAdded = False
                    ' A row counts as a component only if its remark contains the marker anywhere
                    ' and its unit price is 0. A priced row ends the walk even if it carries the
                    ' marker.
                    If InStr(str비고, "/조립부품") <> 0 And dbl단가 = 0 Then
                        For n부품수 = 0 To arr부품코드.Count - 1
                            If str부품코드 = arr부품코드(n부품수) Then
                                bRowAdded = True
                                Exit For
                            End If
                        Next

                        If bRowAdded Then
                            ' Exit For leaves n부품수 at the matching index, so it selects that
                            ' component's count; the first match in the list wins.
                            dbl부품수량 = checknull(arr부품수량(n부품수), "D")
                            .SetValue(nRow, 10, dbl수량 * dbl부품수량)
                        End If
                    End If

                    If bRowAdded = False Then Exit Do
                Loop
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Post-edit work, chosen by the edited column. Columns 2–6 run the product search, 10–11
    ''' handle quantity and unit price, and 13–15 derive supply, VAT and total from one another.
    ''' Columns 16 and above advance to the next row. Columns 0, 1, 7, 8, 9 and 12 fall into Case
    ''' Else and do nothing.
    ''' </summary>
    Private Sub processEditModeOff(ByVal row As Integer, ByVal col As Integer, Optional ByVal b상품선택 As Boolean = False)
        Try
            m_bDoEvents = False
            Dim str As String = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text)
            Select Case col
                Case 2, 3, 4, 5, 6
                    ' A blank product cell does nothing, except that on the last row of a sheet
                    ' with at least two rows focus moves on to ed적요.
                    If Trim(str) = "" Then '상품코드가 입력되지 않을때
                        If row = spread매입매출장.ActiveSheet.RowCount - 1 And spread매입매출장.ActiveSheet.RowCount >= 2 Then
                            ed적요.Focus()
                        End If

                        Exit Try
                    End If

                    Dim b상품선택어부 As Boolean = False

                    If b상품선택 Then
                        ' The search runs only when b상품선택 is True; EditModeOff always passes True.
                        b상품선택어부 = 상품선택(str)

                        If b상품선택어부 Then
                            With spread매입매출장.ActiveSheet
                                If Trim(.Cells(row, 10).Text) = "" Then
                                    .Cells(row, 10).Text = "1"
                                End If
                            End With
                        End If
                    End If

                    calcSpread()

                    With spread매입매출장.ActiveSheet
                        ' The caret jumps to the quantity column only after a successful selection
                        ' that left column 5 filled.
                        If Trim(.Cells(row, 5).Text) <> "" And b상품선택 And b상품선택어부 Then
                            .ActiveColumnIndex = 10
                        End If
                    End With

                Case 10, 11
                    ' Editing the quantity of an assembly row rescales its component rows when the
                    ' include-parts option is on.
                    If g_작업환경.조립품선택시_b부품포함여부 And col = 10 Then
                        calc조립부품수량(row)
                    End If

                    If col = 11 Then
                        With spread매입매출장.ActiveSheet
                            Dim dbl단가 As Double
                            dbl단가 = checknull(.GetValue(row, col), "D")
                            ' A negative unit price is flipped to positive and the user is told to
                            ' enter returns as a negative quantity instead.
                            If dbl단가 < 0 Then
                                .SetValue(row, col, System.Math.Abs(dbl단가))
                                MsgBox("단가는 음수(-)를 사용할 수 없습니다." & vbCrLf & _
                                vbCrLf & "환입/환출인 경우 수량은 음수(-)로 입력하고 단가는 양수(+)로 지정합니다." & vbCrLf, vbExclamation)
                            End If

                            ' A unit price below the column 9 value is shown white on blue;
                            ' otherwise the cell goes back to black on white.
                            If CDbl(checknull(.GetValue(row, col), "D")) < CDbl(checknull(.GetValue(row, 9), "D")) Then
                                .Cells(row, col).ForeColor = Color.White
                                .Cells(row, col).BackColor = Color.Blue
                            Else
                                .Cells(row, col).ForeColor = Color.Black
                                .Cells(row, col).BackColor = Color.White
                            End If
                        End With

                    End If

                    calc금액(row)
                    calcSpread()

                    ' While m_bIsFirstTime is True, amounts are still recalculated but the caret
                    ' is not moved.
                    If m_bIsFirstTime = True Then Exit Try

                    If col = 10 Then
                        spread매입매출장.ActiveSheet.ActiveColumnIndex = 11
                    Else
                        spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                    End If

                Case 13
                    Dim dbl공급가액, dbl부가세, dbl판매금액 As Double
                    dbl공급가액 = checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D")
                    If chk부가세계산.Checked = False Then
                        dbl부가세 = 0
                        dbl판매금액 = dbl공급가액
                    Else
                        ' VAT is derived from the supply amount. At a rate of 10, a supply of
                        ' 10000 gives VAT 1000 and a total of 11000, with rounding done by
                        ' round_internal.
                        dbl부가세 = cls작업환경.round_internal(dbl공급가액 * (g_작업환경.d부가세율 / 100))
                        dbl판매금액 = dbl공급가액 + dbl부가세
                    End If

                    spread매입매출장.ActiveSheet.SetValue(row, 13, dbl공급가액)
                    spread매입매출장.ActiveSheet.SetValue(row, 14, dbl부가세)
                    spread매입매출장.ActiveSheet.SetValue(row, 15, dbl판매금액)

                    calc수량(row)
                    calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 14

                Case 14
                    Dim dbl공급가액 As Double = checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D")
                    Dim dbl부가세 As Double = checknull(spread매입매출장.ActiveSheet.GetValue(row, 14), "D")

                    ' A nonzero VAT while VAT is off needs a choice. Cancel exits before anything
                    ' is written, Yes switches VAT on and keeps the typed amount, and No zeroes
                    ' it.
                    If dbl부가세 <> 0 And chk부가세계산.Checked = False Then
                        Select Case MsgBox("부가세 계산을 안하도록 지정된 상태입니다." & vbCrLf & _
                               vbCrLf & "화면 우측 상단의 [세액포함]을 체크한 후에 작업을 계속할 수 있습니다." & vbCrLf & _
                               vbCrLf & "부가세를 사용하도록 지정하겠습니까?", vbExclamation + vbYesNoCancel)
                            Case MsgBoxResult.Cancel : Exit Try
                            Case MsgBoxResult.Yes : chk부가세계산.Checked = True
                            Case MsgBoxResult.No : dbl부가세 = 0
                        End Select

                    End If

                    Dim dbl판매금액 As Double = dbl공급가액 + dbl부가세
                    spread매입매출장.ActiveSheet.SetValue(row, 14, dbl부가세)
                    spread매입매출장.ActiveSheet.SetValue(row, 15, dbl판매금액)

                    calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                Case 15
                    Dim dbl공급가액, dbl부가세, dbl판매금액 As Double
                    dbl판매금액 = checknull(spread매입매출장.ActiveSheet.GetValue(row, 15), "D")
                    If chk부가세계산.Checked Then
                        ' Supply is back-computed from the total and VAT is the remainder, so
                        ' supply plus VAT always equals the total. Example: total 11000 at rate 10
                        ' gives 11000 / 1.1 = 10000 supply and 1000 VAT.
                        dbl공급가액 = cls작업환경.round_internal(dbl판매금액 / ((g_작업환경.d부가세율 + 100) / 100))
                        dbl부가세 = dbl판매금액 - dbl공급가액
                    Else
                        dbl공급가액 = dbl판매금액
                        dbl부가세 = 0
                    End If

                    With spread매입매출장.ActiveSheet
                        .SetValue(row, 13, dbl공급가액)
                        .SetValue(row, 14, dbl부가세)
                        .SetValue(row, 15, dbl판매금액)
                    End With

                    calc수량(row)
                    calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 16

                Case Else
                    If col >= 16 Then
                        With spread매입매출장.ActiveSheet
                            ' Rows without a product code do not advance, so blank rows cannot be
                            ' chained.
                            If Trim(.Cells(row, 4).Text) = "" Then Exit Try
                            do다음행처리(row)
                            calcSpread()
                        End With
                    End If

            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Any edit end marks the voucher unsaved, even when nothing changed. m_b품목수정됨 is set only when
    ''' the text differs from what EditModeStarting stored.
    ''' </summary>
    Private Sub spread매입매출장_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles spread매입매출장.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim row As Integer
        Dim col As Integer

        With spread매입매출장.ActiveSheet
            row = .ActiveRowIndex
            col = .ActiveColumnIndex

            .Cells(row, col).ResetBorder()

            If m_strOldCellValue <> checknull(.GetValue(row, col), "S") Then
                m_b품목수정됨 = True
            End If

        End With
        m_b전표저장됨 = False


        processEditModeOff(row, col, True)

    End Sub

    ''' <summary>
    ''' row is ByRef, so the caller's index moves to the newly inserted blank row just below the old
    ''' one.
    ''' </summary>
    Private Sub do행추가(ByRef row As Integer)
        row += 1
        With spread매입매출장
            .ActiveSheet.AddRows(row, 1)
        End With

    End Sub

    ''' <summary>
    ''' Moves to the next row, adding one when the current row is last, and puts the caret on column
    ''' 5. Scrolling the viewport to column 0 brings the start of the row back into view. The ByRef
    ''' row carries the new index back to the caller.
    ''' </summary>
    Private Sub do다음행처리(ByRef row As Integer)
        With spread매입매출장
            With .ActiveSheet
                If row = .RowCount - 1 Then
                    do행추가(row)
                Else
                    row += 1
                End If

                .SetActiveCell(row, 5)
                .AddSelection(row, 5, 1, 1)
            End With

            .SetViewportLeftColumn(.GetActiveColumnViewportIndex(), 0)
        End With

    End Sub

    ''' <summary>
    ''' Enter moves the caret along the row in a fixed column order and redraws the focus border.
    ''' Other keys leave the grid or run form commands. The guard returns before m_bDoEvents is
    ''' cleared, so a nested call leaves the flag as the outer handler set it.
    ''' </summary>
    Private Sub spread매입매출장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매입매출장.KeyDown
        Dim row As Integer
        Dim col As Integer
        Dim str As String

        Try
            If m_bDoEvents = False Then Exit Sub
            m_bDoEvents = False

            If spread매입매출장.ActiveSheet.RowCount > 0 Then
                row = spread매입매출장.ActiveSheet.ActiveRowIndex
                col = spread매입매출장.ActiveSheet.ActiveColumnIndex
                str = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text)
            Else
                str = ""
            End If

            Select Case e.KeyValue
                Case Keys.Enter
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then Exit Try

                    spread매입매출장.ActiveSheet.Cells(row, col).ResetBorder()

                    Select Case col
                        Case 1, 2, 3, 4, 5, 6, 7
                            ' e.Handled stops the grid's own Enter move. An empty product-area
                            ' cell either hands focus to ed적요 on the last row or redraws the
                            ' border in place.
                            If str = "" Then
                                e.Handled = True

                                If (row = spread매입매출장.ActiveSheet.RowCount - 1 And spread매입매출장.ActiveSheet.RowCount >= 2) Then
                                    ed적요.Focus()
                                    Exit Try
                                Else
                                    setBorder(row, col)
                                    Exit Try
                                End If

                            Else
                                spread매입매출장.EditMode = True
                                spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                            End If

                        Case 8
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10

                        Case 9
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10

                        Case 10
                            If str = "" Then Exit Try
                            If ToolTip1.Active Then ToolTip1.Active = False

                            ' If the supply amount is still 0, the row amount is computed before
                            ' leaving the quantity cell.
                            If checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D") = 0 Then calc금액(row)

                            With spread매입매출장
                                .EditMode = True
                                .ActiveSheet.SetActiveCell(.ActiveSheet.ActiveRowIndex, 11)
                            End With

                        Case 11
                            If str = "" Then Exit Try
                            If ToolTip1.Active Then ToolTip1.Active = False

                            If checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D") = 0 Then calc금액(row)

                            With spread매입매출장
                                .EditMode = True

                                With .ActiveSheet
                                    ' This checkbox decides whether Enter on the unit price moves
                                    ' to the next row or to the total column 15.
                                    If chk단가열에서다음행으로이동.Checked Then
                                        If Trim(.Cells(row, 4).Text) = "" Then Exit Try
                                        do다음행처리(row)
                                        calcSpread()
                                    Else
                                        .ActiveColumnIndex = 15
                                    End If
                                End With
                            End With

                        Case 12
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                        Case 13
                            If str = "" Then Exit Try
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 14

                        Case 14
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                        Case 15
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 16

                        Case Else
                            If col >= 16 Then
                                With spread매입매출장.ActiveSheet
                                    If Trim(.Cells(row, 4).Text) = "" Then Exit Try
                                    do다음행처리(row)
                                    calcSpread()
                                End With
                            End If
                    End Select

                    ' The border is redrawn on whichever cell ended up active after the branch
                    ' above.
                    With spread매입매출장.ActiveSheet
                        row = .ActiveRowIndex
                        col = .ActiveColumnIndex
                        setBorder(row, col)
                    End With

                ' PageUp/Home jump to the customer combo; PageDown/End recalculate totals before
                ' moving to ed적요.
                Case Keys.PageUp, Keys.Home
                    cb거래처코드.Focus()

                Case Keys.PageDown, Keys.End
                    calcSpread()
                    ed적요.Focus()

                ' Alt+1 and Alt+2 open the customer history and ledger, Ctrl+Delete removes the
                ' active row, and F10, F11, F12 and Escape run the form commands.
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()

                    End If

                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()

                Case Keys.Delete
                    If e.Control Then process행삭제()

                Case Keys.F10
                    process계산서()

                Case Keys.F11
                    process저장후계속(False)

                Case Keys.F12
                    process저장후닫기(False)

                Case Keys.Escape
                    process닫기()

            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached after exceptions too, because the Catch does not exit.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Inserts a blank row at the active row's index, pushing that row down, or at row 0 when the
    ''' sheet is empty.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행추가.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            Dim nRow As Integer
            If spread매입매출장.ActiveSheet.Rows.Count <= 0 Then
                nRow = 0
            Else
                nRow = spread매입매출장.ActiveSheet.ActiveRowIndex
            End If

            spread매입매출장.ActiveSheet.Rows.Add(nRow, 1)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Has no m_bDoEvents check of its own; its callers do that. Totals are recalculated after
    ''' removal so the footer matches the remaining rows.
    ''' </summary>
    Private Sub process행삭제()
        Try
            Dim nRow As Integer

            With spread매입매출장.ActiveSheet
                nRow = .ActiveRowIndex
                .RemoveRows(nRow, 1)
            End With

            calcSpread()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행삭제.Click
        If m_bDoEvents = False Then Exit Sub

        process행삭제()

    End Sub

    Private Sub spread매입매출장_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles spread매입매출장.Leave
        Try
            If m_bDoEvents = False Then Exit Sub

            With spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
            End With

            ' Re-enables the tooltip that Enter on the quantity or price column switched off.
            ToolTip1.Active = True
            calcSpread()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Relies on m_매입매출장 already holding the row loaded by getValueRowSpread매입매출장.
    ''' </summary>
    Private Sub display품명()
        If m_매입매출장.상품코드 <> "" Then
            lb품명.Text = m_매입매출장.상품마스터.상품명
        Else
            lb품명.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Places the price window to the right of the grid, level with the grid's top. It is clamped
    ''' to the working area of the screen under the form's top-left corner. Example: area right
    ''' 1920, form left 1000, grid width 800 and window width 300 give x = 1800; 2100 exceeds 1920,
    ''' so x becomes 1620.
    ''' </summary>
    Private Sub set단가윈도우위치()
        Dim rcArea As Rectangle = Screen.GetWorkingArea(New Point(Me.Left, Me.Top))

        Dim x As Integer = Me.Left + spread매입매출장.Width
        If x + m_dlg단가.Width > rcArea.Right Then
            x = rcArea.Right - m_dlg단가.Width
        End If

        Dim y As Integer = Me.Top + spread매입매출장.Top
        With m_dlg단가
            .Left = x
            .Top = y
        End With

    End Sub

    ''' <summary>
    ''' On each cell change, this clears the old cell's border and loads the new row into m_매입매출장;
    ''' it stops if that load returns False. It then shows the product name, and for 견적서 vouchers
    ''' with the price-selection option it shows the price window on entering quantity or price.
    ''' </summary>
    Private Sub spread매입매출장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입매출장.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            g_작업환경.화면보호기_시작시간 = DateTime.Now '자동로그아웃을위해 ***

            With spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                .Cells(e.Row, e.Column).ResetBorder()
            End With


            If getValueRowSpread매입매출장(e.NewRow) = False Then Exit Sub


            display품명()

            Select Case e.NewColumn
                Case 10, 11
                    Select Case m_전표.전표종류
                        Case cls전표종류.견적서
                            If g_작업환경.b매출단가선택화면_사용여부 Then
                                set단가윈도우위치()

                                With m_dlg단가
                                    ' The owner and back-reference are set only on the first
                                    ' entry, tracked by m_bFirstIntoDialog단가.
                                    If m_bFirstIntoDialog단가 Then
                                        .m_frm1102 = Me
                                        .Owner = Me
                                        m_bFirstIntoDialog단가 = False
                                    End If

                                    .m_str거래처코드 = m_전표.거래처코드
                                    .m_str품번 = m_매입매출장.상품코드
                                    .m_str전표종류 = m_전표.전표종류
                                    .m_b부가세계산 = chk부가세계산.Checked
                                    .m_d단가 = m_매입매출장.단가

                                    If .Visible = False Then .Visible = True
                                    .initForms()
                                    .setData()
                                    ' Focus goes back to the grid so typing continues while the
                                    ' price window stays visible.
                                    spread매입매출장.Focus()
                                End With
                            End If
                    End Select
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
