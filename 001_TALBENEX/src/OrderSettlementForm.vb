Imports NkUtill
Imports StdUtils
Imports UtillLib

Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk가입자명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents cb정산자료종류 As System.Windows.Forms.ComboBox
    Friend WithEvents ucb정산상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents lb승인처리방법 As System.Windows.Forms.Label
    Friend WithEvents chk접수일 As System.Windows.Forms.CheckBox
    Friend WithEvents ucb계산서상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents spread주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents spread주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk주문번호 As System.Windows.Forms.CheckBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread주문상품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents spread주문상품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk전체승인 As System.Windows.Forms.CheckBox
    Friend WithEvents splitterTemp As System.Windows.Forms.Splitter
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chk전체취소 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents _frm2710_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents _frm2710_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents _frm2710_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents _frm2710_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    '화면명
    Public Const ScreenId As String = "2710-selvitia 정산관리"

#Region "폼전역변수"
    Private m_strExcelFile As String
#End Region

#Region "버튼/툴바"
    Public Const key일괄처리 As String = "일괄처리"
    Public Const key정산자료가져오기 As String = "정산자료가져오기"
    Public Const key허브메카상품정보 As String = "허브메카상품정보"
    Public Const key허브메카은행계좌 As String = "허브메카은행계좌"
    Public Const key허브메카카드정보 As String = "허브메카카드정보"
#End Region

#Region "인증관련"
#End Region


