' Lets the user pick one account subject from a searchable grid and hands the chosen code and name
' back through public fields. Load checks the user's permissions, then sets up the window, copies
' the caller's search text into the search box and formats four locked, sortable text columns. The
' first Activated event runs a search, which m_cls계정과목 uses to fill the grid from the trimmed
' search text. Pressing Enter in the grid copies the active row into m_str계정코드 and m_str계정명 and
' closes the form. Escape, or an empty grid, clears both fields before closing. m_bDoEvents keeps
' the key and click handlers idle until Load has finished without error.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Public Class AccountSubjectSelectForm
    Inherits System.Windows.Forms.Form
    '상수정의
    Public Const SCR_ID As String = "6400-계정과목 관리" '화면ID
    ''' <summary>
    ''' Column indexes follow the order of strFieldsList, and COUNT (4) is the loop bound when the
    ''' columns are set up.
    ''' </summary>
    Public Enum COL_LIST
        계정명
        계정코드
        계정분류명
        계정그룹명
        COUNT
    End Enum
    '변수정의

    '공개변수

    Public m_strCallerID As String = "" '부른 화면의 ID
    ''' <summary>
    ''' Set by Load when setup throws, so the caller can tell the form closed before it could be
    ''' used.
    ''' </summary>
    Public m_b오류발생 As Boolean = False '화면로딩시 오류발생 여부
    ''' <summary>
    ''' The caller sets this before showing the form; initFirst puts it in the search box, so it
    ''' becomes the first search.
    ''' </summary>
    Public m_str검색어 As String = "" '화면로딩시 검색조건
    ''' <summary>
    ''' An empty string after close means nothing was chosen, because process닫기 clears this and
    ''' m_str계정명.
    ''' </summary>
    Public m_str계정코드 As String = "" '화면종료시 선택자료
    Public m_str계정명 As String = "" '화면종료시 선택자료

    '화면로딩을 완료했는지 여부
    Protected m_bDoEvents As Boolean = False

    Private m_cls계정과목 As cls계정과목 = New cls계정과목("cls계정과목")
    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    Private m_n자료개수 As Integer
    ''' <summary>
    ''' Passed as the field list for filling the grid; its order must match COL_LIST so each cell
    ''' index reads the right field.
    ''' </summary>
    Public strFieldsList() As String = New String() {"계정명", "계정코드", "계정분류명", "계정그룹명"}

    '초기가 설정
    Private m_bFirstRun As Boolean = True

    Private Sub setVisibleColumn()
        With spread계정과목.ActiveSheet
        End With
    End Sub
    Private Sub initSpreadTitle()
        Dim nLoop As Integer
        Dim c_txt As New FarPoint.Win.Spread.CellType.TextCellType

        spread계정과목.ActiveSheet.RowHeader.DefaultStyle.CellType = c_txt

        With spread계정과목.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

            '회색영역 지우기(배경색을 바탕화면색으로 칠하기)
            .GrayAreaBackColor = Color.White
        End With

        ' Locked columns keep cells read-only; header sorting reorders rows, and selection reads
        ' ActiveRowIndex, so it takes the row as displayed.
        For nLoop = 0 To COL_LIST.COUNT - 1
            spread계정과목.ActiveSheet.Columns(nLoop).Locked = True
            spread계정과목.ActiveSheet.Columns(nLoop).AllowAutoSort = True
            spread계정과목.ActiveSheet.Columns(nLoop).Resizable = True
            spread계정과목.ActiveSheet.Columns(nLoop).ShowSortIndicator = False
            spread계정과목.ActiveSheet.Columns(nLoop).CellType = c_txt
            spread계정과목.ActiveSheet.Columns(nLoop).VerticalAlignment = CellVerticalAlignment.Center
        Next

        Dim c_cur As New NumberCellType

        setNumCellValue(c_cur, 0)

        Dim c_lcur As New NumberCellType

        setVisibleColumn()

        spread키재정의(spread계정과목, False)

    End Sub
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상

        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub
    Private Sub initFirst()
        Call set윈도우제목(Me, SCR_ID)

        Call set배경색상()

        ed검색어.Text = m_str검색어

        ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
    End Sub
    Private Sub initDialogItems()

        Call initSpreadTitle()
    End Sub
    Private Sub setToolTips()

        ToolTip1.SetToolTip(ed검색어, clsToolTip.MSG_검색어)

        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)

    End Sub
    ''' <summary>
    ''' A missing permission record or a deny permission throws; the exception passes through
    ''' initForm to Load's Catch, which shows it and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()

        With m_사용권한
            .화면번호 = getScrId((SCR_ID))
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If


                If .have추가권한() Then
                End If

                If .have수정권한() Then

                End If

                If .have조회권한() Then
                End If

                If .have폐기권한() Then
                End If

                If .have인쇄권한() Then
                End If

                If .have모든권한() Then
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

        End With
    End Sub
    ''' <summary>
    ''' Always returns True, so failure shows up only as an exception; permissions are checked
    ''' before any UI setup.
    ''' </summary>
    Private Function initForm() As Boolean
        initForm = True

        Me.Text = SCR_ID
        Call setAuthority()


        Call initFirst()
        Call initDialogItems()
    End Function
    Private Sub setDialogItems()

    End Sub
    ''' <summary>
    ''' Returns False only when the grid has no rows; otherwise copies the trimmed text of all four
    ''' cells of the row into m_cls계정과목.
    ''' </summary>
    Private Function getValueRowSpread계정과목(ByVal row As Integer) As Boolean
        getValueRowSpread계정과목 = True

        With spread계정과목
            If .ActiveSheet.RowCount <= 0 Then
                getValueRowSpread계정과목 = False
                Exit Function
            End If

            m_cls계정과목.계정코드 = Trim(.ActiveSheet.Cells(row, COL_LIST.계정코드).Text)
            m_cls계정과목.계정명 = Trim(.ActiveSheet.Cells(row, COL_LIST.계정명).Text)
            m_cls계정과목.계정대분류명 = Trim(.ActiveSheet.Cells(row, COL_LIST.계정분류명).Text)
            m_cls계정과목.그룹식별자 = Trim(.ActiveSheet.Cells(row, COL_LIST.계정그룹명).Text)

        End With
    End Function
    ''' <summary>
    ''' The cursor is reset after the Try, so it returns to default on both success and error; on
    ''' error the message is shown and False is returned.
    ''' </summary>
    Private Function process검색() As Boolean
        process검색 = True

        Try
            g_작업환경.화면보호기_시작시간 = Now

            Cursor = Cursors.WaitCursor

            With m_cls계정과목
                .loadSpread계정과목선택(spread계정과목, strFieldsList, Trim(ed검색어.Text), m_n자료개수, False)
            End With

        Catch ex As Exception
            process검색 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Cursor = Cursors.Default

        ' Focus moves to the grid only when it has rows, so Enter then selects; with zero rows
        ' focus stays where it was.
        If spread계정과목.ActiveSheet.RowCount > 0 Then
            spread계정과목.Focus()
        End If
    End Function
    ''' <summary>
    ''' An empty grid counts as a cancel: for example, a search with 0 rows followed by Enter in the
    ''' grid leaves both result fields as "".
    ''' </summary>
    Private Sub process선택()
        With spread계정과목.ActiveSheet
            If .RowCount <= 0 Then
                Call process닫기()
                Exit Sub
            End If

            If getValueRowSpread계정과목(.ActiveRowIndex) = True Then
                m_str계정코드 = m_cls계정과목.계정코드
                m_str계정명 = m_cls계정과목.계정명

                Me.Close()
            Else
                Call process닫기()
                Exit Sub
            End If
        End With
    End Sub
    ''' <summary>
    ''' Clears both results before closing, so the caller sees a cancel.
    ''' </summary>
    Private Sub process닫기()
        m_str계정코드 = ""
        m_str계정명 = ""
        Me.Close()
    End Sub

