' Drives a sales-management screen that lists mall orders in a spreadsheet grid and offers toolbar
' commands for batch approval, importing sales data and matching products, bank accounts and
' cards. initForms calls initFirst, which sets the title, checks the plugin license, restores the
' column-visibility checkboxes, applies user permissions, styles the grids and fills the filter
' controls; initDialogItems then lays out the grids again and clears the result count. loadConfig
' has to run before initSpread, because initSpread reads those checkboxes to decide which columns
' are visible. getSpreadValue copies one grid row into the shared m_cls매출주문서 object, and set검색결과
' reads that same object's result count.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class DearMallSalesForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _frm2810_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ucb주문상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents spread매출주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm2810_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2810_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _frm2810_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread매출주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Used as the screen key in getScrId for permissions and saved settings, as the window title,
    ''' and as the source passed to disErrMsg and to cls거래처마스터.
    ''' </summary>
    Public Const SCR_ID As String = "2810-디어몰 매출관리"
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' setAuthority calls members on this object, so it must hold an instance before initFirst
    ''' runs.
    ''' </summary>
    Private m_사용권한 As cls사용권한
    Private m_bDoEvents As Boolean

    ''' <summary>
    ''' Shared order record: getSpreadValue fills it from a grid row, and set검색결과 reads its
    ''' 검색결과_n자료개수.
    ''' </summary>
    Private m_cls매출주문서 As cls디어몰매출주문서
    Private m_cls매출상품 As cls디어몰매출주문상품
    Private m_cls상품 As cls디어몰상품정보
    Private m_cls거래처 As cls디어몰거래처정보
    Private m_cls은행계좌 As cls디어몰은행계좌
    Private m_cls신용카드 As cls디어몰신용카드

    Private m_clsSale As clsSale
    Private m_clsBuy As clsBuy
    Private m_전표 As cls전표


    Private m_strExcelFile As String


    '디어몰전환에 따른 신규 변수 추가
    Private m_b기존자료갱신 As Boolean
    Private m_b부가세포함단가 As Boolean
    Private m_b운반비추가 As Boolean
    Private m_d운반비단가 As Double
    Private m_b추가할인금추가 As Boolean
    Private m_b사용적립금추가 As Boolean
    Private m_b사용쿠폰추가 As Boolean

    ''' <summary>
    ''' setToolTips and enableAllButton look up toolbar tools by these keys, so each key must match
    ''' a tool defined on ToolbarsManager.
    ''' </summary>
    Public Const key일괄처리 As String = "일괄처리"
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const key디어몰상품정보 As String = "디어몰상품정보"
    Public Const key디어몰은행계좌 As String = "디어몰은행계좌"
    Public Const key디어몰카드정보 As String = "디어몰카드정보"

    ''' <summary>
    ''' Set only in initFirst from the license-key check; when it is False, the approve and cancel
    ''' filter checkboxes are forced off and disabled.
    ''' </summary>
    Private m_b인증여부 As Boolean

#Region " Windows 양식 디자이너에 필요합니다. "

    Private components As System.ComponentModel.IContainer

