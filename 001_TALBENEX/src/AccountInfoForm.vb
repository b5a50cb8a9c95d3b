Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' The shop's bank accounts (AccountInfoForm) or cards (CardInfoForm) and the program's own bank
''' account or card that each one's settlements are booked to. The calling sales screen decides the
''' shop: its screen number (m_strCallerID) picks the shop's 은행계좌/신용카드 class, whose loadSpread
''' fills the sheet and whose update만상계좌정보/update만상카드정보 records the link that the caller's
''' approval reads back through read레코드.
''' </summary>
Partial Public Class AccountInfoForm
    Inherits System.Windows.Forms.Form

    Public SCR_ID As String = "2922-다나와 은행계좌"
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>True in CardInfoForm: the sheet links the shop's cards instead of its accounts.</summary>
    Protected m_b신용카드 As Boolean = False

    ''' <summary>The shop's cls…은행계좌 or cls…신용카드 of the caller, called late-bound: the six shops' classes share these members.</summary>
    Private m_cls As Object
    ''' <summary>디어몰 and 샵킬러 keep a row per 상점명, in the sheet's first column.</summary>
    Private m_b상점명 As Boolean = False
    ''' <summary>허브메카 names its flag 매핑여부 and keys its rows by 사업장코드.</summary>
    Private m_b허브메카 As Boolean = False
    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property COL_매칭여부() As Integer
        Get
            Return IIf(m_b상점명, 3, 2)
        End Get
    End Property

    Private ReadOnly Property COL_만상() As Integer
        Get
            Return COL_매칭여부 + 1
        End Get
    End Property

    Private ReadOnly Property COL_수정여부() As Integer
        Get
            Return spread연결.ActiveSheet.ColumnCount - 1
        End Get
    End Property

    ''' <summary>The shop of the calling screen and its class; False when the caller is no shop screen.</summary>
    Private Function set상점() As Boolean
        Dim str상점 As String
        Select Case m_strCallerID
            Case "2710" : str상점 = "허브메카" : m_b허브메카 = True
            Case "2720" : str상점 = "오픈마켓"
            Case "2810" : str상점 = "디어몰" : m_b상점명 = True
            Case "2820" : str상점 = "샵킬러" : m_b상점명 = True
            Case "2910" : str상점 = "G마켓"
            Case "2400", "2920" : str상점 = "다나와"
            Case Else : Return False
        End Select
        SCR_ID = (CInt(m_strCallerID) + IIf(m_b신용카드, 3, 2)) & "-" & str상점 & IIf(m_b신용카드, " 신용카드", " 은행계좌")
        Select Case str상점 & m_b신용카드
            Case "허브메카False" : m_cls = New cls허브메카은행계좌(SCR_ID)
            Case "허브메카True" : m_cls = New cls허브메카신용카드(SCR_ID)
            Case "오픈마켓False" : m_cls = New cls오픈마켓은행계좌(SCR_ID)
            Case "오픈마켓True" : m_cls = New cls오픈마켓신용카드(SCR_ID)
            Case "디어몰False" : m_cls = New cls디어몰은행계좌(SCR_ID)
            Case "디어몰True" : m_cls = New cls디어몰신용카드(SCR_ID)
            Case "샵킬러False" : m_cls = New cls종합쇼핑몰은행계좌(SCR_ID)
            Case "샵킬러True" : m_cls = New cls종합쇼핑몰신용카드(SCR_ID)
            Case "G마켓False" : m_cls = New clsG마켓은행계좌(SCR_ID)
            Case "G마켓True" : m_cls = New clsG마켓신용카드(SCR_ID)
            Case "다나와False" : m_cls = New cls다나와은행계좌(SCR_ID)
            Case "다나와True" : m_cls = New cls다나와신용카드(SCR_ID)
        End Select
        Return True
    End Function

    ''' <summary>The columns of the shop class's COL_LIST; only the shop's own and the linked ones show.</summary>
    Private Sub initSpread()
        Dim 열제목 As New List(Of String)
        If m_b상점명 Then 열제목.Add("상점명")
        If m_b신용카드 Then
            열제목.AddRange(New String() {"카드명", "카드번호", "연결", "연결할 신용카드", "카드구분", "카드번호", "카드명", "입금은행", "입금계좌", "은행코드", "개설번호", "입금계좌번호", ""})
        Else
            열제목.AddRange(New String() {"은행명", "계좌번호", "연결", "연결할 은행계좌", "은행코드", "개설번호", "계좌번호", "은행명", "계좌명", ""})
        End If
        Dim ct As New CellType.TextCellType
        Dim ck As New CellType.CheckBoxCellType
        Dim cb As New CellType.ComboBoxCellType
        Dim 목록 As New ArrayList
        If m_b신용카드 Then
            cls신용카드.get신용카드리스트(SCR_ID, 목록)
        Else
            cls은행계좌.get은행계좌리스트(SCR_ID, "", 목록)
        End If
        cb.Items = CType(목록.ToArray(GetType(String)), String())
        cb.MaxDrop = 20
        With spread연결.ActiveSheet
            .ColumnCount = 열제목.Count
            .RowCount = 0
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, i).Text = 열제목(i)
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).Visible = i <= COL_만상
                .Columns(i).Width = 120
            Next
            .Columns(COL_매칭여부).CellType = ck
            .Columns(COL_매칭여부).Locked = False
            .Columns(COL_매칭여부).Width = 40
            .Columns(COL_만상).CellType = cb
            .Columns(COL_만상).Locked = False
            .Columns(COL_만상).Width = 320
            If m_b신용카드 Then
                .Columns(COL_만상 + 4).Visible = True
                .Columns(COL_만상 + 5).Visible = True
            End If
        End With
    End Sub

    Public Function initForms() As Boolean
        If Not set상점() Then Throw New Exception("은행계좌와 신용카드를 연결할 쇼핑몰 화면이 아닙니다.")
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        initSpread()
        Return True
    End Function

    ''' <summary>Loads the shop's rows and notes each row's link in the hidden 수정여부 column, so that saving writes only the rows changed here.</summary>
    Private Sub process검색()
        Dim sp As FpSpread = spread연결
        If m_b허브메카 Then m_cls.검색조건_사업장코드 = g_작업환경.사업장코드
        m_cls.loadSpread(sp)
        With spread연결.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                .Cells(row, COL_수정여부).Text = get연결(row)
            Next
            lb자료개수.Text = Format(.RowCount, "#,##0") & "건"
        End With
    End Sub

    ''' <summary>The row's link as saved: the own account or card when ticked, else "".</summary>
    Private Function get연결(ByVal row As Integer) As String
        With spread연결.ActiveSheet
            If .Cells(row, COL_매칭여부).Text <> "True" Then Return ""
            Return Trim(.Cells(row, COL_만상).Text)
        End With
    End Function

    ''' <summary>Writes the link of every row changed since it was loaded; an untied row keeps no own account or card.</summary>
    Private Sub process저장()
        Dim n As Integer = IIf(m_b상점명, 1, 0)
        Dim n건수 As Integer = 0
        With spread연결.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                Dim str연결 As String = get연결(row)
                If str연결 = .Cells(row, COL_수정여부).Text Then Continue For
                m_cls.initData()
                If m_b상점명 Then m_cls.상점명 = Trim(.Cells(row, 0).Text)
                If m_b허브메카 Then
                    m_cls.사업장코드 = g_작업환경.사업장코드
                    m_cls.매핑여부 = IIf(str연결 = "", "N", "Y")
                Else
                    m_cls.매칭여부 = IIf(str연결 = "", "N", "Y")
                End If
                If m_b신용카드 Then
                    m_cls.카드명 = Trim(.Cells(row, n).Text)
                    m_cls.카드번호 = Trim(.Cells(row, n + 1).Text)
                    If str연결 <> "" Then
                        ' The card's own settlement account comes from the card master.
                        Dim 카드 As New cls신용카드(SCR_ID)
                        카드.get신용카드레코드(cls공통.getSplitValue(str연결, 0), cls공통.getSplitValue(str연결, 1), 카드)
                        m_cls.만상_카드구분 = 카드.카드구분
                        m_cls.만상_카드번호 = 카드.카드번호
                        m_cls.만상_카드명 = 카드.카드명
                        m_cls.만상_거래은행코드 = 카드.거래은행코드
                        m_cls.만상_거래개설번호 = 카드.거래개설번호
                        m_cls.만상_거래계좌번호 = 카드.거래계좌번호
                        m_cls.만상_거래은행명 = 카드.거래은행명
                        m_cls.만상_거래계좌명 = 카드.거래계좌명
                    End If
                    If Not m_cls.update만상카드정보() Then Exit For
                Else
                    m_cls.은행명 = Trim(.Cells(row, n).Text)
                    m_cls.계좌번호 = Trim(.Cells(row, n + 1).Text)
                    ' "계좌번호=계좌명=은행명=은행코드=개설번호", as cls은행계좌.get은행계좌리스트 lists them.
                    m_cls.만상_계좌번호 = cls공통.getSplitValue(str연결, 0)
                    m_cls.만상_계좌명 = cls공통.getSplitValue(str연결, 1)
                    m_cls.만상_은행명 = cls공통.getSplitValue(str연결, 2)
                    m_cls.만상_은행코드 = cls공통.getSplitValue(str연결, 3)
                    m_cls.만상_개설번호 = cls공통.getSplitValue(str연결, 4)
                    If Not m_cls.update만상계좌정보() Then Exit For
                End If
                n건수 += 1
            Next
        End With
        process검색()
        lb자료개수.Text = n건수 & "건 저장"
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub AccountInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            initForms()
            process검색()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub AccountInfoForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode = Keys.Escape Then process닫기()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "저장" : process저장()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>Picking an own account or card ticks the row; unticking it drops the pick.</summary>
    Private Sub spread연결_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread연결.ComboCloseUp
        If Not m_bDoEvents Or e.Column <> COL_만상 Then Exit Sub
        spread연결.ActiveSheet.Cells(e.Row, COL_매칭여부).Formula = IIf(Trim(spread연결.ActiveSheet.Cells(e.Row, COL_만상).Text) = "", "False", "True")
    End Sub

    Private Sub spread연결_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread연결.ButtonClicked
        If Not m_bDoEvents Or e.Column <> COL_매칭여부 Then Exit Sub
        If spread연결.ActiveSheet.Cells(e.Row, COL_매칭여부).Text <> "True" Then spread연결.ActiveSheet.Cells(e.Row, COL_만상).Text = ""
    End Sub
End Class

''' <summary>The card side of AccountInfoForm: the shop's cards and the program's own card each is booked to.</summary>
Public Class CardInfoForm
    Inherits AccountInfoForm

    Public Sub New()
        MyBase.New()
        m_b신용카드 = True
    End Sub
End Class
