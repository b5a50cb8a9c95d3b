Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 6300: the credit cards (신용카드) with their opening and current balances. Cards are added, edited
''' and shown in 6310 (CreditCardForm), which writes its changes back into this list's spread신용카드
''' when Dialog6300 opened it, and discarded or restored here.
''' </summary>
Partial Public Class CardListForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "6300-신용카드 관리"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>Column order of spread신용카드; CreditCardForm.updateRowSpread신용카드 writes the same columns.</summary>
    Private strFieldsArray() As String = {"카드구분", "카드명", "카드번호", "거래은행명", "계좌번호", "카드소유자", "카드수수료", "정액수수료", _
                                          "기초잔액", "현잔액", "카드사용한도", "승인전화번호", "가맹점번호", "비고", "등록일자", "등록자", _
                                          "최종수정일자", "최종수정자", "폐기여부", "ID", "거래개설번호"}
    ''' <summary>
    ''' Indices into strFieldsArray: 카드구분, 카드명 and 카드번호 are its first three entries.
    ''' </summary>
    Private Const COL_카드구분 As Integer = 0
    Private Const COL_카드명 As Integer = 1
    Private Const COL_카드번호 As Integer = 2

    ''' <summary>
    ''' Gates all handlers; False until Load succeeds and during each search.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The list is loaded on the first activation, not on Load, and only once; later activations
    ''' keep what is shown.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_cls신용카드 As New cls신용카드(SCR_ID)
    ''' <summary>
    ''' Holds the user's rights for this screen, read in setAuthority.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every column becomes locked text that can be sorted, and the sheet selects whole rows.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New TextCellType
        Dim i As Integer
        With spread신용카드.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).AllowAutoSort = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Columns 6 to 10 are 카드수수료, 정액수수료, 기초잔액, 현잔액 and 카드사용한도 in strFieldsArray, the
            ' numeric ones, so they align right.
            For Each i In New Integer() {6, 7, 8, 9, 10}
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread신용카드, False)
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        For Each strKey As String In New String() {"추가", "수정", "조회", "폐기"}
            utbm1.Tools(strKey).SharedProps.Enabled = bVal
        Next
    End Sub

    ''' <summary>
    ''' All four tools are switched off first, then each is enabled by its own right, and 모든권한
    ''' enables them all. A missing rights record or a deny right throws, which Load turns into an
    ''' error message and a closed form with m_b오류발생 set.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            utbm1.Tools("추가").SharedProps.Enabled = .have추가권한()
            utbm1.Tools("수정").SharedProps.Enabled = .have수정권한()
            utbm1.Tools("조회").SharedProps.Enabled = .have조회권한()
            utbm1.Tools("폐기").SharedProps.Enabled = .have폐기권한()
            If .have모든권한() Then enableAllButton(True)
        End With
    End Sub

    Public Function initForms() As Boolean
        ' Rights are checked first, so a refused user never gets the sheet set up.
        Call setAuthority()
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread()
        Return True
    End Function

    ''' <summary>
    ''' Loads either the live or the discarded cards, as chk폐기여부 selects, together with the count
    ''' and both balance totals.
    ''' </summary>
    Private Sub process검색()
        Dim n개수 As Integer
        Dim d기초잔액합계 As Double
        Dim d잔액합계 As Double
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            m_cls신용카드.loadSpread신용카드(spread신용카드, strFieldsArray, strFieldsArray.Length, n개수, d기초잔액합계, d잔액합계, chk폐기여부.Checked)
            ' Example: 1234 cards show as "1,234건".
            lb자료개수.Text = Format(n개수, "#,##0") & "건"
            ed기초잔액합계.Text = cls작업환경.format_internal(d기초잔액합계)
            ed잔액합계.Text = cls작업환경.format_internal(d잔액합계)
            ' The same tool discards in the live list and restores in the discarded one.
            utbm1.Tools("폐기").SharedProps.Caption = IIf(chk폐기여부.Checked, "복원", "폐기")
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        ' Handlers come back on even after a failed load.
        m_bDoEvents = True
    End Sub

    ''' <summary>Opens 6310 for the active card (or a new one) and reloads the list when it saved.</summary>
    Private Sub open신용카드(ByVal str작업종류 As String)
        ' Edit and view need an active row and pass its 카드구분 and 카드번호; an empty list returns
        ' without showing the dialog.
        Dim frm As New CreditCardForm
        With frm
            If str작업종류 <> DatabaseManager.cls작업종류.추가 Then
                If spread신용카드.ActiveSheet.RowCount <= 0 Then Exit Sub
                Dim row As Integer = spread신용카드.ActiveSheet.ActiveRowIndex
                .m_str카드구분 = cls공통.getSplitValue(spread신용카드.ActiveSheet.Cells(row, COL_카드구분).Text, 1)
                .m_str카드번호 = Trim(spread신용카드.ActiveSheet.Cells(row, COL_카드번호).Text)
            End If
            .m_str작업종류 = str작업종류
            ' 6310 writes its row into Dialog6300's list only; another instance reloads instead.
            .m_strCallerID = IIf(Me Is Dialog.Dialog6300, cls공통.getScrId(SCR_ID), "")
            .CardListDialog = Me
            ' Reset through the class before showing, so the check below sees only what this
            ' dialog saved.
            CreditCardForm.m_bModified = False
            .ShowDialog()
            .Dispose()
        End With
        ' Dialog6300 already has the row written into its sheet, so only other instances reload.
        If CreditCardForm.m_bModified AndAlso Not (Me Is Dialog.Dialog6300) Then Call process검색()
    End Sub

    Private Sub process폐기()
        ' While discarded cards are shown, this tool restores; update폐기여부 gets True to discard and
        ' False to restore.
        Dim bRestore As Boolean = chk폐기여부.Checked
        Dim bTrans As Boolean = False
        Try
            If utbm1.Tools("폐기").SharedProps.Enabled = False Then Exit Sub
            With spread신용카드.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                Dim row As Integer = .ActiveRowIndex
                Dim str카드구분 As String = cls공통.getSplitValue(.Cells(row, COL_카드구분).Text, 1)
                Dim str카드번호 As String = Trim(.Cells(row, COL_카드번호).Text)
                If MsgBox("신용카드[" & .Cells(row, COL_카드명).Text & "]를 " & IIf(bRestore, "복원", "폐기") & "하겠습니까?", _
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
                DatabaseManager.beginTrans()
                bTrans = True
                ' A False result exits the Try with bTrans still True, so the rollback at the end
                ' runs.
                If m_cls신용카드.update폐기여부(str카드구분, str카드번호, Not bRestore) = False Then Exit Try
                DatabaseManager.commitTrans()
                bTrans = False
                ' After the commit the row no longer matches the shown filter, so it is dropped
                ' from the sheet without a reload.
                .Rows.Remove(row, 1)
            End With
            ' Refreshes the card list held in g_작업환경 after the change.
            g_작업환경.load카드리스트fromServer(SCR_ID)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTrans Then DatabaseManager.rollbackTrans()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub CardListForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub CardListForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        ' Only the first activation loads the list.
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub CardListForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub CardListForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            ' Ctrl+N adds and F2 edits, each only while its tool is enabled by the user's rights;
            ' Escape closes.
            Case Keys.N : If e.Control AndAlso utbm1.Tools("추가").SharedProps.Enabled Then Call open신용카드(DatabaseManager.cls작업종류.추가)
            Case Keys.F2 : If utbm1.Tools("수정").SharedProps.Enabled Then Call open신용카드(DatabaseManager.cls작업종류.수정)
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            ' 폐기 discards or restores depending on chk폐기여부.
            Select Case e.Tool.Key
                Case "추가" : Call open신용카드(DatabaseManager.cls작업종류.추가)
                Case "수정" : Call open신용카드(DatabaseManager.cls작업종류.수정)
                Case "조회" : Call open신용카드(DatabaseManager.cls작업종류.조회)
                Case "폐기" : Call process폐기()
                Case "닫기" : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    ''' <summary>
    ''' Switching between live and discarded cards reloads the list.
    ''' </summary>
    Private Sub chk폐기여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub spread신용카드_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread신용카드.CellDoubleClick
        ' Clicks on the column header are ignored; a row double-click opens that card for viewing
        ' when 조회 is allowed.
        If m_bDoEvents = False Or e.ColumnHeader Then Exit Sub
        If utbm1.Tools("조회").SharedProps.Enabled Then Call open신용카드(DatabaseManager.cls작업종류.조회)
    End Sub
End Class
