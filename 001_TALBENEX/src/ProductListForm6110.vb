Option Strict Off
Option Explicit On

''' <summary>
''' 6110: the product categories (상품분류 관리). The sheet lists the categories; a new one goes under
''' the level and upper category chosen above and gets its code from its level's code length
''' (cls상품분류.write상품분류레코드), a name is changed in place, and a category that no product uses
''' can be discarded. The product screens reload their category lists when it closes.
''' </summary>
Public Class ProductListForm6110
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to the cls상품분류 instances, set as the window title, and used in status and error
    ''' reports.
    ''' </summary>
    Public Shared ScreenId As String = "6110-상품분류 관리"
    Public m_strCallerID As String = ""
    ''' <summary>True once a category was added, renamed or discarded here.</summary>
    Public m_bModified As Boolean = False

    ''' <summary>
    ''' Column indices of the sheet. Each one is also the position of its field name in
    ''' strFieldArray, which loadSpread상품분류 receives together with COL_COUNT (6). A new column
    ''' therefore needs a constant and a field name at the same index.
    ''' </summary>
    Public Const COL_상품분류코드 As Integer = 0
    Public Const COL_상품분류명 As Integer = 1
    Public Const COL_상품분류단계 As Integer = 2
    Public Const COL_상품분류상위코드 As Integer = 3
    Public Const COL_상품분류폐기여부 As Integer = 4
    Public Const COL_SEQ As Integer = 5
    Public Const COL_COUNT As Integer = 6
    Public strFieldArray() As String = {"상품분류코드", "상품분류명", "상품분류단계", "상품분류상위코드", "상품분류폐기여부", "ID"}

    Private m_cls상품분류 As New cls상품분류(ScreenId)
    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread상품분류()
        Dim ct As New FarPoint.Win.Spread.CellType.TextCellType
        With spread상품분류.ActiveSheet
            .RowHeader.DefaultStyle.CellType = ct
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            ' Every column is text and sortable, but only the name column is unlocked, so
            ' EditModeOff follows only a name edit.
            For i As Integer = 0 To COL_COUNT - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = (i <> COL_상품분류명)
                .Columns(i).AllowAutoSort = True
            Next
            ' The discard flag and ID columns are loaded but hidden.
            .Columns(COL_상품분류폐기여부).Visible = False
            .Columns(COL_SEQ).Visible = False
        End With
        cls공통.spread키재정의(spread상품분류, True)
    End Sub

    ''' <summary>The levels, and the categories that a new one can go under.</summary>
    Private Sub initDialogItems()
        ' Reads the level selected before the combo is refilled so the same level can be selected
        ' again. For example, with level 2 chosen, the reloaded item whose first split part is "2"
        ' is reselected.
        Dim n단계 As Integer = CInt(cls공통.checknull(cls공통.getSplitValue(cb분류단계.Text, 1), "N"))
        Dim cls단계 As New cls상품분류단계
        cb분류단계.Items.Clear()
        cls단계.load상품분류단계(cb분류단계)
        For i As Integer = 0 To cb분류단계.Items.Count - 1
            If cls공통.getSplitValue(CStr(cb분류단계.Items(i)), 1) = CStr(n단계) Then cb분류단계.SelectedIndex = i
        Next
        ' If the old level is gone or none was chosen, the first level is taken.
        If cb분류단계.SelectedIndex < 0 And cb분류단계.Items.Count > 0 Then cb분류단계.SelectedIndex = 0
        cb상위분류.Items.Clear()
        ' Rebuilt on each call, so categories added, renamed or discarded here show up in the
        ' upper-category list at once.
        cls상품분류.makeComboItems상품분류(cb상위분류, True)
    End Sub

    Private Function initForms() As Boolean
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        initSpread상품분류()
        initDialogItems()
        ' The sheet load decides the form's load result; False makes the Load handler close the
        ' form.
        Return displaySpread상품분류()
    End Function

    Private Function displaySpread상품분류() As Boolean
        Return m_cls상품분류.loadSpread상품분류(spread상품분류, strFieldArray, COL_COUNT, 0, False)
    End Function

    ''' <summary>A blank row at the chosen level and under the chosen upper category, its name to be typed.</summary>
    Private Sub process추가()
        Dim n단계 As Integer = CInt(cls공통.checknull(cls공통.getSplitValue(cb분류단계.Text, 1), "N"))
        Dim str상위코드 As String = ""
        ' A level of 0 means none was chosen.
        If n단계 = 0 Then
            MsgBox("상품분류단계를 선택하십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Level 1 needs no upper category. A deeper level needs one whose second split part is
        ' exactly one level up, so a level-3 category must go under a level-2 one.
        If n단계 > 1 Then
            str상위코드 = cls공통.getSplitValue(cb상위분류.Text, 1)
            If str상위코드 = "" Or cls공통.getSplitValue(cb상위분류.Text, 2) <> CStr(n단계 - 1) Then
                MsgBox(n단계 - 1 & "단계의 상위분류를 선택하십시오.", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        With spread상품분류.ActiveSheet
            ' The new row has no code, which makes do기록 insert it rather than update it.
            Dim row As Integer = .RowCount
            .AddRows(row, 1)
            .Cells(row, COL_상품분류단계).Text = CStr(n단계)
            .Cells(row, COL_상품분류상위코드).Text = str상위코드
            .Cells(row, COL_상품분류폐기여부).Text = "N"
            ' Puts the cursor on the name cell. Leaving edit mode there triggers do기록.
            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_상품분류명
        End With
        spread상품분류.Focus()
    End Sub

    ''' <summary>Writes the name of a row: a row with no code yet is a new category and gets its code.</summary>
    Private Sub do기록(ByVal row As Integer)
        With spread상품분류.ActiveSheet
            If row < 0 Or row >= .RowCount Then Exit Sub
            Dim 분류 As New cls상품분류(ScreenId)
            분류.상품분류코드 = Trim(.Cells(row, COL_상품분류코드).Text)
            분류.상품분류명 = Trim(.Cells(row, COL_상품분류명).Text)
            분류.상품분류단계 = CInt(cls공통.checknull(.Cells(row, COL_상품분류단계).Text, "N"))
            분류.상품분류상위코드 = Trim(.Cells(row, COL_상품분류상위코드).Text)
            분류.상품분류폐기여부 = "N"
            ' A row with a blank name is not written and stays in the sheet without a code.
            If 분류.상품분류명 = "" Then Exit Sub
            If 분류.상품분류코드 = "" Then
                ' The code put in the cell is read back from 분류 after the add, where write상품분류레코드
                ' leaves it.
                If Not m_cls상품분류.write상품분류레코드(분류, DatabaseManager.cls기록종류.추가) Then Exit Sub
                .Cells(row, COL_상품분류코드).Text = 분류.상품분류코드
            Else
                If Not m_cls상품분류.write상품분류레코드(분류, DatabaseManager.cls기록종류.갱신, True) Then Exit Sub
            End If
        End With
        m_bModified = True
        ' Reloads both combos so the change shows in the upper-category list.
        initDialogItems()
    End Sub

    ''' <summary>Discards the chosen category unless a product still belongs to it.</summary>
    Private Sub process폐기()
        Dim bExist As Boolean
        With spread상품분류.ActiveSheet
            Dim row As Integer = .ActiveRowIndex
            If row < 0 Or row >= .RowCount Then Exit Sub
            Dim str코드 As String = Trim(.Cells(row, COL_상품분류코드).Text)
            ' A row that was never saved has no code and is just removed from the sheet, with no
            ' database call.
            If str코드 = "" Then
                .RemoveRows(row, 1)
                Exit Sub
            End If
            ' If the check itself fails, the discard stops. Otherwise bExist tells whether any
            ' product still uses the code.
            If Not m_cls상품분류.exist상품정보(ScreenId, str코드, bExist) Then Exit Sub
            If bExist Then
                MsgBox("이 상품분류에 속한 상품이 있어 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If MsgBox("상품분류 [" & .Cells(row, COL_상품분류명).Text & "]을(를) 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            ' The category is marked discarded first and only then removed from the sheet. A
            ' failed update leaves the row in place.
            If Not m_cls상품분류.update상품분류폐기(ScreenId, str코드, True) Then Exit Sub
            .RemoveRows(row, 1)
        End With
        m_bModified = True
        initDialogItems()
    End Sub

    Private Sub process새로고치기()
        initDialogItems()
        displaySpread상품분류()
    End Sub

    Private Sub process분류단계()
        ' Levels may change in the modal dialog, so both combos are reloaded after it closes.
        Dim frm As New ProductCategoryLevelForm
        frm.ShowDialog()
        initDialogItems()
    End Sub

    Private Sub process닫기()
        Close()
    End Sub

    Private Sub ProductListForm6110_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            If Not initForms() Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub ProductListForm6110_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub ProductListForm6110_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        ' Toolbar clicks are ignored until loading has finished and while a cell write is running.
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가()
                Case "폐기" : process폐기()
                Case "새로고치기" : process새로고치기()
                Case "6120" : process분류단계()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the active row whenever a cell leaves edit mode. m_bDoEvents is cleared for the write
    ''' so the toolbar and key handlers ignore input meanwhile. It is set again even if do기록 throws.
    ''' </summary>
    Private Sub spread상품분류_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품분류.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            do기록(spread상품분류.ActiveSheet.ActiveRowIndex)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub spread상품분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품분류.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.KeyCode
                ' Ctrl+N adds a row; N alone does nothing here.
                Case Keys.N : If e.Control Then process추가()
                Case Keys.F4 : process폐기()
                Case Keys.F5 : process새로고치기()
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
