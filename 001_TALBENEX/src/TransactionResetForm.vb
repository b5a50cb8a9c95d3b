' Lists transaction tables in a grid and, when the user asks, deletes the records of each ticked
' table inside one database transaction. Three parallel arrays supply the table names, the
' starting tick state and the filter conditions; initSpread copies them into grid rows on load.
' The delete step then reads the grid cells, not the arrays, so the user's checkbox changes decide
' which tables are cleared. After the deletions, customer balances, stock and account balances are
' recalculated before the commit. m_bDoEvents keeps toolbar clicks from doing anything until
' loading succeeds.
Option Strict Off
Option Explicit On

Imports System.Threading

Public Class TransactionResetForm
	
	''' <summary>
	''' Passed to g_canDoQuery, to each helper class constructor and to disErrMsg, so every call is
	''' tagged with this screen's identifier.
	''' </summary>
	Public Const SCR_ID As String = "8002-거래내역 초기화"
	Public m_strCallerID As String = ""
	Public m_b오류발생 As Boolean = False
	
	''' <summary>
	''' Column indexes for spread테이블; initSpread writes cells by these and process초기화실행 reads them
	''' back.
	''' </summary>
	Public Const COL_번호 As Integer = 0
	Public Const COL_처리여부 As Integer = 1
	Public Const COL_테이블명 As Integer = 2
	Public Const COL_검색조건 As Integer = 3
	Public Const COL_상태 As Integer = 4
	Public Const COL_COUNT As Integer = 5

	''' <summary>
	''' Stays False until initForms finishes in Load, so toolbar clicks during loading, or after a
	''' failed load, are ignored.
	''' </summary>
	Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Index i of this array, str처리여부List and str검색조건List together make grid row i, and this order
    ''' is the deletion order. initSpread loops to UBound of this array only, so the other two
    ''' arrays must have at least as many entries (34 here).
    ''' </summary>
    Public str테이블명List() As String = New String() { _
    cls전표.TBLNAME_전표, _
    cls전표.TBLNAME_전표번호, _
    clsAS관리대장.TBLNAME_AS관리대장, _
    DatabaseManager.TBLNAME_주문서_개별, _
    DatabaseManager.TBLNAME_주문서_집계, _
    DatabaseManager.TBLNAME_주문서_관계, _
    cls거래처원장.TBLNAME_거래처원장, _
    cls거래처원장.TBLNAME_거래처외상잔액_계산용, _
    cls계산서발행대장.TBLNAME_계산서발행대장, _
    cls계산서품목리스트.TBLNAME_계산서품목리스트, _
    cls견적서.TBLNAME_견적서, _
    cls매입매출장.TBLNAME_매입매출장, _
    cls상품실사재고.TBLNAME_상품실사재고, _
    cls상품일자별매입가격.TBLNAME_상품일자별매입가격, _
    cls상품월마감.TBLNAME_상품월마감, _
    cls계정원장.TBLNAME_계정원장, _
    cls계정일계.TBLNAME_계정일계, _
    cls은행계좌내역.TBLNAME_계좌내역, _
    cls은행계좌내역.TBLNAME_계좌내역임시, _
    cls카드내역.TBLNAME_카드내역, _
    cls카드내역.TBLNAME_카드내역임시, _
    DatabaseManager.TBLNAME_어음대장, _
    DatabaseManager.TBLNAME_어음대장임시, _
    cls다나와매출주문서.TBLNAME_다나와매출주문서, _
    cls다나와매출주문상품.TBLNAME_다나와매출주문상품, _
    cls디어몰매출주문서.TBLNAME_디어몰매출주문서, _
    cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품, _
    clsBuy.TBLNAME_buy, _
    clsBuyItem.TBLNAME_buy_item, _
    clsSale.TBLNAME_sale, _
    clsSaleItem.TBLNAME_sale_item, _
    cls허브메카주문서.TBLNAME_허브메카주문서, _
    cls허브메카주문상품.TBLNAME_허브메카주문상품, _
    cls대체전표.TBLNAME_대체전표}
    ''' <summary>
    ''' Each string is assigned to a checkbox cell's Formula, so with all values "True" every row
    ''' starts ticked.
    ''' </summary>
    Public str처리여부List() As String = New String() {"True", "True", "True", "True", "True", _
    "True", "True", "True", "True", "True", _
    "True", "True", "True", "True", "True", _
    "True", "True", "True", "True", "True", _
    "True", "True", "True", "True", "True", _
    "True", "True", "True", "True", "True", _
    "True", "True", "True", "True"}
    ''' <summary>
    ''' Filter conditions passed with the table name to delete지정테이블레코드; an empty string passes no
    ''' condition. For example, index 6 pairs TBLNAME_거래처원장 with "자료종류 &lt;&gt; '1'", and index 21
    ''' pairs TBLNAME_어음대장 with "전표번호 &lt;&gt; 0".
    ''' </summary>
    Public str검색조건List() As String = New String() {"", "", "", "", "", _
    "", "자료종류 <> '1'", "", "", "", _
    "", "자료종류 <> '1'", "", "", "", _
    "자료종류 <> '1'", "자료종류 <> '1'", "자료종류 <> '1'", "", "자료종류 <> '1'", _
    "", "전표번호 <> 0", "", "", "", _
    "", "", "", "", "", _
    "", "", "", ""}
    Private Sub initSpread()
        Dim cell_chk As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        cell_chk.ThreeState = False
        Dim i As Integer
        Dim j As Integer

        Dim cellTxt As New FarPoint.Win.Spread.CellType.TextCellType
        Dim cellTxt2 As New FarPoint.Win.Spread.CellType.TextCellType

        Me.spread테이블.ActiveSheet.RowHeader.DefaultStyle.CellType = cellTxt2
        With Me.spread테이블.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            ' Every column first becomes a locked, vertically centred text column; the following
            ' lines then override 처리여부 with the checkbox type.
            For j = 0 To .ColumnCount - 1
                .Columns(j).CellType = cellTxt
                .Columns(j).Locked = True
                .Columns(j).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(COL_처리여부).CellType = cell_chk
            .Columns(COL_번호).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(COL_처리여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            ' Clears existing rows so that the row count always equals the array length. Because i
            ' equals the current row count, AddRows(i, 1) appends each new row at the end.
            .RowCount = 0
            For i = 0 To UBound(str테이블명List)
                .AddRows(i, 1)
                .Cells(i, COL_번호).Text = CStr(i + 1)
                .Cells(i, COL_처리여부).Formula = str처리여부List(i)
                .Cells(i, COL_테이블명).Text = str테이블명List(i)
                .Cells(i, COL_검색조건).Text = str검색조건List(i)
                .Cells(i, COL_상태).Text = ""
            Next
        End With
    End Sub

    Private Sub initForms()
        Call initSpread()
    End Sub

    ''' <summary>
    ''' Asks for confirmation twice, checks g_canDoQuery, and only then opens the transaction, so
    ''' declining or being refused changes nothing.
    ''' </summary>
    Private Sub process초기화실행()
        Dim bTrans As Boolean = False
        Dim frmProgress As StatusProgressForm = Nothing
        Try
            If MsgBox("거래내역 초기화 작업은 입력된 모든 전표를 삭제하는 작업입니다." & vbCrLf & vbCrLf & _
                      "거래내역을 초기화하면 되돌릴 수 없습니다." & vbCrLf & vbCrLf & _
                      " 초기화 하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "거래내역 초기화 확인") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            If MsgBox("정말로 거래내역을 초기화 하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "최종 확인") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            If Not DatabaseManager.g_canDoQuery(SCR_ID) Then
                MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            frmProgress = New StatusProgressForm()
            frmProgress.set제목("거래내역 초기화 작업")
            frmProgress.lbMsg.Text = "거래내역 초기화 작업 중입니다." & vbCrLf & vbCrLf & "잠시 기다려 주시기 바랍니다."
            frmProgress.Show()
            ' DoEvents and the short sleep let the progress form paint before the long deletion
            ' work blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(200)

            DatabaseManager.beginTrans()
            ' Set straight after beginTrans, so the Catch rolls back only when a transaction was
            ' actually opened.
            bTrans = True

            Dim i As Integer
            For i = 0 To Me.spread테이블.ActiveSheet.RowCount - 1
                ' Moves the active row along so the user can see which table is being processed.
                Me.spread테이블.ActiveSheet.ActiveRowIndex = i
                Dim strFlag As String = cls공통.checknull(Me.spread테이블.ActiveSheet.Cells(i, COL_처리여부).Text, "S")
                ' The flag is compared to "TRUE" case-insensitively. Unticked rows get an empty
                ' status, which also clears any result left from an earlier run.
                If Not strFlag = "" And strFlag.ToUpper = "TRUE" Then
                    Me.spread테이블.ActiveSheet.Cells(i, COL_상태).Text = "처리중..."
                    DatabaseManager.delete지정테이블레코드(Me.spread테이블.ActiveSheet.Cells(i, COL_테이블명).Text, _
                                            Me.spread테이블.ActiveSheet.Cells(i, COL_검색조건).Text)
                    Me.spread테이블.ActiveSheet.Cells(i, COL_상태).Text = "완료"
                Else
                    Me.spread테이블.ActiveSheet.Cells(i, COL_상태).Text = ""
                End If
            Next
            ' These recalculations run before commitTrans, so an exception from any of them
            ' reaches the Catch and rolls back the deletions too.
            Dim clsTemp As New cls거래처원장(SCR_ID)
            clsTemp.update현재외상잔액(SCR_ID)
            Dim clsProductIO As New cls매입매출장(SCR_ID)
            clsProductIO.update현재고(False)
            Dim clsAccountDayUpdate As New cls계정일계(SCR_ID)
            clsAccountDayUpdate.update현재계정잔액(SCR_ID, Nothing)
            If bTrans Then DatabaseManager.commitTrans()
            ' Cleared after the commit so that a later exception cannot trigger rollbackTrans on a
            ' transaction that is already committed.
            bTrans = False
            frmProgress.Visible = False
            Me.Cursor = Cursors.Default

            MsgBox("거래내역 초기화 작업이 정상적으로 완료되었습니다.", MsgBoxStyle.Information, "거래내역 초기화 작업")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If Not frmProgress Is Nothing Then
                frmProgress.Visible = False
                frmProgress.Dispose()
            End If
            ' Rolls back every deletion done so far, so the tables are never left partly cleared
            ' by a failed run.
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", _
                    "거래내역 초기화 작업 중 오류가 발생되었습니다." & vbCrLf & vbCrLf & _
                    "이 작업을 다시 시도해 보시기 바랍니다." & vbCrLf & vbCrLf & _
                    ex.ToString, 0)
        End Try
        ' Runs after both success and a handled failure. If the user declined or the query check
        ' failed, frmProgress is still Nothing and this block is skipped.
        If Not frmProgress Is Nothing Then
            frmProgress.Visible = False
            frmProgress.Dispose()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any exception raised while closing is shown in a message box instead of leaving the button
    ''' handler.
    ''' </summary>
    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frm8002_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            Call initForms()
        Catch ex As Exception
            ' Records the load failure in m_b오류발생 and closes the form; m_bDoEvents stays False, so
            ' no toolbar action can run.
            m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Dispatches on the button's Tag; any other tag does nothing.
            Select Case e.Button.Tag
                Case "초기화"
                    process초기화실행()
                Case "닫기"
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub

End Class
