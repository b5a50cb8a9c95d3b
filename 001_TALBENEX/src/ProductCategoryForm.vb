' Shows product categories in a Spread grid, filtered by the name in m_str상품분류명, and returns the
' chosen category through public fields. On Load, initForms styles the grid and fills it through
' cls상품분류.loadSpread상품분류, and the form closes if that fails. m_bDoEvents stays False during
' loading, so grid events raised while rows are filled are ignored. Enter copies the active row's
' code and name, sets m_bSelected and closes the form, while Escape only closes it. Activation,
' mouse moves, refreshes and cell changes all reset the shared screen-saver start time in g_작업환경.
Imports System.Windows.Forms
Imports System.Data.sqlclient
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class ProductCategoryForm
    Inherits System.Windows.Forms.Form
    '-------------------------------------------------------------------------------
    ' 화면명        : 상품분류 검색
    ' 설명          : 
    '-------------------------------------------------------------------------------
    Public Shared SCR_ID As String = "6125-상품분류 선택"

    ''' <summary>
    ''' This is the name filter used whenever the grid loads, and the Enter handler overwrites it
    ''' with the selected row's name.
    ''' </summary>
    Public m_str상품분류명 As String = ""
    Public m_str상품분류코드 As String = ""
    ''' <summary>
    ''' Only the Enter handler sets this to True, just before closing, so it stays False after
    ''' Escape or any other close.
    ''' </summary>
    Public m_bSelected As Boolean
    ' Spread 영역의 정보
    Public Const COL_상품분류코드 As Integer = 0
    Public Const COL_상품분류명 As Integer = 1
    Public Const COL_상품분류단계 As Integer = 2
    Public Const COL_상품분류상위코드 As Integer = 3
    Public Const COL_상품분류폐기여부 As Integer = 4
    Public Const COL_SEQ As Integer = 5
    Public Const COL_COUNT As Integer = 6
    ''' <summary>
    ''' The field names are in column order, so index 5, "ID", fills the hidden COL_SEQ column that
    ''' getValueSpread상품분류 reads back into ID.
    ''' </summary>
    Public strFieldArray() As String = {"상품분류코드", "상품분류명", "상품분류단계", "상품분류상위코드", "상품분류폐기여부", "ID"}


    '-------------------------------------------------------------------------------
    '업무관련 private 변수
    '-------------------------------------------------------------------------------
    Private m_상품분류 As New cls상품분류("")
    ''' <summary>
    ''' This gates the grid event handlers and is True only after initForms succeeds on Load.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    '-------------------------------------------------------------------------------
    ' 화면 초기화 관련 변수
    '-------------------------------------------------------------------------------
    Private m_bFirstTime As Boolean = True  ' 폼로드시 최초 한번만 초기화,포커스 설정을 하기위한 변수

#Region "화면 초기화"

    '-------------------------------------------------------------------------------
    ' 입력 Spread에 대한 초기화 
    '-------------------------------------------------------------------------------
    Private Sub initSpread상품분류()
        Dim i As Integer
        Dim Text셀 As TextCellType
        Text셀 = New TextCellType
        spread상품분류.ActiveSheet.RowHeader.DefaultStyle.CellType = Text셀

        With spread상품분류.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

        End With

        spread상품분류.ActiveSheet.GrayAreaBackColor = Color.White

        ' The discard-flag and sequence columns are hidden but still loaded, because
        ' getValueSpread상품분류 reads both.
        spread상품분류.ActiveSheet.Columns(COL_상품분류폐기여부).Visible = False
        spread상품분류.ActiveSheet.Columns(COL_SEQ).Visible = False
        ' The loop runs over columns 0 to 5, which covers all six including the hidden ones, and
        ' makes each a sortable, vertically centred text column.
        For i = COL_상품분류코드 To COL_SEQ
            spread상품분류.ActiveSheet.Columns(i).CellType = Text셀
            spread상품분류.ActiveSheet.Columns(i).AllowAutoSort = True
            spread상품분류.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
        Next
        cls공통.spread키재정의(spread상품분류, True)
    End Sub

    '-------------------------------------------------------------------------------
    ' 입력 Dialog Item에 대한 초기화 
    '-------------------------------------------------------------------------------
    Private Sub initDialogItems()

    End Sub

#End Region

#Region "Spread, Dialog 설정"
    '-------------------------------------------------------------------------------
    ' Spread설정 
    '-------------------------------------------------------------------------------
    Private Function displaySpread상품분류() As Boolean

        ' The filter is taken from m_str상품분류명 on every load, so after a selection has overwritten
        ' that field, a reload filters by the selected name.
        m_상품분류.조건_상품분류명 = m_str상품분류명
        ' The loader's Boolean result becomes the success flag that initForms returns to Load.
        Return m_상품분류.loadSpread상품분류(spread상품분류, strFieldArray, COL_COUNT, 0, False)

    End Function

    '-------------------------------------------------------------------------------
    ' Spread에서 Row자료를 입력객체로 전송
    ' [ 파라메타 ]
    '       row     : Spread Row Index
    '-------------------------------------------------------------------------------
    Private Sub getValueSpread상품분류(ByVal row As Integer)
        ' The code passes through CInt before becoming a string, so the cell text "007" is stored
        ' as "7", and non-numeric text throws an exception that the LeaveCell handler catches.
        m_상품분류.상품분류코드 = CStr(CInt(cls공통.checknull(Trim(spread상품분류.ActiveSheet.Cells(row, COL_상품분류코드).Text), "N")))
        m_상품분류.상품분류명 = Trim(spread상품분류.ActiveSheet.Cells(row, COL_상품분류명).Text)
        m_상품분류.상품분류단계 = cls공통.checknull(Trim(spread상품분류.ActiveSheet.Cells(row, COL_상품분류단계).Text), "N")
    
        m_상품분류.상품분류상위코드 = Trim(spread상품분류.ActiveSheet.Cells(row, COL_상품분류상위코드).Text)
        m_상품분류.상품분류폐기여부 = Trim(spread상품분류.ActiveSheet.Cells(row, COL_상품분류폐기여부).Text)
        ' The ID comes from the hidden COL_SEQ column, which was loaded from the "ID" field.
        m_상품분류.ID = cls공통.checknull(Trim(spread상품분류.ActiveSheet.Cells(row, COL_SEQ).Text), "N")
     
    End Sub

