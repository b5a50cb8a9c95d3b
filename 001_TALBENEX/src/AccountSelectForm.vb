' Shows the bank accounts for the working date in a spreadsheet grid and lets the user pick one,
' add one, or close. On load, initForm sets the title and grid columns. displaySpread then fills
' the grid through m_cls은행계좌, reads the active row back into that same object and shows the count
' and balance totals. Moving to another row rereads the record for that row, and choosing an
' account copies its number into public fields and closes the form. m_bDoEvents is cleared while
' loading so grid events raised during the refill are ignored, and it is set again once loading
' ends.
Option Strict Off
Option Explicit On

Public Class AccountSelectForm
    Inherits System.Windows.Forms.Form

    'FORMID:2121
    'FORMNAME:은행계좌 리스트 조회 및 선택
    Public Const SCR_ID As String = "2121-은행계좌 선택"

    ''' <summary>
    ''' The COL_ indexes follow the order of strFieldsArray, which loadSpread은행계좌 receives with a
    ''' count of 8, so adding or moving a column means changing both together.
    ''' </summary>
    Public Const COL_은행명 As Integer = 0
    Public Const COL_계좌번호 As Integer = 1
    Public Const COL_계좌명 As Integer = 2
    Public Const COL_예금주 As Integer = 3
    Public Const COL_기초잔액 As Integer = 4
    Public Const COL_현잔액 As Integer = 5
    Public Const COL_대출계좌한도금액 As Integer = 6
    Public Const COL_ID As Integer = 7
    Public Const COL_COUNT = 8

    Public Const m_strCallerID As String = ""
    ''' <summary>
    ''' Only process선택 sets m_bSelected and m_계좌번호, so m_bSelected stays False and the number stays
    ''' unset when the form is closed any other way.
    ''' </summary>
    Public m_bSelected As Boolean
    Public m_계좌번호 As String

    ''' <summary>
    ''' The toolbar, LeaveCell, double-click and grid KeyDown handlers check this flag and do
    ''' nothing while it is False.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False

    ''' <summary>
    ''' The count and totals are handed to loadSpread은행계좌 in displaySpread and only displayed
    ''' elsewhere; m_d총예금잔액 is the one value derived here, in setDialogItems.
    ''' </summary>
    Private m_n계좌개수 As Integer
    Private m_d총은행잔액 As Double
    Private m_d총은행기초잔액 As Double
    Private m_d총차입금잔액 As Double
    Private m_d총예금잔액 As Double
    ''' <summary>
    ''' getValueSpreadRow은행계좌 loads the current row into this object, and process선택 reads its 계좌번호,
    ''' so it holds the last row read.
    ''' </summary>
    Private m_cls은행계좌 As New cls은행계좌("")

    Public strFieldsArray() As String = {"은행명", "계좌번호", "계좌명", "예금주", "기초잔액", "현잔액", "대출계좌한도금액", "ID"}

    Private Function initSpreadTitle() As Boolean

        Dim txtCellType As New FarPoint.Win.Spread.CellType.TextCellType()

        With spread은행계좌.ActiveSheet
            'set row header column
            .RowHeader.DefaultStyle.CellType = txtCellType

            'set column Styles
            Dim nCol As Integer
            ' All eight columns become sortable text cells with no sort arrow; the money and ID
            ' columns then get number cells, which replace the text type.
            For nCol = 0 To 7
                .Columns(nCol).AllowAutoSort = True
                .Columns(nCol).Resizable = True
                .Columns(nCol).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(nCol).ShowSortIndicator = False
                .Columns(nCol).CellType = txtCellType
                .Columns(nCol).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next nCol

            ' The three money columns share this one NumberCellType instance, so a change to it
            ' applies to all three.
            Dim cellNumber As New FarPoint.Win.Spread.CellType.NumberCellType
            setNumCellValue(cellNumber, 0)

            Dim cellID As New FarPoint.Win.Spread.CellType.NumberCellType
            cellID.DecimalPlaces = 0

            .Columns(COL_기초잔액).CellType = cellNumber
            .Columns(COL_현잔액).CellType = cellNumber
            .Columns(COL_대출계좌한도금액).CellType = cellNumber
            ' The ID column holds whole numbers and stays in the grid but is hidden from the user.
            .Columns(COL_ID).CellType = cellID
            .Columns(COL_ID).Visible = False
            spread키재정의(spread은행계좌, False) 'to prevent entering new rows with key down

        End With

        initSpreadTitle = True
    End Function

    Private Sub initDialogItems()
        lb계좌개수.Text = ""
        lb총은행잔액.Text = ""
        lb총차입금잔액.Text = ""
        lb총예금잔액.Text = ""
    End Sub

    Private Function initForm() As Boolean

        ' The result starts True and then takes the result of initSpreadTitle; a False or an
        ' exception makes AccountSelectForm_Load close the form.
        initForm = True
        Try
            set윈도우제목(Me, SCR_ID)
            initForm = initSpreadTitle()
            If (Not initForm) Then Exit Try
            initDialogItems()
        Catch Excep As Exception
            initForm = False
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)

        End Try
    End Function

    Private Sub setDialogItems(ByVal 계좌 As cls은행계좌)
        Try
            ' A blank or spaces-only account number clears the labels and skips the totals.
            If Trim(계좌.계좌번호) = "" Then
                initDialogItems()
                Exit Sub
            End If

            ' For example, a total bank balance of 5,000,000 with 1,200,000 borrowed gives a
            ' deposit balance of 3,800,000.
            m_d총예금잔액 = m_d총은행잔액 - m_d총차입금잔액    '총은행잔액 - 차입금 잔액
            lb계좌개수.Text = CStr(m_n계좌개수)
            lb총은행잔액.Text = format_internal(m_d총은행잔액)
            lb총차입금잔액.Text = format_internal(m_d총차입금잔액)
            lb총예금잔액.Text = format_internal(m_d총예금잔액)
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Function getValueSpreadRow은행계좌(ByVal row As Integer) As Boolean
        getValueSpreadRow은행계좌 = True

        Try
            ' An empty sheet has no row to read, so the method returns False before touching
            ' m_cls은행계좌.
            If spread은행계좌.ActiveSheet.RowCount <= 0 Then
                getValueSpreadRow은행계좌 = False
                Exit Function
            End If

            ' The number is copied from the row's cell before the lookup, which then fills the
            ' same object using that number.
            m_cls은행계좌.계좌번호 = checknull(spread은행계좌.ActiveSheet.Cells(row, COL_계좌번호).Text, "S")
            getValueSpreadRow은행계좌 = m_cls은행계좌.get은행계좌레코드(SCR_ID, m_cls은행계좌.계좌번호, m_cls은행계좌)
        Catch Excep As Exception
            getValueSpreadRow은행계좌 = False
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    Private Sub process선택()
        Try
            m_bSelected = True
            ' This takes the account last read by LeaveCell, not the row under the cursor now.
            ' Choosing before any cell change returns the active row read when the list was loaded.
            m_계좌번호 = m_cls은행계좌.계좌번호
            Me.Close()
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub process추가()
        Try
            ' 은행계좌등록 FORM 호출
            Dim frmEdit As New BankAccountEditForm()

            With frmEdit
                ' The edit form opens modally in add mode with no account number, so displaySpread
                ' runs only after it closes and rebuilds the list, count and totals.
                .m_strCallerID = getScrId(SCR_ID)
                .m_str작업종류 = DatabaseManager.cls작업종류.추가
                .m_str계좌번호 = ""
                .m_bModified = False
                .ShowDialog()
            End With

            displaySpread()
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Function displaySpread() As Boolean
        displaySpread = True
        Try
            ' Events are off during the reload so LeaveCell raised by the refill does not reread
            ' records; they are switched back on at the end even when loading fails.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            initDialogItems()

            ' Passes the working date, the grid, the field names with their count of 8, and the
            ' count and total fields that setDialogItems later shows.
            displaySpread = m_cls은행계좌.loadSpread은행계좌(SCR_ID, g_작업환경.작업일자, spread은행계좌, strFieldsArray, 8, "", m_n계좌개수, m_d총은행기초잔액, m_d총은행잔액, m_d총차입금잔액, False)
            If (Not displaySpread) Then Exit Try

            ' The active row is read straight away so the labels match the row the grid opens on.
            getValueSpreadRow은행계좌(spread은행계좌.ActiveSheet.ActiveRowIndex)
            setDialogItems(m_cls은행계좌)

        Catch Excep As Exception
            displaySpread = False
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", Excep, 0)

        End Try
        ' The cursor is also reset after the Try, so it returns to default on both the success and
        ' the error path.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Function


#Region "Windows 양식 디자이너 생성 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

#End Region


    Private Sub AccountSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            ' If either setup step fails, the form closes, leaving m_bSelected False.
            If (Not initForm()) Then
                Me.Close()
                Exit Sub
            End If

            If (Not displaySpread()) Then
                Me.Close()
                Exit Sub
            End If

            m_bDoEvents = True
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
            Me.Close()
        End Try
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            If (Not m_bDoEvents) Then Exit Sub

            ' Tag is an Object compared with strings under Option Strict Off; any tag other than
            ' these three is ignored.
            Dim buttonTag As Object = e.Button.Tag
            If (buttonTag = "선택") Then
                process선택()
            ElseIf (buttonTag = "추가") Then
                process추가()
            ElseIf (buttonTag = "닫기") Then
                process닫기()
            End If
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub spread은행계좌_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread은행계좌.LeaveCell
        Try
            If (Not m_bDoEvents) Then Exit Sub

            ' e.NewRow is the row being entered; the labels are refreshed only when its record was
            ' read.
            If getValueSpreadRow은행계좌(e.NewRow) Then
                setDialogItems(m_cls은행계좌)
            End If

        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub spread은행계좌_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread은행계좌.CellDoubleClick
        Try
            If (Not m_bDoEvents) Then Exit Sub

            process선택()
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub spread은행계좌_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread은행계좌.KeyDown
        Try
            If (Not m_bDoEvents) Then Exit Sub
            ' On an empty grid every key is ignored here, Escape included; the form-level KeyDown
            ' has no such check.
            If spread은행계좌.ActiveSheet.RowCount <= 0 Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    process선택()
                Case System.Windows.Forms.Keys.F3
                    process추가()
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The menu handlers call straight through without checking m_bDoEvents.
    ''' </summary>
    Private Sub MenuItem1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mm선택.Click
        process선택()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mm추가.Click
        process추가()
    End Sub

    Private Sub AccountSelectForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' This uses the same key map as the grid's KeyDown but without the m_bDoEvents and
            ' empty-grid checks.
            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    process선택()
                Case System.Windows.Forms.Keys.F3
                    process추가()
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch Excep As Exception
            MsgBox(Excep.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
