Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.ComponentModel
Imports System.IO.File
Imports System.Diagnostics.Process
Imports Microsoft.VisualBasic.VBMath
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports MySQL.Data.MySqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports Microsoft.VisualBasic.Interaction
Imports TALBENEX.Common
Imports TALBENEX.cls공통

''' <summary>
''' Lets the user pick one credit card from a read-only grid and hands its values back through
''' public fields. On first activation the form runs a search: m_cls신용카드 fills the grid from the
''' search box text, using the columns in strFieldsList, and the first row is read back into
''' m_cls신용카드. Enter in the grid copies the active row into the m_str result fields and closes the
''' form. Escape, or Enter on an empty grid, clears those fields and closes, so a caller reading
''' them after the dialog sees empty strings on cancel. m_bDoEvents keeps the key and button
''' handlers idle while the form is loading or searching.
''' </summary>
Public Class CreditCardSelectForm
    ''' <summary>
    ''' Used as the window title, as the source of the screen id for the permission lookup, as the
    ''' key for work-status records and as the caption of error messages.
    ''' </summary>
    Public Const SCR_ID As String = "6301-신용카드 관리"


    'DECLARE VARIABLE
    '*******************************************************
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set by the Load handler when set-up fails, just before the form closes itself, so the caller
    ''' can tell a failed open from a cancel.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Filled by the caller before the form is shown; initFirst copies it into the search box so
    ''' the first automatic search uses it.
    ''' </summary>
    Public m_str검색어 As String = ""

    ''' <summary>
    ''' Result fields: process선택 fills them from the chosen row, and process닫기 resets them to empty.
    ''' </summary>
    Public m_str카드구분 As String = ""
    Public m_str카드번호 As String = ""
    Public m_str카드명 As String = ""
    Public m_str계좌번호 As String = ""
    Public m_str은행코드 As String = ""
    Public m_str은행명 As String = ""
    Public m_str개설번호 As String = ""

    ''' <summary>
    ''' False during load and during each search; every key and button handler returns at once while
    ''' it is false.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Loads the grid and holds the values of the row last read by getValueRowSpread신용카드.
    ''' </summary>
    Private m_cls신용카드 As New cls신용카드("")
    Private m_사용권한 As New cls사용권한("")

    '******************************************************
    Private m_n자료개수 As Integer

    ' 작업상태 테이블에 기록하는 화면의 작업동작
    Private Class 작업상태
        Public Const 화면닫기 As String = "화면닫기"
        Public Const 화면다른곳으로이동 As String = "화면다른곳으로이동"
        Public Const 화면활성화 As String = "화면활성화"
    End Class


    ''' <summary>
    ''' Grid column order. It must line up with strFieldsList and with the fixed cell indexes read
    ''' in getValueRowSpread신용카드; for example, 은행명 is column 3 and 은행코드 is column 5. COUNT (7) is
    ''' the number of columns set up in initSpreadTitle.
    ''' </summary>
    Public Enum COL_LIST
        카드구분 = 0
        카드번호
        카드명
        은행명
        계좌번호
        은행코드
        개설번호
        COUNT
    End Enum

    ''' <summary>
    ''' Field names passed to the loader, one per grid column, in COL_LIST order.
    ''' </summary>
    Public strFieldsList() As String = {"카드구분", "카드번호", "카드명", "거래은행명", "거래계좌번호", "거래은행코드", "거래개설번호"}

    '*******************************************************
    'METHOD
    Private Sub setVisibleColumn()
        With spread신용카드.ActiveSheet
        End With
    End Sub
    ''' <summary>
    ''' Colours the grid headers and makes every listed column locked (view only), sortable by
    ''' header click, resizable, plain text and vertically centred.
    ''' </summary>
    Private Sub initSpreadTitle()

        Dim nIndex As Integer
        Dim celltext As New TextCellType
        Dim cellnumber As NumberCellType
        Dim cnt As NumberCellType
        spread신용카드.ActiveSheet.RowHeader.DefaultStyle.CellType = celltext

        With spread신용카드.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        ' Runs over columns 0 to 6, matching COL_LIST.
        For nIndex = 0 To COL_LIST.COUNT - 1
            spread신용카드.ActiveSheet.Columns(nIndex).Locked = True
            spread신용카드.ActiveSheet.Columns(nIndex).AllowAutoSort = True
            spread신용카드.ActiveSheet.Columns(nIndex).Resizable = True
            spread신용카드.ActiveSheet.Columns(nIndex).ShowSortIndicator = False
            spread신용카드.ActiveSheet.Columns(nIndex).CellType = celltext
            spread신용카드.ActiveSheet.Columns(nIndex).VerticalAlignment = CellVerticalAlignment.Center
        Next


        cellnumber = New NumberCellType
        Call setNumCellValue(cellnumber, 0)

        cnt = New NumberCellType
        Call setVisibleColumn()

        Call spread키재정의(spread신용카드, False)
    End Sub

    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    ''' <summary>
    ''' Sets the title and colours, then seeds the search box with the caller's search term and
    ''' switches it to Hangul input.
    ''' </summary>
    Private Sub initFirst()
        Call set윈도우제목(Me, SCR_ID)
        set배경색상()

        ed검색어.Text = m_str검색어
        ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul

    End Sub
    Private Sub initDialogItems()
        Call initSpreadTitle()
    End Sub

    Private Sub setToolTips()
        ToolTip1.SetToolTip(ed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)


    End Sub

    ''' <summary>
    ''' The only rule enforced here is a refusal: a missing permission record or a deny permission
    ''' throws. The exception reaches the Load handler, which reports it and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()

        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then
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
    ''' Never returns False; every failure arrives as an exception from setAuthority. Permission is
    ''' checked before any UI set-up, so a refused user costs no grid work.
    ''' </summary>
    Private Function initForm() As Boolean
        initForm = True
        Me.Text = SCR_ID

        setAuthority()

        initFirst()
        Call initDialogItems()
    End Function
    Private Sub setDialogItems()
    End Sub


    ''' <summary>
    ''' Copies the cells of the given row into m_cls신용카드 by fixed column index. It returns False
    ''' only when the grid has no rows; the row index itself is not checked, so callers pass the
    ''' active row or 0.
    ''' </summary>
    Private Function getValueRowSpread신용카드(ByVal row As Integer) As Boolean
        getValueRowSpread신용카드 = True

        If spread신용카드.ActiveSheet.RowCount <= 0 Then Return False

        With m_cls신용카드
            .카드구분 = Trim(spread신용카드.ActiveSheet.Cells(row, 0).Text)
            .카드번호 = Trim(spread신용카드.ActiveSheet.Cells(row, 1).Text)
            .카드명 = Trim(spread신용카드.ActiveSheet.Cells(row, 2).Text)
            .거래은행코드 = Trim(spread신용카드.ActiveSheet.Cells(row, 5).Text)
            .거래은행명 = Trim(spread신용카드.ActiveSheet.Cells(row, 3).Text)
            .거래개설번호 = Trim(spread신용카드.ActiveSheet.Cells(row, 6).Text)
            .거래계좌번호 = Trim(spread신용카드.ActiveSheet.Cells(row, 4).Text)
        End With

    End Function

    ''' <summary>
    ''' Returns False when the loader reports failure or throws, and the error is shown through
    ''' disErrMsg. In both cases the cursor is reset and m_bDoEvents set back to True after the Try,
    ''' so the form never stays locked. When rows come back, row 0 becomes active and is read, so
    ''' pressing Enter straight away picks the first card.
    ''' </summary>
    Private Function process검색() As Boolean
        process검색 = True


        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With m_cls신용카드
                process검색 = .loadSpread신용카드선택(spread신용카드, strFieldsList, Trim(ed검색어.Text), False)
                If process검색 = False Then
                    ' Skips row selection but still falls through to the cursor and flag reset
                    ' below.
                    Exit Try
                End If

                If spread신용카드.ActiveSheet.RowCount > 0 Then
                    spread신용카드.ActiveSheet.ActiveRowIndex = 0
                    Call getValueRowSpread신용카드(0)
                End If
            End With
        Catch ex As Exception
            process검색 = False
            Me.Cursor = System.Windows.Forms.Cursors.Default

            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_bDoEvents = True

        ' Focus moves to the grid only when there is something to pick; otherwise it stays in the
        ' search box for another try.
        If spread신용카드.ActiveSheet.RowCount > 0 Then
            spread신용카드.Focus()

        End If

    End Function

    ''' <summary>
    ''' An empty grid, or a row that cannot be read, is treated as a cancel and clears the result
    ''' fields.
    ''' </summary>
    Private Sub process선택()

        With spread신용카드.ActiveSheet

            If .RowCount <= 0 Then
                Call process닫기()
                Return
            End If

            If getValueRowSpread신용카드(.ActiveRowIndex) Then
                m_str카드구분 = m_cls신용카드.카드구분
                m_str카드번호 = m_cls신용카드.카드번호
                m_str카드명 = m_cls신용카드.카드명
                m_str은행코드 = m_cls신용카드.거래은행코드
                m_str은행명 = m_cls신용카드.거래은행명
                m_str개설번호 = m_cls신용카드.거래개설번호
                m_str계좌번호 = m_cls신용카드.거래계좌번호
                ' Closing raises the Closing event, which logs the close status.
                Me.Close()

            Else
                Call process닫기()
            End If

        End With
    End Sub
    ''' <summary>
    ''' Clears every result field before closing, so a cancel never leaves values from an earlier
    ''' read.
    ''' </summary>
    Private Sub process닫기()
        m_str카드구분 = ""
        m_str카드번호 = ""
        m_str카드명 = ""
        m_str은행코드 = ""
        m_str은행명 = ""
        m_str개설번호 = ""
        m_str계좌번호 = ""

        Me.Close()
    End Sub
    '*******************************************************

    Private Sub CreditCardSelectForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on both select and cancel, since both paths end in Me.Close.
        Call cls작업상태.update작업상태(SCR_ID, 작업상태.화면닫기)
    End Sub


    Private Sub CreditCardSelectForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, 작업상태.화면다른곳으로이동)
    End Sub

    ''' <summary>
    ''' Any mouse movement over the form restarts the screen saver idle time.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now

    End Sub
    ''' <summary>
    ''' Activated fires every time the form regains focus. The status is logged each time, but the
    ''' Hangul switch and the search happen only on the first activation.
    ''' </summary>
    Private Sub CreditCardSelectForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Call cls작업상태.update작업상태(SCR_ID, 작업상태.화면활성화)

        If m_bFirstRun = True Then
            m_bFirstRun = False

            If g_작업환경.b한글IME Then
                Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If
            Call process검색()
        End If
    End Sub

    ''' <summary>
    ''' True until the first Activated event, which clears it before the search runs.
    ''' </summary>
    Dim m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Exceptions from initForm are caught here; on failure the error flag is set and the form
    ''' closes before m_bDoEvents is turned on.
    ''' </summary>
    Private Sub CreditCardSelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnResult As Boolean = True

        m_bDoEvents = False
        Try

            blnResult = initForm()
            If blnResult = False Then Exit Try

        Catch ex As Exception
            blnResult = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If blnResult = False Then
            m_b오류발생 = True
            Me.Close()
            Return
        End If

        m_bDoEvents = True

    End Sub


    ''' <summary>
    ''' Enter picks the active row; Escape cancels with empty results.
    ''' </summary>
    Private Sub spread신용카드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread신용카드.KeyDown
        If m_bDoEvents = False Then Return

        With e
            Select Case .KeyValue
                Case Keys.Enter, Keys.Return
                    Call process선택()
                Case Keys.Escape
                    Call process닫기()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Enter re-runs the search with the current text; Escape cancels, as it does in the grid.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Return

        With e
            Select Case .KeyValue
                Case Keys.Enter, Keys.Return
                    Call process검색()
                Case Keys.Escape
                    Call process닫기()
            End Select
        End With
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click

        If m_bDoEvents = False Then Return
        Call process검색()

    End Sub
End Class