#End Region


    '-------------------------------------------------------------------------------
    ' 유효성 검사 조건 설정
    '-------------------------------------------------------------------------------
    Private Sub setToolTips()

    End Sub

    '-------------------------------------------------------------------------------
    ' 폼안의 item에 대한 초기화 
    '-------------------------------------------------------------------------------
    Private Function initForms() As Boolean
        Dim bRet As Boolean = True
        Try
            setToolTips()
            initSpread상품분류()
            initDialogItems()
            ' Any exception in the steps above shows the full exception text and returns False,
            ' which makes Load close the form.
            bRet = displaySpread상품분류()
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return bRet
    End Function


#Region "기능버튼 - 처리부"

    '-------------------------------------------------------------------------------
    ' 상품분류 새로고치기
    '-------------------------------------------------------------------------------
    Private Sub process새로고치기()
        Try
            ' A refresh counts as user activity and restarts the screen-saver timing.
            g_작업환경.화면보호기_시작시간 = Date.Now()
            Me.Cursor = Cursors.WaitCursor

            ' Unlike initForms, this ignores the load result, so a failed reload leaves the form
            ' open.
            displaySpread상품분류()

        Catch Exception As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", Exception, 0)
        End Try
        ' The cursor is restored after the Try block, so it resets whether or not an error was
        ' shown.
        Me.Cursor = Cursors.Default
    End Sub


    '" => 닫기
    Private Sub process닫기()
        Me.Close()
    End Sub


#End Region


    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()
 
    End Sub

    '-------------------------------------------------------------------------------
    ' CRT 종료
    '-------------------------------------------------------------------------------
    Private Sub frm6125_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, Deactivate and Activated all report the same status for SCR_ID through
        ' cls작업상태.update작업상태.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    '-------------------------------------------------------------------------------
    ' CRT 비활성화
    '-------------------------------------------------------------------------------
    Private Sub frm6125_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    '-------------------------------------------------------------------------------
    ' CRT IDEL
    '-------------------------------------------------------------------------------
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now()

    End Sub

    '-------------------------------------------------------------------------------
    ' CRT 활성화
    '-------------------------------------------------------------------------------
    Private Sub frm6125_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now()
        ' m_bFirstTime limits the initial focus to the first activation, and later activations
        ' only refresh the timer and status.
        If m_bFirstTime Then
            '! 영문모드
            If g_작업환경.b한글IME Then
            End If

            '! 포커스 설정(폼이 처음 실행될때 한번만) 
            spread상품분류.Focus()
            m_bFirstTime = False

        End If

        cls작업상태.update작업상태(SCR_ID, "")

    End Sub

    '-------------------------------------------------------------------------------
    ' CRT LOAD
    '-------------------------------------------------------------------------------
    Private Sub frm6125_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        ' If initialization fails, the form closes at once and m_bDoEvents remains False, so no
        ' grid handler runs.
        If Not initForms() Then Me.Close() : Exit Sub

        m_bDoEvents = True
    End Sub

    '-------------------------------------------------------------------------------
    ' 이벤트 프로시져 : spread에서 OnLeaveCell
    '-------------------------------------------------------------------------------
    Private Sub spread상품분류_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품분류.LeaveCell
        If Not m_bDoEvents Then Exit Sub

        Try
            g_작업환경.화면보호기_시작시간 = Date.Now()
            ' e.NewRow is the row being entered, so m_상품분류 tracks the row the cursor moves to.
            getValueSpread상품분류(e.NewRow)
        Catch Exception As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", Exception, 0)
        End Try
    End Sub

    Private Sub spread상품분류_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles spread상품분류.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Dim spread As FarPoint.Win.Spread.SheetView

            Select Case e.KeyValue
                Case Keys.Enter
                    spread = spread상품분류.ActiveSheet

                    ' With an empty grid, Enter does nothing and the form stays open with
                    ' m_bSelected unchanged.
                    If spread.RowCount <= 0 Then Exit Sub

                    ' Unlike getValueSpread상품분류, this reads the active row's text without Trim and
                    ' without numeric conversion, using the "S" mode of checknull.
                    m_str상품분류코드 = cls공통.checknull(spread.Cells(spread.ActiveRowIndex, COL_상품분류코드).Text, "S")
                    m_str상품분류명 = cls공통.checknull(spread.Cells(spread.ActiveRowIndex, COL_상품분류명).Text, "S")
                    spread = Nothing
                    m_bSelected = True
                    process닫기()
                Case Keys.Escape
                    ' Escape closes the form without touching m_bSelected or m_str상품분류코드, so
                    ' m_str상품분류명 keeps whatever filter it held.
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0) '[에러내용]
        End Try
    End Sub

End Class
