' Shows the bank accounts and their balances as of a chosen date in a spread grid, with totals in
' labels, and offers transaction lookup, opening-balance editing, Excel export, printing and
' preview. Load runs setAuthority, initFirst and initSpreadTitle in that order, and the first
' Activated runs process검색, which fills the grid and the total fields through
' m_cls은행계좌.loadSpread은행계좌. The shared flag m_bDoEvents makes grid, toolbar and date handlers
' ignore events while the form loads or a search runs. For printing, pd1_BeginPrint resets the
' page state and pd1_PrintPage reads rows from the grid, keeping the next row and any wrapped text
' in fields between pages.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class BankBalanceForm

    ''' <summary>
    ''' The text before the dash is turned into the screen number by cls공통.getScrId for permissions
    ''' and child forms; the whole string is also the window title, print title, document name and
    ''' part of the Excel file name.
    ''' </summary>
    Public Const SCR_ID As String = "3020-은행계좌 잔액"
    ''' <summary>
    ''' Grid column indexes; their order matches strFieldsArray, and COL_COUNT (10) is the number of
    ''' fields passed to the loader.
    ''' </summary>
    Public Const COL_은행명 As Integer = 0
    Public Const COL_예금종류 As Integer = 1
    Public Const COL_계좌번호 As Integer = 2
    Public Const COL_계좌명 As Integer = 3
    Public Const COL_예금주 As Integer = 4
    Public Const COL_기초잔액 As Integer = 5
    Public Const COL_현잔액 As Integer = 6
    Public Const COL_대출계좌한도금액 As Integer = 7
    Public Const COL_개설번호 As Integer = 8
    Public Const COL_ID As Integer = 9
    Public Const COL_COUNT As Integer = 10

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' False while the form loads or process검색 runs, so handlers for grid, toolbar, date and
    ''' checkbox events return at once instead of reacting to changes the code makes itself.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Count and totals filled by the search; set검색결과 formats whatever these hold after
    ''' loadSpread은행계좌 returns.
    ''' </summary>
    Private m_n계좌개수 As Integer
    Private m_d총은행잔액 As Double
    Private m_d총은행기초잔액 As Double
    Private m_d총차입금잔액 As Double
    Private m_d총예금잔액 As Double

    ''' <summary>
    ''' Holds the record of the account in the current row, loaded by getValueSpreadRow은행계좌 and
    ''' shown by setDialogItems.
    ''' </summary>
    Private m_cls은행계좌 As New cls은행계좌("")
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Field names in grid column order; index k must match the COL_ constant with value k.
    ''' </summary>
    Public strFieldsArray() As String = {"은행명", "예금종류", "계좌번호", "계좌명", "예금주", _
                                         "기초잔액", "현잔액", "대출계좌한도금액", "개설번호", "ID"}

    '*****************************************************************************
    ' 보고서 상수
    '*****************************************************************************
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    ''' <summary>
    ''' Not a constant because pd1_BeginPrint overwrites it with the configured data font size
    ''' before each print job.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    '*****************************************************************************
    'Printer Variable
    '*****************************************************************************
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    ''' <summary>
    ''' Top and bottom of the data area on the current page, and the height of one printed data
    ''' line, all in printer units.
    ''' </summary>
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    ''' <summary>
    ''' Number of the page being drawn; set to 1 by pd1_BeginPrint and raised after every page,
    ''' including pages skipped before FromPage.
    ''' </summary>
    Private page_no As Integer = 0
    Private pen As New System.Drawing.Pen(System.Drawing.Color.Black)
    Private font1 As New System.Drawing.Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As New System.Drawing.Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New System.Drawing.Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New System.Drawing.Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료 As System.Drawing.Font
    Private font상호 As New System.Drawing.Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New System.Drawing.Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New System.Drawing.Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Private lgBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
    Private demoBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightPink)

    '*****************************************************************************
    'Printer String
    '*****************************************************************************
    Private Const 행자료_개수 As Integer = 20
    ''' <summary>
    ''' Holds, per print column, text that did not fit before the bottom of a page, so the next page
    ''' continues the same row with it; 21 slots, of which indexes 0 to 7 are used.
    ''' </summary>
    Private str행자료(행자료_개수) As String

    ''' <summary>
    ''' Lets frm3020_Activated maximize the form and run the first search only once.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Applies the configured colors and makes all ten columns locked, sortable and resizable text
    ''' columns, then switches the three amount columns to number cells and the ID column to a
    ''' hidden number cell with no decimals.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Dim tcellN0 As New NumberCellType
        Dim tcell As New TextCellType
        Dim tcell2 As New NumberCellType

        tcell2.DecimalPlaces = 0
        cls공통.setNumCellValue(tcellN0, 0)

        '행머리글
        spread은행계좌.ActiveSheet.RowHeader.DefaultStyle.CellType = tcell

        With spread은행계좌.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        '데이터
        Dim i As Integer
        For i = 0 To 9
            spread은행계좌.ActiveSheet.Columns(i).Locked = True
            spread은행계좌.ActiveSheet.Columns(i).AllowAutoSort = True
            spread은행계좌.ActiveSheet.Columns(i).Resizable = True
            spread은행계좌.ActiveSheet.Columns(i).SortIndicator = Model.SortIndicator.None
            spread은행계좌.ActiveSheet.Columns(i).ShowSortIndicator = False

            spread은행계좌.ActiveSheet.Columns(i).CellType = tcell
            spread은행계좌.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
        Next i

        ' These assignments must come after the loop, which gives every column the text cell type
        ' first.
        spread은행계좌.ActiveSheet.Columns(COL_기초잔액).CellType = tcellN0
        spread은행계좌.ActiveSheet.Columns(COL_현잔액).CellType = tcellN0
        spread은행계좌.ActiveSheet.Columns(COL_대출계좌한도금액).CellType = tcellN0

        ' The opening-balance column follows the checkbox at start; chk기초잔액_CheckedChanged keeps
        ' it in step later.
        spread은행계좌.ActiveSheet.Columns(COL_기초잔액).Visible = chk기초잔액.Checked

        spread은행계좌.ActiveSheet.Columns(COL_ID).CellType = tcell2
        spread은행계좌.ActiveSheet.Columns(COL_ID).Visible = False

        cls공통.spread키재정의(spread은행계좌, False)

        Return True
    End Function

    ''' <summary>
    ''' Clears the four total labels; it does the same work as init검색결과.
    ''' </summary>
    Private Sub initDialogItems()
        lb계좌개수.Text = ""
        lb총은행잔액.Text = ""
        lb총차입금잔액.Text = ""
        lb총예금잔액.Text = ""
    End Sub

    Private Sub setToolTips()
        ToolbarsManager.Tools("거래내역조회").SharedProps.ToolTipText = clsToolTip.MSG_전표조회
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
    End Sub

    ''' <summary>
    ''' The close tool is not in this list, so it stays usable whatever rights the user has.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("거래내역조회").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Disables every button, then enables them again per right, so a user whose rights record
    ''' cannot be read keeps every tool except Close disabled. A deny right throws, and frm3020_Load
    ''' catches this, sets m_b오류발생 and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False Then Exit Sub
            If .have거부권한() = True Then
                Throw New System.Exception("이 기능은 사용할 수 없습니다. " + _
                                            "프로그램 관리자에게 문의하여 주십시오.")
            End If

            If .have조회권한() = True Then
                ToolbarsManager.Tools("거래내역조회").SharedProps.Enabled = True
            End If

            If .have인쇄권한() = True Then
                ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
            End If

            ' The all-rights flag re-enables all four tools even when the lookup or print rights
            ' above were not set.
            If .have모든권한() = True Then
                enableAllButton(True)
            End If
        End With
    End Sub

    Private Sub initFirst()
        cls공통.set윈도우제목(Me, SCR_ID)
        ' Sets the date before m_bDoEvents turns true, so this change does not start a search
        ' through dt기준일자_ValueChanged.
        dt기준일자.Value = g_작업환경.작업일자

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        ' The same document serves both printing and preview, so one set of handlers draws both.
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    Private Function initForm() As Boolean
        Dim b As Boolean = True

        setAuthority()
        initFirst()

        b = initSpreadTitle()
        If b = False Then Return False

        initDialogItems()

        Return b
    End Function

    ''' <summary>
    ''' Leaves the labels blank when the loaded account has a blank number; otherwise it shows the
    ''' count and the bank total from the last search. The account argument is used only for that
    ''' check.
    ''' </summary>
    Private Sub setDialogItems(ByVal 계좌 As cls은행계좌)
        If Trim(계좌.계좌번호) = "" Then
            initDialogItems()
            Exit Sub
        End If

        lb계좌개수.Text = m_n계좌개수
        lb총은행잔액.Text = cls작업환경.format_internal(m_d총은행잔액)
    End Sub

    ''' <summary>
    ''' Reads the account number in the given row and loads that account's record into m_cls은행계좌,
    ''' which is passed as both source of the number and target. Returns False on an empty grid
    ''' without touching the record.
    ''' </summary>
    Private Function getValueSpreadRow은행계좌(ByVal row As Integer) As Boolean
        Dim b As Boolean = True

        If spread은행계좌.ActiveSheet.RowCount <= 0 Then Return False

        m_cls은행계좌.계좌번호 = cls공통.checknull(spread은행계좌.ActiveSheet.Cells(row, COL_계좌번호).Text, "S")
        b = m_cls은행계좌.get은행계좌레코드(SCR_ID, m_cls은행계좌.계좌번호, m_cls은행계좌)

        Return b
    End Function

    ''' <summary>
    ''' Opens the opening-balance form as a modal dialog for the active row and searches again only
    ''' when that form reports a change, so the grid and totals show the new value.
    ''' </summary>
    Private Sub process기초잔액수정()
        Dim str계좌번호 As String

        Try
            If spread은행계좌.ActiveSheet.RowCount > 0 Then
                str계좌번호 = spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, _
                                            COL_계좌번호).Text
            Else
                Exit Sub
            End If

            With New OpeningBalanceForm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                ' The dialog is released with Dispose after ShowDialog because a form shown
                ' modally is not disposed when it closes.
                .m_dlg6200 = Nothing
                .m_str계좌번호 = str계좌번호
                .Opacity = 10
                .ShowDialog()
                If .m_bModified = True Then
                    Call process검색()
                End If
                .Dispose()
            End With

        Catch ex As System.Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the transaction history of the active row as a non-modal form, so several can stay
    ''' open at once.
    ''' </summary>
    Private Sub process거래조회()
        Dim str계좌번호 As String

        Try
            ' Keyboard and context-menu calls bypass the toolbar, so this check applies the same
            ' permission to them.
            If ToolbarsManager.Tools("거래내역조회").SharedProps.Enabled = False Then Exit Sub

            If spread은행계좌.ActiveSheet.RowCount <= 0 Then Exit Sub

            str계좌번호 = Trim(spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text)
            With New TransactionHistoryForm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_str계좌번호 = str계좌번호
                .Show()
            End With
        Catch ex As System.Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process찾기()
    End Sub

    ''' <summary>
    ''' Saves the grid to an .xls file in the output folder, named from SCR_ID and today's short
    ''' date, but only when the license key check passes; failures go to a message box rather than
    ''' disErrMsg.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim errmsg As String
        Dim i As Integer
        Dim filename As String

        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' The message depends on whether a key was never entered (empty) or an entered key
            ' failed the check.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    errmsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                         "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    errmsg = "잘못된 인증키입니다." + vbCrLf + _
                                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New System.Exception(errmsg)
            End If

            filename = cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + Date.Now.ToShortDateString + _
                                ".xls"

            ' Each sheet's protection is turned off before the grid is written to the file.
            With spread은행계좌
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next i
            End With

            spread은행계좌.SaveExcel(filename, Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As System.Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Converts millimetres to printer units; the CType to Integer rounds to the nearest whole
    ''' unit, so small offsets such as 0.5 mm may round off.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CType(cls작업환경.mm2punit(mm), Integer)
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CType(cls작업환경.punit2mm(unit), Integer)
    End Function

    ''' <summary>
    ''' Runs once per print job or preview, before the first page: sets the margins, clears the
    ''' carried-over text, rebuilds the data font from settings and restarts at page 1 and grid row
    ''' 0.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim i As Integer

        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        For i = 0 To 행자료_개수 - 1
            str행자료(i) = ""
        Next i

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기

        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Draws one page: title, summary line and date, column headings, then grid rows until the data
    ''' area is full, then the footer. Text columns that are too wide wrap onto more lines, and text
    ''' that runs past the bottom is kept in str행자료 for the next page. current_row and page_no carry
    ''' the position to the next call.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim HorizontalMargin, VerticalMargin As Double
        Dim x, y, x1, y1 As Single
        Dim i As Integer
        Dim rowcount As Integer
        Dim curr_y As Integer
        Dim PrintRange As Integer
        Dim FromPage As Integer
        Dim ToPage As Integer

        Dim line As String
        Dim text As String
        Dim sz As SizeF
        Dim j As Integer
        Dim done As Boolean
        Dim FoundDataToPrint As Boolean
        Dim x2 As Single
        Dim y2 As Single
        Dim col_left() As Double
        Dim col_right() As Double
        Dim col_title() As String
        Dim replaced As String

        ' Print range and page limits come from the print dialog; preview uses the document's
        ' default settings.
        PrintRange = CType(e.PageSettings.PrinterSettings.PrintRange, Integer)
        FromPage = e.PageSettings.PrinterSettings.FromPage
        ToPage = e.PageSettings.PrinterSettings.ToPage

        ' On a printer without color, the pink brush for the large footer text is replaced by
        ' light gray.
        If e.PageSettings.Color = False Then
            demoBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
        End If

' Pages before FromPage come back here to draw the next page over the cleared one within the same
' event.
next_page:
        e.Graphics.Clear(System.Drawing.Color.White)

        ' Starts at the first row not yet printed; a row left unfinished on the last page is not
        ' counted as printed, so its remaining text continues here.
        Dim row As Integer = current_row

        With spread은행계좌.ActiveSheet

            ' A page is drawn only for all pages, or for a page range not yet past ToPage, and
            ' only while rows remain.
            If ((PrintRange = System.Drawing.Printing.PrintRange.AllPages) Or _
                (PrintRange = System.Drawing.Printing.PrintRange.SomePages And _
                page_no <= ToPage)) And _
                row < .RowCount Then

                'page margin
                HorizontalMargin = 195
                VerticalMargin = 263

                ' The title is centered on half the usable width, 97.5 mm right of the left
                ' margin.
                x = base_x + mm2unit(HorizontalMargin / 2)
                y = base_y + mm2unit(1)

                x1 = x
                y1 = y

                ' Find the center of the page and print Title centered.
                sz = e.Graphics.MeasureString(SCR_ID, font제목)
                x1 = x - sz.Width / 2
                e.Graphics.DrawString(SCR_ID, font제목, brush, x1, y1)

                x = base_x
                y = base_y + mm2unit(10)

                x1 = x
                y1 = y

                ' The summary reads the labels filled by set검색결과, so the printout shows the totals
                ' of the last search, with the currency unit after each amount.
                text = "계좌개수: " + lb계좌개수.Text + "개"
                text = text + ", 총은행잔액: " + lb총은행잔액.Text + g_작업환경.화폐단위
                text = text + ", 총차입금잔액: " + lb총차입금잔액.Text + g_작업환경.화폐단위
                text = text + ", 총예금잔액: " + lb총예금잔액.Text + g_작업환경.화폐단위
                e.Graphics.DrawString(text, font거래처, brush, x1, y1)

                text = "기준일: " + dt기준일자.Value.ToShortDateString
                sz = e.Graphics.MeasureString(text, font거래처)
                ' The reference date is right-aligned on the 195 mm right edge.
                x1 = base_x + mm2unit(HorizontalMargin) - sz.Width
                e.Graphics.DrawString(text, font거래처, brush, x1, y1)

                y = y + mm2unit(FSIZE_거래처)

                'line
                y = y + mm2unit(0.5)
                x1 = base_x
                y1 = y
                x2 = x1 + mm2unit(HorizontalMargin)
                y2 = y
                e.Graphics.DrawLine(pen, x1, y1, x2, y2)

                ' Save a little area.
                y = y + mm2unit(1)

                Dim colTitle() As String = {"은행명", "예금종류", "계좌번호", "계좌명", "예금주", _
                                            "기초잔액", "현잔액", "대출한도"}
                ' Right edges in millimetres of the eight print columns. colLeft gives the left
                ' edges of the five text columns plus one more, since column i ends where column i
                ' + 1 begins; for example, the account number column runs from 35 to 71 mm, 36 mm
                ' wide.
                Dim colRight() As Double = {20, 35, 71, 109, 123, 145, 169, 194}
                Dim colLeft() As Double = {0, 20, 35, 71, 109, 123}

                col_title = colTitle
                col_right = colRight
                col_left = colLeft

                '자료 title 출력
                For i = 0 To UBound(col_right)
                    line = col_title(i)
                    ' Text headings are left-aligned on their left edge, with the first moved 1 mm
                    ' right; amount headings are right-aligned on their right edge.
                    Select Case i + 1
                        Case 1, 2, 3, 4, 5
                            x = base_x + mm2unit(col_left(i))
                            If i = 0 Then x = x + mm2unit(1)
                        Case Else
                            sz = e.Graphics.MeasureString(line, font자료타이틀)
                            x = base_x + mm2unit(col_right(i)) - sz.Width
                    End Select
                    e.Graphics.DrawString(line, font자료타이틀, brush, x, y)
                Next i

                ' Move down for the next box of text.
                y = y + mm2unit(FSIZE_자료타이틀)

                'line
                y = y + mm2unit(1)
                x1 = base_x
                y1 = y
                x2 = x1 + mm2unit(HorizontalMargin)
                y2 = y
                e.Graphics.DrawLine(pen, x1, y1, x2, y2)

                ' Save a little area.
                y = y + mm2unit(0.5)

                ' The data area is cut to a whole number of lines; with start_y 100, end_y 1005
                ' and data_step 15 units, rowcount is 60 and end_y becomes 1000, so the bottom
                ' line lies right under the last line.
                start_y = y
                end_y = base_y + mm2unit(VerticalMargin)
                data_step = mm2unit(FSIZE_자료 + 0.5)
                rowcount = (end_y - start_y) \ data_step
                end_y = start_y + rowcount * data_step

                x1 = base_x
                y1 = end_y
                x2 = base_x + mm2unit(HorizontalMargin)
                y2 = end_y
                e.Graphics.DrawLine(pen, x1, y1, x2, y2)

                ' Save a little area.
                y = end_y + mm2unit(0.5)

                x = base_x + mm2unit(1)

                '상호
                text = g_작업환경.회사정보.상호
                ' When the license key check fails, or the first three characters of the business
                ' number equal cls환경설정.getZero3(), the string from
                ' cls환경설정.GetDecodedManSangTable() is drawn twice in large letters across the page
                ' and is also printed in place of the company name.
                If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or _
                    Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    text = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(text, fontDemo, demoBrush, base_x, base_y + 292.25)
                    e.Graphics.DrawString(text, fontDemo, demoBrush, base_x, base_y + 876.75)
                End If
                e.Graphics.DrawString(text, font상호, brush, x, y)

                x = base_x + mm2unit(HorizontalMargin)

                ' Print the program name and date.
                text = Application.ProductName + "(" + Application.ProductVersion + ")" + _
                            "  " + Date.Now.ToString("u").Replace("Z", "") + _
                            "  Page: " + Format$(page_no, "#,##0")
                ' Find the size of the text and subtract from x.
                sz = e.Graphics.MeasureString(text, font페이지)
                x = x - sz.Width
                e.Graphics.DrawString(text, font페이지, brush, x, y)

                rowcount = 0

                ' Define the top of the row.
                x = base_x + mm2unit(1)
                y = start_y

                ' Print MAX_PER_PAGE rows or until we reach the end of the sheet.
                Dim MAX_PER_PAGE As Integer = CInt((end_y - start_y) / data_step)
                While rowcount < MAX_PER_PAGE
                    ' Stop if we have finished all the items.
                    If row >= .RowCount Then Exit While

                    y1 = y

                    curr_y = y
                    done = False
                    FoundDataToPrint = False

                    ' If any column still holds text carried from the last page, this row is only
                    ' finishing that text: text columns print only the carried part and amount
                    ' columns print nothing again.
                    For i = 0 To UBound(col_right)
                        If str행자료(i) <> "" Then
                            FoundDataToPrint = True
                            Exit For
                        End If
                    Next i

                    For i = 0 To UBound(col_right)
                        y = y1
                        Select Case i + 1
                            ' Text columns: take the carried text or the cell value and jump
                            ' through L2 to L1 to draw it, wrapping inside the column's left and
                            ' right edges.
                            Case 1, 2, 3, 4, 5
                                x1 = base_x + mm2unit(col_left(i))
                                x2 = base_x + mm2unit(col_left(i + 1))
                                If str행자료(i) <> "" Then
                                    line = str행자료(i)
                                    GoTo L2
                                End If

                                line = ""

                                If FoundDataToPrint = False Then
                                    Select Case i + 1
                                        Case 1 '은행명
                                            line = Trim(cls공통.checknull(.Cells(row, COL_은행명).Text, "S"))
                                        Case 2 '예금종류
                                            ' Only the first part returned by cls공통.getSplitValue
                                            ' of the deposit type is printed.
                                            line = cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(row, COL_예금종류).Text, "S")), 0)
                                        Case 3 '계좌번호
                                            line = Trim(cls공통.checknull(.Cells(row, COL_계좌번호).Text, "S"))
                                        Case 4 '계좌명
                                            line = Trim(cls공통.checknull(.Cells(row, COL_계좌명).Text, "S"))
                                        Case 5 '예금주
                                            line = Trim(cls공통.checknull(.Cells(row, COL_예금주).Text, "S"))
                                    End Select
                                End If

                                GoTo L2

L1:                             ' See how much text we can fit.
                                sz = e.Graphics.MeasureString(line, font자료)

                                ' See if this line fits on the page.
                                ' If it is too long, make it
                                ' shorter until it fits.
                                replaced = ""
                                ' Adds one character at a time until the text is wider than the
                                ' column; the characters before that are drawn, and the rest
                                ' becomes replaced and is drawn one line lower.
                                If sz.Width > x2 - x1 Then
                                    ' See how many characters we can use.
                                    For j = 1 To line.Length
                                        replaced = replaced + Mid(line, j, 1)
                                        sz = e.Graphics.MeasureString(replaced, font자료)
                                        If sz.Width > x2 - x1 Then
                                            replaced = Mid(line, j)
                                            line = Mid(line, 1, j - 1)
                                            Exit For
                                        End If
                                    Next j
                                End If

                                ' Draw the text.
                                e.Graphics.DrawString(line, font자료, brush, x1, y)
                                ' With nothing left over, the column's carried slot is cleared;
                                ' otherwise the next part goes one line down, and if that is past
                                ' the bottom it is saved for the next page and done stops the row
                                ' loop.
                                If replaced = "" Then
                                    str행자료(i) = ""
                                Else
                                    y = y + data_step
                                    If y >= end_y Then
                                        str행자료(i) = replaced
                                        done = True
                                        Exit Select
                                    End If
                                    line = replaced
                                    ' Go back for the rest of this text.
L2:                                 GoTo L1
                                End If
                            Case Else
                                ' Amount columns are drawn right-aligned on their right edge, only
                                ' when the row is not a carry-over, so amounts appear once even
                                ' when a text column wraps.
                                If FoundDataToPrint = False Then
                                    str행자료(i) = ""

                                    Select Case i + 1 '1 based count
                                        Case 6 '기초잔액
                                            line = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(row, COL_기초잔액).Text, "D")))
                                        Case 7 '현잔액
                                            line = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(row, COL_현잔액).Text, "D")))
                                        Case 8 '대출한도
                                            line = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(row, COL_대출계좌한도금액).Text, "D")))
                                    End Select

                                    sz = e.Graphics.MeasureString(line, font자료)
                                    x = base_x + mm2unit(col_right(i)) - sz.Width
                                    x2 = base_x + mm2unit(col_right(i))

                                    ' Draw the text.
                                    e.Graphics.DrawString(line, font자료, brush, x, y)
                                End If

                        End Select
                        ' curr_y keeps the lowest line any column reached, so the next row starts
                        ' under the tallest wrapped cell.
                        If y > curr_y Then curr_y = y
                    Next i

                    ' An unfinished row ends the page without moving row forward, so the next page
                    ' begins with the same row and its carried text.
                    If done = True Then Exit While

                    ' Move to the next row.
                    rowcount = rowcount + 1
                    row = row + 1

                    ' Move down for the next row.
                    y = curr_y
                    y = y + data_step
                    ' Every fifth row adds an empty line as a gap, which makes a page hold fewer
                    ' than MAX_PER_PAGE rows.
                    If rowcount Mod 5 = 0 Then y = y + data_step

                    If y >= end_y Then Exit While
                End While

                current_row = row
            End If

            ' See if we are done.
            If row >= .RowCount Then
                e.HasMorePages = False
            Else
                If PrintRange = System.Drawing.Printing.PrintRange.SomePages And page_no >= ToPage Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If
            ' With FromPage 3, page_no becomes 2 and then 3 after the first two pages, so both are
            ' cleared and drawn over; only when it becomes 4 does the third page remain.
            page_no = page_no + 1

            ' A page before FromPage is laid out only to use up its rows; it is cleared and the next
            ' page is drawn on the same sheet.
            If PrintRange = System.Drawing.Printing.PrintRange.SomePages And page_no <= FromPage Then
                e.Graphics.Clear(System.Drawing.Color.White)
                If e.HasMorePages Then GoTo next_page
            End If
        End With
    End Sub

    ''' <summary>
    ''' With b미리보기 False, prints only after the print dialog returns OK; with True, opens a
    ''' maximized preview of the same document, which calls the same print handlers.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim bPrintLogo As Boolean

        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            bPrintLogo = False

            With UltraPrintDocument1
                .DocumentName = SCR_ID
                ' The saved printer name is applied only when cls인쇄 accepts it; otherwise the
                ' document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명

                With .DefaultPageSettings
                    .Landscape = False
                    ' Color follows what the chosen printer supports, which pd1_PrintPage uses to
                    ' choose the footer brush.
                    .Color = .PrinterSettings.SupportsColor
                End With
            End With

            If b미리보기 = False Then
                With PrintDialog1
                    .AllowSomePages = True
                    .Document = UltraPrintDocument1
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        bPrintLogo = True
                    End If
                End With
            End If
            If bPrintLogo = True Then UltraPrintDocument1.Print()

            If b미리보기 = True Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1

                    .ShowDialog()
                End With
            End If

        Catch ex As System.Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the totals at the start of each search, so a failed load leaves them blank.
    ''' </summary>
    Private Sub init검색결과()
        lb계좌개수.Text = ""
        lb총은행잔액.Text = ""
        lb총차입금잔액.Text = ""
        lb총예금잔액.Text = ""
    End Sub

    ''' <summary>
    ''' Net deposit total is the bank total less the loan balance; for example, 5,000,000 less
    ''' 2,000,000 gives 3,000,000.
    ''' </summary>
    Private Sub set검색결과()
        m_d총예금잔액 = m_d총은행잔액 - m_d총차입금잔액

        lb계좌개수.Text = Format(m_n계좌개수, "#,##0")
        lb총은행잔액.Text = cls작업환경.format_internal(m_d총은행잔액)
        lb총차입금잔액.Text = cls작업환경.format_internal(m_d총차입금잔액)
        lb총예금잔액.Text = cls작업환경.format_internal(m_d총예금잔액)
    End Sub

    ''' <summary>
    ''' Reloads the grid and totals for the reference date and returns False if the load fails or
    ''' throws. m_bDoEvents is false during the load, so grid events raised while rows are filled
    ''' are ignored, and it is set back to true at the end in every case.
    ''' </summary>
    Private Function process검색() As Boolean
        Dim b As Boolean = True
        Try
            m_bDoEvents = False
            '//process검색() 이거 실행 중에 발생한 이벤트는 무시
            Cursor = Cursors.WaitCursor
            init검색결과()

            b = m_cls은행계좌.loadSpread은행계좌(SCR_ID, dt기준일자.Value, spread은행계좌, _
                                                    strFieldsArray, COL_COUNT, "", _
                                                    m_n계좌개수, m_d총은행기초잔액, m_d총은행잔액, _
                                                    m_d총차입금잔액, False)
            ' On a failed load, the totals stay cleared by init검색결과.
            If b = False Then Exit Try

            set검색결과()

        Catch ex As System.Exception
            b = False
            Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Cursor = Cursors.Default
        m_bDoEvents = True
        Return b
    End Function

    ''' <summary>
    ''' Both closing and losing focus pass an empty status for this screen to cls작업상태.
    ''' </summary>
    Private Sub frm3020_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm3020_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Mouse movement and activation reset the screen saver start time.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub frm3020_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now

        ' The first search runs here rather than in Load, after Load has set m_bDoEvents and the
        ' form is shown.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
            spread은행계좌.Focus()
        End If

        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Starts with m_bDoEvents false so changes made during set-up are ignored; if initForm fails
    ''' or throws, for example on a deny right, m_b오류발생 is set and the form closes.
    ''' </summary>
    Private Sub frm3020_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean = True

        '//process검색() 이거 실행 중에 발생한 이벤트는 무시
        m_bDoEvents = False

        Try
            b = initForm()
            If b = False Then Exit Try
        Catch ex As System.Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Entering another row loads that account's record and updates the labels; e.NewRow is the row
    ''' being entered.
    ''' </summary>
    Private Sub spread은행계좌_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread은행계좌.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Now

            If getValueSpreadRow은행계좌(e.NewRow) = True Then
                Call setDialogItems(m_cls은행계좌)
            End If

        Catch ex As System.Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub spread은행계좌_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread은행계좌.CellDoubleClick
        Try
            If m_bDoEvents = False Then Exit Sub

            If getValueSpreadRow은행계좌(e.Row) = True Then
                Call process거래조회()
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Keys work only when the grid has rows: Space opens transactions, Enter opens the
    ''' opening-balance dialog, F9 prints, Escape closes; F1 does nothing.
    ''' </summary>
    Private Sub spread은행계좌_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread은행계좌.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            If spread은행계좌.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim key As Integer = e.KeyValue

            Select Case key
                Case Keys.Space
                    Call process거래조회()
                Case Keys.Enter
                    Call process기초잔액수정()
                Case Keys.F1
                Case Keys.F9
                    Call process인쇄()
                Case Keys.Escape
                    Call process닫기()
            End Select

        Catch ex As System.Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Call process거래조회()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Call process찾기()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Call process인쇄()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Call process기초잔액수정()
    End Sub

    ''' <summary>
    ''' Form and date-field keys: F9 prints and Escape closes without the row check the grid needs;
    ''' F1 does nothing.
    ''' </summary>
    Private Sub frm3020_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim key As System.Windows.Forms.Keys

        key = e.KeyValue

        Select Case key
            Case Keys.F1
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub dt기준일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt기준일자.KeyDown
        Dim key As System.Windows.Forms.Keys

        key = e.KeyValue

        Select Case key
            Case Keys.F1
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub process은행계좌관리()
        With New BankAccountForm
            .m_strCallerID = cls공통.getScrId(SCR_ID)
            .Show()
        End With
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub

        ' Tool keys are the names used in setAuthority; the "6200" tool opens the bank account
        ' form without a permission check here.
        Select Case e.Tool.Key
            Case "거래내역조회"
                Call process거래조회()
            Case "6200"
                Call process은행계좌관리()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process인쇄(True)
            Case "인쇄"
                Call process인쇄()
            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Each change of the reference date runs a new search once loading is done.
    ''' </summary>
    Private Sub dt기준일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt기준일자.ValueChanged
        If m_bDoEvents = False Then Exit Sub

        Call process검색()
    End Sub

    Private Sub chk기초잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        spread은행계좌.ActiveSheet.Columns(COL_기초잔액).Visible = chk기초잔액.Checked
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub

        Call process검색()
    End Sub

End Class
