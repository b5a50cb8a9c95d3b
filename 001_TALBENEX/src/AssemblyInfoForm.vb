' Edits composite items and their component rows in two grids. The top grid lists items filtered
' by category, search text and a discarded flag, and the bottom grid shows the components of the
' active top row. Editing a component's product or quantity recomputes the item's price as the sum
' of quantity times unit price, saves the component, and then saves that price as the item's
' retail price. Handlers copy grid rows into the shared m_cls조립품정보 before calling its database
' methods inside beginTrans, commitTrans and rollbackTrans. The m_bDoEvents flag is cleared during
' programmatic changes so that handlers return at once.
Option Explicit On

Imports System.ComponentModel

Public Class AssemblyInfoForm
    ''' <summary>
    ''' Screen identifier passed to every data class, the window title, the error dialogs and the
    ''' work-log records; getScrId derives from it the screen number used for the permission lookup
    ''' and handed to child forms.
    ''' </summary>
    Public Const SCR_ID = "6160-조립품목 관리"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True by the Load handler when initialisation or the first search throws, just before
    ''' the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Re-entrancy guard checked first by the event handlers. It starts False so nothing reacts
    ''' while Load builds the grids, and it becomes True only after a successful Load. It is cleared
    ''' and restored around searches, deletions, price calculation and key handling, so that cell
    ''' changes made by code do not trigger further handlers.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Permission record for this screen and the current user, filled in by setAuthority.
    ''' </summary>
    Dim m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Shared working record. getValueRowspread조립품 fills its item fields from a top-grid row, and
    ''' getValueRowspread부품 fills its component fields from a bottom-grid row. A save needs both
    ''' calls, top row first, because the component reader does not reset the object.
    ''' </summary>
    Dim m_cls조립품정보 As cls조립품정보
    ''' <summary>
    ''' Supplies the item-category combo items and loads the component-category layout of the bottom
    ''' grid for whatever category code is assigned to it.
    ''' </summary>
    Dim m_cls조립품구성 As cls조립품구성
    ''' <summary>
    ''' Used to resolve a typed category name to its code through find분류명 when a category cell is
    ''' edited without picking from the combo.
    ''' </summary>
    Dim m_cls상품분류 As cls상품분류

    ''' <summary>
    ''' Builds the combo cell type for column 0 of the top grid from the categories loaded by
    ''' m_cls조립품구성. Editable is on so a user may type a name, which the EditModeOff handler then
    ''' resolves to name=code. It must run after the column loop in initSpread, which sets column 0
    ''' to plain text. It runs again after the category dialog closes so that new entries appear.
    ''' </summary>
    Private Sub initSpread조립품분류()
        Dim celltype As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        celltype.MaxDrop = 30 'combo dropdown값을 지정한다.
        celltype.Editable = True
        m_cls조립품구성.load조립품분류(celltype)
        If celltype Is Nothing Then
            celltype.Items = New String() {""}
        End If
        With spread조립품.ActiveSheet
            .Columns(0).CellType = celltype
        End With
    End Sub
    ''' <summary>
    ''' Same as initSpread조립품분류, but for column 2 of the bottom grid, using the product categories
    ''' from cls상품분류. When no items were loaded, a single empty item keeps the combo usable.
    ''' </summary>
    Private Sub initSpread부품분류()
        Dim celltype As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        celltype.MaxDrop = 30 'combo dropdown값을 지정한다.
        celltype.Editable = True
        cls상품분류.load상품분류(celltype, True)
        If celltype.Items Is Nothing Then
            celltype.Items = New String() {""}
        End If
        With spread부품.ActiveSheet
            .Columns(2).CellType = celltype
        End With
    End Sub


    ''' <summary>
    ''' Sets up both grids. Top grid columns are 0 category combo, 1 item name, 2 price and 3 hidden
    ''' item code. Bottom grid columns are 0 check box, 1 order number, 2 category combo, 3 product
    ''' name, 4 quantity, 5 unit price, 6 hidden product code and 7 hidden row ID. These indexes are
    ''' used throughout the form. Rows are cleared here and filled later by process검색.
    ''' </summary>
    Private Sub initSpread()
        Dim celltype_text As New FarPoint.Win.Spread.CellType.TextCellType
        Dim celltype_num As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim celltype_qty As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim celltype_price As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim celltype_number As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim celltype_check As New FarPoint.Win.Spread.CellType.CheckBoxCellType

        ' ThreeState off limits the check cell to two states; its cell text is what the save paths
        ' pass to 상품선택 as the whole-search flag.
        celltype_check.ThreeState = False
        ' The quantity, price and general number formats come from the setNumCellValue helpers;
        ' celltype_number shows whole numbers for the order and ID columns.
        setNumCellValue(celltype_num, 0)
        setNumCellValue_qty(celltype_qty, 0)
        setNumCellValue_price(celltype_price, 0)
        celltype_number.DecimalPlaces = 0
        Dim celltype_rowHeader As New FarPoint.Win.Spread.CellType.TextCellType
        ' One text cell type serves as the row-header style of both grids.
        spread부품.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_rowHeader
        spread조립품.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_rowHeader

        With spread조립품.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            Dim ix As Integer
            ' Rows are removed before styling; process검색 fills them afterwards.
            .RowCount = 0
            '문자형 초기화
            For ix = 0 To 3
                ' Every column starts locked, text-typed, sortable and vertically centred; the
                ' statements after the loop override the type or lock of specific columns.
                .Columns(ix).Locked = True
                .Columns(ix).CellType = celltype_text
                .Columns(ix).AllowAutoSort = True
                .Columns(ix).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next ix

            '숫자형 초기화
            .Columns(2).CellType = celltype_price

            '수정가능 설정
            .Columns(0).Locked = False
            ' Only the category and name cells are editable. Price stays locked because it is
            ' computed from the components, and the Enter handling in spread조립품_KeyDown relies on
            ' column 2 being locked to jump to the bottom grid.
            .Columns(1).Locked = False
            ' The item code sits in a hidden column so that it travels with the row for
            ' getValueRowspread조립품 without being shown.
            .Columns(3).Visible = False
        End With
        ' Called after the loop so that the combo replaces the text type set on column 0.
        initSpread조립품분류()
        spread키재정의(spread조립품, True)

        With spread부품.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            .GrayAreaBackColor = Color.White

            Dim ix As Integer
            .RowCount = 0
            '문자형 초기화
            For ix = 0 To 7
                .Columns(ix).Locked = True
                .Columns(ix).CellType = celltype_text
                .Columns(ix).AllowAutoSort = True
                .Columns(ix).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next ix

            ' Column types for the component grid: check box, whole-number order, quantity, unit
            ' price and whole-number ID.
            .Columns(0).CellType = celltype_check
            .Columns(1).CellType = celltype_number
            .Columns(4).CellType = celltype_qty
            .Columns(5).CellType = celltype_price
            .Columns(7).CellType = celltype_number

            '수정가능 설정
            .Columns(0).Locked = False
            ' The editable cells are the check box, category, product name and quantity; order,
            ' unit price, code and ID remain locked.
            .Columns(2).Locked = False
            .Columns(3).Locked = False
            .Columns(4).Locked = False
            ' Columns 6 and 7 carry the product code and the stored row ID read by
            ' getValueRowspread부품. An ID of 0 marks a row that has not been inserted yet.
            .Columns(6).Visible = False
            .Columns(7).Visible = False
        End With
        ' Called after the loop so that column 2 keeps its combo type.
        initSpread부품분류()
        spread키재정의(spread부품, True)
    End Sub

    Private Sub setToolTips()
        utbm1.Tools("추가").SharedProps.ToolTipText = "신규 조립품 분류를 추가합니다."
        utbm1.Tools("수정").SharedProps.ToolTipText = "선택한 조립품 분류를 수정합니다."
        utbm1.Tools("폐기").SharedProps.ToolTipText = "선택한 조립품 분류를 폐기합니다."
        utbm1.Tools("상품분류").SharedProps.ToolTipText = "상품분류 정보를 등록합니다."
        utbm1.Tools("새로고치기").SharedProps.ToolTipText = "화면상의 자료를 새로고칩니다."
        utbm1.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
    End Sub

    ''' <summary>
    ''' Toggles the four edit-related toolbar buttons; the refresh button is not part of this set.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        utbm1.Tools("추가").SharedProps.Enabled = bVal
        utbm1.Tools("수정").SharedProps.Enabled = bVal
        utbm1.Tools("폐기").SharedProps.Enabled = bVal
        utbm1.Tools("상품분류").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Starts with the four edit buttons disabled, then enables each one whose permission the user
    ''' holds, or all four when the record grants full rights. A missing permission record or a deny
    ''' permission throws. Because this runs inside Load, the Load handler shows the message and
    ''' closes the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have추가권한 Then
                        utbm1.Tools("추가").SharedProps.Enabled = True
                    End If

                    If .have수정권한 Then
                        utbm1.Tools("수정").SharedProps.Enabled = True
                    End If

                    ' Viewing permission controls both the category button and refresh.
                    If .have조회권한 Then
                        utbm1.Tools("상품분류").SharedProps.Enabled = True
                        utbm1.Tools("새로고치기").SharedProps.Enabled = True
                    End If

                    If .have폐기권한 Then
                        utbm1.Tools("폐기").SharedProps.Enabled = True
                    End If

                    If .have인쇄권한 Then
                    End If

                    ' Full rights override the individual checks above.
                    If .have모든권한() Then
                        enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Creates the three data objects before setAuthority and initSpread, because the combo
    ''' builders called by initSpread use m_cls조립품구성. The search combo is filled with nothing
    ''' selected and the search text is blanked, so the first process검색 runs with an empty filter.
    ''' </summary>
    Private Sub initFirst()
        set윈도우제목(Me, SCR_ID)
        m_cls조립품정보 = New cls조립품정보(SCR_ID)
        m_cls조립품구성 = New cls조립품구성(SCR_ID)
        m_cls상품분류 = New cls상품분류(SCR_ID)

        setAuthority()
        initSpread()
        With cb상품분류
            .Items.Clear()
            ' process검색 later takes part 1 of the selected combo text as the category code.
            cls상품분류.makeComboItems상품분류(cb상품분류, False)
            .Text = ""
        End With
        ed검색어.Text = ""
    End Sub

    Private Sub initDialogItems()
    End Sub

    ''' <summary>
    ''' initFirst must run first, because it builds the data objects and grids that the later steps
    ''' rely on.
    ''' </summary>
    Private Sub initForms()
        initFirst()
        initDialogItems()
    End Sub

    ''' <summary>
    ''' Appends an empty row at the end of the top grid, makes it active and reloads the component
    ''' grid from that row's empty values. For example, with 4 rows the new row gets index 4.
    ''' </summary>
    Private Sub process추가()
        Dim nRow As Integer
        Try
            With spread조립품.ActiveSheet
                nRow = .RowCount
                .AddRows(nRow, 1)
                .ActiveRowIndex = nRow
                process검색_부품(nRow)
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process수정()

    End Sub

    ''' <summary>
    ''' Marks the active top-grid item as discarded through update폐기여부("Y") inside a transaction,
    ''' then drops the row from the grid and selects the row above it. Both the item code and the
    ''' category must be present; otherwise a message is shown and nothing is written.
    ''' </summary>
    Private Sub process폐기()
        Dim bDbState As Boolean = False
        Dim bTrans As Boolean = False
        Dim log_msg As String
        Dim log_type As String
        Dim nRow As Integer

        Try
            ' Handlers stay inert while the grid changes; the guard and cursor are restored after
            ' the Try block on every path that reaches it.
            m_bDoEvents = False
            Cursor = Cursors.WaitCursor
            With spread조립품.ActiveSheet
                ' Exit Try jumps to the cleanup after the block, so an empty grid only restores
                ' the cursor and guard.
                If .RowCount <= 0 Then Exit Try
                nRow = .ActiveRowIndex
                ' Fills m_cls조립품정보, the object that the update call below acts on.
                getValueRowspread조립품(nRow)
                With m_cls조립품정보
                    If .조립품코드 = "" Then
                        MsgBox("조립품이 지정되지 않아 폐기할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                    If .조립품분류코드 = "" Then
                        MsgBox("조립품 분류가 지정되지 않아 폐기할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                End With

                ' The log text is built only when logging is on, and the same text is reused with
                ' start, success or failure suffixes.
                If g_작업환경.b로그기록여부_등록 Then
                    log_type = "자료 폐기"
                    log_msg = "조립품 폐기[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "]"
                    Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                End If
                ' bTrans records that a transaction is open, so that whichever exit path runs can
                ' roll it back exactly once.
                beginTrans()
                bTrans = True

                bDbState = m_cls조립품정보.update폐기여부("Y")
                ' A False result leaves bTrans True and bDbState False; the check after the Try
                ' block turns that into a rollback.
                If bDbState = False Then Exit Try
                If bTrans Then commitTrans()
                bTrans = False
                bDbState = True

                '리스트에서 삭제
                .RemoveRows(nRow, 1)
                ' Selects the row above the removed one. Removing row 3 of 5 leaves 4 rows and
                ' selects row 2. Removing row 0 gives -1, which process검색_부품 treats as no
                ' selection, so it clears the component grid.
                nRow -= 1
                If nRow < .RowCount Then
                    .ActiveRowIndex = nRow
                    ' Called with the default flag, so it handles its own errors and sets the
                    ' guard back to True.
                    Call process검색_부품(nRow)
                End If
                If g_작업환경.b로그기록여부_등록 Then
                    Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 성공", log_type, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            ' On an exception the transaction is rolled back here and bTrans is cleared, so the
            ' check below does not roll back a second time.
            bDbState = False
            If bTrans Then rollbackTrans()
            bTrans = False
            Cursor = Cursors.Default
            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
            End If
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Covers the Exit Try taken when the database call returned False while the transaction
        ' was still open.
        If bTrans And bDbState = False Then rollbackTrans()
        bTrans = False
        m_bDoEvents = True
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Removes the active component row after a Yes confirmation. A row whose category cell is
    ''' locked is not deleted; update부품코드 clears its product in the database and its code, name and
    ''' quantity cells are blanked. Rows with order 0 were never stored and are refused. Afterwards
    ''' the top row's price cell is recomputed from the remaining components.
    ''' </summary>
    Private Sub process폐기_부품()
        Dim bDbState As Boolean = False
        Dim bTrans As Boolean = False
        Dim bDoDelete As Boolean
        Dim log_msg As String
        Dim log_type As String
        Dim nRow As Integer

        Try
            m_bDoEvents = False
            Cursor = Cursors.WaitCursor
            bDoDelete = True
            With spread부품.ActiveSheet
                If .RowCount <= 0 Then Exit Try
                If MsgBox("삭제하면 복원할 수 없습니다." & vbCrLf & vbCrLf & "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                    Exit Try
                End If

                nRow = .ActiveRowIndex
                ' The lock state of the category cell chooses between deleting the row and only
                ' clearing its product.
                If .Cells(nRow, 2).Locked Then
                    bDoDelete = False
                End If
                ' Only the component fields are read here. The item fields of m_cls조립품정보 come from
                ' the last getValueRowspread조립품 call, which is what the item-code check below
                ' sees.
                getValueRowspread부품(nRow)
                With m_cls조립품정보
                    If .조립품코드 = "" Then
                        MsgBox("조립품이 지정되지 않아 폐기할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                    ' Order 0 means the row has no stored order number, so there is nothing in the
                    ' database to remove.
                    If .부품순서 = 0 Then
                        MsgBox("저장된 자료가 아닙니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                    If .부품코드 = "" Then
                        MsgBox("부품이 지정되지 않아 폐기할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                End With

                If g_작업환경.b로그기록여부_등록 Then
                    log_type = "자료 폐기"
                    log_msg = "조립품의 부품 폐기[" & m_cls조립품정보.부품명 & "," & m_cls조립품정보.부품코드 & "]"
                    Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                End If
                beginTrans()
                bTrans = True

                ' Both branches run in the same transaction and share the rollback handling after
                ' the Try block.
                If bDoDelete Then
                    bDbState = m_cls조립품정보.delete부품()
                Else
                    bDbState = m_cls조립품정보.update부품코드("", 0)
                End If
                If bDbState = False Then Exit Try
                If bTrans Then commitTrans()
                bTrans = False
                bDbState = True

                '리스트에서 삭제
                If bDoDelete Then
                    .RemoveRows(nRow, 1)
                    ' Keeps the selection on the previous row, as process폐기 does.
                    nRow -= 1
                    If nRow < .RowCount Then
                        .ActiveRowIndex = nRow
                    End If
                Else
                    ' Only the code, name and quantity cells are blanked; order, category and ID
                    ' stay, so the row keeps its stored ID.
                    .SetValue(nRow, 6, "")
                    .SetValue(nRow, 3, "")
                    .SetValue(nRow, 4, "")
                End If
                ' Recomputes the sum in the top grid's price cell; this routine does not write the
                ' new price to the database.
                Call calc매출단가(Me.spread조립품.ActiveSheet.ActiveRowIndex)
                If g_작업환경.b로그기록여부_등록 Then
                    Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 갱신", log_type, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            bDbState = False
            If bTrans Then rollbackTrans()
            bTrans = False
            Cursor = Cursors.Default
            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
            End If
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTrans And bDbState = False Then rollbackTrans()
        bTrans = False
        m_bDoEvents = True
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Copies a top-grid row into m_cls조립품정보. initData runs first, so an out-of-range row leaves
    ''' the object empty and callers then see an empty item code. The category cell holds name=code
    ''' text, and its two parts go to the category name and the category code.
    ''' </summary>
    Private Sub getValueRowspread조립품(ByVal row As Integer)
        Dim str분류 As String
        With spread조립품.ActiveSheet
            m_cls조립품정보.initData()

            If row >= .RowCount Then Exit Sub

            str분류 = checknull(.GetValue(row, 0), "S")
            m_cls조립품정보.조립품분류명 = getSplitValue(str분류, 0)
            m_cls조립품정보.조립품분류코드 = getSplitValue(str분류, 1)
            m_cls조립품정보.조립품명 = checknull(.GetValue(row, 1), "S")
            m_cls조립품정보.조립품코드 = checknull(.GetValue(row, 3), "S")
            m_cls조립품정보.조립품매출단가 = CDbl(checknull(.GetValue(row, 2), "D"))
        End With
    End Sub

    ''' <summary>
    ''' Copies a bottom-grid row's component fields into m_cls조립품정보 without calling initData. An
    ''' out-of-range row therefore keeps the previous component values, and the item fields are left
    ''' as they were. Column 5, the unit price, is not read; the stored row is identified by the
    ''' hidden ID in column 7.
    ''' </summary>
    Private Sub getValueRowspread부품(ByVal row As Integer)
        Dim str분류 As String
        With spread부품.ActiveSheet
            If row >= .RowCount Then Exit Sub

            str분류 = checknull(.GetValue(row, 2), "S")
            m_cls조립품정보.부품분류명 = getSplitValue(str분류, 0)
            m_cls조립품정보.부품분류코드 = getSplitValue(str분류, 1)
            m_cls조립품정보.부품순서 = CInt(checknull(.GetValue(row, 1), "N"))
            m_cls조립품정보.부품명 = checknull(.GetValue(row, 3), "S")
            m_cls조립품정보.부품수량 = CDbl(checknull(.GetValue(row, 4), "D"))
            m_cls조립품정보.부품코드 = checknull(.GetValue(row, 6), "S")
            m_cls조립품정보.ID = CLng(checknull(.GetValue(row, 7), "L"))
        End With
    End Sub

    ''' <summary>
    ''' Reloads the bottom grid for the given top-grid row: first the component-category rows for
    ''' that item's category, then the stored components. With b이벤트중지 True it manages the guard and
    ''' wait cursor itself and shows errors. With False the caller owns both, and errors are
    ''' re-thrown as a new Exception carrying the original text so the caller's Catch reports them.
    ''' </summary>
    Private Sub process검색_부품(ByVal row As Integer, Optional ByVal b이벤트중지 As Boolean = True)
        Try
            If b이벤트중지 Then
                m_bDoEvents = False
                Cursor = Cursors.WaitCursor
            End If
            With spread부품.ActiveSheet
                ' A negative row or an empty top grid clears the component grid. Or does not
                ' short-circuit, so both conditions are evaluated.
                If row < 0 Or spread조립품.ActiveSheet.RowCount <= 0 Then
                    .RowCount = 0
                    Exit Try
                End If
                getValueRowspread조립품(row)
                ' The category code must be assigned before loadSpread_부품분류, which reads it from
                ' m_cls조립품구성.
                m_cls조립품구성.조립품분류코드 = m_cls조립품정보.조립품분류코드
                With m_cls조립품구성
                    .loadSpread_부품분류(spread부품, False, 1)
                End With
                With m_cls조립품정보
                    ' The stored components are loaded after the category layout has been built.
                    .loadSpread_부품(spread부품)
                End With
            End With
        Catch ex As Exception
            If b이벤트중지 Then
                Cursor = Cursors.WaitCursor
                m_bDoEvents = True
                disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Else
                Throw New Exception(ex.ToString)
            End If
        End Try
        If b이벤트중지 Then
            m_bDoEvents = True
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Reloads the top grid using the category code from the search combo, the trimmed search text
    ''' and the discarded check box. It then restores an active row and reloads that row's
    ''' components. With row 5 active and 3 rows after the reload, row 2 is selected; with no active
    ''' row before and some rows after, row 0 is selected.
    ''' </summary>
    Private Sub process검색()
        Dim nRow As Integer = -1
        Dim str조립품명 As String
        Dim str분류코드 As String
        Try
            ' Resets the shared idle timestamp, as the mouse and activation handlers do.
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            m_bDoEvents = False
            Cursor = Cursors.WaitCursor
            With spread조립품.ActiveSheet
                ' ActiveRowIndex is read only when rows exist; otherwise nRow stays -1.
                If .RowCount > 0 Then
                    nRow = .ActiveRowIndex
                End If

                str분류코드 = getSplitValue(cb상품분류.Text, 1)
                str조립품명 = Trim(ed검색어.Text)
                With m_cls조립품정보
                    .loadSpread_조립품(spread조립품, str분류코드, str조립품명, chk폐기여부.Checked)
                End With

                If .RowCount > 0 Then
                    If nRow >= 0 Then
                        If nRow >= .RowCount Then
                            nRow = .RowCount - 1
                        End If
                    Else
                        nRow = 0
                    End If
                    .ActiveRowIndex = nRow
                End If
                ' Passed False so that a failure while loading components reaches this method's
                ' Catch. If the reload returned no rows, process검색_부품 clears the component grid
                ' whatever nRow holds.
                process검색_부품(nRow, False)
            End With

        Catch ex As Exception
            Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Opens the category template dialog modally, then rebuilds the top grid's category combo
    ''' after it closes so that changes made there show up.
    ''' </summary>
    Private Sub process조립품구성()
        Try
            Dim f As New AssemblyTemplateForm(SCR_ID)
            With f
                .Owner = Me
                .ShowDialog()
            End With
            initSpread조립품분류()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product master form modeless and passes it this screen's number; Show returns at
    ''' once, so nothing here is refreshed afterwards.
    ''' </summary>
    Private Sub process상품정보()
        Try
            Dim f As New ProductMasterForm
            With f
                .Owner = Me
                .m_strCallerID = getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the product category list modally, then rebuilds the component category combo with the
    ''' updated list.
    ''' </summary>
    Private Sub process상품분류()
        Try
            Dim f As New ProductListForm6110
            With f
                .Owner = Me
                .m_strCallerID = getScrId(SCR_ID)
                .ShowDialog()
            End With
            initSpread부품분류()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Close()
    End Sub

    ''' <summary>
    ''' Closing, Deactivate and Activated all call update작업상태 with this screen's ID and an empty
    ''' second argument.
    ''' </summary>
    Private Sub frm6160_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm6160_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Any mouse movement over the form resets the shared idle timestamp.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub frm6160_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        cls작업상태.update작업상태(SCR_ID, "")
        ' m_bFirstRun limits maximising to the first activation, so later window sizes chosen by
        ' the user are kept.
        If m_bFirstRun Then
            setMaximize(Me)
            m_bFirstRun = False
        End If
    End Sub

    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' These hold a name cell's text as captured when editing starts in the top or bottom name
    ''' column.
    ''' </summary>
    Private m_strOld조립품명 As String = ""
    Private m_strOld부품명 As String = ""

    ''' <summary>
    ''' Runs initialisation and the first search together. Any exception, including the permission
    ''' exception from setAuthority, sets m_b오류발생 and closes the form. m_bDoEvents is turned on only
    ''' on success, so no handler reacts before the grids are ready.
    ''' </summary>
    Private Sub frm6160_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim successful As Boolean = False
        Try
            initForms()
            process검색()
            successful = True
        Catch ex As Exception
            successful = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If successful = False Then
            m_b오류발생 = True
            Me.Close()
        Else
            m_bDoEvents = True
        End If
    End Sub

    ''' <summary>
    ''' Dispatches toolbar buttons by key while the guard is on; unmatched keys do nothing.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key
            Case "추가" : process추가()
            Case "수정" : process수정()
            Case "폐기" : process폐기()
            Case "새로고치기" : process검색()
            Case "조립품분류" : process조립품구성()
            Case "상품정보" : process상품정보()
            Case "상품분류" : process상품분류()
            Case "닫기" : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' On each cell change in the top grid, including moves within the same row, the highlight
    ''' border is removed and the component grid is reloaded for the new row. A NewRow past the last
    ''' row is ignored.
    ''' </summary>
    Private Sub spread조립품_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread조립품.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Try
            With spread조립품.ActiveSheet
                If .RowCount <= 0 Or e.NewRow >= .RowCount Then Exit Sub
                .Cells(e.Row, e.Column).ResetBorder()
            End With

            getValueRowspread조립품(e.NewRow)
            process검색_부품(e.NewRow)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product selection dialog, filtered by a category given as name=code text and by a
    ''' search word. The chosen product is copied into the active row of the top grid (nKind 1) or
    ''' the bottom grid (nKind 2). Returns True when a product code was picked, even if its record
    ''' could not be read. Returns False when both filter and search are blank, when the dialog
    ''' returns no code, or on error.
    ''' </summary>
    Private Function 상품선택(ByVal str전체검색 As String, ByVal str품목분류 As String, ByVal str검색어 As String, ByVal nKind As Integer) As Boolean
        상품선택 = False
        Dim str상품코드 As String
        Dim str분류 As String

        Try
            ' With neither a category nor a search word, the dialog is not opened at all.
            If Trim(str품목분류) = "" And Trim(str검색어) = "" Then Exit Function
            Dim f6130 As New ProductSelectForm()
            With f6130
                ' The caller passes the check-cell text; "True" drops the category filter so that
                ' the whole product list is searched.
                If str전체검색 = "True" Then
                    .m_str분류코드 = ""
                    .m_str분류명 = ""
                Else
                    .m_str분류코드 = getSplitValue(str품목분류, 1)
                    .m_str분류명 = getSplitValue(str품목분류, 0)
                End If
                .m_str검색어 = str검색어
                .m_선택된상품코드 = ""
                .ShowDialog()
            End With
            str상품코드 = f6130.m_선택된상품코드
            ' The chosen code is copied out of the dialog's field before Dispose.
            f6130.Dispose()

            If str상품코드 <> "" Then
                Dim cls상품 As New cls상품마스터(SCR_ID)

                cls상품.상품코드 = str상품코드

                If cls상품.read레코드(True) Then
                    Select Case nKind
                        Case 1
                            With spread조립품.ActiveSheet
                                ' A category already in the row is kept; only an empty category
                                ' cell is filled from the product, again as name=code. A product
                                ' with no category name leaves the cell empty.
                                If checknull(.GetValue(.ActiveRowIndex, 0), "S") = "" Then
                                    str분류 = Trim(cls상품.상품분류명)
                                    If str분류 <> "" Then
                                        str분류 = str분류 & "=" & Trim(cls상품.상품분류코드)
                                    End If
                                    .SetValue(.ActiveRowIndex, 0, str분류)
                                End If

                                ' Top grid: the code goes to hidden column 3, the name to column 1
                                ' and the retail price to column 2.
                                .SetValue(.ActiveRowIndex, 3, cls상품.상품코드)
                                .SetValue(.ActiveRowIndex, 1, cls상품.상품명)
                                .SetValue(.ActiveRowIndex, 2, cls상품.상품소매출가격)
                            End With
                        Case 2
                            With spread부품.ActiveSheet
                                If checknull(.GetValue(.ActiveRowIndex, 2), "S") = "" Then
                                    str분류 = Trim(cls상품.상품분류명)
                                    If str분류 <> "" Then
                                        str분류 = str분류 & "=" & Trim(cls상품.상품분류코드)
                                    End If
                                    .SetValue(.ActiveRowIndex, 2, str분류)
                                End If
                                ' Bottom grid: the code goes to hidden column 6, the name to
                                ' column 3 and the retail price to the unit-price column 5.
                                .SetValue(.ActiveRowIndex, 6, cls상품.상품코드)
                                .SetValue(.ActiveRowIndex, 3, cls상품.상품명)
                                .SetValue(.ActiveRowIndex, 5, cls상품.상품소매출가격)
                            End With
                    End Select

                End If
                상품선택 = True
            End If

            ' Focus returns to the grid the selection was made for, whether or not a product was
            ' chosen.
            If nKind = 1 Then
                spread조립품.Focus()
            ElseIf nKind = 2 Then
                spread부품.Focus()
            End If
        Catch ex As Exception
            상품선택 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the component-category layout of the bottom grid for a new item category without
    ''' loading stored components.
    ''' </summary>
    Private Sub display조립품분류(ByVal str조립품분류코드 As String)
        With spread부품.ActiveSheet
            m_cls조립품구성.조립품분류코드 = str조립품분류코드
            With m_cls조립품구성
                .loadSpread_부품분류(spread부품, False, 1)
            End With

        End With
    End Sub
    ''' <summary>
    ''' Remembers the name cell's text when editing starts in column 1.
    ''' </summary>
    Private Sub spread조립품_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread조립품.EditModeOn
        Dim nCol As Integer

        If m_bDoEvents = False Then Exit Sub
        With spread조립품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            nCol = .ActiveColumnIndex
            If nCol = 1 Then
                m_strOld조립품명 = checknull(.GetValue(.ActiveRowIndex, .ActiveColumnIndex), "S")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles the end of an edit in the top grid. In column 0, a typed category name without '='
    ''' is looked up; when found it is replaced by name=code and that category's component layout is
    ''' loaded. In column 1, the typed text becomes the search word for 상품선택, with the row's
    ''' category as the filter. Afterwards, if the chosen item exists as a discarded item, it is
    ''' marked active again and its components are reloaded.
    ''' </summary>
    Private Sub spread조립품_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread조립품.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        Dim nRow As Integer
        Dim str분류 As String
        Dim str명칭 As String
        Dim str검색어 As String
        Dim nCol As Integer

        With spread조립품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub

            nRow = .ActiveRowIndex
            nCol = .ActiveColumnIndex

            spread조립품.ActiveSheet.Cells(nRow, nCol).ResetBorder()
            Select Case .ActiveColumnIndex
                Case 0
                    str분류 = checknull(.GetValue(nRow, nCol), "S")
                    If str분류 <> "" Then
                        ' Text that already contains '=' is already in name=code form and is left
                        ' as it is.
                        If InStr(str분류, "=") = 0 Then
                            m_cls상품분류.상품분류명 = str분류
                            If m_cls상품분류.find분류명() Then
                                str분류 = m_cls상품분류.상품분류명
                                If str분류 <> "" Then
                                    .SetValue(nRow, nCol, str분류 & "=" & m_cls상품분류.상품분류코드)
                                    '해당 분류코드로 조립품 load
                                    Call display조립품분류(m_cls상품분류.상품분류코드)

                                End If
                            End If
                        End If
                    End If
                Case 1
                    str명칭 = checknull(.GetValue(nRow, nCol), "S")
                    ' str검색어 here holds the category cell text and is passed as the filter
                    ' argument, while the typed name is passed as the search word.
                    str검색어 = checknull(.GetValue(nRow, 0), "S")
                    상품선택("False", str검색어, str명칭, 1)
                    getValueRowspread조립품(nRow)

                    ' The discarded flag is changed back to "N" only when the item exists as a
                    ' discarded record and its 폐기여부 reads "Y".
                    If m_cls조립품정보.exist폐기된조립품() Then
                        If m_cls조립품정보.폐기여부 = "Y" Then
                            m_cls조립품정보.update폐기여부("N")
                            process검색_부품(nRow)
                        End If
                    End If
                    spread조립품.Focus()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Applies a category chosen from the top grid's combo. When the row has a name and any
    ''' component row already holds a product code, the change is refused and the editor text is
    ''' reverted. For example, with a code in column 6 and a named row, switching category shows the
    ''' message; with an unnamed row or no component code, the new category is written and its
    ''' component layout is loaded.
    ''' </summary>
    Private Sub spread조립품_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread조립품.ComboCloseUp
        Dim nRow As Integer
        Dim nCol As Integer
        Dim str원래값 As String
        Dim str새로운값 As String
        Dim bExistRef As Boolean
        Dim i As Integer

        If m_bDoEvents = False Then Exit Sub

        Try
            m_bDoEvents = False

            With spread조립품.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                nRow = e.Row
                nCol = e.Column
                Select Case .ActiveColumnIndex
                    Case 0
                        ' The old cell value is compared as text with the editor's new text, so
                        ' picking the same entry again does not raise the message.
                        str원래값 = .GetValue(nRow, nCol)
                        If Not e.EditingControl Is Nothing Then
                            str새로운값 = e.EditingControl.Text
                            bExistRef = False
                            With spread부품.ActiveSheet
                                For i = 0 To .RowCount - 1
                                    If checknull(.GetValue(i, 6), "S") <> "" Then
                                        bExistRef = True
                                        Exit For
                                    End If
                                Next
                            End With
                            ' An unnamed row is treated as having no components, whatever the
                            ' component grid contains.
                            If checknull(.GetValue(nRow, 1), "S") = "" Then
                                bExistRef = False
                            End If
                            If bExistRef = False Then
                                .SetValue(nRow, nCol, str새로운값)
                                display조립품분류(getSplitValue(str새로운값, 1))
                            ElseIf str새로운값 <> str원래값 Then
                                e.EditingControl.Text = str원래값
                                MsgBox("부품이 이미 지정된 경우 조립품 분류를 변경할 수 없습니다." & vbCrLf & vbCrLf _
                                        & "아래의 부품을 삭제한 후 분류를 변경하시기 바랍니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                            End If
                        End If
                End Select
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Remembers the product-name cell's text when editing starts in column 3.
    ''' </summary>
    Private Sub spread부품_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread부품.EditModeOn
        Dim nCol As Integer

        If m_bDoEvents = False Then Exit Sub
        With spread부품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            nCol = .ActiveColumnIndex

            If nCol = 3 Then
                m_strOld부품명 = checknull(.GetValue(.ActiveRowIndex, .ActiveColumnIndex), "S")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sums quantity times unit price over all bottom-grid rows and writes the total into the price
    ''' cell of top-grid row a_row. Rows of 2 x 1500 and 1 x 3000 give 6000; an empty grid gives 0.
    ''' The grid is disabled during the loop, and the guard is set back to True at the end in every
    ''' case, including when the caller had cleared it.
    ''' </summary>
    Private Sub calc매출단가(ByVal a_row As Integer)
        '매출단가를 calc한다.
        Dim dbl수량 As Double
        Dim dbl단가 As Double
        Dim dbl매출단가 As Double
        Dim i As Integer
        Try
            m_bDoEvents = False
            spread부품.Enabled = False
            dbl매출단가 = 0
            With spread부품.ActiveSheet
                For i = 0 To .RowCount - 1
                    dbl수량 = CDbl(checknull(.GetValue(i, 4), "D"))
                    dbl단가 = CDbl(checknull(.GetValue(i, 5), "D"))
                    dbl매출단가 = dbl매출단가 + (dbl수량 * dbl단가)
                Next
            End With
            With spread조립품.ActiveSheet
                .SetValue(a_row, 2, dbl매출단가)
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
        spread부품.Enabled = True
    End Sub
    ''' <summary>
    ''' Handles the end of an edit in the bottom grid. Column 2 resolves a typed category name to
    ''' name=code. Column 3 runs the product selection with the typed name, defaults an empty
    ''' quantity to 1 and moves to column 4. Edits in column 3 or 4 then save the row: the item's
    ''' price is recomputed, the component is inserted when its ID is 0 or updated otherwise, and
    ''' the new price is stored as the item's retail price in a second transaction.
    ''' </summary>
    Private Sub spread부품_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread부품.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        Dim nRow As Integer
        Dim str분류 As String
        Dim str조립품명 As String
        Dim str전체검색 As String
        Dim nCol As Integer
        Dim bIsUpdateRow As Boolean
        Dim cls_상품정보 As cls상품마스터
        Dim bDbState As Boolean
        Dim bTrans As Boolean
        Dim log_type, log_msg As String

        Try
            With spread부품.ActiveSheet
                If .RowCount <= 0 Then GoTo FUNC_END

                nRow = .ActiveRowIndex
                nCol = .ActiveColumnIndex
                bIsUpdateRow = False

                spread부품.ActiveSheet.Cells(nRow, nCol).ResetBorder()
                Select Case nCol
                    Case 2
                        str분류 = checknull(.GetValue(nRow, nCol), "S")
                        If str분류 <> "" Then
                            If InStr(str분류, "=") = 0 Then
                                m_cls상품분류.상품분류명 = str분류
                                If m_cls상품분류.find분류명() Then
                                    str분류 = m_cls상품분류.상품분류명
                                    If str분류 <> "" Then
                                        .SetValue(nRow, nCol, str분류 & "=" & m_cls상품분류.상품분류코드)
                                    End If
                                End If
                            End If
                        End If
                    Case 3
                        str조립품명 = checknull(.GetValue(nRow, nCol), "S")
                        str분류 = checknull(.GetValue(nRow, 2), "S")
                        ' The check cell's text decides whether the product search ignores the
                        ' category filter.
                        str전체검색 = .Cells(nRow, 0).Text

                        상품선택(str전체검색, str분류, str조립품명, 2)

                        ' An empty quantity becomes 1, so a newly chosen product counts once in
                        ' the price sum.
                        If checknull(.GetValue(nRow, 4), "S") = "" Then
                            .SetValue(nRow, 4, 1)
                        End If
                        .ActiveColumnIndex = 4
                        spread부품.Focus()
                        bIsUpdateRow = True
                    Case 4
                        bIsUpdateRow = True
                End Select

                If bIsUpdateRow Then
                    ' The price is recomputed before the top row is read, so the 조립품매출단가 read back
                    ' is the new sum that is saved later.
                    With spread조립품.ActiveSheet
                        Call calc매출단가(.ActiveRowIndex)
                        getValueRowspread조립품(.ActiveRowIndex)
                    End With

                    ' Without an item code the component cannot be stored, so the edited cell is
                    ' cleared and column 3 is activated.
                    If m_cls조립품정보.조립품코드 = "" Then
                        MsgBox("조립품을 먼저 선택하십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                        .ActiveColumnIndex = 3
                        .Cells(nRow, nCol).Text = ""
                        GoTo FUNC_END
                    End If
                    ' Read after the top row so that the object holds both the item and the
                    ' component fields for write레코드.
                    getValueRowspread부품(nRow)

                    bDbState = True
                    bTrans = False
                    Try
                        ' ID 0 marks an unsaved row. After the insert, the new ID and order number
                        ' are written into hidden column 7 and column 1, so the next edit of the
                        ' row takes the update branch.
                        If m_cls조립품정보.ID = 0 Then '추가
                            If g_작업환경.b로그기록여부_등록 Then
                                log_type = "자료 추가"
                                log_msg = "조립품 추가[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "," & m_cls조립품정보.부품명 & "," & m_cls조립품정보.부품코드 & "]"
                                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                            End If
                            beginTrans()
                            bTrans = True
                            bDbState = m_cls조립품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bDbState = False Then
                                ' Exit Try skips the rest of the inner block, including the price
                                ' update, and reaches the rollback and failure-log checks after
                                ' it.
                                Exit Try
                            Else
                                If bTrans Then commitTrans()
                                bTrans = False
                            End If
                            .SetValue(nRow, 7, m_cls조립품정보.ID)
                            .SetValue(nRow, 1, m_cls조립품정보.부품순서)
                        Else
                            If g_작업환경.b로그기록여부_등록 Then
                                log_type = "자료 갱신"
                                log_msg = "조립품 갱신[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "," & m_cls조립품정보.부품명 & "," & m_cls조립품정보.부품코드 & "]"
                                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                            End If
                            beginTrans()
                            bTrans = True
                            bDbState = m_cls조립품정보.write레코드(DatabaseManager.cls기록종류.갱신, False)
                            If bDbState = False Then
                                Exit Try
                            Else
                                If bTrans Then commitTrans()
                                bTrans = False
                            End If
                        End If
                        If g_작업환경.b로그기록여부_등록 Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 성공", log_type, "1", "", 0)
                        End If
                        '조립품 매출 단가 갱신
                        If g_작업환경.b로그기록여부_등록 Then
                            log_type = "자료 갱신"
                            log_msg = "조립품 매출단가 갱신[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "]"
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                        End If
                        ' The price is saved in its own transaction after the component commit, so
                        ' a failure here rolls back only the price update.
                        beginTrans()
                        bTrans = True
                        cls_상품정보 = New cls상품마스터(SCR_ID)
                        With cls_상품정보
                            .상품코드 = m_cls조립품정보.조립품코드
                            .상품소매출가격 = m_cls조립품정보.조립품매출단가
                            bDbState = .update상품소매출가격(SCR_ID)
                            If bDbState = False Then Exit Try
                        End With
                        If bTrans Then commitTrans()
                        bTrans = False
                        If g_작업환경.b로그기록여부_등록 Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 성공", log_type, "1", "", 0)
                        End If
                    Catch ex As Exception
                        bDbState = False
                        If bTrans Then rollbackTrans()
                        bTrans = False
                        If g_작업환경.b로그기록여부_등록 Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
                        End If
                        ' Re-thrown as a new exception with the full original text so that the
                        ' outer Catch shows the error; the transaction has already been rolled
                        ' back here.
                        Throw New Exception(ex.ToString)
                    End Try
                    ' Handles the Exit Try paths, where a write returned False with the
                    ' transaction still open.
                    If bTrans And bDbState = False Then rollbackTrans()
                    If Not bDbState Then
                        If g_작업환경.b로그기록여부_등록 Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
                        End If
                    End If

                End If
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
' Every exit, including the early GoTo jumps, ends by returning focus to the bottom grid.
FUNC_END:
        spread부품.Focus()
    End Sub

    ''' <summary>
    ''' Applies a category chosen from the bottom grid's combo. The cell is set to the new text.
    ''' When the row is stored (non-zero order) and the category has a code, update부품분류 saves it in
    ''' its own transaction, committing on True and rolling back on False.
    ''' </summary>
    Private Sub spread부품_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread부품.ComboCloseUp
        Dim nRow As Integer
        Dim nCol As Integer
        Dim str원래값 As String
        Dim str새로운값 As String

        If m_bDoEvents = False Then Exit Sub

        Try
            m_bDoEvents = False
            With spread부품.ActiveSheet
                If .RowCount <= 0 Then Exit Try
                nRow = e.Row
                nCol = e.Column
                Select Case .ActiveColumnIndex
                    Case 2
                        str원래값 = .GetValue(nRow, nCol)
                        If Not e.EditingControl Is Nothing Then
                            str새로운값 = e.EditingControl.Text
                            .SetValue(nRow, nCol, str새로운값)
                            getValueRowspread부품(nRow)


                            With m_cls조립품정보
                                If .부품분류코드 <> "" And .부품순서 <> 0 Then
                                    beginTrans()
                                    If .update부품분류(m_cls조립품정보.부품분류코드) Then
                                        commitTrans()
                                    Else
                                        rollbackTrans()
                                    End If
                                End If
                            End With

                        End If
                End Select
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub


    ''' <summary>
    ''' Clicking the check box in column 0 writes the cell's displayed text back as its formula;
    ''' that text is what the save paths pass to 상품선택 as the whole-search flag.
    ''' </summary>
    Private Sub spread부품_ButtonCLicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread부품.ButtonClicked
        Dim str분류 As String
        Dim nCol As Integer

        If m_bDoEvents = False Then Exit Sub
        With spread부품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            nCol = e.Column
            Select Case nCol
                Case 0
                    str분류 = .Cells(e.Row, e.Column).Text
                    .SetFormula(e.Row, e.Column, str분류)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Context-menu entry that removes the active component row.
    ''' </summary>
    Private Sub pm부품폐기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm부품폐기.Click
        If m_bDoEvents = False Then Exit Sub
        process폐기_부품()
    End Sub

    ''' <summary>
    ''' Highlights the entered cell with the configured cursor colour and border thickness;
    ''' LeaveCell and Leave reset the border.
    ''' </summary>
    Private Sub spread부품_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles spread부품.EnterCell
        If m_bDoEvents = False Then Exit Sub
        With spread부품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            .Cells(e.Row, e.Column).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
        End With
    End Sub

    Private Sub spread부품_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread부품.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        With spread부품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            .Cells(e.Row, e.Column).ResetBorder()
        End With
    End Sub

    ''' <summary>
    ''' Clears the highlight on the active cell when focus leaves the grid.
    ''' </summary>
    Private Sub spread부품_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread부품.Leave
        If m_bDoEvents = False Then Exit Sub

        With spread부품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
        End With
    End Sub

    ''' <summary>
    ''' Enter-key navigation for the bottom grid, run with the guard off so that the column changes
    ''' made here do not run EditModeOff or the highlight handlers. Column 2 with text moves to the
    ''' product name. An empty column 3 opens the product selection and saves the row as
    ''' spread부품_EditModeOff does, then moves to quantity. Column 4 with text moves to the next
    ''' row's product name. The new cell is then highlighted explicitly.
    ''' </summary>
    Private Sub spread부품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread부품.KeyDown
        Dim nCol As Integer
        Dim nRow As Integer
        Dim str분류 As String
        Dim str부품분류 As String
        Dim str전체검색 As String
        Dim bIsUpdateRow As Boolean
        Dim cls_상품정보 As cls상품마스터
        Dim bDbState As Boolean
        Dim bTrans As Boolean
        Dim log_type, log_msg As String

        Try
            If m_bDoEvents = False Then Exit Sub
            m_bDoEvents = False

            bIsUpdateRow = False

            If spread부품.ActiveSheet.RowCount > 0 Then
                nRow = spread부품.ActiveSheet.ActiveRowIndex
                nCol = spread부품.ActiveSheet.ActiveColumnIndex
                ' str분류 is the trimmed text of whichever cell is active, not necessarily a
                ' category.
                str분류 = Trim(spread부품.ActiveSheet.Cells(nRow, nCol).Text)
            Else
                str분류 = ""
            End If

            Select Case e.KeyValue
                Case Keys.Enter
                    If spread부품.ActiveSheet.RowCount <= 0 Then GoTo FUNC_END
                    spread부품.ActiveSheet.Cells(nRow, nCol).ResetBorder()


                    Select Case nCol
                        Case 2
                            If str분류 = "" Then GoTo FUNC_END

                            spread부품.EditMode = True '바로 이어서 입력할 수 있도록
                            spread부품.ActiveSheet.ActiveColumnIndex = 3
                        Case 3
                            bIsUpdateRow = False
                            ' Only an empty name cell triggers the selection and save here. When
                            ' the category is also empty, 상품선택 returns without opening its dialog,
                            ' yet the row is still saved, with quantity 1 if that cell was empty.
                            If str분류 = "" Then
                                With spread부품.ActiveSheet
                                    str부품분류 = checknull(.GetValue(nRow, 2), "S")
                                    str전체검색 = .Cells(nRow, 0).Text
                                    상품선택(str전체검색, str부품분류, str분류, 2)
                                    If checknull(.GetValue(nRow, 4), "S") = "" Then
                                        .SetValue(nRow, 4, 1)
                                    End If
                                    bIsUpdateRow = True
                                End With
                                spread부품.Focus()
                            End If

                            If bIsUpdateRow Then
                                With spread부품.ActiveSheet
                                    With spread조립품.ActiveSheet
                                        ' calc매출단가 sets the guard back to True, so the rest of
                                        ' this branch runs with handlers enabled.
                                        Call calc매출단가(.ActiveRowIndex)
                                        getValueRowspread조립품(.ActiveRowIndex)
                                    End With

                                    If m_cls조립품정보.조립품코드 = "" Then
                                        MsgBox("조립품을 먼저 선택하십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                                        .ActiveColumnIndex = 3
                                        .Cells(nRow, nCol).Text = ""
                                        GoTo FUNC_END
                                    End If
                                    getValueRowspread부품(nRow)

                                    bDbState = True
                                    bTrans = False
                                    Try
                                        ' Same insert-or-update followed by the price save as in
                                        ' spread부품_EditModeOff.
                                        If m_cls조립품정보.ID = 0 Then '추가
                                            If g_작업환경.b로그기록여부_등록 Then
                                                log_type = "자료 추가"
                                                log_msg = "조립품 추가[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "," & m_cls조립품정보.부품명 & "," & m_cls조립품정보.부품코드 & "]"
                                                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                                            End If
                                            beginTrans()
                                            bTrans = True
                                            bDbState = m_cls조립품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                                            If bDbState = False Then
                                                Exit Try
                                            Else
                                                If bTrans Then commitTrans()
                                                bTrans = False
                                            End If
                                            .SetValue(nRow, 7, m_cls조립품정보.ID)
                                            .SetValue(nRow, 1, m_cls조립품정보.부품순서)
                                        Else
                                            If g_작업환경.b로그기록여부_등록 Then
                                                log_type = "자료 갱신"
                                                log_msg = "조립품 갱신[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "," & m_cls조립품정보.부품명 & "," & m_cls조립품정보.부품코드 & "]"
                                                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                                            End If
                                            beginTrans()
                                            bTrans = True
                                            bDbState = m_cls조립품정보.write레코드(DatabaseManager.cls기록종류.갱신, False)
                                            If bDbState = False Then
                                                Exit Try
                                            Else
                                                If bTrans Then commitTrans()
                                                bTrans = False
                                            End If
                                        End If
                                        If g_작업환경.b로그기록여부_등록 Then
                                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 성공", log_type, "1", "", 0)
                                        End If
                                        '조립품 매출 단가 갱신
                                        If g_작업환경.b로그기록여부_등록 Then
                                            log_type = "자료 갱신"
                                            log_msg = "조립품 매출단가 갱신[" & m_cls조립품정보.조립품명 & "," & m_cls조립품정보.조립품코드 & "]"
                                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 시작", log_type, "1", "", 0)
                                        End If
                                        beginTrans()
                                        bTrans = True
                                        cls_상품정보 = New cls상품마스터(SCR_ID)
                                        With cls_상품정보
                                            .상품코드 = m_cls조립품정보.조립품코드
                                            .상품소매출가격 = m_cls조립품정보.조립품매출단가
                                            bDbState = .update상품소매출가격(SCR_ID)
                                            If bDbState = False Then Exit Try
                                        End With
                                        If bTrans Then commitTrans()
                                        bTrans = False
                                        If g_작업환경.b로그기록여부_등록 Then
                                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 성공", log_type, "1", "", 0)
                                        End If
                                    Catch ex As Exception
                                        bDbState = False
                                        If bTrans Then rollbackTrans()
                                        bTrans = False
                                        If g_작업환경.b로그기록여부_등록 Then
                                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
                                        End If
                                        Throw New Exception(ex.ToString)
                                    End Try
                                    If bTrans And bDbState = False Then rollbackTrans()
                                    If Not bDbState Then
                                        If g_작업환경.b로그기록여부_등록 Then
                                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, log_msg & " 실패", log_type, "1", "", 0)
                                        End If
                                    End If
                                End With
                            End If
                            spread부품.EditMode = True '바로 이어서 입력할 수 있도록
                            spread부품.ActiveSheet.ActiveColumnIndex = 4
                        Case 4
                            If str분류 = "" Then GoTo FUNC_END

                            spread부품.EditMode = True '바로 이어서 입력할 수 있도록
                            spread부품.ActiveSheet.ActiveColumnIndex = 3
                            ' After a quantity, the cursor moves down one row to the product name
                            ' column.
                            spread부품.ActiveSheet.ActiveRowIndex = spread부품.ActiveSheet.ActiveRowIndex + 1
                    End Select
                    nRow = spread부품.ActiveSheet.ActiveRowIndex
                    nCol = spread부품.ActiveSheet.ActiveColumnIndex
                    ' Highlighted here because EnterCell returns early while the guard is off.
                    spread부품.ActiveSheet.Cells(nRow, nCol).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                Case Else

            End Select

FUNC_END:
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Restored on every path, including the GoTo FUNC_END jumps.
        m_bDoEvents = True
    End Sub


    Private Sub spread조립품_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles spread조립품.EnterCell
        If m_bDoEvents = False Then Exit Sub
        With spread조립품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            .Cells(e.Row, e.Column).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
        End With

    End Sub

    Private Sub spread조립품_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread조립품.Leave
        If m_bDoEvents = False Then Exit Sub
        With spread조립품.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
        End With
    End Sub

    ''' <summary>
    ''' Keyboard handling for the top grid. Escape closes the form. Enter moves from category to
    ''' name, from name to the bottom grid, and from price to the next row's name. The guard stays
    ''' off while columns change so that the cell handlers do not react.
    ''' </summary>
    Private Sub spread조립품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread조립품.KeyDown
        Dim nCol As Integer
        Dim nRow As Integer
        Dim str분류 As String

        Try
            If m_bDoEvents = False Then Exit Sub

            m_bDoEvents = False

            If spread조립품.ActiveSheet.RowCount > 0 Then
                nRow = spread조립품.ActiveSheet.ActiveRowIndex
                nCol = spread조립품.ActiveSheet.ActiveColumnIndex
                str분류 = Trim(spread조립품.ActiveSheet.Cells(nRow, nCol).Text)
            Else
                str분류 = ""
            End If

            Select Case e.KeyValue
                Case Keys.Escape
                    Call process닫기()
                    GoTo FUNC_END
                Case Keys.Enter
                    If spread조립품.ActiveSheet.RowCount <= 0 Then GoTo FUNC_END
                    spread조립품.ActiveSheet.Cells(nRow, nCol).ResetBorder()

                    Select Case nCol
                        Case 0
                            If str분류 = "" Then GoTo FUNC_END

                            spread조립품.EditMode = True '바로 이어서 입력할 수 있도록
                            spread조립품.ActiveSheet.ActiveColumnIndex = 1
                        Case 1
                            Dim nID As Integer
                            If str분류 = "" Then GoTo FUNC_END

                            ' With the setup from initSpread, column 2 stays locked, so after a
                            ' name the cursor jumps to the first component row: column 3 when that
                            ' row's category cell has text, otherwise column 2. The guard is
                            ' turned back on first so that the bottom grid's focus and cell
                            ' handlers run.
                            If spread조립품.ActiveSheet.Columns(2).Locked Then
                                m_bDoEvents = True
                                spread부품.Focus()
                                nID = 2
                                If spread부품.ActiveSheet.RowCount > 0 Then
                                    If spread부품.ActiveSheet.Cells(0, 2).Text <> "" Then
                                        nID = 3
                                    Else
                                        nID = 2
                                    End If
                                    spread부품.ActiveSheet.ActiveColumnIndex = nID
                                    spread부품.ActiveSheet.Cells(0, nID).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                                End If
                                GoTo FUNC_END
                            Else
                                spread조립품.EditMode = True '바로 이어서 입력할 수 있도록
                                spread조립품.ActiveSheet.ActiveColumnIndex = 2
                            End If
                        Case 2
                            If str분류 = "" Then GoTo FUNC_END

                            spread조립품.EditMode = True '바로 이어서 입력할 수 있도록
                            spread조립품.ActiveSheet.ActiveColumnIndex = 1
                            spread조립품.ActiveSheet.ActiveRowIndex = spread조립품.ActiveSheet.ActiveRowIndex + 1
                    End Select
                    nRow = spread조립품.ActiveSheet.ActiveRowIndex
                    nCol = spread조립품.ActiveSheet.ActiveColumnIndex
                    spread조립품.ActiveSheet.Cells(nRow, nCol).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                Case Else

            End Select

FUNC_END:
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Enter, Down or PageDown moves from the category combo to the search text.
    ''' </summary>
    Private Sub cb상품분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb상품분류.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter, Keys.Down, Keys.PageDown
                ed검색어.Focus()
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Enter, Down or PageDown moves on to the search button; Up goes back to the category combo.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter, Keys.Down, Keys.PageDown
                btn검색.Focus()
            Case Keys.Up
                cb상품분류.Focus()
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Enter, Down or PageDown on the search button runs the search directly; Up returns to the
    ''' search text.
    ''' </summary>
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter, Keys.Down, Keys.PageDown
                Call process검색()
            Case Keys.Up
                ed검색어.Focus()
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' A mouse click runs the same search, but only while the guard is on.
    ''' </summary>
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

End Class
