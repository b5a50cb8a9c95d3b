Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 2111: the bank accounts that carry a voucher's 은행금액, the bank counterpart of 2112 (CardAmountForm),
''' opened from the voucher editors (2110, 2120, 2210). The lines are kept in 계좌내역_임시 under the
''' voucher's date and number until the voucher is saved (cls자동분개.계좌내역기록 moves them).
''' </summary>
Partial Public Class BankTransactionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as the key for the line store, the window title, the account list and error messages.
    ''' </summary>
    Public Const SCR_ID As String = "2111-은행계좌 거래내역"

    ''' <summary>
    ''' Column indexes of the grid. They match the positions in strFieldArray, so COL_COUNT must
    ''' stay equal to that array's length.
    ''' </summary>
    Public Const COL_계좌번호 As Integer = 0
    Public Const COL_적요 As Integer = 1
    Public Const COL_금액 As Integer = 2
    Public Const COL_COUNT As Integer = 3
    Public strFieldArray() As String = {"계좌번호", "적요", "금액"}

    '-- caller가 설정
    Public m_str작업종류 As String = ""
    ''' <summary>
    ''' Set by the caller before the form is shown. initForms checks the date, number and type, and
    ''' the form closes itself if any of them is invalid.
    ''' </summary>
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_전표종류 As String
    Public m_전표종류명 As String
    Public m_전표보조종류 As String
    ''' <summary>cls입출금구분: 1 writes the lines as 입금액, 2 as 출금액.</summary>
    Public m_n입출금구분 As Integer
    Public m_적요 As String
    Public m_d은행금액 As Double
    '-- return 정보
    Public m_bWrittenData As Boolean = False
    Public m_d합계금액 As Double
    Public m_str첫번째계좌번호 As String = ""
    Public m_str첫번째계좌명 As String = ""
    Public m_str첫번째계좌은행명 As String = ""

    ''' <summary>
    ''' False until Load succeeds and again while process기록 runs, so the key, toolbar and button
    ''' handlers ignore input during those times.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_계좌내역 As New cls은행계좌내역(SCR_ID)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every column first gets a text cell type. The account column is then replaced by a combo
    ''' filled with the account list, and the amount column by a right-aligned number cell. The
    ''' sheet is emptied before loadSpread계좌내역임시 fills it.
    ''' </summary>
    Private Sub initSpread계좌내역()
        Dim ct As New TextCellType
        Dim i As Integer
        With spread계좌내역.ActiveSheet
            For i = 0 To COL_COUNT - 1
                .Columns(i).CellType = ct
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            Dim cboxtype As New ComboBoxCellType
            Dim str계좌리스트() As String
            cls은행계좌.get은행계좌리스트(SCR_ID, str계좌리스트)
            cboxtype.Items = str계좌리스트
            .Columns(COL_계좌번호).CellType = cboxtype
            Dim nct As New NumberCellType
            cls공통.setNumCellValue(nct, TriState.False)
            .Columns(COL_금액).CellType = nct
            .Columns(COL_금액).HorizontalAlignment = CellHorizontalAlignment.Right
            .RowCount = 0
        End With
        cls공통.spread키재정의(spread계좌내역, True)
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        ' Validation runs before the grid is built. A False here makes the Load handler close the
        ' form.
        If Not DatabaseManager.valid거래일자(m_거래일자) OrElse Not cls전표.valid전표번호(m_전표번호) _
                OrElse Not cls전표.valid전표종류(m_전표종류) Then Return False

        Call initSpread계좌내역()
        dt거래일자.Value = m_거래일자
        ed전표번호.Text = CStr(m_전표번호)
        ed전표종류.Text = m_전표종류명 & "=" & m_전표종류
        ed입출금.Text = IIf(m_n입출금구분 = cls입출금구분.입금, "입금", "출금")

        ' Loads the lines already stored for this date, voucher number and deposit or withdrawal
        ' direction.
        If m_계좌내역.loadSpread계좌내역임시(spread계좌내역, strFieldArray, COL_COUNT, m_거래일자, m_전표번호, m_n입출금구분) = False Then Return False

        ' View mode disables adding, deleting and writing, and makes the grid select whole rows.
        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.조회
                utbm1.Tools("추가").SharedProps.Enabled = False
                utbm1.Tools("삭제").SharedProps.Enabled = False
                btnWrite.Enabled = False
                spread계좌내역.ActiveSheet.OperationMode = OperationMode.RowMode
            Case Else
                ' The voucher's bank amount goes into a first line, or replaces the first line's amount.
                If spread계좌내역.ActiveSheet.RowCount <= 0 Then
                    Call process추가()
                    spread계좌내역.ActiveSheet.Cells(0, COL_적요).Text = m_적요
                End If
                ' Example: if the loaded first line held 30,000 and the voucher's bank amount is
                ' 50,000, the first line now shows 50,000 and any other lines keep their stored
                ' amounts.
                spread계좌내역.ActiveSheet.Cells(0, COL_금액).Text = cls작업환경.format_internal(m_d은행금액)
        End Select
        Return True
    End Function

    Private Sub process추가()
        With spread계좌내역.ActiveSheet
            ' The new row goes at the end. With 2 rows it gets index 2. The cursor is placed on
            ' its account cell.
            Dim row As Integer = .RowCount
            .AddRows(row, 1)
            .Cells(row, COL_적요).Text = m_적요
            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_계좌번호
        End With
    End Sub

    Private Sub process삭제()
        With spread계좌내역.ActiveSheet
            ' On an empty sheet there is no active row to remove, so the call stops here.
            If .RowCount <= 0 Then Exit Sub
            .Rows.Remove(.ActiveRowIndex, 1)
        End With
    End Sub

    ''' <summary>
    ''' Replaces the voucher's temporary lines with the grid's rows and hands the total and the first
    ''' account back to the caller.
    ''' </summary>
    Private Sub process기록()
        Dim bTrans As Boolean = False
        Dim bRtn As Boolean = False
        Dim row As Integer
        Dim str계좌 As String
        Dim d금액 As Double
        Try
            ' This check also stops F12 in view mode, because the KeyDown handler does not gate
            ' F12 on btnWrite.
            If btnWrite.Enabled = False Then Exit Sub
            m_bDoEvents = False
            ' The delete and every insert share one transaction. Any Exit Try leaves bTrans True,
            ' so the rollback after End Try restores the deleted lines.
            DatabaseManager.beginTrans()
            bTrans = True
            If m_계좌내역.delete계좌내역임시레코드(m_거래일자, m_전표번호) = False Then Exit Try

            m_d합계금액 = 0
            m_str첫번째계좌번호 = "" : m_str첫번째계좌명 = "" : m_str첫번째계좌은행명 = ""
            For row = 0 To spread계좌내역.ActiveSheet.RowCount - 1
                str계좌 = Trim(spread계좌내역.ActiveSheet.Cells(row, COL_계좌번호).Text)
                d금액 = CDbl(cls공통.checknull(spread계좌내역.ActiveSheet.Cells(row, COL_금액).Text, "D"))
                ' A row with no account and a zero amount is skipped. A row with no account but a
                ' non-zero amount aborts the whole write and rolls it back. Example: a blank row
                ' with 0 is ignored, but a blank row with 5,000 stops the save.
                If str계좌 = "" Then
                    If d금액 = 0 Then Continue For
                    MsgBox("계좌번호가 지정되지 않은 행이 있습니다.", MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                With m_계좌내역
                    .initData()
                    .거래일자 = m_거래일자
                    .전표번호 = m_전표번호
                    .전표종류 = m_전표종류
                    ' The cell holds the combo text. The stored account number is taken from it
                    ' through cls은행계좌.get계좌번호.
                    .계좌번호 = cls은행계좌.get계좌번호(str계좌)
                    .적요 = Trim(spread계좌내역.ActiveSheet.Cells(row, COL_적요).Text)
                    If m_n입출금구분 = cls입출금구분.입금 Then .입금액 = d금액 Else .출금액 = d금액
                    If .write계좌내역임시레코드(m_계좌내역, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                End With
                ' Only written rows are counted. Example: rows of 10,000 and 25,000 plus an empty
                ' row give 35,000.
                m_d합계금액 += d금액
                ' The first row actually written supplies the account number, name and bank
                ' returned to the caller.
                If m_str첫번째계좌번호 = "" Then
                    m_str첫번째계좌번호 = cls은행계좌.get계좌번호(str계좌)
                    m_str첫번째계좌명 = cls은행계좌.get계좌명(str계좌)
                    m_str첫번째계좌은행명 = cls은행계좌.get은행명(str계좌)
                End If
            Next

            DatabaseManager.commitTrans()
            ' Cleared after the commit so that the rollback below does not run.
            bTrans = False
            bRtn = True
            m_bWrittenData = True
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached after any Exit Try or exception while the transaction is still open.
        If bTrans Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True
        ' The form closes only on success. On failure it stays open with the grid as the user left
        ' it.
        If bRtn Then Me.Close()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub BankTransactionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False
        Try
            bRtn = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' If initialisation fails or throws, the form closes and m_bDoEvents stays False.
        If bRtn = False Then
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub BankTransactionForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub BankTransactionForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            ' Add and delete are allowed only while btnWrite is enabled, which is not the case in
            ' view mode.
            Case Keys.F3 : If btnWrite.Enabled Then Call process추가()
            Case Keys.F4 : If btnWrite.Enabled Then Call process삭제()
            Case Keys.F12 : Call process기록()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            ' In view mode these tools are disabled in initForms, so no check is needed here.
            Case "추가" : Call process추가()
            Case "삭제" : Call process삭제()
            Case "닫기" : Call process닫기()
        End Select
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If m_bDoEvents = False Then Exit Sub
        Call process기록()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
    End Sub
End Class