#End Region

    Private m_bFirstRun As Boolean
    Private Sub setToolTips()
        ' The tooltip tells users that ticking approve or cancel in the grid only marks rows, and
        ' nothing is processed until the batch tool runs.
        ToolbarsManager.Tools(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & vbNewLine & _
                                                      "자료목록에서 <승인> 또는 <취소> 체크한 후" & vbNewLine & _
                                                      "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & vbNewLine & _
                                                      "처리가 되지 않습니다."
        ToolbarsManager.Tools(key매출자료가져오기).SharedProps.ToolTipText = "디어몰 매출자료를 가져옵니다."
        ToolbarsManager.Tools(key디어몰상품정보).SharedProps.ToolTipText = "디어몰 상품정보를 관리합니다." & vbNewLine & _
                                                             "이곳에서 만상의 상품과 매칭작업을 수행합니다."
        ToolbarsManager.Tools(key디어몰은행계좌).SharedProps.ToolTipText = "디어몰 은행계좌를 관리합니다." & vbNewLine & _
                                                             "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."
        ToolbarsManager.Tools(key디어몰카드정보).SharedProps.ToolTipText = "디어몰 카드정보를 관리합니다." & vbNewLine & _
                                                             "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
    End Sub
    ''' <summary>
    ''' Builds the column layout of both grids: a loop first gives every column the locked, sortable
    ''' text defaults, and the later per-column assignments override them, so those overrides must
    ''' stay after the loop.
    ''' </summary>
    Private Sub initSpread()
        Dim ienum As Integer

        Dim typNumber As NumberCellType

        Dim typNumber_euro As NumberCellType
        Dim typNumber_qty As NumberCellType
        Dim typNumber_price As NumberCellType
        Dim typText As TextCellType
        Dim typCheckBox As CheckBoxCellType

        Try
            typText = New TextCellType
            typNumber = New NumberCellType
            typNumber_euro = New NumberCellType
            typNumber_qty = New NumberCellType
            typNumber_price = New NumberCellType
            typCheckBox = New CheckBoxCellType

            ' Column 0 of the order grid uses this type, so it shows whole numbers with no
            ' decimals.
            typNumber_euro.DecimalPlaces = 0
            setNumCellValue(typNumber, 0)
            setNumCellValue_qty(typNumber_qty, 0)
            setNumCellValue_price(typNumber_price, 0)

            With spread매출상품
                .ActiveSheet.RowHeader.DefaultStyle.CellType = typText
            End With
            With spread매출주문서
                .ActiveSheet.RowHeader.DefaultStyle.CellType = typText
            End With

            '디어몰전환에 따른 변경
            For ienum = 0 To 34
                ' Covers columns 0 to 34 of the order grid; getSpreadValue reads columns 1 to 33
                ' by position, so the column order here and there must agree.
                With spread매출주문서.ActiveSheet
                    .Columns(ienum).Locked = True
                    .Columns(ienum).CellType = typText
                    .Columns(ienum).AllowAutoSort = True
                    .Columns(ienum).VerticalAlignment = CellVerticalAlignment.Center
                End With
            Next
            With spread매출주문서.ActiveSheet

                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                ' These assignments replace the text type and lock that the loop set on the same
                ' columns.
                .Columns(0).CellType = typNumber_euro
                .Columns(19).CellType = typCheckBox
                .Columns(20).CellType = typCheckBox
                .Columns(19).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(20).HorizontalAlignment = CellHorizontalAlignment.Center
                ' Columns 19 and 20 are the only editable ones; getSpreadValue reads their text as
                ' "true" to set 승인여부 and 취소여부.
                .Columns(19).Locked = False
                .Columns(20).Locked = False

                .Columns(7).CellType = typNumber
                .Columns(8).CellType = typNumber
                .Columns(9).CellType = typNumber
                .Columns(10).CellType = typNumber
                .Columns(11).CellType = typNumber
                .Columns(12).CellType = typNumber
                .Columns(13).CellType = typNumber

                ' Visibility follows checkboxes that loadConfig restored earlier in initFirst, so
                ' saved display choices take effect when the form opens.
                .Columns(2).Visible = chk주문번호.Checked
                .Columns(6).Visible = chk주문자id.Checked
                .Columns(7).Visible = chk주문금액.Checked
                .Columns(10).Visible = chk결제금액.Checked

            End With
            spread키재정의(spread매출주문서, False)

            ' The product grid has nine columns, 0 to 8: columns 0 and 7 become checkboxes, and
            ' columns 4, 5 and 6 get the quantity, price and general number formats.
            For ienum = 0 To 8
                With spread매출상품.ActiveSheet
                    .Columns(ienum).Locked = True
                    .Columns(ienum).CellType = typText
                    .Columns(ienum).AllowAutoSort = True
                    .Columns(ienum).VerticalAlignment = CellVerticalAlignment.Center
                End With
            Next
            With spread매출상품.ActiveSheet

                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                .Columns(4).CellType = typNumber_qty
                .Columns(5).CellType = typNumber_price
                .Columns(6).CellType = typNumber
                .Columns(0).CellType = typCheckBox
                .Columns(7).CellType = typCheckBox
                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(7).HorizontalAlignment = CellHorizontalAlignment.Center
            End With
            spread키재정의(spread매출상품, False)


        Catch ex As Exception
            ' The error is shown and not rethrown, so initialization continues with whatever
            ' layout was already applied.
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' All five toolbar tools are switched together; there is no finer per-tool permission.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools(key일괄처리).SharedProps.Enabled = bVal
            .Tools(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools(key디어몰상품정보).SharedProps.Enabled = bVal
            .Tools(key디어몰은행계좌).SharedProps.Enabled = bVal
            .Tools(key디어몰카드정보).SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' All tools start disabled and are enabled only when a permission record exists, has no deny
    ''' flag and grants full rights. A record with neither flag leaves the tools disabled without
    ''' error. A missing record or a deny flag throws, and initFirst does not catch this, so the
    ''' rest of initialization is skipped.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()
        Call enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한 Then
                        Call enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Registers a store as a customer whose code and name are the store name wrapped in "$$", for
    ''' example "$$A$$" for store "A", with the code passed through EStr with 32. If the record
    ''' exists and is marked deleted, nothing is written. Otherwise the record is written in update
    ''' mode, and any exception is rethrown unchanged.
    ''' </summary>
    Private Sub check거래처(ByVal str상점명 As String)
        Dim bExist As Boolean
        Dim bDeleted As Boolean
        Dim cls As New cls거래처마스터(SCR_ID)

        bExist = False
        bDeleted = False
        Try
            With cls
                .거래처코드 = EStr("$$" & str상점명 & "$$", 32)
                bExist = .exist레코드(bDeleted, "")
                If bExist And bDeleted Then
                    Exit Sub
                End If

                .거래처명 = "$$" & str상점명 & "$$"
                Call .write거래처마스터레코드(cls, DatabaseManager.cls기록종류.갱신, True)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the four column-visibility checkboxes per screen as "True"/"False" strings, which
    ''' loadConfig reads back with CBool.
    ''' </summary>
    Private Sub saveConfig()
        setConfigString폴더별("주문번호표시", CStr(chk주문번호.Checked), getScrId(SCR_ID))
        setConfigString폴더별("주문자ID표시", CStr(chk주문자id.Checked), getScrId(SCR_ID))
        setConfigString폴더별("상품주문액표시", CStr(chk주문금액.Checked), getScrId(SCR_ID))
        setConfigString폴더별("결제금액표시", CStr(chk결제금액.Checked), getScrId(SCR_ID))
    End Sub

    Private Sub loadConfig()
        Dim str As String
        str = getConfigString폴더별("주문번호표시", getScrId(SCR_ID))
        ' An empty value means the setting was never saved, so the column defaults to hidden;
        ' CBool throws on any other text that is not a Boolean.
        If str = "" Then str = "False"
        chk주문번호.Checked = CBool(str)

        str = getConfigString폴더별("주문자ID표시", getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk주문자id.Checked = CBool(str)

        str = getConfigString폴더별("상품주문액표시", getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk주문금액.Checked = CBool(str)

        str = getConfigString폴더별("결제금액표시", getScrId(SCR_ID))
        If str = "" Then str = "False"
        chk결제금액.Checked = CBool(str)
    End Sub

    ''' <summary>
    ''' Initialization order matters: loadConfig must precede initSpread, and setAuthority can
    ''' throw, which aborts everything after it.
    ''' </summary>
    Private Sub initFirst()
        Dim str As String
        set윈도우제목(Me, SCR_ID)

        m_b인증여부 = False
        ' The license is checked against the company's business number, company name and mall
        ' license key; the result controls the filter checkboxes below.
        If (g_작업환경.환경설정.valid인증키5(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_디어몰인증키)) Then
            m_b인증여부 = True
        End If

        Call loadConfig()
        Call setAuthority()

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread()

        cb상점명.Items.Clear()
        cb상점명.Items.Add("전체")
        ' "전체" is inserted first, so index 0 selects all stores and the loaded store names follow
        ' it.
        Call cls디어몰상점.load목록(cb상점명)
        cb상점명.SelectedIndex = 0

        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자
        ucb주문상태.SelectedIndex = 0
        ucb배송방법.SelectedIndex = 0
        ed검색어.Text = ""

        ' Without a valid license only the "all" filter stays on, and none of the three filters
        ' can be changed.
        If Not m_b인증여부 Then
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False

            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If

        str = "승인처리방법을 변경하려면 회사환경변수 '디어몰매출관리_승인처리방법'을 사용합니다."
        ' Only values 1 and 2 are recognized; any other value shows "잘못된 값" with an empty tooltip.
        ' For 1 and 2 the tooltip ends with str, which points to the company setting that changes
        ' the method.
        Select Case g_작업환경.디어몰매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                ToolTip1.SetToolTip(lb승인처리방법, _
                    "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," & vbNewLine & _
                    "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbNewLine & vbNewLine & _
                    str)

            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                ToolTip1.SetToolTip(lb승인처리방법, _
                    "승인된 매출자료가 직접 매출전표로 등록됩니다." & vbNewLine & vbNewLine & _
                    str)

            Case Else
                lb승인처리방법.Text = "잘못된 값"
                ToolTip1.SetToolTip(lb승인처리방법, _
                    "")

        End Select
    End Sub

    ''' <summary>
    ''' initSpread also ran inside initFirst, so initForms lays out the grids twice; the second pass
    ''' re-applies column visibility from the checkboxes.
    ''' </summary>
    Private Sub initDialogItems()
        Call initSpread()
        Call init검색결과()
    End Sub

    Private Sub initForms()
        Call initFirst()
        Call initDialogItems()
    End Sub

    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' Shows the count with thousands separators, for example 12345 becomes "12,345".
        lb자료개수.Text = Format(m_cls매출주문서.검색결과_n자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' Reads one grid row into m_cls매출주문서 by fixed column positions. initData clears the object
    ''' first, so an early exit leaves cleared fields: a row at or past RowCount exits at once, and
    ''' a blank order number exits after only the store name and order number are set.
    ''' </summary>
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim str As String
        '[디어몰]
        '상점명                        Varchar(32)      Not Null,
        '주문번호                      Varchar(32)      Not Null,
        '주문일자                      Date             Not Null,
        '주문자                        Varchar(32)         Null,
        '입금자                        Varchar(32)      Not Null,
        '주문자아이디                  Varchar(32)         Null,
        '주문금액                      Double           Not Null,
        '추가할인금                    Double           Not Null,
        '배송비                        Double           Not Null,
        '결제금액                      Double           Not Null,
        '사용적립금                    Double           Not Null,
        '사용쿠폰                      Double           Not Null,
        '총결제금액                    Double           Not Null,
        '결제방법                      Varchar(512)     Not Null,
        '입금은행                      Varchar(32)         Null,
        '카드승인번호                  Varchar(32)         Null,
        '입금일자                      Date             Not Null,
        '주문상태                      Varchar(32)      Not Null,
        '승인여부                      Varchar(32)      Not Null,
        '취소여부                      Varchar(32)      Not Null,
        '배송방법                      Varchar(32)         Null,
        '메모사항                      Text             Not Null Default "",
        '요청사항                      Text             Not Null Default "",
        '주문자이메일                  Varchar(64)         Null,
        '주문자전화                    Varchar(32)         Null,
        '주문자휴대전화                Varchar(32)         Null,
        '주문자우편번호                Varchar(32)         Null,
        '주문자주소                    Varchar(64)         Null,
        '수령자명                      Varchar(32)      Not Null,
        '수령자전화                    Varchar(32)         Null,
        '수령자휴대전화                Varchar(32)         Null,
        '수령자우편번호                Varchar(32)         Null,
        '수령자주소                    Varchar(64)         Null,
        '승인일자                      Date             Not Null,
        '승인번호                      Int              Not Null Default 0,

        Dim ws As FarPoint.Win.Spread.SheetView
        ws = spread매출주문서.ActiveSheet
        With m_cls매출주문서
            .initData()
            If row >= ws.RowCount Then Exit Sub

            str = Trim(checknull(ws.Cells(row, 1).Text, "S"))             '상점명
            .상점명 = str

            str = Trim(checknull(ws.Cells(row, 2).Text, "S"))             '주문번호
            .주문번호 = str
            If str = "" Then Exit Sub

            str = Trim(checknull(ws.Cells(row, 3).Text, "S"))             '주문일자
            ' A blank date becomes 0001-01-01; Date.Parse throws on non-blank text that is not a
            ' valid date.
            If str = "" Then str = "0001-01-01"
            .주문일자 = Date.Parse(str)

            .주문자명 = Trim(checknull(ws.Cells(row, 4).Text, "S"))       '주문자명

            .입금자명 = Trim(checknull(ws.Cells(row, 5).Text, "S"))       '입금자명

            .주문자아이디 = Trim(checknull(ws.Cells(row, 6).Text, "S"))   '주문자아이디

            .주문금액 = CDbl(checknull(ws.Cells(row, 7).Text, "D"))      '주문금액

            .추가할인금 = CDbl(checknull(ws.Cells(row, 8).Text, "D"))    '추가할인금

            .배송비 = CDbl(checknull(ws.Cells(row, 9).Text, "D"))        '배송비

            .결제금액 = CDbl(checknull(ws.Cells(row, 10).Text, "D"))     '결제금액

            .사용적립금 = CDbl(checknull(ws.Cells(row, 11).Text, "D"))    '사용적립금

            .사용쿠폰 = CDbl(checknull(ws.Cells(row, 12).Text, "D"))     '사용쿠폰

            .총결제금액 = CDbl(checknull(ws.Cells(row, 13).Text, "D"))    '총결제금액

            .결제방법 = Trim(checknull(ws.Cells(row, 14).Text, "S"))     '결제방법

            .입금은행 = Trim(checknull(ws.Cells(row, 15).Text, "S"))     '입금은행

            .카드승인번호 = Trim(checknull(ws.Cells(row, 16).Text, "S"))  '카드승인번호

            '별도로 설정
            .은행명 = getSplitValue(.입금은행, " ", 0)
            ' Bank name and account number come from the space-separated parts 0 and 1 of 입금은행,
            ' and 카드명 from part 0 of 카드승인번호.
            .계좌번호 = getSplitValue(.입금은행, " ", 1)
            .카드명 = getSplitValue(.카드승인번호, " ", 0)

            ' No grid column holds the card number, so it is always left empty.
            .카드번호 = ""


            str = Trim(checknull(ws.Cells(row, 17).Text, "S"))         '입금일자
            If str = "" Then str = "0001-01-01"
            .입금일자 = Date.Parse(str)

            .주문상태 = Trim(checknull(ws.Cells(row, 18).Text, "S"))    '주문상태

            ' Checkbox text is compared in lower case to "true"; any other text, including empty,
            ' becomes "N".
            str = checknull(ws.Cells(row, 19).Text, "S").ToLower
            If str = "true" Then
                str = "Y"
            Else
                str = "N"
            End If
            .승인여부 = str

            str = checknull(ws.Cells(row, 20).Text, "S").ToLower
            If str = "true" Then
                str = "Y"
            Else
                str = "N"
            End If
            .취소여부 = str

            .배송방법 = Trim(checknull(ws.Cells(row, 21).Text, "S"))       '배송방법

            .메모사항 = Trim(checknull(ws.Cells(row, 22).Text, "S"))       '메모사항

            .요청사항 = Trim(checknull(ws.Cells(row, 23).Text, "S"))       '요청사항

            .주문자이메일 = Trim(checknull(ws.Cells(row, 24).Text, "S"))   '주문자이메일

            .주문자전화 = Trim(checknull(ws.Cells(row, 25).Text, "S"))     '주문자전화

            .주문자휴대전화 = Trim(checknull(ws.Cells(row, 26).Text, "S")) '주문자휴대전화

            ' The orderer's postal code and address have no grid column and are always cleared,
            ' which is why 수령자명 follows at column 27 straight after 주문자휴대전화 at 26.
            .주문자우편번호 = ""                                                '주문자우편번호
            .주문자주소 = ""                                                    '주문자주소

            .수령자명 = Trim(checknull(ws.Cells(row, 27).Text, "S"))       '수령자명

            .수령자전화 = Trim(checknull(ws.Cells(row, 28).Text, "S"))     '수령자전화

            .수령자휴대전화 = Trim(checknull(ws.Cells(row, 29).Text, "S")) '수령자휴대전화

            .수령자우편번호 = Trim(checknull(ws.Cells(row, 30).Text, "S")) '수령자우편번호

            .수령자주소 = Trim(checknull(ws.Cells(row, 31).Text, "S"))     '수령자주소


            ' A blank approval date is treated the same way as the order and deposit dates.
            str = Trim(checknull(ws.Cells(row, 32).Text, "S"))         '승인일자
            If str = "" Then str = "0001-01-01"
            .승인일자 = Date.Parse(str)

            ' Converted with CInt, so column 33 must hold text that converts to an integer.
            .승인번호 = CInt(Trim(checknull(ws.Cells(row, 33).Text, "S")))  '승인번호
        End With
    End Sub
End Class
