' Fills and recalculates rows of the spread grid spread매입매출장 when a 상품 is chosen or a cell edit
' ends. spread매입매출장_EditModeStarting stores the cell's value in m_strOldCellValue, and
' spread매입매출장_EditModeOff compares against it and then hands the row and column to
' processEditModeOff. That method dispatches on the column: columns 2–6 search through 상품선택, which
' fills the row via updateRowSpread매입매출장 and can append 조립품 part rows tagged "/조립부품". Columns 10,
' 11 and 13–15 recompute quantity, price, amount, tax and total, and columns 16 and up move to the
' next row. The shared flag m_bDoEvents gates the two event handlers, and the editing methods hold
' it False while they write cells.
Imports TALBENEX.DatabaseManager
Imports FarPoint.Win.Spread.CellType

Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies 상품 into columns 1–7, refreshes the cost (9), tax flag (17) and stock (8) columns when
    ''' needed, and picks a unit price for column 11 from the 전표종류, the 거래처 recent price and the VAT
    ''' settings. It then calls calc금액 and moves the active cell to the price cell if the price is
    ''' 0, otherwise to the quantity cell.
    ''' </summary>
    Private Sub updateRowSpread매입매출장(ByVal row As Integer, ByRef 상품 As cls상품마스터, Optional ByVal b조립부품 As Boolean = False)
        Dim b부가세포함최근단가 As Boolean
        Dim dou최근단가 As Double
        Dim dou단가 As Double
        Dim savedDoEvents As Boolean
        ' The caller's flag value is saved and restored at the end rather than set to True,
        ' because 상품선택 calls this while it already holds m_bDoEvents False.
        savedDoEvents = m_bDoEvents

        Try
            m_bDoEvents = False

            b부가세포함최근단가 = False
            Call getDialogItems()

            With spread매입매출장.ActiveSheet
                ' In 수정 mode, column 20 keeps the product code the row had when first touched. It
                ' is seeded from column 4 before column 4 is overwritten below, so the check
                ' further down can tell whether the product actually changed.
                If m_str작업종류 = cls작업종류.수정 AndAlso (Trim(.Cells(row, 20).Text) = "" And Trim(.Cells(row, 4).Text) <> "") Then
                    .Cells(row, 20).Text = .Cells(row, 4).Text
                End If
                .Cells(row, 1).Text = 상품.상품분류명
                .Cells(row, 2).Text = 상품.상품제조사
                .Cells(row, 3).Text = 상품.상품모델명
                .Cells(row, 4).Text = 상품.상품코드
                .Cells(row, 5).Text = 상품.상품명
                .Cells(row, 6).Text = 상품.상품규격
                .Cells(row, 7).Text = 상품.상품단위
                ' In 추가 mode, cost, tax flag and stock are always refreshed and columns 18/19
                ' cleared. In edit mode this happens only when column 9 is empty or the code
                ' differs from column 20, so stored values survive re-filling the same product.
                If m_str작업종류 = cls작업종류.추가 Then
                    .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                    .Cells(row, 17).Text = 상품.매입가격세액포함여부
                    ' Stock comes from the shared member cls상품마스터.상품현재고, not from the 상품 argument.
                    .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                    .Cells(row, 18).Text = ""
                    .Cells(row, 19).Text = ""
                Else
                    If Trim(.Cells(row, 9).Text) = "" Or Trim(.Cells(row, 20).Text) <> 상품.상품코드 Then
                        .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                        .Cells(row, 17).Text = 상품.매입가격세액포함여부
                        .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                        .Cells(row, 20).Text = 상품.상품코드
                        .Cells(row, 18).Text = ""
                        .Cells(row, 19).Text = ""
                    End If
                End If
            End With

            ' For 사업장입고 the base is 매입가격. A recent price replaces it only when the checkbox is on,
            ' get최근거래단가 returns True and the price is nonzero. VAT conversion applies only under
            ' b부가세포함매입단가. With a 10% rate, a recent 1000 stored without VAT becomes 1100 when
            ' chk부가세계산 is checked, and a stored 1100 with VAT becomes 1000 when it is unchecked.
            Select Case m_전표.전표종류
                Case cls전표종류.사업장입고
                    dou단가 = 상품.매입가격
                    If Me.chk거래처최근단가사용.Checked AndAlso m_매입매출장.get최근거래단가(ScreenId _
                        , m_전표.거래처코드 _
                        , 상품.상품코드 _
                        , cls전표종류.사업장입고 _
                        , dou최근단가, b부가세포함최근단가) AndAlso dou최근단가 <> 0 Then
                        dou단가 = dou최근단가
                        If g_작업환경.b부가세포함매입단가 Then
                            If Me.chk부가세계산.Checked And Not b부가세포함최근단가 Then
                                dou단가 = cls작업환경.round_internal(dou단가 * (g_작업환경.d부가세율 + 100) / 100)
                            ElseIf Not Me.chk부가세계산.Checked And b부가세포함최근단가 Then
                                dou단가 = cls작업환경.round_internal(dou단가 / ((100 + g_작업환경.d부가세율) / 100))
                            End If
                        End If
                        ' A light pink price cell marks a price taken from the recent transaction
                        ' rather than the master price.
                        Me.spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    ElseIf g_작업환경.b부가세포함매입단가 Then
                        ' 부가세 포함단가를 사용하다가 부가세를 포함하지 않는 단가로
                        ' 전환할 경우 부가세를 제외한 가격을 출력해 준다.
                        If Not Me.chk부가세계산.Checked Then
                            dou단가 = cls작업환경.round_internal(dou단가 / ((100 + g_작업환경.d부가세율) / 100))
                        End If
                    End If
                Case Else
                    ' Every other 전표종류 starts from the retail price, looks up recent prices as
                    ' 사업장출고, and converts under b부가세포함단가 instead of the purchase setting.
                    dou단가 = 상품.상품소매출가격

                    If Me.chk거래처최근단가사용.Checked AndAlso m_매입매출장.get최근거래단가(ScreenId _
                            , m_전표.거래처코드 _
                            , 상품.상품코드 _
                            , cls전표종류.사업장출고 _
                            , dou최근단가, b부가세포함최근단가) AndAlso dou최근단가 <> 0 Then
                        dou단가 = dou최근단가
                        If g_작업환경.b부가세포함단가 Then
                            If Me.chk부가세계산.Checked And Not b부가세포함최근단가 Then
                                dou단가 = cls작업환경.round_internal(dou단가 * (g_작업환경.d부가세율 + 100) / 100)
                            ElseIf Not Me.chk부가세계산.Checked And b부가세포함최근단가 Then
                                dou단가 = cls작업환경.round_internal(dou단가 / ((100 + g_작업환경.d부가세율) / 100))
                            End If
                        End If
                        Me.spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = System.Drawing.Color.LightPink
                    ElseIf g_작업환경.b부가세포함단가 Then
                        If Not Me.chk부가세계산.Checked Then
                            ' 부가세 포함단가를 사용하다가 부가세를 포함하지 않는 단가로
                            ' 전환할 경우 부가세를 제외한 가격을 출력해 준다.
                            dou단가 = cls작업환경.round_internal(dou단가 / ((100 + g_작업환경.d부가세율) / 100))
                        End If
                    End If
            End Select

            ' Part rows of a 조립품 always get price 0. calc조립부품수량 later uses that zero price to
            ' recognise them.
            If b조립부품 Then
                dou단가 = 0
            End If

            Me.spread매입매출장.ActiveSheet.Cells(row, 11).Text = dou단가
            Call calc금액(row)
            ' A zero price leaves the user on the price cell to type one; otherwise the cursor
            ' goes to quantity.
            If dou단가 = 0 Then
                Me.spread매입매출장.ActiveSheet.SetActiveCell(row, 11)
                Me.spread매입매출장.ActiveSheet.AddSelection(row, 11, 1, 1)
            Else
                Me.spread매입매출장.ActiveSheet.SetActiveCell(row, 10)
                Me.spread매입매출장.ActiveSheet.AddSelection(row, 10, 1, 1)
            End If
        Catch ex As Exception
            ' Errors are shown, not rethrown, and the flag restore below still runs.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = savedDoEvents
    End Sub

    ''' <summary>
    ''' Returns True once a product code is obtained and the active row is filled. It returns False
    ''' for a blank search, when nothing is chosen, or on an exception. With barcodes on, the
    ''' barcode's 품번 is read straight into m_상품. If barcodes are off or no 품번 is found,
    ''' ProductSelectForm opens modally with the search text, the warehouse from cb창고번호 and m_상품.
    ''' </summary>
    Private Function 상품선택(ByVal str검색어 As String) As Boolean
        상품선택 = False
        Try
            m_bDoEvents = False

            If Trim(str검색어) = "" Then
                ' Exit Try jumps to the flag reset with the result still False.
                Exit Try
            End If

            Dim strSelectedCode As String = ""
            ' 바코드 사용 유무 확인
            If Me.chk바코드사용.Checked Then
                Dim cls바코드 As New cls상품바코드(ScreenId)
                cls바코드.read레코드(str검색어)
                strSelectedCode = cls바코드.품번
            End If

            If Not Me.chk바코드사용.Checked Or strSelectedCode = "" Then
                Dim frm상품 As New ProductSelectForm
                frm상품.m_str검색어 = str검색어
                frm상품.m_n창고번호 = cls공통.getSplitValue(Me.cb창고번호.Text, 1)
                frm상품.m_선택된상품코드 = ""
                frm상품.m_cls상품마스터 = m_상품
                frm상품.ShowDialog()

                strSelectedCode = frm상품.m_선택된상품코드
            Else
                m_상품.상품코드 = strSelectedCode
                m_상품.read레코드(False)
            End If

            If strSelectedCode = "" Then
                Exit Try
            End If

            ' 상품을 이미 추가한 경우...
            Dim str상품코드 As String = ""
            With Me.spread매입매출장.ActiveSheet
                ' Column 4 is read before the row is overwritten. Part rows are added only when
                ' this was empty, so choosing a product again on a filled row does not append a
                ' second set of parts.
                str상품코드 = cls공통.checknull(.GetValue(.ActiveRowIndex, 4), "S")
                updateRowSpread매입매출장(.ActiveRowIndex, m_상품)
                ' A blank quantity defaults to 1.
                If Trim(.GetValue(.ActiveRowIndex, 10)) = "" Then
                    .SetValue(.ActiveRowIndex, 10, 1)
                End If

                ' 조립품의 경우 기존에 저장된 구성부품의 목록을 봐와서
                ' 상품명을 구성품으로 대체하고 해당 수량을 입력해 준다.
                If (m_전표.전표종류 = cls전표종류.사업장입고 Or m_전표.전표종류 = cls전표종류.사업장출고) _
                        And g_작업환경.조립품선택시_b부품포함여부 _
                        And str상품코드 = "" Then
                    ' Each part's quantity is the parent quantity times the per-part count from
                    ' load부품목록. For example, a parent quantity of 3 with a per-part count of 2
                    ' gives 6.
                    Dim dou입고수량 As Double = cls공통.checknull(.GetValue(.ActiveRowIndex, 10), "D")
                    Dim row As Integer = .ActiveRowIndex

                    '배열에 조립부품 목록을 불러온다
                    Dim Dar조립부품코드 As New ArrayList
                    Dim Dar조립부품수량 As New ArrayList
                    Dim dou조립부품매입수량 As Double = 1
                    With New cls조립품정보(ScreenId)
                        .조립품코드 = strSelectedCode
                        .load부품목록(Dar조립부품코드, Dar조립부품수량)
                    End With

                    Dim act_row As Integer
                    ' Part rows go after the last sheet row, or onto it if its code column is
                    ' empty. Rows are added one at a time as the loop runs past RowCount.
                    act_row = .RowCount - 1
                    If cls공통.checknull(.GetValue(act_row, 4), "S") <> "" Then
                        act_row = act_row + 1
                    End If

                    Dim 조립부품 As New cls상품마스터(ScreenId)
                    Dim cnt As Integer
                    For cnt = 0 To Dar조립부품코드.Count - 1
                        If act_row >= .RowCount Then
                            .AddRows(act_row, 1)
                        End If
                        dou조립부품매입수량 = cls공통.checknull(Dar조립부품수량(cnt), "D")
                        .SetValue(act_row, 10, dou입고수량 * dou조립부품매입수량)
                        ' The "/조립부품" tag in column 16 is what calc조립부품수량 looks for when rescaling
                        ' parts.
                        .SetValue(act_row, 16, "/조립부품")

                        With 조립부품
                            .상품코드 = Dar조립부품코드(cnt)
                            .창고번호 = cls공통.getSplitValue(Me.cb창고번호.Text, 1)
                            ' The loop stops at the first part whose record cannot be read. Rows
                            ' written before it stay in the sheet, and this row already holds a
                            ' quantity and tag.
                            If Not .read레코드(False) Then
                                Exit For
                            End If
                        End With

                        updateRowSpread매입매출장(act_row, 조립부품, True)

                        act_row = act_row + 1
                    Next
                    ' updateRowSpread매입매출장 moved the active cell onto part rows, so the assembly
                    ' row is made active again.
                    .ActiveRowIndex = row
                End If
            End With
            상품선택 = True
        Catch ex As Exception
            상품선택 = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' The flag is set to True here rather than restored to its earlier value.
        m_bDoEvents = True
    End Function


    ''' <summary>
    ''' Stores the cell's value for the change check in EditModeOff. For a row with a product, it
    ''' fetches the current cost through cls상품매입가격. In 추가 mode that cost goes to columns 9/17. In
    ''' edit mode, when column 18 is still empty and the 전표 is 사업장입고, the current price and a Y/N
    ''' VAT flag are kept in columns 18/19 before the first edit. Exceptions are ignored silently.
    ''' </summary>
    Private Sub spread매입매출장_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread매입매출장.EditModeStarting
        If Not m_bDoEvents Then Exit Sub

        Try
            With Me.spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                Dim act_row = .ActiveRowIndex
                Dim act_col = .ActiveColumnIndex
                m_strOldCellValue = cls공통.checknull(.GetValue(act_row, act_col), "S")

                Dim str상품코드 As String = cls공통.checknull(.Cells(act_row, 4).Text, "S")
                If str상품코드 = "" Then
                    Exit Sub
                End If

                Dim cls매입가격 = New cls상품매입가격("")
                cls매입가격.상품코드 = str상품코드
                If cls매입가격.get매입가격세액포함(cls매입가격.매입가격, cls매입가격.매입가격세액포함) Then
                    If m_str작업종류 = cls작업종류.추가 Then
                        .Cells(act_row, 9).Text = cls작업환경.format_internal_price(cls매입가격.매입가격)
                        .Cells(act_row, 17).Text = cls매입가격.매입가격세액포함
                        .Cells(act_row, 18).Text = ""
                        .Cells(act_row, 19).Text = ""
                    ElseIf Trim(.Cells(act_row, 18).Text) = "" Then
                        Select Case m_전표.전표종류
                            Case cls전표종류.사업장입고
                                .Cells(act_row, 18).Text = .Cells(act_row, 11).Text
                                .Cells(act_row, 19).Text = "N"
                                If g_작업환경.b부가세포함매입단가 And chk부가세계산.Checked Then
                                    .Cells(act_row, 19).Text = "Y"
                                End If
                            Case Else
                                .Cells(act_row, 18).Text = ""
                                .Cells(act_row, 19).Text = ""
                        End Select
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After an assembly's quantity changes, walks the rows directly below it and rescales
    ''' consecutive part rows. A row counts as a part only if it has the "/조립부품" tag, a zero price
    ''' in column 11, and a code that appears in the part list. The walk stops at the first row
    ''' failing any of these or at the end of the sheet. For example, a parent changed to 4 with a
    ''' per-part count of 2 sets that part to 8.
    ''' </summary>
    Private Sub calc조립부품수량(ByVal a_row As Integer)
        Dim br_qty As Double
        Dim row As Integer = a_row
        br_qty = 0
        Dim bResult As Boolean
        Dim parent_reactive_qty As Double
        Dim dou조립부품매입수량 As Double
        Dim cnt As Integer
        Dim Dar조립부품코드 As ArrayList
        Dim 부품상품코드 As String
        Dim 조립상품코드 As String
        Dim Dar조립부품수량 As ArrayList
        Dim 조립품정보 As cls조립품정보

        Try
            With Me.spread매입매출장.ActiveSheet
                br_qty = cls공통.checknull(.GetValue(row, 10), "D")
                dou조립부품매입수량 = 1

                조립품정보 = New cls조립품정보(ScreenId)
                Dar조립부품코드 = New ArrayList
                Dar조립부품수량 = New ArrayList

                조립품정보.조립품코드 = cls공통.checknull(.GetValue(row, 4), "S")
                ' Nothing is changed when load부품목록 reports False for the code in column 4.
                If Not 조립품정보.load부품목록(Dar조립부품코드, Dar조립부품수량) Then
                    Exit Sub
                End If

                parent_reactive_qty = 0
                bResult = False
                Do
                    row = row + 1
                    If row >= .RowCount Then
                        Exit Do
                    End If

                    부품상품코드 = cls공통.checknull(.GetValue(row, 4), "S")
                    조립상품코드 = cls공통.checknull(.GetValue(row, 16), "S")
                    ' Despite its name, this holds the unit price. A nonzero price means the row
                    ' is no longer treated as a part.
                    parent_reactive_qty = cls공통.checknull(.GetValue(row, 11), "D") ' 단가...

                    bResult = False
                    ' InStr returns 0 when the tag is absent, so the tag may appear anywhere in
                    ' column 16.
                    If Not InStr(조립상품코드, "/조립부품") = 0 _
                            And parent_reactive_qty = 0 _
                            Then
                        For cnt = 0 To Dar조립부품코드.Count - 1
                            If 부품상품코드 = Dar조립부품코드(cnt) Then
                                bResult = True
                                Exit For
                            End If
                        Next

                        If bResult Then
                            dou조립부품매입수량 = cls공통.checknull(Dar조립부품수량(cnt), "D")
                            .SetValue(row, 10, br_qty * dou조립부품매입수량)
                        End If
                    End If
                Loop While (bResult)
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the edited column. b상품선택 is True only when called from EditModeOff, and only
    ''' then can columns 2–6 run a product search. The flag is set False during the work and True
    ''' afterwards.
    ''' </summary>
    Private Sub processEditModeOff(ByVal row As Integer,
                                   ByVal col As Integer,
                                   Optional b상품선택 As Boolean = False)
        Dim b적용여부 As Boolean
        Dim str상품코드 As String = ""
        Dim dou입고금액 As Double = 0
        Dim dou부가세액 As Double = 0
        Dim dou입고금액세액포함 As Double = 0
        Dim dou단가 As Double
        Dim 환입여부 As Integer

        Try
            m_bDoEvents = False
            ' This cell text serves as the search term only in the columns 2–6 branch.
            str상품코드 = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text)
            Select Case col
                Case 2 To 6
                    If Trim(str상품코드) = "" Then
                        ' A blank search on the last row, with at least two rows present, moves
                        ' focus out of the grid: to ed운반비 if it is enabled, otherwise to ed비고.
                        If row = Me.spread매입매출장.ActiveSheet.RowCount() - 1 Then
                            If Me.spread매입매출장.ActiveSheet.RowCount >= 2 Then
                                If Me.ed운반비.Enabled Then
                                    Me.ed운반비.Focus()
                                Else
                                    Me.ed비고.Focus()
                                End If
                            End If
                        End If
                        Exit Try
                    End If


                    b적용여부 = False
                    If b상품선택 Then
                        b적용여부 = 상품선택(str상품코드)
                        If b적용여부 Then
                            With Me.spread매입매출장.ActiveSheet
                                If Trim(.Cells(row, 10).Text) = "" Then
                                    .Cells(row, 10).Text = "1"
                                End If
                            End With

                            ' 적요를 자동으로 입력해 주기 위해서...
                            Call autoMake적요(True, True)
                        End If
                    End If
                    Call calcSpread()  ' 수량과 단가가 있는 경우 금액 계산

                    With Me.spread매입매출장.ActiveSheet
                        ' The cursor jumps to quantity only after a successful selection that
                        ' filled the name column.
                        If Not (Trim(.Cells(row, 5).Text) = "") And b상품선택 And b적용여부 Then
                            .ActiveColumnIndex = 10
                        End If
                    End With

                Case 10, 11
                    ' Quantity edits propagate to part rows only when 조립품선택시_b부품포함여부 is on.
                    If g_작업환경.조립품선택시_b부품포함여부 And col = 10 Then
                        ' 조립품에 대한 구성부품이 등록되어 있는 경우
                        ' 조립품 수량을 조정하면 부품의 수량도 조정한다
                        Call calc조립부품수량(row)
                    End If
                    ' 단가를 역산하는 경우... 단가를 음수로 입력하면 자동변환되도록 지정한다.
                    If col = 11 Then
                        With Me.spread매입매출장.ActiveSheet
                            dou단가 = cls공통.checknull(.GetValue(row, col), "D")
                            ' A negative price is flipped to its absolute value with a warning:
                            ' -500 becomes 500. Returns are entered as negative quantities
                            ' instead.
                            If dou단가 < 0 Then
                                .SetValue(row, col, Math.Abs(dou단가))
                                Call MsgBox("단가는 음수(-)를 사용할 수 없습니다." & vbCrLf & vbCrLf _
                                            & "환입/환출인 경우 수량은 음수(-)로 입력하고 단가는 양수(+)로 지정합니다." & vbCrLf _
                                            , MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                            End If

                            ' A price below the cost in column 9 is highlighted white on blue. For
                            ' example, cost 800 with price 700 turns blue, while 800 or more stays
                            ' black on white.
                            If CDbl(cls공통.checknull(.GetValue(row, col), "D")) < CDbl(cls공통.checknull(.GetValue(row, 9), "D")) Then
                                .Cells(row, col).ForeColor = Color.White
                                .Cells(row, col).BackColor = Color.Blue
                            Else
                                .Cells(row, col).ForeColor = Color.Black
                                .Cells(row, col).BackColor = Color.White
                            End If
                        End With
                    End If

                    Call calc금액(row)
                    Call calcSpread()
                    ' On the first pass, recalculation happens but the cursor is not moved.
                    If m_bIsFirstTime Then
                        Exit Try
                    End If

                    ' After quantity the cursor goes to price; after price it goes to the total
                    ' column 15.
                    If col = 10 Then
                        spread매입매출장.ActiveSheet.ActiveColumnIndex = 11
                    Else
                        spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                    End If

                ' Editing the amount recomputes tax as round(amount × rate / 100) when VAT is on,
                ' otherwise 0, and sets the total to their sum. For example, 10000 at 10% gives
                ' tax 1000 and total 11000.
                Case 13
                    dou입고금액 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.GetValue(row, 13), "D")
                    If Not Me.chk부가세계산.Checked Then
                        dou부가세액 = 0
                        dou입고금액세액포함 = dou입고금액
                    Else
                        dou부가세액 = cls작업환경.round_internal(dou입고금액 * (g_작업환경.d부가세율 / 100))
                        dou입고금액세액포함 = dou입고금액 + dou부가세액
                    End If
                    Me.spread매입매출장.ActiveSheet.SetValue(row, 13, dou입고금액)
                    Me.spread매입매출장.ActiveSheet.SetValue(row, 14, dou부가세액)
                    Me.spread매입매출장.ActiveSheet.SetValue(row, 15, dou입고금액세액포함)
                    Call calc수량(row)
                    Call calcSpread()
                    Me.spread매입매출장.ActiveSheet.ActiveColumnIndex = 14

                ' A nonzero tax typed while VAT is off triggers a three-way prompt. Yes turns VAT
                ' on and keeps the tax, No zeroes the tax, and Cancel leaves the cells and totals
                ' untouched.
                Case 14
                    dou입고금액 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.GetValue(row, 13), "D")
                    dou부가세액 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.GetValue(row, 14), "D")

                    If dou부가세액 <> 0 And Not Me.chk부가세계산.Checked Then
                        환입여부 = MsgBox("부가세 계산을 안하도록 지정된 상태입니다." & vbCrLf & vbCrLf _
                              & "화면 우측 상단의 [세액포함]을 체크한 후에 작업을 계속할 수 있습니다." & vbCrLf & vbCrLf _
                              & "부가세를 사용하도록 지정하겠습니까?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation)
                        If 환입여부 = vbYes Then
                            Me.chk부가세계산.Checked = True
                        ElseIf 환입여부 = vbNo Then
                            dou부가세액 = 0
                        Else
                            Exit Try
                        End If
                    End If
                    dou입고금액세액포함 = dou입고금액 + dou부가세액

                    Me.spread매입매출장.ActiveSheet.SetValue(row, 14, dou부가세액)
                    Me.spread매입매출장.ActiveSheet.SetValue(row, 15, dou입고금액세액포함)
                    Call calcSpread()

                    Me.spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                ' Editing the total splits it back into amount and tax. Tax is computed as the
                ' remainder so the two always add up to the typed total. For example, 11000 at 10%
                ' gives amount 10000 and tax 1000.
                Case 15
                    dou입고금액세액포함 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.GetValue(row, 15) _
                                               , "D")

                    If Me.chk부가세계산.Checked Then
                        dou입고금액 = cls작업환경.round_internal(dou입고금액세액포함 / ((g_작업환경.d부가세율 + 100) / 100))
                        dou부가세액 = dou입고금액세액포함 - dou입고금액
                    Else
                        dou입고금액 = dou입고금액세액포함
                        dou부가세액 = 0
                    End If

                    With Me.spread매입매출장.ActiveSheet
                        .SetValue(row, 13, dou입고금액)
                        .SetValue(row, 14, dou부가세액)
                        .SetValue(row, 15, dou입고금액세액포함)
                    End With

                    Call calc수량(row)
                    Call calcSpread()

                    Me.spread매입매출장.ActiveSheet.ActiveColumnIndex = 16

                ' Columns 16 and up advance to the next row only when this row has a product code.
                ' Columns 0, 1, 7–9 and 12 do nothing here.
                Case Else
                    If col >= 16 Then
                        With spread매입매출장.ActiveSheet
                            If Trim(.Cells(row, 4).Text) = "" Then
                                Exit Try
                            End If

                            Call do다음행처리(row)
                            Call calcSpread()
                        End With
                    End If
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Sets m_b품목수정됨 when the value differs from the snapshot taken at edit start, but never clears
    ''' it. Every finished edit marks the 전표 unsaved before the column dispatch runs.
    ''' </summary>
    Private Sub spread매입매출장_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매입매출장.EditModeOff
        If Not m_bDoEvents Then Exit Sub

        Dim col As Integer
        Dim row As Integer

        With Me.spread매입매출장.ActiveSheet
            row = .ActiveRowIndex
            col = .ActiveColumnIndex
            .Cells(row, col).ResetBorder()
            ' 품목이 수정되었는지의 여부를 체크한다.
            If m_strOldCellValue <> cls공통.checknull(.GetValue(row, col), "S") Then
                m_b품목수정됨 = True
            End If
        End With
        m_b전표저장됨 = False
        Call processEditModeOff(row, col, True)
    End Sub

    ''' <summary>
    ''' Because row is ByRef, the caller's index is advanced to the newly inserted row just below
    ''' the old one.
    ''' </summary>
    Private Sub do행추가(ByRef row As Integer)
        row = row + 1
        With Me.spread매입매출장
            .ActiveSheet.AddRows(row, 1)
        End With
    End Sub

    ''' <summary>
    ''' Moves to column 5 of the next row, inserting one when on the last row, and scrolls the
    ''' viewport back to the leftmost column. Because row is ByRef, the caller sees the new row
    ''' index.
    ''' </summary>
    Private Sub do다음행처리(ByRef row As Integer)
        Dim act_sheet As FarPoint.Win.Spread.SheetView
        With Me.spread매입매출장
            act_sheet = .ActiveSheet
            If row = (act_sheet.RowCount() - 1) Then
                Call do행추가(row)
            Else
                row = row + 1
            End If
            act_sheet.SetActiveCell(row, 5)
            act_sheet.AddSelection(row, 5, 1, 1)
            .SetViewportLeftColumn(.GetActiveColumnViewportIndex, 0)
        End With
    End Sub
End Class
