''' <summary>
''' Lets the user scan or type order numbers into a grid, look each one up, and confirm receipt of
''' its items before approving. Load builds the grid, and Activated leaves the cursor in the
''' order-number cell of an empty last row. EditModeOff checks each finished edit: an order number
''' is looked up through the shared m_buy record, checked for prior approval and duplicates, copied
''' into the row, and a new row is added. Quantity and price edits recompute amounts through calc금액.
''' m_bDoEvents holds the grid and approve-button handlers off until initialization succeeds and
''' while amounts are being written, and closing leaves m_b승인 and m_b오류발생 set as public results.
''' </summary>
Public Class ReceiptConfirmForm

#Region "Field Name List 정의"
    ''' <summary>
    ''' Column indexes of the grid in display order. COUNT equals 13, which matches the 0 To 12 loop
    ''' in initSpread and the 13 entries of strFieldList, so a column added here must also be added
    ''' in those two places.
    ''' </summary>
    Enum COL_LIST
        수령확인
        발주서번호
        거래일자
        매입번호
        거래처
        품명
        수량
        단가
        공급가액
        세액포함여부
        세액
        합계금액
        수량수정여부
        COUNT
    End Enum

#End Region

    ''' <summary>
    ''' Screen identifier passed to the product master object and to both error messages this form
    ''' shows.
    ''' </summary>
    Public Const SCR_ID = "1000-품목 수령확인 작업 (바코드 스캔)"

    ''' <summary>
    ''' Set when initialization throws during Load, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' True only when the form closes through process승인 with at least one grid row; cancel always
    ''' leaves it False.
    ''' </summary>
    Public m_b승인 As Boolean = False

    ''' <summary>
    ''' Single record object reused for every order-number lookup; each lookup overwrites its
    ''' fields, and setValueSpread copies them into the row right after.
    ''' </summary>
    Private m_buy As New clsBuy("")
    Private m_상품 As New cls상품마스터(SCR_ID)
    ''' <summary>
    ''' Gate checked by the key, edit-off and approve handlers; it is False until initForms succeeds
    ''' and while calc금액 writes cells.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Public strFieldList() As String = {"승인", "발주서번호", "거래일자", "매입번호", "거래처", "품명", "수량", "단가", "공급가", "부가세포함단가", "부가세", "합계금액", ""}
    Private m_frmMain As frmMain = Nothing

#Region " 초기화 작업 "
    Private m_bFirstRun As Boolean = False
    ''' <summary>
    ''' Every column starts as a locked, sortable text column. Specific columns then get number or
    ''' check-box types, and only the approval, order number, quantity, price and VAT-included
    ''' columns are unlocked for editing.
    ''' </summary>
    Private Sub initSpread()
        Dim ctText As New FarPoint.Win.Spread.CellType.TextCellType

        Dim ctAmount As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ctQty As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ctPrice As New FarPoint.Win.Spread.CellType.NumberCellType

        Dim ctCheck As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        ctCheck.ThreeState = False

        cls공통.setNumCellValue(ctAmount, 0)
        cls공통.setNumCellValue_qty(ctQty, 0)
        cls공통.setNumCellValue_price(ctPrice, 0)

        cls공통.spread키재정의(Me.spread발주서, True)

        Dim i As Integer

        Dim inputmap As FarPoint.Win.Spread.InputMap

        With Me.spread발주서
            ' F12 while a cell is being edited cancels that edit; the grid's key handlers
            ' separately treat F12 as approve.
            inputmap = .GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            inputmap.Put(New FarPoint.Win.Spread.Keystroke(Keys.F12, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        End With

        With Me.spread발주서
            .ActiveSheet.RowHeader.DefaultStyle.CellType = ctText
        End With


        With Me.spread발주서.ActiveSheet
            .GrayAreaBackColor = Color.White
            .RowCount = 0

            For i = 0 To 12
                .Columns(i).CellType = ctText
                .Columns(i).AllowAutoSort = True
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(COL_LIST.수령확인).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(COL_LIST.세액포함여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            ' The purchase number column uses the amount number format rather than text.
            .Columns(COL_LIST.매입번호).CellType = ctAmount
            .Columns(COL_LIST.수령확인).CellType = ctCheck
            .Columns(COL_LIST.세액포함여부).CellType = ctCheck
            .Columns(COL_LIST.수량).CellType = ctQty
            .Columns(COL_LIST.단가).CellType = ctPrice

            .Columns(COL_LIST.공급가액).CellType = ctAmount
            .Columns(COL_LIST.세액).CellType = ctAmount
            .Columns(COL_LIST.합계금액).CellType = ctAmount

            .Columns(COL_LIST.수령확인).Locked = False
            .Columns(COL_LIST.발주서번호).Locked = False
            .Columns(COL_LIST.수량).Locked = False
            .Columns(COL_LIST.단가).Locked = False
            .Columns(COL_LIST.세액포함여부).Locked = False

            ' Hidden flag column that EditModeOff sets to "Y" once the quantity of that row has
            ' been edited.
            .Columns(COL_LIST.수량수정여부).Visible = False

        End With

    End Sub

    Private Sub initFirst()
        initSpread()
        Me.BackColor = g_작업환경.윈도우_배경색상
    End Sub

    Private Sub initDialogItems()

    End Sub

    Public Sub initForms()
        initFirst()

        initDialogItems()

    End Sub

    ''' <summary>
    ''' Copies the fields of m_buy, as loaded by the last read레코드 call, into the given row. Customer
    ''' and item cells hold the name and code joined by "=", so a customer named ABC with code 001
    ''' shows as ABC=001.
    ''' </summary>
    Private Sub setValueSpread(ByVal row As Integer)
        Dim sheet As FarPoint.Win.Spread.SheetView
        Dim str승인 As String

        sheet = Me.spread발주서.ActiveSheet

        m_buy.approve_def = "1"

        str승인 = "False"
        If m_buy.approve_def = "1" Then
            str승인 = "True"
        End If

        ' Check-box columns are written with SetFormula and the text "True" or "False", the same
        ' way ButtonClicked rewrites them.
        sheet.SetFormula(row, COL_LIST.수령확인, str승인)
        sheet.SetValue(row, COL_LIST.발주서번호, m_buy.ref_no)
        sheet.SetValue(row, COL_LIST.거래일자, m_buy.buy_date)
        sheet.SetValue(row, COL_LIST.매입번호, m_buy.buy_no)
        sheet.SetValue(row, COL_LIST.거래처, m_buy.거래처명 & "=" & m_buy.cust_code)
        sheet.SetValue(row, COL_LIST.품명, m_buy.품목_품명 & "=" & m_buy.품목_품번)
        sheet.SetValue(row, COL_LIST.수량, m_buy.품목_수량)
        sheet.SetValue(row, COL_LIST.단가, m_buy.품목_단가)
        sheet.SetValue(row, COL_LIST.공급가액, m_buy.품목_공급가액)

        str승인 = "False"
        ' The VAT-included box is ticked whenever the loaded record carries a non-zero total VAT.
        If m_buy.tot_vat <> 0 Then
            str승인 = "True"
        End If

        sheet.SetFormula(row, COL_LIST.세액포함여부, str승인)

        sheet.SetValue(row, COL_LIST.세액, m_buy.tot_vat)
        sheet.SetValue(row, COL_LIST.합계금액, m_buy.합계금액)
        sheet = Nothing
    End Sub

#End Region

    Public Sub New(Optional ByRef aObject As Object = Nothing)

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()
        ' InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.

        m_bDoEvents = False
        ' The reference is kept only when its runtime type is exactly frmMain; any other object,
        ' including a subclass, is ignored.
        If Not aObject Is Nothing Then
            If aObject.GetType Is GetType(frmMain) Then
                m_frmMain = aObject
            End If
        End If
    End Sub


    Private Sub ReceiptConfirmForm_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub ReceiptConfirmForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now

        Dim nRow As Integer = 0

        ' Guarantees an empty last row. It adds one if the grid is empty, and adds another when
        ' the last row already has an order number in column 1. It then starts editing that cell
        ' so scanned input lands in it.
        With Me.spread발주서
            Dim sheet As FarPoint.Win.Spread.SheetView
            sheet = .ActiveSheet
            If sheet.RowCount <= 0 Then
                sheet.AddRows(nRow, 1)
            End If
            nRow = sheet.RowCount - 1
            If cls공통.checknull(sheet.GetValue(nRow, 1), "S") <> "" Then
                nRow = nRow + 1
                sheet.AddRows(nRow, 1)
            End If
            sheet.ActiveRowIndex = nRow
            sheet.ActiveColumnIndex = 1
            sheet = Nothing
            .StartCellEditing(Nothing, False)
        End With

    End Sub
    'EditMode ON Event

    Private Sub ReceiptConfirmForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim eErr As System.Exception

        m_bDoEvents = False
        ' If initialization throws, the error flag is set and the form closes with m_bDoEvents
        ' still False, so the grid handlers stay inert.
        Try
            initForms()
        Catch eErr

            m_b오류발생 = True
            Me.Close()
            Return
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub spread발주서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread발주서.KeyDown
        If m_bDoEvents = False Then Return
        g_작업환경.화면보호기_시작시간 = Now
        ' F8 jumps to the order-number cell of the last row, adding a row if the grid is empty;
        ' F12 approves and closes. KeyUp repeats the same handling.
        Select Case e.KeyValue
            Case Keys.F8
                With Me.spread발주서
                    Dim sheet As FarPoint.Win.Spread.SheetView
                    sheet = .ActiveSheet
                    If sheet.RowCount <= 0 Then
                        sheet.AddRows(0, 1)
                    End If

                    sheet.ActiveRowIndex = sheet.RowCount - 1
                    sheet.ActiveColumnIndex = 1
                    sheet = Nothing
                    .StartCellEditing(Nothing, False)
                End With
            Case Keys.F12
                process승인()
        End Select
    End Sub

    Private Sub spread발주서_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread발주서.KeyUp
        If m_bDoEvents = False Then Return
        Select Case e.KeyValue
            Case Keys.F8
                With Me.spread발주서
                    Dim sheet As FarPoint.Win.Spread.SheetView
                    sheet = .ActiveSheet
                    If sheet.RowCount <= 0 Then
                        sheet.AddRows(0, 1)
                    End If

                    sheet.ActiveRowIndex = sheet.RowCount - 1
                    sheet.ActiveColumnIndex = 1
                    sheet = Nothing
                    .StartCellEditing(Nothing, False)
                End With
            Case Keys.F12
                process승인()
        End Select
    End Sub

    Private Sub spread발주서_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles spread발주서.KeyPress
        If m_bDoEvents = False Then Return
        If Not Char.IsControl(e.KeyChar) Then Return
        Select Case Asc(e.KeyChar)
            Case Keys.F8
                With Me.spread발주서
                    Dim sheet As FarPoint.Win.Spread.SheetView
                    sheet = .ActiveSheet
                    If sheet.RowCount <= 0 Then
                        sheet.AddRows(0, 1)
                    End If

                    sheet.ActiveRowIndex = sheet.RowCount - 1
                    sheet.ActiveColumnIndex = 1
                    sheet = Nothing
                    .StartCellEditing(Nothing, False)
                End With
            Case Keys.F12
                process승인()
        End Select
    End Sub

    ''' <summary>
    ''' Text of the cell when editing began; EditModeOff writes it back whenever an entered value is
    ''' rejected.
    ''' </summary>
    Dim m_strOldValue As String = ""
    Private Sub spread발주서_EditModeon(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread발주서.EditModeOn
        With Me.spread발주서.ActiveSheet
            If .RowCount > 0 Then
                m_strOldValue = cls공통.checknull(.GetValue(.ActiveRowIndex, .ActiveColumnIndex), "S")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Scans all rows except trow for the same order number and stops at the first match. For
    ''' example, with A1 in row 0, calling it for row 2 with A1 returns True, but calling it for row
    ''' 0 returns False.
    ''' </summary>
    Private Function exist중복발주서(ByVal str발주서번호 As String, ByVal trow As Integer) As Boolean
        Dim brtn As Boolean = False
        Dim sheet As FarPoint.Win.Spread.SheetView
        Dim row As Integer

        sheet = Me.spread발주서.ActiveSheet
        With sheet
            For row = 0 To .RowCount - 1
                If row <> trow And cls공통.checknull(.GetValue(row, COL_LIST.발주서번호), "S") = str발주서번호 Then
                    brtn = True
                    Exit For
                End If
            Next
        End With
        sheet = Nothing
        exist중복발주서 = brtn
    End Function

    Private Sub calc금액(ByVal row As Integer)
        Dim b세액포함 As Boolean = False
        Dim d단가 As Double
        Dim d수량 As Double
        Dim d공급가 As Double
        Dim d세액 As Double

        Dim d합계금액 As Double

        Dim eErr As Exception

        Try
            m_bDoEvents = False
            Dim sheet As FarPoint.Win.Spread.SheetView
            sheet = Me.spread발주서.ActiveSheet
            With sheet

                ' The check-box value compares as the text "True"; anything else, including an
                ' empty cell, means prices exclude VAT.
                If cls공통.checknull(.GetValue(row, COL_LIST.세액포함여부), "S") = "True" Then
                    b세액포함 = True
                Else
                    b세액포함 = False
                End If
                d세액 = CDbl(cls공통.checknull(.GetValue(row, COL_LIST.세액), "D"))
                d수량 = CDbl(cls공통.checknull(.GetValue(row, COL_LIST.수량), "D"))
                d단가 = CDbl(cls공통.checknull(.GetValue(row, COL_LIST.단가), "D"))

                ' With VAT included, the total is quantity times price and the supply value is
                ' worked back out of it. For quantity 2, price 5500 and a 10 percent rate, the
                ' total is 11000, the supply is about 10000 and the VAT rounds to 1000. Supply is
                ' then recomputed as total minus VAT so the three cells add up exactly.
                If b세액포함 Then
                    d합계금액 = d수량 * d단가 '세액 포함 금액
                    If g_작업환경.d부가세율 = 0 Then
                        d공급가 = d합계금액
                    Else
                        d공급가 = d합계금액 / ((g_작업환경.d부가세율 + 100) / 100)
                    End If
                    d세액 = cls작업환경.round_internal(d합계금액 - d공급가)
                    d공급가 = d합계금액 - d세액
                Else
                    ' Without VAT included, VAT is forced to zero and the total equals the supply
                    ' value.
                    d공급가 = d수량 * d단가
                    d세액 = 0
                    d합계금액 = d공급가 + d세액
                End If
                .SetValue(row, COL_LIST.공급가액, d공급가)
                .SetValue(row, COL_LIST.세액, d세액)
                .SetValue(row, COL_LIST.합계금액, d합계금액)
            End With
            sheet = Nothing
        Catch eErr
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", eErr, 0)
        End Try
        ' Reset to True even after an error, so the grid handlers resume in every case.
        m_bDoEvents = True
    End Sub

    Private Sub spread발주서_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread발주서.EditModeOff
        If m_bDoEvents = False Then Return
        Dim sheet As FarPoint.Win.Spread.SheetView
        Dim b조회 As Boolean = False
        Dim nRow As Integer
        Dim nCol As Integer
        Dim str값 As String
        Dim str발주서번호 As String
        Dim eErr As Exception

        Try
            With Me.spread발주서
                sheet = .ActiveSheet
                nRow = sheet.ActiveRowIndex
                nCol = sheet.ActiveColumnIndex

                ' Only the cell that just left edit mode is checked, chosen by its column.
                Select Case nCol
                    Case COL_LIST.거래처, COL_LIST.품명
                        str값 = cls공통.checknull(sheet.GetValue(nRow, nCol), "S")
                        ' In the customer and item columns, a value beginning with the "$_$"
                        ' marker is undone.
                        If Mid(str값, 1, 3) = "$_$" Then
                            sheet.SetValue(nRow, nCol, m_strOldValue)
                        End If
                    Case COL_LIST.발주서번호
                        str값 = cls공통.checknull(sheet.GetValue(nRow, nCol), "S")
                        ' On a row whose approval box reads False, a plain order number without
                        ' the "$_$" prefix is rejected. A prefixed one is accepted with the prefix
                        ' stripped. On a fresh row with no box value, both forms are accepted.
                        If sheet.Cells(nRow, 0).Text = "False" And _
                            str값 <> "" And _
                            Mid(str값, 1, 3) <> "$_$" Then

                            sheet.SetValue(nRow, nCol, m_strOldValue)
                        ElseIf str값 <> "" Then
                            ' A row whose approval box already reads True is already filled, so
                            ' its order number cannot be changed.
                            If sheet.Cells(nRow, 0).Text = "True" Then
                                sheet.SetValue(nRow, nCol, m_strOldValue)
                            Else
                                If Mid(str값, 1, 3) = "$_$" Then
                                    str발주서번호 = Mid(str값, 4)
                                Else
                                    str발주서번호 = str값
                                End If
                                m_buy.ref_no = str발주서번호

                                b조회 = m_buy.read레코드(str발주서번호)
                                ' A record with an empty buy_date counts as not found even if
                                ' read레코드 reported success.
                                If m_buy.buy_date = "" Then
                                    b조회 = False
                                End If
                                If b조회 Then
                                    ' An order that is already approved (approve_def "1"), has no
                                    ' customer code, or already appears in another row is refused
                                    ' by restoring the old value. Otherwise the row is filled and
                                    ' a new empty row gets the cursor in column 1 for the next
                                    ' scan.
                                    If m_buy.approve_def = "1" Or m_buy.cust_code = "" Then
                                        sheet.SetValue(nRow, nCol, m_strOldValue)
                                    Else
                                        If exist중복발주서(str발주서번호, nRow) = True Then
                                            sheet.SetValue(nRow, nCol, m_strOldValue)
                                        Else
                                            setValueSpread(nRow)
                                            nRow = nRow + 1
                                            sheet.AddRows(nRow, 1)
                                            sheet.ActiveRowIndex = nRow
                                            sheet.ActiveColumnIndex = 1
                                        End If

                                    End If
                                Else
                                    sheet.SetValue(nRow, nCol, m_strOldValue)
                                End If

                            End If
                        End If
                    ' Quantity or price edits recompute the amounts. The cursor then moves from
                    ' quantity to price, and from price to the order number of the next row,
                    ' adding that row when at the end.
                    Case COL_LIST.수량, COL_LIST.단가
                        calc금액(nRow)
                        If nCol = COL_LIST.수량 Then
                            sheet.SetValue(nRow, COL_LIST.수량수정여부, "Y")
                            sheet.ActiveColumnIndex = COL_LIST.단가
                        End If
                        If nCol = COL_LIST.단가 Then
                            sheet.ActiveColumnIndex = COL_LIST.발주서번호
                            nRow = nRow + 1
                            If nRow >= sheet.RowCount Then
                                sheet.AddRows(nRow, 1)
                            End If
                            sheet.ActiveRowIndex = nRow
                        End If
                End Select
                sheet = Nothing
            End With
        Catch eErr
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", eErr, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Approval only requires the grid to have at least one row, empty rows included; the form
    ''' closes either way.
    ''' </summary>
    Private Sub process승인()
        If Me.spread발주서.ActiveSheet.RowCount > 0 Then
            m_b승인 = True
        Else
            m_b승인 = False
        End If

        Me.Close()
    End Sub

    Private Sub btn승인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn승인.Click
        ' Ignored until initialization has succeeded; cancel has no such gate, so the form can
        ' always be closed.
        If m_bDoEvents = False Then Return
        process승인()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        m_b승인 = False
        Me.Close()
    End Sub

    Private Sub spread발주서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread발주서.ButtonClicked
        Dim str값 As String

        ' Writes each clicked check box back as its own "True"/"False" text through SetFormula,
        ' matching how setValueSpread stores it. Toggling VAT inclusion also recomputes the row's
        ' amounts at once.
        Select Case e.Column
            Case COL_LIST.수령확인
                With Me.spread발주서.ActiveSheet
                    str값 = .Cells(e.Row, e.Column).Text
                    .SetFormula(e.Row, e.Column, str값)
                End With
            Case COL_LIST.세액포함여부

                With Me.spread발주서.ActiveSheet
                    str값 = .Cells(e.Row, e.Column).Text
                    .SetFormula(e.Row, e.Column, str값)
                    calc금액(e.Row)
                End With
        End Select
    End Sub

    Private Sub spread발주서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread발주서.LeaveCell
        ' Moving between cells counts as activity, the same as mouse movement over the form and
        ' key presses in the grid.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

End Class
