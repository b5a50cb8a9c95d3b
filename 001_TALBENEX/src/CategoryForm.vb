Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 6420: the account classes (계정대분류) that 6400/6410 (계정과목) file accounts under. Rows are edited
''' in the sheet; 기록 writes the changed rows, 폐기 discards the active one (or restores it while the
''' discarded classes are shown).
''' </summary>
Partial Public Class CategoryForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "6420-계정분류"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' One name per sheet column in order; the sixth pairs with the COL_수정여부 marker column.
    ''' </summary>
    Private strFieldArray() As String = {"계정대분류", "계정대분류명", "상위분류", "비고", "수정가능여부", ""}
    Private Const COL_코드 As Integer = 0
    Private Const COL_분류명 As Integer = 1
    Private Const COL_상위분류 As Integer = 2
    Private Const COL_비고 As Integer = 3
    Private Const COL_수정가능여부 As Integer = 4
    ''' <summary>"A" marks a new row, "Y" a changed one.</summary>
    Private Const COL_수정여부 As Integer = 5

    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The classes are loaded on the first activation only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_계정대분류 As New cls계정대분류(SCR_ID)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' All columns take text except 수정가능여부, a checkbox; it and 상위분류 are locked, leaving the code,
    ''' name and 비고 to be typed into.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New TextCellType
        Dim i As Integer
        With spread계정대분류.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            .Columns(COL_상위분류).Locked = True
            .Columns(COL_수정가능여부).CellType = New CheckBoxCellType
            .Columns(COL_수정가능여부).Locked = True
        End With
        cls공통.spread키재정의(spread계정대분류, True)
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread()
        Return True
    End Function

    Private Sub process검색()
        ' Handlers are off while the sheet reloads, so rows filled here are not marked as edited.
        m_bDoEvents = False
        m_계정대분류.loadSpread계정대분류(spread계정대분류, strFieldArray, strFieldArray.Length, chk폐기여부.Checked)
        With spread계정대분류.ActiveSheet
            ' A saved class keeps its code; only new rows take one.
            For row As Integer = 0 To .RowCount - 1
                .Cells(row, COL_코드).Locked = True
            Next
        End With
        utbm1.Tools("폐기").SharedProps.Caption = IIf(chk폐기여부.Checked, "복원", "폐기")
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Appends an empty row marked "A" and puts the cursor on its code cell, which stays unlocked
    ''' until the next reload.
    ''' </summary>
    Private Sub process추가()
        With spread계정대분류.ActiveSheet
            Dim row As Integer = .RowCount
            .AddRows(row, 1)
            .Cells(row, COL_수정여부).Text = "A"
            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_코드
        End With
        spread계정대분류.Focus()
    End Sub

    ''' <summary>Writes every new or changed row.</summary>
    Private Function process기록() As Boolean
        Dim row As Integer
        Dim str수정여부 As String
        With spread계정대분류.ActiveSheet
            For row = 0 To .RowCount - 1
                str수정여부 = .Cells(row, COL_수정여부).Text
                If str수정여부 = "" Then Continue For
                m_계정대분류.계정대분류 = Trim(.Cells(row, COL_코드).Text)
                m_계정대분류.계정대분류명 = Trim(.Cells(row, COL_분류명).Text)
                m_계정대분류.비고 = Trim(.Cells(row, COL_비고).Text)
                ' Rows saved while the discarded classes are shown stay discarded.
                m_계정대분류.폐기여부 = IIf(chk폐기여부.Checked, "Y", "N")
                ' A row without a code stops the run there; rows before it are already written and
                ' unmarked, and rows after it keep their marks.
                If m_계정대분류.계정대분류 = "" Then
                    MsgBox("분류코드를 입력하여 주십시오.", MsgBoxStyle.Information)
                    .ActiveRowIndex = row
                    Return False
                End If
                ' A failed write also stops the run and returns False, leaving this row marked.
                If m_계정대분류.write계정대분류레코드(m_계정대분류, IIf(str수정여부 = "A", DatabaseManager.cls기록종류.추가, DatabaseManager.cls기록종류.갱신)) = False Then Return False
                .Cells(row, COL_수정여부).Text = ""
            Next
        End With
        ' The reload locks the codes of the rows just added.
        Call process검색()
        Return True
    End Function

    Private Sub process폐기()
        With spread계정대분류.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            Dim row As Integer = .ActiveRowIndex
            ' A row never written is simply dropped, with no question asked.
            If .Cells(row, COL_수정여부).Text = "A" Then
                .Rows.Remove(row, 1)
                Exit Sub
            End If
            ' True in the live list and False in the discarded one, where this tool restores.
            Dim b폐기 As Boolean = Not chk폐기여부.Checked
            If MsgBox("계정분류[" & .Cells(row, COL_분류명).Text & "]를 " & IIf(b폐기, "폐기", "복원") & "하겠습니까?", _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
            ' The row leaves the sheet only when the update succeeds.
            If m_계정대분류.update계정대분류폐기(Trim(.Cells(row, COL_코드).Text), b폐기) Then .Rows.Remove(row, 1)
        End With
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub CategoryForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' Loaded on the first activation only.
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub CategoryForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With spread계정대분류.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                ' The first marked row triggers one question. Yes writes all marked rows, and a
                ' failed write keeps the form open; No closes and drops the edits.
                If .Cells(row, COL_수정여부).Text <> "" Then
                    If MsgBox("수정된 자료가 있습니다. 기록하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then e.Cancel = Not process기록()
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub CategoryForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            ' Ctrl+N adds a row, F12 writes, Escape closes.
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

    Private Sub chk폐기여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub spread계정대분류_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread계정대분류.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        With spread계정대분류.ActiveSheet
            ' Any finished edit marks the active row "Y", whether or not the text changed; an "A"
            ' row keeps its mark, so it is still inserted.
            If .RowCount > 0 AndAlso .Cells(.ActiveRowIndex, COL_수정여부).Text = "" Then .Cells(.ActiveRowIndex, COL_수정여부).Text = "Y"
        End With
    End Sub
End Class
