Option Strict Off
Option Explicit On

''' <summary>
''' 6490: the departments (부서정보 관리) of the business site, opened from the employee master. The
''' sheet lists the departments; a new one goes under the level and upper department chosen above and
''' gets its code from its level's code length (cls부서.write부서레코드), a name is changed in place,
''' and a department that no employee belongs to can be discarded.
''' </summary>
Public Class frm6490
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The screen ID sets the window title and is the caller name passed to the department classes
    ''' and to disErrMsg.
    ''' </summary>
    Public Shared ScreenId As String = "6490-부서정보 관리"

    ''' <summary>
    ''' These constants index both the sheet columns and strFieldArray, so their order must match.
    ''' COL_SEQ holds the record ID, and COL_COUNT (six) is the field count passed to loadSpread부서.
    ''' </summary>
    Public Const COL_부서코드 As Integer = 0
    Public Const COL_부서명 As Integer = 1
    Public Const COL_부서단계 As Integer = 2
    Public Const COL_부서상위코드 As Integer = 3
    Public Const COL_폐기여부 As Integer = 4
    Public Const COL_SEQ As Integer = 5
    Public Const COL_COUNT As Integer = 6
    Public strFieldArray() As String = {"부서코드", "부서명", "부서단계", "부서상위코드", "폐기여부", "ID"}

    ''' <summary>
    ''' This instance loads the sheet and writes and discards records. do기록 fills a separate cls부서
    ''' with one row's values and hands it to this one.
    ''' </summary>
    Private m_cls부서 As New cls부서(ScreenId)
    ''' <summary>
    ''' The flag is False during Load and while EditModeOff is writing a row. That stops events
    ''' raised by the write itself from starting another write.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread부서()
        Dim ct As New FarPoint.Win.Spread.CellType.TextCellType
        With spread부서.ActiveSheet
            .RowHeader.DefaultStyle.CellType = ct
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To COL_COUNT - 1
                .Columns(i).CellType = ct
                ' Only the name column can be edited. Code, level, upper code and ID are set by
                ' the program.
                .Columns(i).Locked = (i <> COL_부서명)
                .Columns(i).AllowAutoSort = True
            Next
            ' The discard flag and ID columns stay loaded but hidden.
            .Columns(COL_폐기여부).Visible = False
            .Columns(COL_SEQ).Visible = False
        End With
        cls공통.spread키재정의(spread부서, True)
    End Sub

    ''' <summary>The levels, and the departments that a new one can go under.</summary>
    Private Sub initDialogItems()
        ' The chosen level is read before the list is cleared, so the same level can be selected
        ' again after reloading. process추가 reads n단계 = 0 in the same way as "no level chosen".
        Dim n단계 As Integer = CInt(cls공통.checknull(cls공통.getSplitValue(cb부서단계.Text, 1), "N"))
        Dim cls단계 As New cls부서단계(ScreenId)
        cb부서단계.Items.Clear()
        cls단계.load부서단계(cb부서단계)
        For i As Integer = 0 To cb부서단계.Items.Count - 1
            ' After reloading, the item whose second split part equals the previous level is
            ' selected again.
            If cls공통.getSplitValue(CStr(cb부서단계.Items(i)), 1) = CStr(n단계) Then cb부서단계.SelectedIndex = i
        Next
        ' When the previous level is no longer found, for example on the first load while the box
        ' is still empty, the first level is chosen.
        If cb부서단계.SelectedIndex < 0 And cb부서단계.Items.Count > 0 Then cb부서단계.SelectedIndex = 0
        cb상위부서.Items.Clear()
        ' The upper department list is rebuilt too, so departments added, renamed or discarded on
        ' this screen appear as choices.
        cls부서.makeComboItems부서(cb상위부서, True)
    End Sub

    Private Function initForms() As Boolean
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        initSpread부서()
        initDialogItems()
        ' The result of loading the sheet is initForms' result, and a False result makes Load
        ' close the form.
        Return displaySpread부서()
    End Function

    Private Function displaySpread부서() As Boolean
        Return m_cls부서.loadSpread부서(spread부서, strFieldArray, COL_COUNT, 0, False)
    End Function

    ''' <summary>A blank row at the chosen level and under the chosen upper category, its name to be typed.</summary>
    Private Sub process추가()
        Dim n단계 As Integer = CInt(cls공통.checknull(cls공통.getSplitValue(cb부서단계.Text, 1), "N"))
        Dim str상위코드 As String = ""
        ' A level of 0 means no level is chosen.
        If n단계 = 0 Then
            MsgBox("부서단계를 선택하십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A level-1 department has no upper department and keeps an empty upper code.
        If n단계 > 1 Then
            str상위코드 = cls공통.getSplitValue(cb상위부서.Text, 1)
            ' The upper department must exist and sit exactly one level above. For example, a new
            ' level-3 department under a level-1 department is refused with "2단계의 상위부서를 선택하십시오".
            If str상위코드 = "" Or cls공통.getSplitValue(cb상위부서.Text, 2) <> CStr(n단계 - 1) Then
                MsgBox(n단계 - 1 & "단계의 상위부서를 선택하십시오.", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        With spread부서.ActiveSheet
            Dim row As Integer = .RowCount
            ' The new row is appended with an empty code column, which is how do기록 tells a new
            ' department from an existing one.
            .AddRows(row, 1)
            .Cells(row, COL_부서단계).Text = CStr(n단계)
            .Cells(row, COL_부서상위코드).Text = str상위코드
            .Cells(row, COL_폐기여부).Text = "N"
            ' The cursor moves to the new row's name cell. Typing the name and leaving edit mode
            ' raises EditModeOff, which calls do기록.
            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_부서명
        End With
        spread부서.Focus()
    End Sub

    ''' <summary>Writes the name of a row: a row with no code yet is a new department and gets its code.</summary>
    Private Sub do기록(ByVal row As Integer)
        With spread부서.ActiveSheet
            ' ActiveRowIndex can be -1 when no row is active, so out-of-range rows are ignored.
            If row < 0 Or row >= .RowCount Then Exit Sub
            Dim 부서 As New cls부서(ScreenId)
            부서.사업장코드 = g_작업환경.사업장코드
            부서.부서코드 = Trim(.Cells(row, COL_부서코드).Text)
            부서.부서명 = Trim(.Cells(row, COL_부서명).Text)
            부서.부서단계 = CInt(cls공통.checknull(.Cells(row, COL_부서단계).Text, "N"))
            부서.부서상위코드 = Trim(.Cells(row, COL_부서상위코드).Text)
            부서.폐기여부 = "N"
            ' A row with an empty name is not written. A new row left blank keeps no code and
            ' stays unsaved until 폐기 removes it.
            If 부서.부서명 = "" Then Exit Sub
            If 부서.부서코드 = "" Then
                ' write부서레코드 gives the department its code. The code is copied into the sheet so
                ' that the next edit of this row takes the update path instead of adding the
                ' department again.
                If Not m_cls부서.write부서레코드(부서, DatabaseManager.cls작업종류.추가) Then Exit Sub
                .Cells(row, COL_부서코드).Text = 부서.부서코드
            Else
                If Not m_cls부서.write부서레코드(부서, DatabaseManager.cls작업종류.수정, True) Then Exit Sub
            End If
        End With
        ' Both combo boxes are reloaded only after a successful write, because every failure exits
        ' above.
        initDialogItems()
    End Sub

    ''' <summary>Discards the chosen department unless an employee still belongs to it.</summary>
    Private Sub process폐기()
        Dim bExist As Boolean
        With spread부서.ActiveSheet
            Dim row As Integer = .ActiveRowIndex
            If row < 0 Or row >= .RowCount Then Exit Sub
            Dim str코드 As String = Trim(.Cells(row, COL_부서코드).Text)
            ' A row that has no code was never written, so it is simply removed from the sheet.
            If str코드 = "" Then
                .RemoveRows(row, 1)
                Exit Sub
            End If
            ' If the employee check itself fails the discard stops; otherwise bExist is set by
            ' reference.
            If Not m_cls부서.exist직원정보(ScreenId, str코드, bExist) Then Exit Sub
            If bExist Then
                MsgBox("이 부서에 속한 직원이 있어 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' The confirmation comes only after the employee check, so a department that still has
            ' employees is never offered for discarding.
            If MsgBox("부서 [" & .Cells(row, COL_부서명).Text & "]을(를) 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            ' The row leaves the sheet only after the database update succeeds.
            If Not m_cls부서.update부서폐기(ScreenId, str코드, True) Then Exit Sub
            .RemoveRows(row, 1)
        End With
        initDialogItems()
    End Sub

    Private Sub process새로고치기()
        initDialogItems()
        ' The combo boxes are refreshed first and the sheet is then reloaded from the database,
        ' dropping any unsaved rows.
        displaySpread부서()
    End Sub

    Private Sub process부서단계()
        Dim frm As New DepartmentLevelForm
        ' The level screen is modal. Once it closes, the combo boxes are reloaded so any level
        ' changes made there show here.
        frm.ShowDialog()
        initDialogItems()
    End Sub

    Private Sub process닫기()
        Close()
    End Sub

    Private Sub frm6490_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handlers stay gated for the whole of initialisation and open only if it succeeds.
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

    Private Sub frm6490_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6490_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가()
                Case "폐기" : process폐기()
                Case "새로고치기" : process새로고치기()
                Case "6491" : process부서단계()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread부서_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread부서.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Try
            ' The gate closes before writing, so events that the write raises cannot run do기록
            ' again. It reopens after the Try, even after an error.
            m_bDoEvents = False
            do기록(spread부서.ActiveSheet.ActiveRowIndex)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub spread부서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread부서.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.KeyCode
                ' Only Ctrl+N adds a row. N on its own falls through and does nothing here.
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