#Region "컨트롤 이벤트 프로시져"


    ''' <summary>
    ''' Closing, Deactivate and Activated each call update작업상태 with SCR_ID and an empty string.
    ''' </summary>
    Private Sub AccountSubjectSelectForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub AccountSubjectSelectForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Moving the mouse resets the screen-saver start time, as searching and activation also do.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
    ''' <summary>
    ''' On the first activation after Load, the Hangul IME is turned on if the environment asks for
    ''' it, and the initial search runs.
    ''' </summary>
    Private Sub AccountSubjectSelectForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now

        cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun = True Then
            m_bFirstRun = False

            If g_작업환경.b한글IME Then
                Me.ImeMode = Windows.Forms.ImeMode.Hangul
            End If

            Call process검색()
        End If
    End Sub
    Private Sub AccountSubjectSelectForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' b can only turn False in the Catch, since initForm returns True; then m_b오류발생 is set and
        ' m_bDoEvents stays False.
        Dim b As Boolean = True

        m_bDoEvents = False

        Try
            b = initForm()
            If b = False Then GoTo exit_AccountSubjectSelectForm_Load
        Catch ex As Exception
            b = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
exit_AccountSubjectSelectForm_Load:
        If b = False Then
            m_b오류발생 = True
            Call Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True


    End Sub


    ''' <summary>
    ''' Enter selects the active row and Escape cancels.
    ''' </summary>
    Private Sub spread계정과목_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles spread계정과목.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case eventArgs.KeyValue
            Case System.Windows.Forms.Keys.Enter
                Call process선택()
            Case System.Windows.Forms.Keys.Escape
                Call process닫기()
        End Select
    End Sub
    ''' <summary>
    ''' Enter re-runs the search with the current text, and Escape cancels as it does in the grid.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim KeyCode As Integer = eventArgs.KeyValue

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                Call process검색()
            Case System.Windows.Forms.Keys.Escape
                Call process닫기()
        End Select
    End Sub
    Private Sub btn검색_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub

        Call process검색()
    End Sub
#End Region

End Class
