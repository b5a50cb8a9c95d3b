' Lists bank accounts in a FarPoint spread grid and drives add and modify through a modal
' BankAccountEditForm, with toolbar and popup-menu commands switched on per the user's
' permissions. initForm runs the setup in a fixed order: setAuthority first, so a denied or
' unreadable permission record throws before anything else is prepared, then the print event
' wiring, the search controls, the grid columns and finally the cleared detail boxes. The grid's
' hidden key columns feed getValueSpreadRow은행계좌, which loads the full record into the shared
' m_cls은행계좌 object. After the edit dialog closes, process추가 and process수정 copy its modified flags
' back onto this form, and then either re-total the balances or re-run the search.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class BankAccountForm

    Inherits System.Windows.Forms.Form

    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ed현잔액합계 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처 As System.Windows.Forms.TextBox
    Friend WithEvents ed기초잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed계좌번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlInputItem As System.Windows.Forms.Panel
    Friend WithEvents ed전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents cb예금종류 As System.Windows.Forms.ComboBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed등록일자 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed대출한도 As System.Windows.Forms.TextBox
    Friend WithEvents ed이자율 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ed수정일자 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk기타 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents ed차입금합계 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed예금합계 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ed은행명 As System.Windows.Forms.TextBox
    Friend WithEvents ed계좌명 As System.Windows.Forms.TextBox
    Friend WithEvents ed예금주 As System.Windows.Forms.TextBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ed기초잔액합계 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents spread은행계좌 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread은행계좌_Sheet1 As FarPoint.Win.Spread.SheetView

    ''' <summary>
    ''' Used as the window title key, passed through getScrId as the caller ID, and handed to the
    ''' deposit-type loader, the record lookup and error messages.
    ''' </summary>
    Public Const ScreenId As String = "6200-은행계좌"

    ''' <summary>
    ''' Zero-based column indices of the grid, 0 through 20, so COL_COUNT equals the number of
    ''' columns; COL_ID, COL_은행코드 and COL_개설번호 are the cells read back to identify a row's record.
    ''' </summary>
    Public Const COL_은행명 As Integer = 0
    Public Const COL_예금종류 As Integer = 1
    Public Const COL_계좌번호 As Integer = 2
    Public Const COL_계좌명 As Integer = 3
    Public Const COL_예금주 As Integer = 4
    Public Const COL_전화번호 As Integer = 5
    Public Const COL_이자율 As Integer = 6
    Public Const COL_대출계좌한도금액 As Integer = 7
    Public Const COL_계정명 As Integer = 8
    Public Const COL_기초잔액 As Integer = 9
    Public Const COL_현잔액 As Integer = 10
    Public Const COL_비고 As Integer = 11
    Public Const COL_등록일자 As Integer = 12
    Public Const COL_등록자 As Integer = 13
    Public Const COL_최종수정일자 As Integer = 14
    Public Const COL_최종수정자 As Integer = 15
    Public Const COL_폐기여부 As Integer = 16
    Public Const COL_ID As Integer = 17
    Public Const COL_은행코드 As Integer = 18
    Public Const COL_개설번호 As Integer = 19
    Public Const COL_계정코드 As Integer = 20
    Public Const COL_COUNT As Integer = 21

    Private m_n자료개수 As Integer
    Private m_d기초잔액합계 As Double
    Private m_d현잔액합계 As Double
    Private m_d차입금합계 As Double
    Private m_d예금합계 As Double

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private font자료 As System.Drawing.Font
    Private Const 행자료_개수 As Integer = 20
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Sets header colors from g_작업환경 and locks every column so the grid is read-only but sortable.
    ''' Then it swaps in numeric cell types and sets column visibility. It returns True on every
    ''' path through this code.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Dim col As Integer
        Dim textType As New TextCellType
        Dim numType As New NumberCellType

        Dim numFormat As New NumberCellType
        ' numType, shaped by setNumCellValue, serves the three amount columns; numFormat, with
        ' zero decimals, is used only for the ID column.
        setNumCellValue(numType, 0)
        numFormat.DecimalPlaces = 0

        spread은행계좌.ActiveSheet.RowHeader.DefaultStyle.CellType = textType

        With spread은행계좌.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        ' The bound 20 is the last column index (COL_계정코드); a column added after it would not get
        ' the locked, sortable text defaults unless this bound changes.
        For col = 0 To 20
            spread은행계좌.ActiveSheet.Columns(col).Locked = True
            spread은행계좌.ActiveSheet.Columns(col).AllowAutoSort = True
            spread은행계좌.ActiveSheet.Columns(col).Resizable = True
            spread은행계좌.ActiveSheet.Columns(col).ShowSortIndicator = False
            spread은행계좌.ActiveSheet.Columns(col).CellType = textType
            spread은행계좌.ActiveSheet.Columns(col).VerticalAlignment = CellVerticalAlignment.Center
        Next

        ' These overrides must come after the loop, which sets every column to text and would
        ' otherwise replace the numeric types.
        spread은행계좌.ActiveSheet.Columns(COL_대출계좌한도금액).CellType = numType
        spread은행계좌.ActiveSheet.Columns(COL_기초잔액).CellType = numType
        spread은행계좌.ActiveSheet.Columns(COL_현잔액).CellType = numType

        spread은행계좌.ActiveSheet.Columns(COL_ID).CellType = numFormat

        ' Visibility follows the checkbox states at the moment this runs.
        spread은행계좌.ActiveSheet.Columns(COL_기초잔액).Visible = chk기초잔액.Checked

        spread은행계좌.ActiveSheet.Columns(COL_전화번호).Visible = chk기타.Checked
        spread은행계좌.ActiveSheet.Columns(COL_이자율).Visible = chk기타.Checked
        spread은행계좌.ActiveSheet.Columns(COL_대출계좌한도금액).Visible = chk기타.Checked

        ' Audit and status columns keep their data in the sheet but are not shown.
        spread은행계좌.ActiveSheet.Columns(COL_등록일자).Visible = False
        spread은행계좌.ActiveSheet.Columns(COL_등록자).Visible = False
        spread은행계좌.ActiveSheet.Columns(COL_최종수정일자).Visible = False
        spread은행계좌.ActiveSheet.Columns(COL_최종수정자).Visible = False

        spread은행계좌.ActiveSheet.Columns(COL_폐기여부).Visible = False
        ' Hidden from view, but getValueSpreadRow은행계좌 still reads this cell's text to fill the
        ' account ID.
        spread은행계좌.ActiveSheet.Columns(COL_ID).Visible = False
        spread키재정의(spread은행계좌, False)

        Return True

    End Function
    ''' <summary>
    ''' Sets the title and colors, defaults the reference date to the working date, and prepares the
    ''' deposit-type filter.
    ''' </summary>
    Private Sub initFirst()

        set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        dt기준일자.Value = g_작업환경.작업일자

        cls예금종류.load예금종류(ScreenId, cb예금종류)
        ' Inserted after loading so the "전체=0" entry sits at index 0, and selecting index 0 makes
        ' it the default filter.
        cb예금종류.Items.Insert(0, "전체=0")
        cb예금종류.SelectedIndex = 0

        set폐기버튼()
    End Sub
    ''' <summary>
    ''' Blanks every detail text box; used at startup and when setDialogItems receives an account
    ''' with a blank number.
    ''' </summary>
    Private Sub initDialogItems()
        ed은행명.Text = ""
        ed계좌번호.Text = ""
        ed계좌명.Text = ""
        ed예금주.Text = ""
        ed이자율.Text = ""
        ed대출한도.Text = ""
        ed전화번호.Text = ""
        ed비고.Text = ""
        ed거래처.Text = ""
        ed기초잔액.Text = ""
        ed등록일자.Text = ""
        ed등록자.Text = ""
        ed수정일자.Text = ""
        ed수정자.Text = ""
    End Sub
    Private Sub setToolTips()
        ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 은행계좌를 추가합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 은행계좌 정보를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 은행계좌 정보를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 은행계좌를 폐기합니다."

        ToolbarsManager.Tools("기초잔액등록").SharedProps.ToolTipText = "은행계좌별 기초잔액을 등록합니다."
        ToolbarsManager.Tools("기초잔액집계").SharedProps.ToolTipText = "은행계좌별 기초잔액을 집계하여 해당 계정과목의 기초잔액으로 등록합니다."

        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        ToolTip1.SetToolTip(chk기타, "기타 열을 표시합니다.")
        ToolTip1.SetToolTip(cb예금종류, "조회할 예금종류를 선택합니다.")
        ToolTip1.SetToolTip(btn검색, "화면상의 자료를 최신의 것으로 변경합니다.")
        ToolTip1.SetToolTip(chk폐기여부, "폐기된 계좌정보를 표시합니다.")
    End Sub
    ''' <summary>
    ''' Switches every command on or off together, on both the toolbar and the popup menu.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("기초잔액등록").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal

        pm추가.Enabled = bVal
        pm수정.Enabled = bVal
        pm폐기.Enabled = bVal
        pm조회.Enabled = bVal
        pm입출금내역조회.Enabled = bVal
        pm미리보기.Enabled = bVal
        pm인쇄.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Starts with everything disabled, then enables only the commands each permission grants: view
    ''' also enables the transaction-history popup item, print covers Excel export, preview and
    ''' print, and the opening-balance permission enables both register and total. Full permission
    ''' re-enables everything through enableAllButton. A failed record read or a deny permission
    ''' throws, and the exception propagates out through initForm.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한 = True Then
                    ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                    pm추가.Enabled = True
                End If
                If .have수정권한 = True Then
                    ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                    pm수정.Enabled = True
                End If
                If .have조회권한 = True Then
                    ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                    pm입출금내역조회.Enabled = True
                    pm조회.Enabled = True
                End If
                If .have폐기권한 = True Then
                    ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                    pm폐기.Enabled = True
                End If
                If .have인쇄권한 = True Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    pm미리보기.Enabled = True
                    pm인쇄.Enabled = True
                End If
                If .have기초잔액등록 = True Then
                    ToolbarsManager.Tools("기초잔액등록").SharedProps.Enabled = True
                    ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = True
                End If
                If .have모든권한 = True Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Each call adds another subscription to the four print events, so it must run once per form
    ''' instance or pages would be handled repeatedly.
    ''' </summary>
    Private Sub initFirst1()
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub
    ''' <summary>
    ''' setAuthority runs first so that a permission exception stops setup before the grid and
    ''' controls are initialized.
    ''' </summary>
    Private Function initForm() As Boolean
        Dim bRet As Boolean

        Me.Text = ScreenId
        setAuthority()
        initFirst1()
        initFirst()
        bRet = initSpreadTitle()

        If bRet = False Then
            Return False
        End If

        initDialogItems()

        Return True
    End Function
    ''' <summary>
    ''' An account number that is empty or only spaces clears the boxes instead of showing stale
    ''' data.
    ''' </summary>
    Private Sub setDialogItems(ByVal 계좌 As cls은행계좌)
        If Trim(계좌.계좌번호) = "" Then
            initDialogItems()

        Else
            ed계좌번호.Text = 계좌.계좌번호
            ed계좌명.Text = 계좌.계좌명
            ed예금주.Text = 계좌.예금주
            ed은행명.Text = 계좌.은행명
            ed전화번호.Text = 계좌.전화번호
            ed이자율.Text = CStr(계좌.이자율)
            ed대출한도.Text = format_internal(계좌.대출계좌한도금액)
            ed비고.Text = 계좌.비고
            ed거래처.Text = 계좌.기초잔액.거래처명
            ' The balance shown is deposits minus withdrawals, e.g. 500000 in and 200000 out shows
            ' 300000 through format_internal.
            ed기초잔액.Text = format_internal(계좌.기초잔액.입금액 - 계좌.기초잔액.출금액)

            ' Year 1 is the default DateTime value, read here as "never set", so the date and user
            ' boxes are both left blank.
            If 계좌.등록일자.Year <> 1 Then
                ed등록일자.Text = 계좌.등록일자.ToShortDateString
                ed등록자.Text = 계좌.등록자
            Else
                ed등록일자.Text = ""
                ed등록자.Text = ""
            End If

            If 계좌.최종수정일자.Year <> 1 Then
                ed수정일자.Text = 계좌.최종수정일자.ToShortDateString
                ed수정자.Text = 계좌.최종수정자
            Else
                ed수정일자.Text = ""
                ed수정자.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' The result starts as True through the function-name assignment and becomes False only if the
    ''' sheet has no rows or the record lookup fails. The row index itself is not range-checked
    ''' here, so callers pass a valid row.
    ''' </summary>
    Private Function getValueSpreadRow은행계좌(ByVal row As Integer) As Boolean
        getValueSpreadRow은행계좌 = True

        If spread은행계좌.ActiveSheet.RowCount <= 0 Then
            Return False
        End If

        With m_cls은행계좌
            ' checknull supplies a fallback when a key cell is empty, so CInt and the string keys
            ' get a value instead of nothing.
            .ID = CInt(checknull(spread은행계좌.ActiveSheet.Cells(row, COL_ID).Text, "N"))
            .은행코드 = checknull(spread은행계좌.ActiveSheet.Cells(row, COL_은행코드).Text, "S")
            .개설번호 = checknull(spread은행계좌.ActiveSheet.Cells(row, COL_개설번호).Text, "S")

            ' m_cls은행계좌 is both the caller and the target argument, so on success the shared
            ' object is overwritten with the stored record for this bank code and opening number.
            If m_cls은행계좌.get은행계좌레코드(ScreenId, .은행코드, .개설번호, m_cls은행계좌) = False Then
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Opens the edit dialog in add mode. It seeds the dialog with the active row's account number,
    ''' or an empty string when the grid has no rows.
    ''' </summary>
    Private Sub process추가()
        Dim f As BankAccountEditForm

        Try
            ' Checking the toolbar tool's Enabled state makes every entry path, popup or key, obey
            ' the permissions set in setAuthority.
            If ToolbarsManager.Tools("추가").SharedProps.Enabled = False Then
                Exit Sub
            End If

            Dim ForCopy As String
            f = New BankAccountEditForm

            If spread은행계좌.ActiveSheet.RowCount > 0 Then
                ForCopy = spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text
            Else
                ForCopy = ""
            End If

            f.m_strCallerID = getScrId(ScreenId)
            f.m_dlg6200 = Me
            f.m_str작업종류 = DatabaseManager.cls작업종류.추가
            f.m_str계좌번호 = ForCopy
            ' The dialog is modal, so its flags are read only after it closes, and they are copied
            ' before Dispose releases the form.
            f.ShowDialog()
            m_bModified = f.m_bModified
            m_b기초잔액변경 = f.m_b기초잔액변경
            f.Dispose()

            ' When the dialog reports an opening-balance change, the totals are recomputed with
            ' process기초잔액집계(False).
            If m_b기초잔액변경 = True Then
                process기초잔액집계(False)
            End If

        Catch ex As Exception
            ' Any failure is reported through disErrMsg under this screen's ID instead of escaping
            ' to the caller.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Opens the edit dialog in modify mode for the active row's account number, then refreshes the
    ''' grid and tries to keep the same row selected.
    ''' </summary>
    Private Sub process수정()
        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then
                Exit Sub
            End If
            Dim f As BankAccountEditForm = New BankAccountEditForm

            Dim strCopy As String
            Dim n As Integer
            If spread은행계좌.ActiveSheet.RowCount > 0 Then
                strCopy = spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text
            Else
                strCopy = ""
            End If

            f.m_strCallerID = getScrId(ScreenId)
            f.m_dlg6200 = Me
            f.m_str작업종류 = DatabaseManager.cls작업종류.수정
            f.m_str계좌번호 = strCopy
            f.ShowDialog()
            m_bModified = f.m_bModified
            f.Dispose()

            With spread은행계좌.ActiveSheet
                ' The active row is captured before process검색 reloads the grid. It is then clamped
                ' to the new row count: with row 7 active and 5 rows returned, n becomes 4; with
                ' no rows returned, n becomes -1 and the active row is left alone.
                n = .ActiveRowIndex
                process검색()
                If n >= .RowCount Then
                    n = .RowCount - 1
                End If
                If n >= 0 Then
                    .ActiveRowIndex = n
                End If
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub


End Class
