' Bank account screen that loads account rows into a spread grid, shows the first row's details
' and totals, and dispatches toolbar commands. Load runs initForm, and the first Activated event
' maximizes the form and runs the search. The m_bDoEvents flag is shared by Load, the search and
' the toolbar handler, so clicks are ignored until setup and each search finish. Selecting an
' account opens a modal transaction history form for that account number.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports FarPoint.Win.Spread


Partial Public Class BankAccountForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit dispose, but the base class is always called
        ' so the form's own resources are released.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
#End Region

    ''' <summary>
    ''' Public so an opening form can set it before showing this one, as process거래조회 does for
    ''' TransactionHistoryForm.
    ''' </summary>
    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Set to True just before the form closes itself after a failed Load, and public so the
    ''' creator can read it afterwards.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Private m_bModified As Boolean = False

    ''' <summary>
    ''' Gate for toolbar clicks: it is False during Load and process검색, and stays False if initForm
    ''' fails.
    ''' </summary>
    Private m_bDoEvents As Boolean = False


    Private m_cls은행계좌 As cls은행계좌 = New cls은행계좌("")
    Private m_b기초잔액변경 As Boolean = False

    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    ''' <summary>
    ''' Order matters: the grid is loaded with these 21 names, and process거래조회 reads the account
    ''' number from column 2, which matches "계좌번호" at index 2.
    ''' </summary>
    Private strFieldsArray() As String = {"은행명", "예금종류", "계좌번호", "계좌명", "예금주", "전화번호", "이자율", "대출계좌한도금액", "계정명", "기초잔액", _
                                          "현잔액", "비고", "등록일자", "등록자", "최종수정일자", "최종수정자", "폐기여부", "ID", "은행코드", "개설번호", _
                                          "계정코드"}

    Private FSIZE_자료 As Single = 3.2F
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    Private page_no As Integer = 0

    Private pen As Pen = New Pen(Color.Black)
    ''' <summary>
    ''' These fonts use GraphicsUnit.Millimeter, so their sizes are millimetres, not points.
    ''' </summary>
    Private font1 As Font = New Font("돋움", 2.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As Font = New Font("굴림", 5.0F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As Font = New Font("돋움", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As Font = New Font("굴림", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As Font = New Font("돋움", 4.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As Font = New Font("돋움", 3.3F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As Font = New Font("굴림", 50.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As SolidBrush = New SolidBrush(Color.Black)
    Private lgBrush As SolidBrush = New SolidBrush(Color.LightGray)
    Private demoBrush As SolidBrush = New SolidBrush(Color.LightPink)

    ''' <summary>
    ''' One slot per grid column, indexes 0 through COL_COUNT - 1.
    ''' </summary>
    Private str행자료(COL_COUNT - 1) As String

    ''' <summary>
    ''' Steps run in order: get예금종류 must come first because the load call passes m_cls은행계좌.예금종류 as
    ''' its filter. The reset and dialog defaults also come before the grid is filled.
    ''' </summary>
    Private Sub process검색()
        Dim bResult As Boolean = True
        Try

            Common.g_작업환경.화면보호기_시작시간 = DateTime.Now

            m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '예금종류 setting
            get예금종류()

            '결재 data init
            initResult()

            '디폴트값 setting init
            initDialogItems()

            '은행계좌 spread Load
            bResult = m_cls은행계좌.loadSpread은행계좌(ScreenId, dt기준일자.Value, Me.spread은행계좌, strFieldsArray, COL_COUNT, m_cls은행계좌.예금종류, m_n자료개수, m_d기초잔액합계, m_d현잔액합계, m_d차입금합계, Me.chk폐기여부.Checked)

            ' On a failed load the display steps are skipped, but the lines after End Try still
            ' restore the cursor and re-enable events.
            If bResult = False Then Exit Try

            '첫번째 자료를 화면에 display
            If Me.spread은행계좌.ActiveSheet.RowCount > 0 Then
                ' With zero rows the dialog items keep the defaults set by initDialogItems.
                getValueSpreadRow은행계좌(0)
                setDialogItems(m_cls은행계좌)
            End If

            calc예금합계()

            disResult()


        Catch ex As Exception
            bResult = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Re-enabled even after an error, so the toolbar stays usable.
        m_bDoEvents = True
        Me.spread은행계좌.Focus()

    End Sub
    Private Sub get예금종류()
        ' The combo text is split by cls공통.getSplitValue; part 1 goes to 예금종류 and part 0 to 예금종류명.
        m_cls은행계좌.예금종류 = cls공통.getSplitValue(Me.cb예금종류.Text, 1)
        m_cls은행계좌.예금종류명 = cls공통.getSplitValue(Me.cb예금종류.Text, 0)

    End Sub
    Private Sub process거래조회()

        Try

            ' With an empty grid there is no active row to read, so nothing opens.
            If Me.spread은행계좌.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim i선택번호 As Integer = Me.spread은행계좌.ActiveSheet.ActiveRowIndex
            ' Column 2 holds "계좌번호" per strFieldsArray.
            Dim str계좌번호 As String = Trim(Me.spread은행계좌.ActiveSheet.Cells(i선택번호, 2).Text)


            Dim rep거래내역조회 As TransactionHistoryForm    '  form instance생성

            rep거래내역조회 = New TransactionHistoryForm

            rep거래내역조회.m_strCallerID = cls공통.getScrId(ScreenId)
            rep거래내역조회.m_str계좌번호 = str계좌번호
            ' ShowDialog blocks until the history form closes. A form shown this way is not
            ' disposed on close, hence the Dispose call next.
            rep거래내역조회.ShowDialog()

            rep거래내역조회.Dispose()

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    Private m_bFirstRun As Boolean = True

    Private Sub frm6200_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' The search runs only on the first activation, after the form is maximized; later
        ' activations only refresh the work status.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
        ' Runs on every activation, not only the first.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6200_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean = True
        m_bDoEvents = False
        Try
            b = initForm()
        Catch ex As System.Exception
            b = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' On a failed initForm the form closes at once and m_bDoEvents is left False.
        If b = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Clicks that arrive during Load or a search are dropped, not queued.
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key
            Case "추가"
                Call process추가()
            Case "수정"
                Call process수정()
            Case "조회"
                Call process조회()
            Case "폐기"
                Call process폐기()
            Case "기초잔액등록"
                Call process기초잔액수정()
            Case "기초잔액집계"
                Call process기초잔액집계()
            Case "은행정보"
                Call process은행정보()
            Case "예금종류"
                Call process예금종류()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                ' "미리보기" and "인쇄" share process인쇄 and differ only in the True argument passed
                ' here.
                Call process인쇄(True)
            Case "인쇄"
                Call process인쇄()
            Case "닫기"
                Call process닫기()
        End Select
    End Sub

End Class
