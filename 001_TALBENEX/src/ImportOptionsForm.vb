' Collects the options of a ShopKiller mall import and keeps the mall's shop list up to date while
' the dialog is open. Load fills the option boxes, reads the delivery fee from the mall's stored
' 택배비 product, then loads the shops through m_상점.loadSpread. Edited cells, ticks in the 사용여부
' column and a changed delivery fee are written to the database at once through m_상점 and m_상품,
' whether the dialog later ends with 실행 or 취소. 실행 copies the boxes into the public m_ fields and
' sets m_bSelected; 취소 leaves it False.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' The ShopKiller mall import dialog (샵킬러 매입/매출자료 가져오기): the mall shops with their login
''' (cls종합쇼핑몰상점, edited in place), the period and how the orders become sales or purchase lines.
''' SalesOrderForm reads the options and the ticked shop rows back when m_bSelected is True and
''' downloads each shop's orders itself.
''' </summary>
Public Class ImportOptionsForm

    Public Shared ScreenId As String = "2824-샵킬러 매입/매출자료 가져오기"

    Public m_bSelected As Boolean = False
    ''' <summary>The caller's 매출 or 매입: which orders "기존자료 삭제하기" removes.</summary>
    Public m_str거래구분 As String = ""
    Public m_b기존자료갱신 As Boolean = False
    Public m_b부가세포함단가 As Boolean = False
    Public m_b운반비추가 As Boolean = True
    ''' <summary>
    ''' Filled from the box by 실행, and also when the box is left after an edit; it stays 0 until one
    ''' of them runs.
    ''' </summary>
    Public m_d운반비단가 As Double
    Public m_b추가할인금추가 As Boolean = True
    Public m_b사용적립금추가 As Boolean = True
    Public m_b사용쿠폰추가 As Boolean = True

    ''' <summary>
    ''' Every handler does nothing while this is False, so nothing is written while Load fills the
    ''' form; it turns True when Load ends, even after an error.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_상품 As cls종합쇼핑몰상품정보
    ''' <summary>
    ''' Holds one row at a time: getValueRowSpread refills it before each write, so the edit and
    ''' tick handlers share it.
    ''' </summary>
    Private m_상점 As cls종합쇼핑몰상점
    ''' <summary>
    ''' The active cell's value when its edit began; EditModeOff writes nothing when the edited
    ''' value still equals it.
    ''' </summary>
    Private m_strOldVal As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread()
        With spread아이디.ActiveSheet
            .RowHeader.DefaultStyle.CellType = New TextCellType
            .GrayAreaBackColor = Color.White
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .Columns(0).CellType = New CheckBoxCellType
            For i As Integer = 1 To cls종합쇼핑몰상점.COL_LIST.COUNT - 1
                .Columns(i).CellType = New TextCellType
            Next
            ' The password column shows only when the user's id matches 관리자ID(); other users see
            ' the logins without it.
            .Columns(cls종합쇼핑몰상점.COL_LIST.암호).Visible = (g_작업환경.작업자아이디 = 관리자ID())
            .Columns(cls종합쇼핑몰상점.COL_LIST.매출자료URL).Visible = False
            .Columns(cls종합쇼핑몰상점.COL_LIST.상품목록URL).Visible = False
            .Columns(cls종합쇼핑몰상점.COL_LIST.수정여부).Visible = False
        End With
        cls공통.spread키재정의(spread아이디, True)
    End Sub

    Public Sub initForms()
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        initSpread()
        m_상품 = New cls종합쇼핑몰상품정보(ScreenId)
        m_상점 = New cls종합쇼핑몰상점(ScreenId)
        chk기존자료갱신.Checked = m_b기존자료갱신
        ' Starts from the work environment's setting, not from m_b부가세포함단가, which only carries the
        ' choice back to the caller.
        chk부가세포함단가.Checked = g_작업환경.b부가세포함단가
        chk운반비추가.Checked = m_b운반비추가
        chk추가할인금추가.Checked = m_b추가할인금추가
        chk사용적립금추가.Checked = m_b사용적립금추가
        chk사용쿠폰추가.Checked = m_b사용쿠폰추가
        ' The delivery fee kept as the mall's "택배비" product; 2,500 until one is kept.
        m_상품.read레코드("", "", cls종합쇼핑몰상품정보.운반비_명칭)
        If m_상품.소매가격 = 0 Then m_상품.소매가격 = 2500
        ed운반비단가.Text = cls작업환경.format_internal_price(m_상품.소매가격)
    End Sub

    Private Sub process검색()
        m_상점.loadSpread(spread아이디, Nothing)
        ' Blank rows below the shops take new ones.
        If spread아이디.ActiveSheet.RowCount < 20 Then spread아이디.ActiveSheet.RowCount = 20
    End Sub

    Private Sub process실행()
        m_b기존자료갱신 = chk기존자료갱신.Checked
        m_b부가세포함단가 = chk부가세포함단가.Checked
        m_b운반비추가 = chk운반비추가.Checked
        ' Read from the box again here, so the returned fee is the one the box shows even if the
        ' box was never left after typing.
        m_d운반비단가 = CDbl(cls공통.checknull(ed운반비단가.Text, "D"))
        m_b추가할인금추가 = chk추가할인금추가.Checked
        m_b사용적립금추가 = chk사용적립금추가.Checked
        m_b사용쿠폰추가 = chk사용쿠폰추가.Checked
        ' The caller reads the fields only when this is True.
        m_bSelected = True
        Me.Close()
    End Sub

    Private Sub process취소()
        m_bSelected = False
        Me.Close()
    End Sub

    Private Sub process기존자료삭제()
        If MsgBox("삭제된 자료는 복원할 수 없습니다." + vbCrLf + vbCrLf +
                  "샵킬러 " & IIf(m_str거래구분 = cls전표종류.매입, "매입", "매출") & "자료만 삭제되고 상품정보는 삭제되지 않습니다." + vbCrLf + vbCrLf +
                  "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub
        ' The caller's 거래구분 is passed on, so only that side's orders are removed; any value other
        ' than cls전표종류.매입 is called 매출 in the prompt above.
        If New cls종합쇼핑몰매출주문서(ScreenId).deleteAll레코드(m_str거래구분) Then
            MsgBox("삭제작업이 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        Else
            MsgBox("삭제작업에 실패하였습니다.", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>The shop of a row, as the sheet shows it.</summary>
    Private Sub getValueRowSpread(ByVal row As Integer)
        Dim sp As SheetView = spread아이디.ActiveSheet
        ' Cleared first so that no field of a previously read row carries over into this one.
        m_상점.initData()
        m_상점.상점명 = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.상점명), "S")
        m_상점.아이디 = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.아이디), "S")
        m_상점.암호 = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.암호), "S")
        m_상점.상점URL = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.상점URL), "S")
        m_상점.매출자료URL = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.매출자료URL), "S")
        m_상점.상품목록URL = cls공통.checknull(sp.GetValue(row, cls종합쇼핑몰상점.COL_LIST.상품목록URL), "S")
        m_상점.사용여부 = cls공통.strToYN(Trim(sp.Cells(row, cls종합쇼핑몰상점.COL_LIST.사용여부).Text))
    End Sub

    Private Sub ImportOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
            process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub btn실행_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn실행.Click
        If m_bDoEvents Then process실행()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If m_bDoEvents Then process취소()
    End Sub

    Private Sub btn기존자료삭제하기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn기존자료삭제하기.Click
        If m_bDoEvents Then process기존자료삭제()
    End Sub

    ''' <summary>A new delivery fee is kept at once as the mall's "택배비" product.</summary>
    Private Sub ed운반비단가_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비단가.Leave
        ' Modified keeps a visit without typing from writing anything; a new fee is stored here
        ' even if the dialog is then cancelled.
        If Not m_bDoEvents Or Not ed운반비단가.Modified Then Exit Sub
        m_d운반비단가 = CDbl(cls공통.checknull(ed운반비단가.Text, "D"))
        m_상품.update운반비(m_d운반비단가)
    End Sub

    Private Sub spread아이디_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread아이디.EditModeStarting
        If Not m_bDoEvents Then Exit Sub
        Dim sp As SheetView = spread아이디.ActiveSheet
        m_strOldVal = cls공통.checknull(sp.GetValue(sp.ActiveRowIndex, sp.ActiveColumnIndex), "S")
    End Sub

    ''' <summary>An edited shop is written at once: a new name or login as a whole row, a URL alone.</summary>
    Private Sub spread아이디_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread아이디.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Try
            Dim sp As SheetView = spread아이디.ActiveSheet
            Dim nRow As Integer = sp.ActiveRowIndex, nCol As Integer = sp.ActiveColumnIndex
            Dim rsVal As String = cls공통.checknull(sp.GetValue(nRow, nCol), "S")
            getValueRowSpread(nRow)
            ' Unchanged cells and rows without a 상점명, such as the blank rows added by process검색,
            ' write nothing. Example: typing a login into a blank row stores nothing until that
            ' row's 상점명 is filled in.
            If rsVal = m_strOldVal Or m_상점.상점명 = "" Then Exit Sub
            ' Columns in neither list, such as 사용여부, are left to ButtonClicked.
            Select Case nCol
                Case cls종합쇼핑몰상점.COL_LIST.상점명, cls종합쇼핑몰상점.COL_LIST.아이디, cls종합쇼핑몰상점.COL_LIST.암호
                    ' A name, id or password change rewrites the whole row with 갱신, using every
                    ' column getValueRowSpread has just read.
                    m_상점.write레코드(DatabaseManager.cls기록종류.갱신, True)
                Case cls종합쇼핑몰상점.COL_LIST.상점URL, cls종합쇼핑몰상점.COL_LIST.매출자료URL, cls종합쇼핑몰상점.COL_LIST.상품목록URL
                    m_상점.update상점URL()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>Ticking a shop keeps it for the next imports.</summary>
    Private Sub spread아이디_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread아이디.ButtonClicked
        If Not m_bDoEvents Or e.Column <> cls종합쇼핑몰상점.COL_LIST.사용여부 Then Exit Sub
        getValueRowSpread(e.Row)
        If m_상점.상점명 <> "" Then m_상점.update사용여부(m_상점.사용여부)
    End Sub
End Class
