Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' The HubMeca ("selvitia") settlement import dialog (정산자료 가져오기): the site's logins for each
''' kind of settlement data (cls허브메카정산자료URL, edited in place), the period and whether
''' orders already imported are replaced. OrderSettlementForm reads the ticked rows and the options
''' back when m_bSelected is True and downloads each kind itself.
''' </summary>
Public Class SettlementImportForm

    Public Shared ScreenId As String = "2714-selvitia 정산자료 가져오기"

    Public m_bSelected As Boolean = False
    Public m_b기존자료갱신 As Boolean = False

    Private m_bDoEvents As Boolean = False
    Private m_정산자료URL As cls허브메카정산자료URL
    Private m_strOldVal As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread()
        Dim cb As New ComboBoxCellType
        Dim 종류 As New List(Of String)
        For Each str종류 As String In New String() {cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.대리점정산,
                cls허브메카주문서.cls정산자료종류.가입자정산, cls허브메카주문서.cls정산자료종류.모점해지정산, cls허브메카주문서.cls정산자료종류.대리점해지정산}
            종류.Add(cls허브메카주문서.cls정산자료종류.get명칭(str종류) & "=" & str종류)
        Next
        cb.Items = 종류.ToArray()
        With spread아이디.ActiveSheet
            .RowHeader.DefaultStyle.CellType = New TextCellType
            .GrayAreaBackColor = Color.White
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .Columns(cls허브메카정산자료URL.COL_LIST.사용여부).CellType = New CheckBoxCellType
            .Columns(cls허브메카정산자료URL.COL_LIST.자료종류).CellType = cb
            For i As Integer = cls허브메카정산자료URL.COL_LIST.아이디 To cls허브메카정산자료URL.COL_LIST.COUNT - 1
                .Columns(i).CellType = New TextCellType
            Next
            ' The password column is shown only to the administrator account.
            .Columns(cls허브메카정산자료URL.COL_LIST.암호).Visible = (g_작업환경.작업자아이디 = 관리자ID())
            .Columns(cls허브메카정산자료URL.COL_LIST.ID).Visible = False
            .Columns(cls허브메카정산자료URL.COL_LIST.수정여부).Visible = False
        End With
        cls공통.spread키재정의(spread아이디, True)
    End Sub

    Public Sub initForms()
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        initSpread()
        m_정산자료URL = New cls허브메카정산자료URL(ScreenId)
        chk기존자료갱신.Checked = m_b기존자료갱신
    End Sub

    Private Sub process검색()
        m_정산자료URL.loadSpread(spread아이디, Nothing)
        ' Blank rows below the logins take new ones.
        If spread아이디.ActiveSheet.RowCount < 10 Then spread아이디.ActiveSheet.RowCount = 10
    End Sub

    Private Sub process실행()
        m_b기존자료갱신 = chk기존자료갱신.Checked
        ' The caller reads the fields only when this is True.
        m_bSelected = True
        Me.Close()
    End Sub

    Private Sub process취소()
        m_bSelected = False
        Me.Close()
    End Sub

    ''' <summary>The login of a row, as the sheet shows it, for the current business site.</summary>
    Private Sub getValueRowSpread(ByVal row As Integer)
        Dim sp As SheetView = spread아이디.ActiveSheet
        m_정산자료URL.initData()
        m_정산자료URL.자료종류 = cls공통.getSplitValue(sp.Cells(row, cls허브메카정산자료URL.COL_LIST.자료종류).Text, 1)
        m_정산자료URL.아이디 = cls공통.checknull(sp.GetValue(row, cls허브메카정산자료URL.COL_LIST.아이디), "S")
        m_정산자료URL.암호 = cls공통.checknull(sp.GetValue(row, cls허브메카정산자료URL.COL_LIST.암호), "S")
        m_정산자료URL.자료URL = cls공통.checknull(sp.GetValue(row, cls허브메카정산자료URL.COL_LIST.자료URL), "S")
        m_정산자료URL.홈페이지URL = cls공통.checknull(sp.GetValue(row, cls허브메카정산자료URL.COL_LIST.홈페이지URL), "S")
        m_정산자료URL.사용여부 = cls공통.strToYN(Trim(sp.Cells(row, cls허브메카정산자료URL.COL_LIST.사용여부).Text))
    End Sub

    Private Sub SettlementImportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub spread아이디_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread아이디.EditModeStarting
        If Not m_bDoEvents Then Exit Sub
        Dim sp As SheetView = spread아이디.ActiveSheet
        m_strOldVal = sp.Cells(sp.ActiveRowIndex, sp.ActiveColumnIndex).Text
    End Sub

    ''' <summary>An edited login is written at once under its kind of data; a row with no kind is not kept.</summary>
    Private Sub spread아이디_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread아이디.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Try
            Dim sp As SheetView = spread아이디.ActiveSheet
            If sp.Cells(sp.ActiveRowIndex, sp.ActiveColumnIndex).Text = m_strOldVal Then Exit Sub
            getValueRowSpread(sp.ActiveRowIndex)
            If m_정산자료URL.자료종류 <> "" Then m_정산자료URL.write레코드(DatabaseManager.cls기록종류.갱신, True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>Ticking a login keeps it for the next imports.</summary>
    Private Sub spread아이디_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread아이디.ButtonClicked
        If Not m_bDoEvents Or e.Column <> cls허브메카정산자료URL.COL_LIST.사용여부 Then Exit Sub
        getValueRowSpread(e.Row)
        If m_정산자료URL.자료종류 <> "" Then m_정산자료URL.update사용여부(m_정산자료URL.사용여부)
    End Sub
End Class
