Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 6450: the account groups (계정그룹식별자) that 6410 (계정과목 등록) picks from. Rows are edited in the
''' sheet; 기록 writes the changed rows, 폐기 discards or restores the active one.
''' </summary>
Partial Public Class GroupForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "6450-계정그룹"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Field names in column order, matching the COL_ constants 0 to 5. The trailing empty name is
    ''' the COL_수정여부 column, which holds no field, and the whole array goes with its length to
    ''' loadSpread.
    ''' </summary>
    Private strFieldArray() As String = {"그룹식별자코드", "그룹식별자", "수정가능여부", "폐기여부", "ID", ""}
    Private Const COL_코드 As Integer = 0
    Private Const COL_그룹 As Integer = 1
    Private Const COL_수정가능여부 As Integer = 2
    Private Const COL_폐기여부 As Integer = 3
    Private Const COL_ID As Integer = 4
    ''' <summary>
    ''' The column holds "Y" on rows changed since the last load or write. process기록 writes only
    ''' these rows, and closing the form asks about them.
    ''' </summary>
    Private Const COL_수정여부 As Integer = 5

    ''' <summary>
    ''' This stays False during load and while process검색 refills the sheet. That way the EditModeOff
    ''' and ButtonClicked handlers do not mark rows that are only being filled.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' One object is reused for every row. process기록 and process폐기 overwrite its ID and fields
    ''' before each write, so nothing from an earlier row carries over.
    ''' </summary>
    Private m_계정그룹 As New cls계정그룹식별자(SCR_ID)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread()
        Dim ct As New TextCellType
        Dim ck As New CheckBoxCellType
        Dim i As Integer
        With spread계정그룹.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            ' Every column first gets the text type. Two columns are then switched to checkboxes,
            ' and 폐기여부 is locked so only the 폐기 tool changes it.
            For i = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            .Columns(COL_수정가능여부).CellType = ck
            .Columns(COL_폐기여부).CellType = ck
            .Columns(COL_폐기여부).Locked = True
        End With
        cls공통.spread키재정의(spread계정그룹, True)
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        Call initSpread()
        Return True
    End Function

    Private Sub process검색()
        m_bDoEvents = False
        m_계정그룹.loadSpread(spread계정그룹, strFieldArray, strFieldArray.Length)
        With spread계정그룹.ActiveSheet
            ' A saved group keeps its code; only new rows take one.
            For row As Integer = 0 To .RowCount - 1
                .Cells(row, COL_코드).Locked = True
            Next
        End With
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The new row goes at the end with editable ticked, not discarded, and marked "Y". It is
    ''' written even if left untouched, and its empty ID cell makes process기록 add it rather than
    ''' update it.
    ''' </summary>
    Private Sub process추가()
        With spread계정그룹.ActiveSheet
            Dim row As Integer = .RowCount
            .AddRows(row, 1)
            .Cells(row, COL_수정가능여부).Formula = "True"
            .Cells(row, COL_폐기여부).Formula = "False"
            .Cells(row, COL_수정여부).Text = "Y"
            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_코드
        End With
        spread계정그룹.Focus()
    End Sub

    ''' <summary>Writes every changed row: new rows (no ID) are added, the others updated by ID.</summary>
    Private Function process기록() As Boolean
        Dim row As Integer
        With spread계정그룹.ActiveSheet
            ' The loop stops at the first marked row with no code. For example, with rows 0 and 2
            ' marked and row 2 empty, row 0 is written and cleared, row 2 becomes active, and no
            ' reload runs.
            For row = 0 To .RowCount - 1
                If .Cells(row, COL_수정여부).Text <> "Y" Then Continue For
                m_계정그룹.ID = CInt(cls공통.checknull(.Cells(row, COL_ID).Text, "N"))
                m_계정그룹.그룹식별자코드 = Trim(.Cells(row, COL_코드).Text)
                m_계정그룹.그룹식별자 = Trim(.Cells(row, COL_그룹).Text)
                ' The checkbox value is compared as the text "True" and stored as "Y" or "N".
                m_계정그룹.수정가능여부 = IIf(CStr(.Cells(row, COL_수정가능여부).Value) = "True", "Y", "N")
                If m_계정그룹.그룹식별자코드 = "" Then
                    MsgBox("그룹코드를 입력하여 주십시오.", MsgBoxStyle.Information)
                    .ActiveRowIndex = row
                    Return False
                End If
                ' A failed write returns at once, which leaves this row and the later ones still
                ' marked.
                If m_계정그룹.write레코드(IIf(m_계정그룹.ID = 0, DatabaseManager.cls기록종류.추가, DatabaseManager.cls기록종류.갱신)) = False Then Return False
                .Cells(row, COL_수정여부).Text = ""
            Next
        End With
        ' The reload runs only after every marked row is written. It also locks the codes of the
        ' rows just added.
        Call process검색()
        Return True
    End Function

    Private Sub process폐기()
        With spread계정그룹.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            Dim row As Integer = .ActiveRowIndex
            m_계정그룹.ID = CInt(cls공통.checknull(.Cells(row, COL_ID).Text, "N"))
            ' A row never saved has no ID. It is removed without a prompt, and its edits are lost.
            If m_계정그룹.ID = 0 Then
                .Rows.Remove(row, 1)
                Exit Sub
            End If
            ' The row's current state decides the action: an unticked row is discarded ("Y") and a
            ' ticked one restored ("N").
            Dim b폐기 As Boolean = CStr(.Cells(row, COL_폐기여부).Value) <> "True"
            If MsgBox("계정그룹[" & .Cells(row, COL_그룹).Text & "]를 " & IIf(b폐기, "폐기", "복원") & "하겠습니까?", _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
            ' The cell changes only when the update succeeds. The row is not marked, because the
            ' change is already written.
            If m_계정그룹.update폐기여부(IIf(b폐기, "Y", "N")) Then .Cells(row, COL_폐기여부).Formula = IIf(b폐기, "True", "False")
        End With
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub GroupForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub GroupForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Every activation restarts the screen saver timer, but only the first one loads the
        ' sheet.
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub GroupForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With spread계정그룹.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                If .Cells(row, COL_수정여부).Text = "Y" Then
                    ' Only the first marked row triggers the question. Answering No closes without
                    ' writing, and a failed write keeps the form open.
                    If MsgBox("수정된 자료가 있습니다. 기록하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then e.Cancel = Not process기록()
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub GroupForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.N : If e.Control Then Call process추가()
            Case Keys.F12 : Call process기록()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : Call process추가()
                Case "기록" : Call process기록()
                Case "폐기" : Call process폐기()
                Case "닫기" : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread계정그룹_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread계정그룹.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        With spread계정그룹.ActiveSheet
            ' Ending any edit marks the active row as changed, even if the value stayed the same.
            If .RowCount > 0 Then .Cells(.ActiveRowIndex, COL_수정여부).Text = "Y"
        End With
    End Sub

    Private Sub spread계정그룹_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread계정그룹.ButtonClicked
        If m_bDoEvents = False Then Exit Sub
        ' A checkbox click marks its row changed, since ButtonClicked fires for it without an edit
        ' mode.
        spread계정그룹.ActiveSheet.Cells(e.Row, COL_수정여부).Text = "Y"
    End Sub
End Class
