Option Strict Off
Option Explicit On

''' <summary>
''' The assembly templates (조립품 템플릿, cls조립품구성), opened from 6160: each assembly category lists
''' the part categories that an assembly of it is made of, in order. A category becomes a template
''' with its first part category; parts are added, changed and removed in the right-hand sheet, and
''' a whole template is discarded from the left-hand one. 6160 reloads its category list on return.
''' </summary>
Public Class AssemblyTemplateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id given to the window title, to the cls조립품구성 instance, to every error message and to
    ''' the work-status reset when the form closes.
    ''' </summary>
    Public Const SCR_ID As String = "6161-조립품 템플릿"
    Private m_strCallerID As String = ""

    ''' <summary>
    ''' The order column holds the number a part row gets once it is stored, and stays blank on a
    ''' row not yet written. do기록 and process폐기 both use it to tell new rows from stored ones.
    ''' </summary>
    Private Const COL_순서 As Integer = 0
    Private Const COL_부품분류 As Integer = 1

    ''' <summary>
    ''' One shared instance whose properties act as the arguments of its next call. process부품분류검색
    ''' sets the assembly code, and do기록 or process폐기 set the part code and order just before they
    ''' write or delete.
    ''' </summary>
    Private m_cls조립품구성 As cls조립품구성
    ''' <summary>
    ''' Stays False until initForms has finished, so the handlers below ignore events raised while
    ''' the sheets and combo are being filled. If loading fails it is never set and the form closes.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Public Sub New(Optional ByVal strCallerID As String = "")
        MyBase.New()
        InitializeComponent()
        m_strCallerID = cls공통.getScrId(strCallerID)
    End Sub

    ''' <summary>
    ''' Both sheets get locked text columns and the work-environment colours. The left sheet then
    ''' selects whole rows and hides column 1, and only the right sheet's part column becomes an
    ''' editable combo.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New FarPoint.Win.Spread.CellType.TextCellType
        Dim cb As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        cb.MaxDrop = 30
        cls상품분류.load상품분류(cb, True)
        For Each spread As FarPoint.Win.Spread.FpSpread In New FarPoint.Win.Spread.FpSpread() {spread조립품분류, spread부품분류}
            With spread.ActiveSheet
                .RowCount = 0
                .RowHeader.DefaultStyle.CellType = ct
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
                .Columns(0).CellType = ct
                .Columns(1).CellType = ct
                .Columns(0).Locked = True
                .Columns(1).Locked = True
            End With
        Next
        spread조립품분류.ActiveSheet.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        ' Column 1 keeps the full combo text of each assembly category, and process부품분류검색 and
        ' process조립품분류추가 read the code from it.
        spread조립품분류.ActiveSheet.Columns(1).Visible = False
        ' These two lines must follow the loop, which sets text cells and locks every column of
        ' both sheets and would otherwise undo them.
        spread부품분류.ActiveSheet.Columns(COL_부품분류).CellType = cb
        spread부품분류.ActiveSheet.Columns(COL_부품분류).Locked = False
    End Sub

    ''' <summary>
    ''' The cls조립품구성 instance is built and the sheets prepared before process새로고치기 loads data into
    ''' them. Any failure surfaces as an exception caught in the Load handler.
    ''' </summary>
    Private Function initForms() As Boolean
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        m_cls조립품구성 = New cls조립품구성(SCR_ID)
        initSpread()
        cb조립품분류.Items.Clear()
        cls상품분류.makeComboItems상품분류(cb조립품분류, False)
        process새로고치기()
        Return True
    End Function

    ''' <summary>The templates; the first one's parts show.</summary>
    Private Sub process새로고치기()
        ' After loading, the first row is selected. With an empty left sheet, process부품분류검색 only
        ' clears the right one.
        m_cls조립품구성.loadSpread_조립품분류(spread조립품분류)
        process부품분류검색(0)
    End Sub

    ''' <summary>The part categories of the template of a row of the left sheet.</summary>
    Private Sub process부품분류검색(ByVal row As Integer)
        ' The right sheet is cleared first, so a row out of range leaves it empty.
        spread부품분류.ActiveSheet.RowCount = 0
        With spread조립품분류.ActiveSheet
            If row < 0 Or row >= .RowCount Then Exit Sub
            ' Setting the active row makes the selection visible when this is called from code
            ' rather than by a click.
            .ActiveRowIndex = row
            ' Part 1 of the hidden full text is the assembly category code. From here on,
            ' process추가, do기록, process폐기 and process조립품폐기 work on this template.
            m_cls조립품구성.조립품분류코드 = cls공통.getSplitValue(.Cells(row, 1).Text, 1)
            ' This label text is what the discard confirmation names.
            lb조립품분류.Text = Trim(.Cells(row, 0).Text)
        End With
        m_cls조립품구성.loadSpread_부품분류(spread부품분류, False, 0)
    End Sub

    ''' <summary>Puts the category chosen above in the left sheet, as a template still without parts.</summary>
    Private Sub process조립품분류추가()
        ' Part 1 of the combo text is the code, so an empty code means nothing usable was chosen.
        Dim str코드 As String = cls공통.getSplitValue(cb조립품분류.Text, 1)
        If str코드 = "" Then
            MsgBox("조립품 분류를 선택하십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If
        With spread조립품분류.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                ' A category already listed is only selected, so the left sheet never gets a
                ' duplicate and no blank part row is added for it.
                If cls공통.getSplitValue(.Cells(row, 1).Text, 1) = str코드 Then process부품분류검색(row) : Exit Sub
            Next
            ' The new row exists only on screen, and nothing is stored until a first part category
            ' is picked in do기록. Column 0 gets part 0 of the text and column 1 the whole text, the
            ' same shape as loaded rows.
            .AddRows(.RowCount, 1)
            .Cells(.RowCount - 1, 0).Text = cls공통.getSplitValue(cb조립품분류.Text, 0)
            .Cells(.RowCount - 1, 1).Text = cb조립품분류.Text
            process부품분류검색(.RowCount - 1)
        End With
        ' A blank part row opens at once, so the new template gets its first part category.
        process추가()
    End Sub

    ''' <summary>A blank part row of the template, its category to be picked.</summary>
    Private Sub process추가()
        If m_cls조립품구성.조립품분류코드 = "" Then
            MsgBox("조립품 분류를 먼저 선택하십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If
        With spread부품분류.ActiveSheet
            ' The new row's order cell is blank, so do기록 adds it rather than updating it.
            .AddRows(.RowCount, 1)
            .ActiveRowIndex = .RowCount - 1
            .ActiveColumnIndex = COL_부품분류
        End With
        spread부품분류.Focus()
    End Sub

    ''' <summary>Writes the part category of a row: a row with no order yet is added at the end of the template.</summary>
    Private Sub do기록(ByVal row As Integer)
        With spread부품분류.ActiveSheet
            If row < 0 Or row >= .RowCount Then Exit Sub
            ' Closing the combo without a choice leaves no code, and nothing is written.
            Dim str부품분류코드 As String = cls공통.getSplitValue(.Cells(row, COL_부품분류).Text, 1)
            If str부품분류코드 = "" Or m_cls조립품구성.조립품분류코드 = "" Then Exit Sub
            m_cls조립품구성.사업장코드 = g_작업환경.사업장코드
            m_cls조립품구성.부품분류코드 = str부품분류코드
            m_cls조립품구성.비고 = ""
            ' A blank order cell has to come out of checknull as 0 here, because 0 is what marks a
            ' row not yet stored.
            m_cls조립품구성.부품분류순서 = CInt(cls공통.checknull(.Cells(row, COL_순서).Text, "N"))
            If m_cls조립품구성.부품분류순서 = 0 Then
                ' After an insert, the order the instance now holds is copied into the row.
                ' Picking another category on that row later then updates the same record instead
                ' of adding a second one.
                If Not m_cls조립품구성.write레코드(DatabaseManager.cls기록종류.추가) Then Exit Sub
                .Cells(row, COL_순서).Text = CStr(m_cls조립품구성.부품분류순서)
            Else
                ' A row that already has an order is written as an update carrying that order.
                m_cls조립품구성.write레코드(DatabaseManager.cls기록종류.갱신)
            End If
        End With
    End Sub

    ''' <summary>Removes the chosen part category from the template.</summary>
    Private Sub process폐기()
        With spread부품분류.ActiveSheet
            Dim row As Integer = .ActiveRowIndex
            If row < 0 Or row >= .RowCount Then Exit Sub
            ' The order set here, together with the assembly code of the selected template, is
            ' what delete부품분류 acts on.
            m_cls조립품구성.부품분류순서 = CInt(cls공통.checknull(.Cells(row, COL_순서).Text, "N"))
            ' A row with order 0 was never stored, so it is removed from the sheet with no
            ' question and no database call.
            If m_cls조립품구성.부품분류순서 <> 0 Then
                If MsgBox("부품분류 [" & Trim(.Cells(row, COL_부품분류).Text) & "]을(를) 템플릿에서 삭제하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
                ' If the delete fails, the row stays on screen.
                If Not m_cls조립품구성.delete부품분류() Then Exit Sub
            End If
            .RemoveRows(row, 1)
        End With
    End Sub

    ''' <summary>Discards the whole template of the chosen assembly category.</summary>
    Private Sub process조립품폐기()
        If m_cls조립품구성.조립품분류코드 = "" Then Exit Sub
        If MsgBox("조립품 템플릿 [" & lb조립품분류.Text & "]을(를) 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' update폐기여부("Y") marks the whole template. Only on success is the left sheet reloaded and
        ' its first row selected.
        If m_cls조립품구성.update폐기여부("Y") Then process새로고치기()
    End Sub

    Private Sub process닫기()
        ' Closing raises the Closing handler, which clears this screen's work status.
        Close()
    End Sub

    Private Sub AssemblyTemplateForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Events stay off during initForms. An exception there is reported and the form closes
        ' without ever enabling them.
        m_bDoEvents = False
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub AssemblyTemplateForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        ' An exception in any action is reported without closing the form.
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가()
                Case "폐기" : process폐기()
                Case "조립품폐기" : process조립품폐기()
                Case "새로고치기" : process새로고치기()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn조립품분류추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn조립품분류추가.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            process조립품분류추가()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread조립품분류_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread조립품분류.LeaveCell
        ' Only a move to another row reloads the parts; moving within the same row does nothing.
        If Not m_bDoEvents Or e.Row = e.NewRow Then Exit Sub
        Try
            process부품분류검색(e.NewRow)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread부품분류_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread부품분류.ComboCloseUp
        ' A part category is written as soon as its combo closes, so each pick is stored right
        ' away.
        If Not m_bDoEvents Or e.Column <> COL_부품분류 Then Exit Sub
        Try
            do기록(e.Row)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
