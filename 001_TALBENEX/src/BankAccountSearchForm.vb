' A bank-account picker dialog that lists accounts in a spreadsheet grid, filtered by a search
' word, and hands the chosen row back through public string fields. Load runs initForm, which
' checks permissions (an exception closes the form), sets colours and the search box, and sets up
' the grid columns. The first Activated event runs the search, and later searches run from the
' Search button or from Enter in the search box. Enter in the grid copies the active row into the
' result fields and closes. Escape, or an empty grid, clears those fields and closes. The caller
' reads the m_str fields after the form closes, and m_bDoEvents blocks input while loading or
' searching.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win


Public Class BankAccountSearchForm
    Public Const SCR_ID As String = "6201-은행계좌 선택"

    ''' <summary>
    ''' These values are grid column indexes, and strFieldsList lists the same names in the same
    ''' order, 0 to 5.
    ''' </summary>
    Public Enum COL_LIST
        은행명 = 0
        예금종류명 = 1
        계좌번호 = 2
        계좌명 = 3
        은행코드 = 4
        개설번호 = 5
        COUNT = 6
    End Enum

    '변수 정의
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when loading fails, just before the form closes, so the caller can tell an
    ''' error from a cancel.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_str검색어 As String = ""
    ''' <summary>
    ''' The result fields are filled by process선택 and reset to empty strings by process닫기, so empty
    ''' strings mean nothing was chosen.
    ''' </summary>
    Public m_str계좌번호 As String = ""
    Public m_str계좌명 As String = ""
    Public m_str은행코드 As String = ""
    Public m_str은행명 As String = ""
    Public m_str개설번호 As String = ""
    ''' <summary>
    ''' Kept False during Load and during each search so the key and click handlers ignore input. It
    ''' becomes True only after a successful Load and after each search.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False
    Private m_cls은행계좌 As New cls은행계좌("")
    Private m_사용권한 As New cls사용권한("")
    Private m_n자료개수 As Integer
    ''' <summary>
    ''' Passed to loadSpread은행계좌선택 as the field list. Its order must match COL_LIST, or cell reads
    ''' land in the wrong column.
    ''' </summary>
    Public strFieldsList() As String = {"은행명", "예금종류명", "계좌번호", "계좌명", "은행코드", "개설번호"}
    ''' <summary>
    ''' Makes the automatic search run only on the first activation, not each time the form regains
    ''' focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Private Sub setVisibleColumn()
        With spread은행계좌.ActiveSheet
            'nothing to do...
        End With
    End Sub

    '스프레드 타이틀
    Private Sub initSpreadTitle()
        Dim i As Integer
        Dim text셀 As New FarPoint.Win.Spread.CellType.TextCellType
        Dim num셀 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim datemean셀 As FarPoint.Win.Spread.CellType.NumberCellType

        spread은행계좌.ActiveSheet.RowHeader.DefaultStyle.CellType = text셀

        With spread은행계좌.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With spread은행계좌.ActiveSheet
            ' Runs from 0 to 개설번호 (5), so all six columns become read-only text columns that can
            ' be sorted by header.
            For i = 0 To COL_LIST.개설번호
                .Columns(i).Locked = True
                .Columns(i).AllowAutoSort = True
                .Columns(i).Resizable = True
                .Columns(i).ShowSortIndicator = False
                .Columns(i).CellType = text셀
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
        End With

        '숫자셀
        num셀 = New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(num셀, 0)

        datemean셀 = New FarPoint.Win.Spread.CellType.NumberCellType


        setVisibleColumn()

        cls공통.spread키재정의(spread은행계좌, False)
    End Sub

    '화면 색상 지정
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub initFirst()
        '제목바
        cls공통.set윈도우제목(Me, SCR_ID)

        '색상
        set배경색상()

        '검색어
        ed검색어.Text = m_str검색어
        ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul


    End Sub

    Private Sub initDialogItems()

        'spread
        initSpreadTitle()

    End Sub

    Private Sub setToolTips()
        ToolTip1.SetToolTip(ed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
    End Sub

    ''' <summary>
    ''' Throws when no permission record can be read or the record grants the deny right. Load
    ''' catches the exception and closes the form. The other permission branches do nothing, so any
    ''' readable record without a deny right allows use.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            '사용권한 레코드 읽기
            If .read사용권한레코드() Then
                '거부권한
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                '추가
                If .have추가권한() Then
                End If

                '수정
                If .have수정권한() Then
                End If

                '조회
                If .have조회권한() Then
                End If

                '폐기
                If .have폐기권한() Then
                End If

                '인쇄
                If .have인쇄권한() Then
                End If

                '모든권한
                If .have모든권한() Then
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub

    Private Function initForm() As Boolean
        Dim b_ret As Boolean = True

        '타이틀
        Me.Text = SCR_ID

        '계정별 권한 설정
        setAuthority()

        '각 Control별 이벤트 초기화
        initFirst()

        'Dialog Item 초기화
        initDialogItems()

        Return b_ret
    End Function

    Private Sub setDialogItems()

    End Sub

    ''' <summary>
    ''' Returns False only when the grid has no rows. Otherwise it trusts that row is a valid index
    ''' and copies the trimmed cell texts into m_cls은행계좌.
    ''' </summary>
    Private Function getValueRowSpread은행계좌(ByVal row As Integer) As Boolean
        Dim b_ret As Boolean = True

        If spread은행계좌.ActiveSheet.RowCount <= 0 Then
            Return False
        End If

        With spread은행계좌.ActiveSheet
            m_cls은행계좌.계좌번호 = Trim(.Cells(row, COL_LIST.계좌번호).Text)
            m_cls은행계좌.계좌명 = Trim(.Cells(row, COL_LIST.계좌명).Text)
            m_cls은행계좌.은행코드 = Trim(.Cells(row, COL_LIST.은행코드).Text)
            m_cls은행계좌.은행명 = Trim(.Cells(row, COL_LIST.은행명).Text)
            m_cls은행계좌.개설번호 = Trim(.Cells(row, COL_LIST.개설번호).Text)
            m_cls은행계좌.예금종류명 = Trim(.Cells(row, COL_LIST.예금종류명).Text)
        End With

        Return b_ret
    End Function

    Private Function process검색() As Boolean
        Dim b_ret As Boolean = True

        Try
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            ' Blocks the handlers while the grid reloads, so a second Enter cannot start a nested
            ' search.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            ' The trimmed search text and the column field list go to loadSpread은행계좌선택, which
            ' fills the grid.
            Call m_cls은행계좌.loadSpread은행계좌선택(SCR_ID, spread은행계좌, strFieldsList, Trim(ed검색어.Text), False)

        Catch ex As Exception
            b_ret = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' These steps sit after the Try, so the cursor and input come back even when the search
        ' fails.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True

        ' Focus moves to the grid only when rows exist, so a following Enter selects the active
        ' row.
        If spread은행계좌.ActiveSheet.RowCount > 0 Then
            spread은행계좌.Focus()
        End If

        Return b_ret
    End Function

    ''' <summary>
    ''' An empty grid, or a row that cannot be read, is handled like Escape.
    ''' </summary>
    Private Sub process선택()
        With spread은행계좌.ActiveSheet
            If .RowCount <= 0 Then
                'No rows found. Close and go to the previous form
                Call process닫기()
                Exit Sub
            End If

            If Not getValueRowSpread은행계좌(.ActiveRowIndex) Then
                Call process닫기()
                Exit Sub
            End If

            m_str계좌번호 = m_cls은행계좌.계좌번호
            m_str계좌명 = m_cls은행계좌.계좌명
            m_str은행코드 = m_cls은행계좌.은행코드
            m_str은행명 = m_cls은행계좌.은행명
            m_str개설번호 = m_cls은행계좌.개설번호

            Close()
        End With
    End Sub

    Private Sub process닫기()
        m_str계좌번호 = ""
        m_str계좌명 = ""
        m_str은행코드 = ""
        m_str은행명 = ""
        m_str개설번호 = ""
        Close()
    End Sub

    ''' <summary>
    ''' Closing, Deactivate and Activated all report SCR_ID with an empty status to cls작업상태.
    ''' </summary>
    Private Sub frm6201_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm6201_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Resets the screen-saver start time, as each search does.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
    End Sub

    Private Sub frm6201_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        cls작업상태.update작업상태(SCR_ID, "")

        ' The search waits for activation so the form is already shown. The search box already
        ' holds m_str검색어 from initFirst.
        If m_bFirstRun Then
            m_bFirstRun = False

            If g_작업환경.b한글IME Then
                Me.ImeMode = Windows.Forms.ImeMode.Hangul
            End If

            process검색()
        End If
    End Sub

    Private Sub frm6201_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b_ret As Boolean = True

        m_bDoEvents = False

        Try
            b_ret = initForm()
            ' initForm returns True whenever it finishes, so in practice failure arrives through
            ' the Catch below.
            If Not b_ret Then GoTo init_exit
        Catch ex As Exception
            b_ret = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

init_exit:

        If Not b_ret Then
            ' m_bDoEvents stays False here, so no handler can act while the failed form closes.
            m_b오류발생 = True
            Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub


    Private Sub spread은행계좌_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread은행계좌.KeyDown
        If Not m_bDoEvents Then Exit Sub

        ' In the grid, Enter picks the active row and Escape cancels with empty results.
        Select Case e.KeyValue
            Case 13 'enter
                process선택()
            Case 27 'esc
                process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub

        ' In the search box, Enter runs the search again instead of choosing a row.
        Select Case e.KeyValue
            Case 13 'enter
                process검색()
            Case 27 'esc
                process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        process검색()
    End Sub
End Class
