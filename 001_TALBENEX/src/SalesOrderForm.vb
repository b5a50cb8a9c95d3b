' Drives a sales-order screen that lists imported shopping-mall orders in one grid and shows the
' selected order's products in a second grid. initForms runs initFirst first: it restores the
' column-visibility check boxes, applies user authority, sets m_b인증여부 from valid인증키5, fills the
' filters and runs database patches, all before the grids are formatted. initDialogItems then
' formats both grids and clears the result count. get검색조건 copies the filter controls into m_매출주문서,
' and set검색결과 shows the count it returns. display매출상품목록 uses getSpreadValue to load one order row,
' then passes its shop, market and order number to m_매출상품 to fill the product grid.
Partial Public Class SalesOrderForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    Friend WithEvents _frm2820_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _frm2820_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2820_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ucb주문상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents _frm2820_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread매출주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents spread매출주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Private components As System.ComponentModel.IContainer

#End Region


    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '화면에 사용할 객체
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


    Dim m_strExcelFile As String


    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Const key일괄처리 As String = "일괄처리"
    ''' <summary>
    ''' Each key must equal the key of a tool in toolbarsManager, because setToolTips and
    ''' enableAllButton look up tools only through these constants.
    ''' </summary>
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const key종합쇼핑몰상품정보 As String = "종합쇼핑몰상품정보"
    Public Const key종합쇼핑몰은행계좌 As String = "종합쇼핑몰은행계좌"
    Public Const key종합쇼핑몰카드정보 As String = "종합쇼핑몰카드정보"


    Private Sub setToolTips()
        ' The batch tooltip warns that ticking the approve or cancel boxes in the list changes
        ' nothing until the batch tool is run. This matches getSpreadValue, which only copies the
        ' grid's check state into m_매출주문서 in memory.
        toolbarsManager.Tools.Item(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & vbCrLf & _
        "자료목록에서 <승인> 또는 <취소> 체크한 후" & vbCrLf & _
        "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & vbCrLf & _
        "처리가 되지 않습니다."
        toolbarsManager.Tools.Item(key매출자료가져오기).SharedProps.ToolTipText = "종합쇼핑몰 매출자료를 가져옵니다."
        toolbarsManager.Tools.Item(key종합쇼핑몰상품정보).SharedProps.ToolTipText = "종합쇼핑몰 상품정보를 관리합니다." & vbCrLf & _
        "이곳에서 만상의 상품과 매칭작업을 수행합니다."

        toolbarsManager.Tools.Item(key종합쇼핑몰은행계좌).SharedProps.ToolTipText = "종합쇼핑몰 은행계좌를 관리합니다." & vbCrLf & _
        "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."

        toolbarsManager.Tools.Item(key종합쇼핑몰카드정보).SharedProps.ToolTipText = "종합쇼핑몰 카드정보를 관리합니다." & vbCrLf & _
        "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
    End Sub


    Private Sub initSpread()
        Try
            ' Cell types are built once and shared by every column that uses them. A change to one
            ' of these objects therefore changes every column it is assigned to.
            Dim celltype_Text As New FarPoint.Win.Spread.CellType.TextCellType
            Dim celltype_num As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim celltype_num_0 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim celltype_num_qty As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim celltype_num_price As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim celltype_check As New FarPoint.Win.Spread.CellType.CheckBoxCellType

            celltype_num_0.DecimalPlaces = 0
            cls공통.setNumCellValue(celltype_num, 0)
            cls공통.setNumCellValue_qty(celltype_num_qty, 0)
            cls공통.setNumCellValue_price(celltype_num_price, 0)

            ' Row headers use a text cell type so row numbers are shown as plain text rather than
            ' being formatted by a number cell type.
            spread매출상품.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_Text
            spread매출주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_Text

            ' The order grid's columns run from 0 to 32, so this loop covers 33 columns. The loop
            ' first makes every column locked, sortable text, and the lines after it override
            ' individual columns.
            Dim LAST_COL_INDEX As Integer = 32
            Dim i As Integer

            '==========================================================================
            With spread매출주문서.ActiveSheet
                '///////////////////////////////////////////////////////
                For i = 0 To LAST_COL_INDEX
                    With .Columns(i)
                        .Locked = True
                        .CellType = celltype_Text
                        .AllowAutoSort = True
                        .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    End With
                Next

                '////////////////////////////////////////////////////////////////////////////////////////
                .Columns(0).CellType = celltype_num_0
                ' Columns 19 and 20 hold the approve and cancel flags. They are the only
                ' order-grid columns unlocked, so they are the only cells the user can toggle.
                ' getSpreadValue reads them back as the text "True".
                .Columns(19).CellType = celltype_check
                .Columns(20).CellType = celltype_check

                .Columns(19).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(20).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                .Columns(19).Locked = False
                .Columns(20).Locked = False
                ' Columns 9 to 13 hold amounts with the shared numeric format. Column 0 instead
                ' uses zero decimal places because it holds the record ID that getSpreadValue
                ' parses.
                .Columns(9).CellType = celltype_num

                .Columns(10).CellType = celltype_num
                .Columns(11).CellType = celltype_num

                .Columns(12).CellType = celltype_num
                .Columns(13).CellType = celltype_num

                ' Columns 0 and 1 are always hidden. Column 0 still carries the ID read by
                ' getSpreadValue, so hiding it does not break row loading.
                .Columns(0).Visible = False
                .Columns(1).Visible = False

                ' Column visibility follows the check boxes, which loadConfig has already set from
                ' saved settings. This is why initFirst calls loadConfig before initSpread.
                ' Columns 10 and 11 are both driven by chk기타금액.
                .Columns(3).Visible = chk주문번호.Checked
                .Columns(4).Visible = chk주문번호2.Checked
                .Columns(8).Visible = chk주문자id.Checked
                .Columns(9).Visible = chk주문금액.Checked
                .Columns(10).Visible = chk기타금액.Checked
                .Columns(11).Visible = chk기타금액.Checked
                .Columns(13).Visible = chk결제금액.Checked
            End With

            cls공통.spread키재정의(spread매출주문서, False)
            '==========================================================================
            With spread매출상품.ActiveSheet
                ' The product grid uses columns 0 to 8, set up the same way as the order grid:
                ' everything locked text first, then overrides for quantity, price, amount and the
                ' two check-box columns.
                For i = 0 To 8
                    With .Columns(i)
                        .Locked = True
                        .CellType = celltype_Text
                        .AllowAutoSort = True
                        .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    End With
                Next

                .Columns(4).CellType = celltype_num_qty
                .Columns(5).CellType = celltype_num_price
                .Columns(6).CellType = celltype_num


                ' Columns 0 and 7 become check boxes but are never unlocked, unlike the order
                ' grid's columns 19 and 20. They therefore display a state that the user cannot
                ' toggle.
                .Columns(0).CellType = celltype_check
                .Columns(7).CellType = celltype_check

                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            End With

            cls공통.spread키재정의(spread매출상품, False)

            '==========================================================================

        Catch ex As Exception
            ' Any formatting error is reported through disErrMsg and swallowed, so the form still
            ' opens with whatever formatting was applied before the failure.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try


    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub enableAllButton(ByVal bVal As Boolean)

        With toolbarsManager

            ' All five tools are switched together. Enabling or disabling only some of them needs
            ' separate calls per tool.
            .Tools.Item(key일괄처리).SharedProps.Enabled = bVal
            .Tools.Item(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools.Item(key종합쇼핑몰상품정보).SharedProps.Enabled = bVal
            .Tools.Item(key종합쇼핑몰은행계좌).SharedProps.Enabled = bVal
            .Tools.Item(key종합쇼핑몰카드정보).SharedProps.Enabled = bVal


        End With
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub setAuthority()
        ' Tooltips are set before any permission check, so they are in place even when the check
        ' below throws.
        setToolTips()
        ' Buttons start disabled and are re-enabled only when have모든권한 is true. A user who has a
        ' permission record without deny or full rights keeps every tool disabled.
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            ' A missing permission record and a deny permission both throw the same exception.
            ' initFirst has no handler, so the exception leaves initForms before the grids are
            ' initialised.
            If Not .read사용권한레코드() Then
                Throw New System.Exception("이 기능은 사용할 수 없습니다. " & _
                "프로그램 관리자에게 문의하여 주십시오.")
            Else
                If .have거부권한() Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. " & _
                    "프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한() Then
                        enableAllButton(True)
                    End If
                End If
            End If
        End With
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub saveConfig()
        ' Each flag is stored as CStr of a Boolean, which gives "True" or "False", and CBool in
        ' loadConfig parses that back. The key names here must match the ones loadConfig reads.
        cls환경설정.setConfigString폴더별("주문번호표시", CStr(chk주문번호.Checked), cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("주문번호2표시", CStr(chk주문번호2.Checked), cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("주문자ID표시", CStr(chk주문자id.Checked), cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("상품주문액표시", CStr(chk주문금액.Checked), cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("결제금액표시", CStr(chk결제금액.Checked), cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("기타금액표시", CStr(chk기타금액.Checked), cls공통.getScrId(SCR_ID))
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub loadConfig()
        Dim str As String
        ' An empty stored value means the setting was never saved. In that case a per-column
        ' default is used: the two order-number columns, the orderer ID and the other-amount
        ' columns default to hidden, and the product-amount and payment-amount columns default to
        ' shown.
        str = cls환경설정.getConfigString폴더별("주문번호표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "False"
        ' CBool throws InvalidCastException for text that is neither a Boolean word nor a number,
        ' so a corrupted setting stops loadConfig.
        chk주문번호.Checked = CBool(str)


        str = cls환경설정.getConfigString폴더별("주문번호2표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk주문번호2.Checked = CBool(str)


        str = cls환경설정.getConfigString폴더별("주문자ID표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk주문자id.Checked = CBool(str)


        str = cls환경설정.getConfigString폴더별("상품주문액표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "True"
        chk주문금액.Checked = CBool(str)


        str = cls환경설정.getConfigString폴더별("결제금액표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "True"
        chk결제금액.Checked = CBool(str)


        str = cls환경설정.getConfigString폴더별("기타금액표시", cls공통.getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk기타금액.Checked = CBool(str)
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub initFirst()

        cls공통.set윈도우제목(Me, SCR_ID)

        ' Authentication defaults to false and becomes true only when valid인증키5 accepts the
        ' company's business number, company name and plug-in key.
        m_b인증여부 = False

        '//////////////////////////////////////////////////////////////////
        If g_작업환경.환경설정.valid인증키5(g_작업환경.회사정보.사업자번호, _
        g_작업환경.회사정보.상호, _
        g_작업환경.플러그인_디어몰인증키) Then
            m_b인증여부 = True
        End If



        ' loadConfig must run before initSpread, because initSpread reads these check boxes to
        ' decide which columns are visible.
        loadConfig()
        setAuthority()
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        initSpread()

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '초기화
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        cb상점명.Items.Clear()
        ' "전체" is inserted ahead of the loaded shop list so that index 0 always selects it.
        ' get검색조건 turns that text back into an empty shop condition.
        cb상점명.Items.Add("전체")
        cls종합쇼핑몰상점.load목록(cb상점명)
        cb상점명.SelectedIndex = 0

        cb거래구분.Value = cls전표종류.매출

        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자

        ucb주문상태.SelectedIndex = 0
        ucb배송방법.SelectedIndex = 0
        ed검색어.Text = ""

        ' Without authentication, the status filter is locked to the 전체 box, with the approve and
        ' cancel boxes cleared and disabled. get검색조건 also caps the result size in this case.
        If m_b인증여부 = False Then
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False
            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If


        Dim strToolTipText As String
        strToolTipText = "승인처리방법을 변경하려면 회사환경변수 " & _
        "'종합쇼핑몰매출관리_승인처리방법'을 사용합니다."

        ' The label reflects the company setting. 1 sends approved sales to the batch-slip screen,
        ' 2 registers them directly as sales slips, and any other value shows an error label with
        ' an empty tooltip.
        Select Case g_작업환경.종합쇼핑몰매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," & vbCrLf & _
                "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbCrLf & vbCrLf & _
                strToolTipText)
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 직접 매출전표로 등록됩니다." & vbCrLf & vbCrLf & _
                strToolTipText)
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select


        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim b As Boolean = True
        ' b stays True for non-MySQL databases. For MySQL it records whether openMySQL succeeded,
        ' and it gates both the credit-patch step and the final close.
        Dim dt As TALBENEX.cls데이터테이블
        dt = New cls데이터테이블(SCR_ID)

        If g_작업환경.DB종류 = "MYSQL" Then
            b = dt.openMySQL(SCR_ID)
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        dt.패치_종합쇼핑몰신용카드_카드번호(SCR_ID)
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If b And g_작업환경.패치_종합쇼핑몰매출주문서_외상금액 = False Then
            If dt.패치_종합쇼핑몰매출주문서_외상금액(SCR_ID) = False Then
                MsgBox("패치_종합쇼핑몰매출주문서_외상금액() 작업에 실패하였습니다.", _
                MsgBoxStyle.Exclamation)
            Else
                g_작업환경.패치_종합쇼핑몰매출주문서_외상금액 = True
                cls환경설정.write공용변수값(SCR_ID, "패치_종합쇼핑몰매출주문서_외상금액", "1")
            End If
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If b And g_작업환경.DB종류 = "MYSQL" Then
            ' The connection is closed only when it was opened successfully, which avoids closing
            ' a MySQL connection that never opened.
            dt.closeMySQL()
        End If
    End Sub

    '####################################################################################################
    '####################################################################################################
    'ShowDialog() 이전에 사용할 아이템을 초기화한다.
    Private Sub initDialogItems()

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '매출주문서, 상품주문목록 스프레드 초기화
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        initSpread()

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '검색결과
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        init검색결과()

    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub initForms()

        ' initFirst must come first, because it loads the check boxes that initSpread reads.
        ' initSpread therefore runs again inside initDialogItems, which reapplies column
        ' visibility from the same settings.
        initFirst()

        initDialogItems()

    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub set검색결과()
        ' The count is formatted with thousands separators; for example, 1234 is shown as "1,234".
        lb자료개수.Text = Format(m_매출주문서.검색결과_n자료개수, "#,##0")
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim s As FarPoint.Win.Spread.SheetView

        s = spread매출주문서.ActiveSheet

        ' m_매출주문서 is cleared before the row check, so a row past the end leaves it empty.
        ' display매출상품목록 then exits on its empty 마켓종류.
        m_매출주문서.initData()
        If row >= s.RowCount Then Exit Sub
        m_매출주문서.ID = CLng(cls공통.checknull(s.Cells(row, 0).Text, "L"))
        ' The record is reloaded by the ID in hidden column 0. The approve and cancel flags are
        ' then overwritten from the grid, so a ticked but unsaved box wins over the stored value.
        ' For example, a stored "N" with column 19 ticked gives 승인여부 = "Y".
        m_매출주문서.read레코드()
        m_매출주문서.승인여부 = "N"
        If (s.Cells(row, 19).Text = "True") Then
            m_매출주문서.승인여부 = "Y"
        End If
        m_매출주문서.취소여부 = "N"
        If (s.Cells(row, 20).Text = "True") Then
            m_매출주문서.취소여부 = "Y"
        End If

    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub display매출상품목록(ByVal row As Integer)


        Try
            ' m_bDoEvents is false while the product grid reloads and is set back to true at
            ' exitProc. Any code that checks it sees false during the load.
            m_bDoEvents = False

            Me.Cursor = Cursors.WaitCursor

            ' The product grid is emptied first, so every early exit below leaves it empty rather
            ' than showing the previous order's products.
            spread매출상품.ActiveSheet.RowCount = 0


            If row >= spread매출주문서.ActiveSheet.RowCount Then
                GoTo exitProc
            End If

            getSpreadValue(row)

            With m_매출주문서


                ' An order without a market type or a solution order number cannot be matched to
                ' products, so the grid stays empty.
                If .마켓종류 = "" Then
                    GoTo exitProc
                End If

                If .솔루션주문번호 = "" Then
                    GoTo exitProc
                End If

                ' The order's shop, market and solution order number become the product search
                ' keys for loadSpread.
                m_매출상품.검색조건_상점명 = .상점명

                m_매출상품.검색조건_마켓종류 = .마켓종류

                m_매출상품.검색조건_주문번호 = .솔루션주문번호

                m_매출상품.loadSpread(spread매출상품)

            End With


        Catch ex As Exception
            ' The cursor is reset here as well as at exitProc, so the default cursor is back
            ' before the error message box appears.
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

' Both the early exits and a normal finish, including after a caught error, reach this label, so
' the cursor and m_bDoEvents are always restored.
exitProc:


        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    '####################################################################################################
    '####################################################################################################
    Private Sub get검색조건()

        With m_매출주문서

            .검색조건_상점명 = Trim(cb상점명.Text)
            ' The filter's "전체" option becomes an empty condition. The same mapping is applied to
            ' order status and delivery method below.
            If .검색조건_상점명 = "전체" Then .검색조건_상점명 = ""

            .검색조건_거래구분 = CStr(cb거래구분.Value)

            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value


            ' The market type is always cleared, so searches made from this form never filter by
            ' market.
            .검색조건_마켓종류 = ""

            .검색조건_주문상태 = Trim(CStr(ucb주문상태.Value))
            If .검색조건_주문상태 = "전체" Then .검색조건_주문상태 = ""

            .검색조건_배송방법 = Trim(CStr(ucb배송방법.Value))
            If .검색조건_배송방법 = "전체" Then .검색조건_배송방법 = ""

            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked
            .검색조건_검색어 = ed검색어.Text

            ' The count is reset before each search, so a count left from an earlier search is not
            ' shown by set검색결과.
            .검색결과_n자료개수 = 0
            .검색조건_b인증여부 = m_b인증여부

            ' A maximum of 0 is passed when authenticated and 5 when not, so unauthenticated use
            ' receives a limited result.
            .검색조건_n최대개수 = 0
            If m_b인증여부 = False Then
                .검색조건_n최대개수 = 5
            End If


        End With

    End Sub

    '####################################################################################################
    '####################################################################################################

End Class