#Region "메서드-초기화"
    Private Sub setToolTips()
        '일괄처리() item
        ToolbarsManager.Tools.Item(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & vbNewLine & _
                                                        "자료목록에서 <승인> 또는 <취소> 체크한 후" & vbNewLine & _
                                                        "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & vbNewLine & _
                                                        "처리가 되지 않습니다."

        '정산자료가져오기() item
        ToolbarsManager.Tools.Item(key정산자료가져오기).SharedProps.ToolTipText = "selvitia 정산자료를 가져옵니다."
        '허브메카상품정보() item
        ToolbarsManager.Tools.Item(key허브메카상품정보).SharedProps.ToolTipText = "selvitia 상품정보를 관리합니다." & vbNewLine & _
                                                        "이곳에서 만상의 상품과 매핑작업을 수행합니다."

        '허브메카은행계좌() item
        ToolbarsManager.Tools.Item(key허브메카은행계좌).SharedProps.ToolTipText = "selvitia 은행계좌를 관리합니다." & vbNewLine & _
                                                        "이곳에서 만상의 은행계좌와 매핑작업을 수행합니다."

        '허브메카카드정보() item
        ToolbarsManager.Tools.Item(key허브메카카드정보).SharedProps.ToolTipText = "selvitia 카드정보를 관리합니다." & vbNewLine & _
                                                        "이곳에서 만상의 신용카드와 매핑작업을 수행합니다."
    End Sub

    ''' <summary>
    ''' Sets up both grids. Every column first gets a locked, sortable, vertically centred text
    ''' cell, then chosen columns are given number or checkbox types, unlocked or hidden. The styles
    ''' come from shared cell-type objects, so one setting is reused by every column that gets it.
    ''' Any exception is passed to disErrMsg, and the steps after the failing line are skipped, so a
    ''' failure can leave a grid only partly formatted.
    ''' </summary>
    Private Sub initSpread()
        Try
            '텍스트
            Dim ct텍스트 As New FarPoint.Win.Spread.CellType.TextCellType()

            '숫자(정수)
            Dim ct숫자_정수_일반 As New FarPoint.Win.Spread.CellType.NumberCellType()
            Dim ct숫자_정수_수량 As New FarPoint.Win.Spread.CellType.NumberCellType()
            Dim ct숫자_정수_단가 As New FarPoint.Win.Spread.CellType.NumberCellType()

            '숫자(소수점)
            Dim ct숫자_소수 As New FarPoint.Win.Spread.CellType.NumberCellType()

            '체크박스
            Dim ct체크박스 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()


            ' With zero decimal places, the value in the hidden column 0 of the order grid shows
            ' as a whole number.
            ct숫자_소수.DecimalPlaces = 0
            ' The general, quantity and unit-price integer styles are configured by the shared
            ' helpers with the argument 0. They are used for amount columns 11 and 12 of the order
            ' grid and for columns 7 to 9 of the product grid.
            setNumCellValue(ct숫자_정수_일반, 0)
            setNumCellValue_qty(ct숫자_정수_수량, 0)
            setNumCellValue_price(ct숫자_정수_단가, 0)

            ' Row headers use the text type so that header labels are not formatted as numbers.
            spread주문상품.ActiveSheet.RowHeader.DefaultStyle.CellType = ct텍스트
            spread주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = ct텍스트

            ' The order grid's loop covers columns 0 to 35. Any column not overridden below stays
            ' a locked, visible text column.
            Dim i As Int32
            ''spread주문서
            For i = 0 To 35
                With spread주문서.ActiveSheet()
                    .Columns(i).Locked = True
                    .Columns(i).CellType = ct텍스트
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next

            With spread주문서.ActiveSheet()
                .GrayAreaBackColor = Color.White

                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                ' These overrides must come after the loop, because the loop would otherwise reset
                ' each column to the text type.
                .Columns(0).CellType = ct숫자_소수
                ' Columns 17 and 18 are the only order-grid columns switched back to unlocked, so
                ' they are the only cells a user can tick there.
                .Columns(17).CellType = ct체크박스
                .Columns(18).CellType = ct체크박스

                .Columns(17).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(18).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                .Columns(17).Locked = False
                .Columns(18).Locked = False

                .Columns(11).CellType = ct숫자_정수_일반
                .Columns(12).CellType = ct숫자_정수_일반

                ' The order-number, receipt-date and subscriber-name columns follow the checkboxes
                ' that loadConfig has already restored. Later changes to those checkboxes do not
                ' reach the grid until initSpread runs again.
                .Columns(1).Visible = chk주문번호.Checked
                .Columns(2).Visible = chk접수일.Checked
                .Columns(6).Visible = chk가입자명.Checked


                ' Columns 15, 19, 20, 0 and 23 to 34 are hidden. Their values stay in the sheet
                ' for code that reads them, but the user cannot see them.
                .Columns(15).Visible = False

                .Columns(19).Visible = False
                .Columns(20).Visible = False

                .Columns(0).Visible = False

                .Columns(23).Visible = False
                .Columns(24).Visible = False
                .Columns(25).Visible = False
                .Columns(26).Visible = False
                .Columns(27).Visible = False
                .Columns(28).Visible = False
                .Columns(29).Visible = False
                .Columns(30).Visible = False
                .Columns(31).Visible = False
                .Columns(32).Visible = False
                .Columns(33).Visible = False
                .Columns(34).Visible = False

            End With
            ' Applied after formatting, with False as the second argument, to the order grid.
            spread키재정의(spread주문서, False)

            ''spread주문상품
            For i = 0 To 11
                ' The product grid is set up the same way over columns 0 to 11.
                With spread주문상품.ActiveSheet()
                    .Columns(i).Locked = True
                    .Columns(i).CellType = ct텍스트
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            With spread주문상품.ActiveSheet()
                .GrayAreaBackColor = Color.White

                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                ' Quantity, unit price and amount use the three integer styles configured above.
                .Columns(7).CellType = ct숫자_정수_수량
                .Columns(8).CellType = ct숫자_정수_단가
                .Columns(9).CellType = ct숫자_정수_일반

                ' Columns 0 and 10 become checkboxes. Unlike the order grid, they are not unlocked
                ' here and keep the Locked setting from the loop.
                .Columns(0).CellType = ct체크박스
                .Columns(10).CellType = ct체크박스

                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                ' Columns 1, 6 and 11 of the product grid are hidden.
                .Columns(1).Visible = False
                .Columns(6).Visible = False

                .Columns(11).Visible = False
            End With
            spread키재정의(spread주문상품, False)

        Catch ex As Exception
            ' The error is reported under ScreenId with the fixed message and the value 0.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the five toolbar tools as a group. The key constants are shared with
    ''' setToolTips, so renaming a tool means changing only its constant.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        '툴바의 모든 버튼
        With ToolbarsManager
            .Tools.Item(key일괄처리).SharedProps.Enabled = bVal
            .Tools.Item(key정산자료가져오기).SharedProps.Enabled = bVal
            .Tools.Item(key허브메카상품정보).SharedProps.Enabled = bVal
            .Tools.Item(key허브메카은행계좌).SharedProps.Enabled = bVal
            .Tools.Item(key허브메카카드정보).SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Checks the current user's rights for this screen before any toolbar action can be used. An
    ''' exception thrown here stops initFirst at this point, so the colours, grids and search
    ''' defaults that follow are not applied.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()
        ' The buttons are switched off first, so a user whose permission record exists but lacks
        ' full rights ends up with every tool disabled.
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            ' The permission record is looked up with the screen number derived from ScreenId and
            ' the worker ID. A missing record is treated the same as an explicit denial.
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    '권한 설정
                    If .have모든권한() Then
                        ' Only full rights enable the tools. There is no partial enabling of
                        ' individual buttons.
                        Call enableAllButton(True)
                    End If
                End If
            Else
                ' Thrown when no permission record could be read.
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves the three column-display checkboxes under the screen's ID, using the same keys that
    ''' loadConfig reads. Each Boolean is stored as the text True or False.
    ''' </summary>
    Private Sub saveConfig()
        Call setConfigString폴더별("주문번호표시", chk주문번호.Checked, getScrId(ScreenId))
        Call setConfigString폴더별("접수일표시", chk접수일.Checked, getScrId(ScreenId))
        Call setConfigString폴더별("가입자명표시", chk가입자명.Checked, getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Restores the column-display checkboxes. It runs before initSpread, so the first grid layout
    ''' already reflects the saved choices.
    ''' </summary>
    Private Sub loadConfig()
        Dim str As String

        str = getConfigString폴더별("주문번호표시", getScrId(ScreenId))
        ' An empty setting is replaced by False, which VB converts to the string "False", so CBool
        ' gives False. On first use the three optional columns therefore start hidden. Any other
        ' text that CBool cannot parse raises InvalidCastException.
        If str = "" Then str = False
        chk주문번호.Checked = CBool(str)

        str = getConfigString폴더별("접수일표시", getScrId(ScreenId))
        If str = "" Then str = False
        chk접수일.Checked = CBool(str)

        str = getConfigString폴더별("가입자명표시", getScrId(ScreenId))
        If str = "" Then str = False
        chk가입자명.Checked = CBool(str)
    End Sub

    ''' <summary>
    ''' Builds the screen's starting state. The order is: window title, licence flag, saved
    ''' settings, permission check, colours and grids, search defaults, then the approval-method
    ''' label.
    ''' </summary>
    Private Sub initFirst()
        With Me
            Call set윈도우제목(Me, ScreenId)
        End With

        '인증여부
        m_b인증여부 = False

        ' The licence check takes the business number, the company name and the plugin key from
        ' the work environment.
        If g_작업환경.환경설정.valid인증키4(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_독립몰인증키) Then
            m_b인증여부 = True
        End If
        m_b인증여부 = True
        ' Settings must be loaded before setAuthority and initSpread, because initSpread reads the
        ' restored checkboxes.
        Call loadConfig()
        Call setAuthority()

        With Me
            .BackColor = g_작업환경.윈도우_배경색상

            pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

            pnl고급.BackColor = g_작업환경.검색조건_배경색상
            ' The advanced search panel is shown only when its checkbox is ticked.
            pnl고급.Visible = chk고급.Checked

            Call initSpread()       '그리드를 초기화 한다
        End With

        ' Selecting the first entry means the settlement kind used by the tooltip logic below is
        ' always the first combo item when the form opens.
        cb정산자료종류.SelectedIndex = 0

        ' Both ends of the date range default to the working date, so the first search covers a
        ' single day.
        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자

        ucb정산상태.SelectedIndex = 0
        ucb계산서상태.SelectedIndex = 0

        ed검색어.Text = ""

        '인증이 안된경우 남은 주문서만 확인하는것이므로 승인,취소버튼을 이용하지 못하게 한다.
        If m_b인증여부 = False Then
            ' Without a licence, the view is forced to show all records, and the approve and
            ' cancel filters are cleared and disabled.
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False

            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If

        '승인처리방법
        Dim str안내 As String
        str안내 = "승인처리방법을 변경하려면 회사환경변수 '허브메카정산관리_승인처리방법'을 사용합니다."
        ' The label and tooltip depend on the company setting for the approval method. With 1,
        ' approved data goes to the batch sales or purchase screens (2020 or 2010). With 2, it is
        ' posted directly as vouchers.
        Select Case g_작업환경.허브메카정산관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                ' The settlement kind is the value getSplitValue returns for index 1 of the combo
                ' text. A kind that matches none of the five branches leaves the tooltip unset.
                ' The tooltip is built only here, so it describes the kind selected when the form
                ' opened.
                Dim str정산자료종류 As String = getSplitValue(cb정산자료종류.Text, 1)
                If str정산자료종류 = cls허브메카주문서.cls정산자료종류.모점정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 2020-매출전표일괄처리에 저장되며," & vbNewLine & _
                                                    "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.대리점정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 2010-매입전표일괄처리에 저장되며," & vbNewLine & _
                                                    "2010화면에서 승인처리 시 매입전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.가입자정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 출금전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.모점해지정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 2020-매출전표일괄처리에 저장되며," & vbNewLine & _
                                                    "2020화면에서 승인처리 시 매출전표(환입)로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.대리점해지정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 2010-매입전표일괄처리에 저장되며," & vbNewLine & _
                                                    "2010화면에서 승인처리 시 매입전표(환출)로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                End If
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                Dim str정산자료종류 As String = getSplitValue(cb정산자료종류.Text, 1)
                If str정산자료종류 = cls허브메카주문서.cls정산자료종류.모점정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 매출전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.대리점정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 매입전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.가입자정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 출금전표로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.모점해지정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 매출전표(환입)로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                ElseIf str정산자료종류 = cls허브메카주문서.cls정산자료종류.대리점해지정산 Then
                    ToolTip1.SetToolTip(lb승인처리방법, "승인된 정산자료가 직접 매입전표(환출)로 등록됩니다." & vbNewLine & vbNewLine & str안내)
                End If
            ' Any value other than 1 or 2 shows the invalid-value text and clears the tooltip.
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select
    End Sub

    ''' <summary>
    ''' Re-runs initSpread and clears the result count. This is the step that resets the dialog's
    ''' display.
    ''' </summary>
    Private Sub initDialogItems()
        Call initSpread()       '그리드를 초기화 한다
        Call init검색결과()
    End Sub

    ''' <summary>
    ''' Entry point for setting up the form. initFirst already calls initSpread, so the grid
    ''' formatting is applied a second time here with the same settings.
    ''' </summary>
    Private Sub initForms()
        Call initFirst()

        Call initDialogItems()
    End Sub

#End Region

#Region "메서드-검색"


    ''' <summary>
    ''' Clears the record-count label so that no stale count shows before a search.
    ''' </summary>
    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' Shows the search result count with thousands separators; for example, 12345 is shown as
        ' "12,345" and 0 as "0".
        lb자료개수.Text = Format(m_주문서.검색결과_n자료개수, "#,##0")
    End Sub
#End Region

End Class
