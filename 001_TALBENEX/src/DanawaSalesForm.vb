' Lists imported Danawa sales orders in one grid and the selected order's items in a second grid.
' The user ticks approve (column 10) or cancel (column 11) on an order; each click is checked
' against the stored order and marks column 25 with "Y" as a pending change. process일괄처리 then
' walks the "Y" rows, compares screen and stored state, and posts or reverses a sale or voucher
' inside one database transaction per order. m_cls매출주문서 is a shared buffer holding whichever order
' was last read, so the item grid and that buffer must be loaded for the same row before checks or
' posting use them. m_bDoEvents gates the event handlers so that changes made by code do not
' re-enter searches or checks.
Imports Infragistics.Win.UltraWinToolbars

Public Class DanawaSalesForm

#Region "Public Constants"
    ''' <summary>
    ''' Passed to every data class and error dialog. cls공통.getScrId derives the screen number from
    ''' it for the permission lookup and for the caller ID handed to child dialogs.
    ''' </summary>
    Public Const SCR_ID As String = "2400-다나와 매출관리"

    ''' <summary>
    ''' These strings must equal the toolbar tool keys, because setToolTips, enableAllButton and the
    ''' ToolClick handler all look tools up by them.
    ''' </summary>
    Public Const key일괄처리 As String = "일괄처리"
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const key다나와상품정보 As String = "다나와상품정보"
    Public Const key다나와은행계좌 As String = "다나와은행계좌"
    Public Const key다나와카드정보 As String = "다나와카드정보"

#End Region

#Region "Public Variables"
    Public m_strCallerID As String = ""  '화면 호출자의 화면 ID
    ''' <summary>
    ''' Set to True only when form load fails just before the form closes itself, so the opener can
    ''' tell the screen never initialised.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
#End Region

#Region "Private Declarations"

    Private m_사용권한 As New cls사용권한("")    '화면 사용권한

    ''' <summary>
    ''' Every event handler returns at once while this is False. display매출상품목록 clears it while it
    ''' reloads the item grid and sets it back to True on every exit, whatever its value was before
    ''' the call.
    ''' </summary>
    Private m_bDoEvents As Boolean = False '화면의 이벤트에서 프로세스를 수행할지의 여부

    ''' <summary>
    ''' Shared current-order buffer. getSpreadValue overwrites it from a grid row, and read레코드 calls
    ''' in process승인취소 reload it with stored values without setting a key first, so they read
    ''' whatever order the last getSpreadValue left in it.
    ''' </summary>
    Private m_cls매출주문서 As New cls다나와매출주문서(SCR_ID)
    ''' <summary>
    ''' Receives one item row at a time from get매출품목정보; its 상품명 is the key used to look up the
    ''' mapped product.
    ''' </summary>
    Private m_cls매출상품 As New cls다나와매출주문상품(SCR_ID)
    Private m_cls상품 As New cls다나와상품정보(SCR_ID)
    Private m_cls거래처 As New cls다나와거래처정보(SCR_ID)
    Private m_cls은행계좌 As New cls다나와은행계좌(SCR_ID)
    Private m_cls신용카드 As New cls다나와신용카드(SCR_ID)

    ''' <summary>
    ''' Holds the already stored sale or voucher keys for the order being processed. The local
    ''' clsSale in process일괄처리 is the one built for new writes.
    ''' </summary>
    Private m_clsSale As New clsSale("")
    Private m_clsBuy As New clsBuy("")
    ''' <summary>
    ''' Voucher built by do전표직접등록; after a direct registration process일괄처리 copies its 거래일자 and 전표번호
    ''' back into the order.
    ''' </summary>
    Private m_전표 As New cls전표("")

    Private m_strExcelFile As String
    ''' <summary>
    ''' Import options returned by ImportDialog are kept here so the next import opens with the same
    ''' file and settings; 4000 is the carriage price used until the dialog returns another.
    ''' </summary>
    Private m_b기존자료갱신 As Boolean = False
    Private m_b부가세포함단가 As Boolean = False
    Private m_b운반비추가 As Boolean = False
    Private m_d운반비단가 As Double = 4000

    ''' <summary>
    ''' Without a valid plugin key the search is capped at 5 rows and the 전체/승인/취소 filter boxes are
    ''' locked on 전체.
    ''' </summary>
    Private m_b인증여부 As Boolean = False

#End Region

#Region "User-defined Methods"

    Private Sub setToolTips()
        With toolbarsManager.Tools
            .Item(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & vbCrLf & _
                            "자료목록에서 <승인> 또는 <취소> 체크한 후" & vbCrLf & _
                            "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & vbCrLf & _
                            "처리가 되지 않습니다."
            .Item(key매출자료가져오기).SharedProps.ToolTipText = "다나와 매출자료를 가져옵니다."
            .Item(key다나와상품정보).SharedProps.ToolTipText = "다나와 상품정보를 관리합니다." & vbCrLf & _
                                      "이곳에서 만상의 상품과 매칭작업을 수행합니다."
            .Item(key다나와은행계좌).SharedProps.ToolTipText = "다나와 은행계좌를 관리합니다." & vbCrLf & _
                                       "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."
            .Item(key다나와카드정보).SharedProps.ToolTipText = "다나와 카드정보를 관리합니다." & vbCrLf & _
                                       "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
        End With

    End Sub

    ''' <summary>
    ''' Enables or disables the five Danawa tools together; the print, preview, excel and close
    ''' tools are not touched.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With toolbarsManager
            .Tools.Item(key일괄처리).SharedProps.Enabled = bVal
            .Tools.Item(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools.Item(key다나와상품정보).SharedProps.Enabled = bVal
            .Tools.Item(key다나와은행계좌).SharedProps.Enabled = bVal
            .Tools.Item(key다나와카드정보).SharedProps.Enabled = bVal
        End With

    End Sub

    ''' <summary>
    ''' Throws when no permission record can be read or a deny right exists; the exception leaves
    ''' initForms and is caught in frm2400_Load, which shows the error and closes the form. Buttons
    ''' stay disabled unless the user has full rights.
    ''' </summary>
    Private Sub setAuthority()
        Dim cls사용권한 As cls사용권한

        '화면 처음 실행시 자동실행되는 폼로드의 값을 세팅
        setToolTips()

        '초기 화면설정시 모든 버튼을 disable시킴
        enableAllButton(False)

        cls사용권한 = m_사용권한
        With cls사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            '사용권한 읽기
            If Not .read사용권한레코드() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

            '--거부권한이 있는가?
            If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

            '--모든 권한이 있는 경우
            If .have모든권한() Then enableAllButton(True)

        End With
    End Sub

    ''' <summary>
    ''' Fixes the column layout the rest of the form reads by index. Order grid: 1 order no, 2 order
    ''' date, 3 orderer, 4 depositor, 5 id, 6 payment method, 7 price, 8 deposit date, 9 status, 10
    ''' approve, 11 cancel, 12 delivery, 13 memo, 14 delivery request, 15–22 contacts and address,
    ''' 23 approval date, 24 approval no, 25 pending flag. Item grid: 0 matched, 1 name, 2 qty, 3
    ''' price, 4 amount, 6 VAT-included.
    ''' </summary>
    Private Sub initSpread()
        Dim textCell As FarPoint.Win.Spread.CellType.TextCellType
        Dim numCell As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCell_pct As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCell_qty As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCell_price As FarPoint.Win.Spread.CellType.NumberCellType
        Dim checkboxCell As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim i As Integer

        Try
            textCell = New FarPoint.Win.Spread.CellType.TextCellType
            numCell = New FarPoint.Win.Spread.CellType.NumberCellType
            numCell_pct = New FarPoint.Win.Spread.CellType.NumberCellType
            numCell_qty = New FarPoint.Win.Spread.CellType.NumberCellType
            numCell_price = New FarPoint.Win.Spread.CellType.NumberCellType
            checkboxCell = New FarPoint.Win.Spread.CellType.CheckBoxCellType

            numCell_pct.DecimalPlaces = 0

            setNumCellValue(numCell, 0)
            setNumCellValue_qty(numCell_qty, 0)
            setNumCellValue_price(numCell_price, 0)

            spread매출상품.ActiveSheet.RowHeader.DefaultStyle.CellType = textCell
            spread매출주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = textCell

            '-----------------------
            '매출주문서 spread
            '-----------------------
            For i = 0 To 25
                With spread매출주문서.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = textCell
                    .Columns(i).AllowAutoSort = True

                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            With spread매출주문서.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                ' Column 0 uses the whole-number format, and column 7 takes the general number
                ' format set by setNumCellValue.
                .Columns(0).CellType = numCell_pct
                .Columns(10).CellType = checkboxCell
                .Columns(11).CellType = checkboxCell
                .Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(10).Locked = False
                .Columns(11).Locked = False

                .Columns(7).CellType = numCell
            End With

            spread키재정의(spread매출주문서, False)

            '-----------------------
            '매출상품 spread
            '-----------------------
            For i = 0 To 7
                With spread매출상품.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = textCell
                    .Columns(i).AllowAutoSort = True

                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            With spread매출상품.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                .Columns(2).CellType = numCell_qty
                .Columns(3).CellType = numCell_price
                .Columns(4).CellType = numCell

                ' Item checkbox columns stay locked by the loop above, so they only display the
                ' matched and VAT-included states.
                .Columns(0).CellType = checkboxCell
                .Columns(6).CellType = checkboxCell
                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End With
            spread키재정의(spread매출상품, False)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure a customer master record exists under the configured Danawa customer code. It
    ''' returns early when the record and its data exist; otherwise it writes one with the
    ''' configured name in 갱신 mode. Any exception is swallowed, so a failure here never stops the
    ''' form from opening.
    ''' </summary>
    Private Sub check거래처_다나와()
        Dim cls거래처마스터 As New cls거래처마스터(SCR_ID)
        Dim bExists As Boolean = False
        Dim bDataExists As Boolean = False

        Try
            With cls거래처마스터
                .거래처코드 = cls작업환경.다나와_거래처코드
                bExists = .exist레코드(bDataExists, "")

                If bExists And bDataExists Then Return

                .거래처명 = cls작업환경.다나와_거래처명
                .write거래처마스터레코드(cls거래처마스터, DatabaseManager.cls기록종류.갱신, True)
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs once from initForms. The licence check comes first because it decides the filter lock
    ''' and the search row cap, and setAuthority may throw, which skips everything after it.
    ''' </summary>
    Private Sub initFirst()
        Dim strMsg As String

        m_b인증여부 = False
        If g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_다나와인증키) Then
            m_b인증여부 = True
        End If

        '다이알로그화면 타이틀처리
        cls공통.set윈도우제목(Me, SCR_ID)

        '화면의 사용권한 설정
        setAuthority()

        '화면 배경색 설정
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        initSpread()

        '검색조건 초기화
        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자
        ucb주문상태.SelectedIndex = 0
        ucb배송방법.SelectedIndex = 0
        ed검색어.Text = ""

        ' Unlicensed use is forced to the 전체 filter, with the three boxes disabled so the user
        ' cannot switch it.
        If Not m_b인증여부 Then
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False
            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If

        '필요한 거래처 확인
        check거래처_다나와()
        ' Called on every open. 운반비, 추가금 and 적립금 are the item names that check상품합계, the 포함검사
        ' functions and process일괄처리 look for in the item grid.
        m_cls상품.append운반비()
        m_cls상품.append추가금()
        m_cls상품.append적립금()

        '승인처리 방법에 대한 표시
        strMsg = "승인처리방법을 변경하려면 회사환경변수 '다나와매출관리_승인처리방법'을 사용합니다."
        ' Only the label changes here; process일괄처리 treats 1 as writing to the sales batch screen
        ' and every other value, including invalid ones, as direct voucher registration.
        Select Case g_작업환경.다나와매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," & vbCrLf & _
                                                  "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbCrLf & vbCrLf & _
                                                   strMsg)
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 직접 매출전표로 등록됩니다." & vbCrLf & vbCrLf & _
                                                    strMsg)
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select

    End Sub

    ''' <summary>
    ''' initSpread runs again here after initFirst has already run it; the settings are reapplied as
    ''' set.
    ''' </summary>
    Private Sub initDialogItems()

        initSpread()

        init검색결과()

    End Sub

    Private Sub initForms()
        initFirst()

        initDialogItems()
    End Sub

    Private Sub init검색결과()
        lb자료개수.Text = ""

    End Sub

    ''' <summary>
    ''' Shows the count from the last loadSpread with thousands separators, e.g. 1234 becomes
    ''' "1,234".
    ''' </summary>
    Private Sub set검색결과()
        lb자료개수.Text = Format(m_cls매출주문서.검색결과_n자료개수, "#,##0")

    End Sub

    ''' <summary>
    ''' Copies one order row into m_cls매출주문서 after clearing it. An out-of-range row leaves the
    ''' buffer cleared, and a blank order number stops after the two flags, so callers test 주문번호 =
    ''' "" to detect either case.
    ''' </summary>
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim strValue As String
        Dim spd As FarPoint.Win.Spread.SheetView

        spd = spread매출주문서.ActiveSheet

        m_cls매출주문서.initData()

        If row >= spd.RowCount Then Exit Sub

        ' Checkbox cells report "True"/"False" text; lower-casing turns them into the "Y"/"N"
        ' flags the stored record uses, and any other text counts as "N".
        strValue = checknull(spd.Cells(row, 10).Text, "S").ToLower

        If strValue = "true" Then
            strValue = "Y"
        Else
            strValue = "N"
        End If
        m_cls매출주문서.승인여부 = strValue

        strValue = checknull(spd.Cells(row, 11).Text, "S").ToLower
        If strValue = "true" Then
            strValue = "Y"
        Else
            strValue = "N"
        End If
        m_cls매출주문서.취소여부 = strValue

        strValue = Trim(checknull(spd.Cells(row, 1).Text, "S"))
        m_cls매출주문서.주문번호 = strValue
        If strValue = "" Then Exit Sub

        strValue = Trim(checknull(spd.Cells(row, 2).Text, "S"))
        ' An empty date becomes year 1; process일괄처리 tests Year <> 1 on the deposit date to decide
        ' whether to fall back to the order date.
        If strValue = "" Then strValue = "0001-01-01"
        m_cls매출주문서.주문일자 = Date.Parse(strValue)

        m_cls매출주문서.주문자 = Trim(checknull(spd.Cells(row, 3).Text, "S"))
        m_cls매출주문서.입금자명 = Trim(checknull(spd.Cells(row, 4).Text, "S"))
        m_cls매출주문서.아이디 = Trim(checknull(spd.Cells(row, 5).Text, "S"))
        m_cls매출주문서.결제방법 = Trim(checknull(spd.Cells(row, 6).Text, "S"))
        m_cls매출주문서.주문가격 = CDbl(checknull(spd.Cells(row, 7).Text, "D"))

        strValue = Trim(checknull(spd.Cells(row, 8).Text, "S"))
        If strValue = "" Then strValue = "0001-01-01"
        m_cls매출주문서.입금일자 = Date.Parse(strValue)

        m_cls매출주문서.주문상태 = Trim(checknull(spd.Cells(row, 9).Text, "S"))
        m_cls매출주문서.배송방법 = Trim(checknull(spd.Cells(row, 12).Text, "S"))

        m_cls매출주문서.주문자이메일 = Trim(checknull(spd.Cells(row, 15).Text, "S"))
        m_cls매출주문서.주문자전화 = Trim(checknull(spd.Cells(row, 16).Text, "S"))
        m_cls매출주문서.주문자핸드폰 = Trim(checknull(spd.Cells(row, 17).Text, "S"))

        m_cls매출주문서.수령인성명 = Trim(checknull(spd.Cells(row, 18).Text, "S"))
        m_cls매출주문서.수령인전화 = Trim(checknull(spd.Cells(row, 19).Text, "S"))
        m_cls매출주문서.수령인핸드폰 = Trim(checknull(spd.Cells(row, 20).Text, "S"))

        m_cls매출주문서.우편번호 = Trim(checknull(spd.Cells(row, 21).Text, "S"))
        m_cls매출주문서.수령인주소 = Trim(checknull(spd.Cells(row, 22).Text, "S"))

        m_cls매출주문서.배송시요청사항 = Trim(checknull(spd.Cells(row, 14).Text, "S"))
        m_cls매출주문서.메모사항 = Trim(checknull(spd.Cells(row, 13).Text, "S"))

        strValue = Trim(checknull(spd.Cells(row, 23).Text, "S"))
        If strValue = "" Then strValue = "0001-01-01"
        m_cls매출주문서.승인일자 = Date.Parse(strValue)

        m_cls매출주문서.승인번호 = CInt(Trim(checknull(spd.Cells(row, 24).Text, "S")))

        ' The payment method text is split on spaces: piece 0 is used as bank or card name and
        ' piece 1 as account or card number, e.g. "A은행 111-222" gives "A은행" and "111-222".
        m_cls매출주문서.은행명 = getSplitValue(m_cls매출주문서.결제방법, " ", 0)
        m_cls매출주문서.계좌번호 = getSplitValue(m_cls매출주문서.결제방법, " ", 1)

        spd = Nothing

    End Sub

    ''' <summary>
    ''' Clears the item grid and reloads it for the order in the given row, leaving m_cls매출주문서
    ''' filled from that row. Approval checks and batch posting read the item grid, so they depend
    ''' on this having run for the same row.
    ''' </summary>
    Private Sub display매출상품목록(ByVal row As Integer)

        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            spread매출상품.ActiveSheet.RowCount = 0

            ' An out-of-range row, including the empty-grid case, leaves the item grid empty.
            If row >= spread매출주문서.ActiveSheet.RowCount Then GoTo ExitHandler

            getSpreadValue(row)

            With m_cls매출주문서
                If .주문번호 = "" Then GoTo ExitHandler

                m_cls매출상품.검색조건_주문번호 = .주문번호

                m_cls매출상품.loadSpread(spread매출상품)

            End With

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
ExitHandler:
        Me.Cursor = Cursors.Default
        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' "전체" in either combo means no filter and is sent as an empty string. The row cap is 0 with a
    ''' valid key and 5 without one.
    ''' </summary>
    Private Sub get검색조건()

        With m_cls매출주문서
            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value
            .검색조건_주문상태 = Trim(ucb주문상태.Value)
            If .검색조건_주문상태 = "전체" Then .검색조건_주문상태 = ""
            .검색조건_배송방법 = Trim(ucb배송방법.Value)
            If .검색조건_배송방법 = "전체" Then .검색조건_배송방법 = ""
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked
            .검색조건_검색어 = ed검색어.Text

            .검색결과_n자료개수 = 0
            .검색조건_b인증여부 = m_b인증여부
            .검색조건_n최대개수 = 0
            If Not m_b인증여부 Then .검색조건_n최대개수 = 5
        End With

    End Sub

    ''' <summary>
    ''' Resets the screensaver timer, loads the order grid with the current filters and then shows
    ''' the items for row 0. Exceptions are swallowed and the function returns True on every path,
    ''' so frm2400_Load's failure branch is never reached from here.
    ''' </summary>
    Private Function process검색() As Boolean

        Try

            g_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = Cursors.WaitCursor

            init검색결과()

            get검색조건()

            With m_cls매출주문서
                If .loadSpread(spread매출주문서) Then
                    set검색결과()

                    ' Loads row 0 so the item grid and m_cls매출주문서 match the first order after each
                    ' search.
                    display매출상품목록(0)

                End If
            End With

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

        Return True

    End Function

    ''' <summary>
    ''' Reads one item row into m_cls매출상품 and maps it to an internal product through
    ''' m_cls상품.read레코드, keyed by the Danawa product name; an unmapped product returns False.
    ''' sale_item is cleared first, so on False it holds no data from earlier rows.
    ''' </summary>
    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        Dim bOK As Boolean = True
        Dim spd As FarPoint.Win.Spread.SheetView
        Dim strValue As String

        spd = spread매출상품.ActiveSheet

        sale_item.initData()
        If row >= spd.RowCount Then Return False

        '화면에 표시된 자료를 읽어옴
        m_cls매출상품.주문번호 = m_cls매출주문서.주문번호
        m_cls매출상품.상품명 = checknull(spd.Cells(row, 1).Text, "S")
        m_cls매출상품.수량 = checknull(spd.Cells(row, 2).Text, "D")
        m_cls매출상품.단가 = checknull(spd.Cells(row, 3).Text, "D")
        m_cls매출상품.금액 = checknull(spd.Cells(row, 4).Text, "D")
        strValue = Trim(checknull(spd.Cells(row, 6).Text, "S"))
        m_cls매출상품.부가세포함여부 = "N"
        If strValue.ToLower = "true" Then m_cls매출상품.부가세포함여부 = "Y"

        bOK = m_cls상품.read레코드(m_cls매출상품.상품명)
        If Not bOK Then Return False

        sale_item.ser_no = 0
        sale_item.item_code = m_cls상품.만상_상품코드
        sale_item.qty = m_cls매출상품.수량
        sale_item.cost = m_cls매출상품.단가

        ' A VAT-included amount is split using the configured rate: amount 11000 at rate 10 gives
        ' amt = round_internal(11000 / 1.1) = 10000 and vat = 11000 - 10000 = 1000. Otherwise the
        ' whole amount is net and vat is 0.
        If m_cls매출상품.부가세포함여부 = "Y" Then
            sale_item.amt = cls작업환경.round_internal(m_cls매출상품.금액 / ((100 + g_작업환경.d부가세율) / 100))
            sale_item.vat = m_cls매출상품.금액 - sale_item.amt
        Else
            sale_item.amt = m_cls매출상품.금액
            sale_item.vat = 0
        End If

        ' Remarks carry the order number and the VAT flag, e.g. "ORD1/부가세=Y".
        sale_item.remarks = m_cls매출상품.주문번호 & "/부가세=" & m_cls매출상품.부가세포함여부

        bOK = True

        spd = Nothing

        Return (bOK)

    End Function

    ''' <summary>
    ''' Writes every item row under the sale just written, dated by the order's approval date. It
    ''' stops at the first unmapped product or failed write; rows already written are undone only by
    ''' the caller rolling back its transaction when False comes back.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        Dim b성공여부 As Boolean = False
        Dim i As Integer
        Dim spd As FarPoint.Win.Spread.SheetView

        Try
            ' The date becomes an eight-digit string: four-digit year, then two-digit month and
            ' day.
            sale_item.sale_date = Format(m_cls매출주문서.승인일자.Year, "0000") & Format(m_cls매출주문서.승인일자.Month, "00") & Format(m_cls매출주문서.승인일자.Day, "00")
            sale_item.sale_no = sale.sale_no

            spd = spread매출상품.ActiveSheet
            ' With an empty item grid the loop does nothing and the function returns True, so a
            ' sale with no items can be recorded.
            For i = 0 To spd.RowCount - 1
                b성공여부 = get매출품목정보(sale_item, i)
                If Not b성공여부 Then GoTo ExitHandler

                b성공여부 = sale_item.write레코드(SCR_ID)
                If Not b성공여부 Then GoTo ExitHandler
            Next
            spd = Nothing

            b성공여부 = True

        Catch ex As Exception
            b성공여부 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
ExitHandler:

        Return (b성공여부)

    End Function

    ''' <summary>
    ''' Performs one voucher operation named by str작업종류 on m_전표, built from sale by
    ''' assignSaleToFields with the item count, the first item's name and type "4". Start and end
    ''' are logged when batch logging is on. Exceptions are rethrown so process일괄처리 rolls its
    ''' transaction back.
    ''' </summary>
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        Dim bOK As Boolean
        Dim icntOK As Integer = 0
        Dim icntFail As Integer = 0
        Dim clsAJD As New cls자동분개
        Dim msg As String
        Dim key As String
        Dim clsBank As cls은행계좌내역
        Dim clsCrCard As cls카드내역
        Dim i As Integer
        Dim b첫라인 As Boolean
        Dim 품목명 As String = ""

        bOK = False
        icntOK = 0
        icntFail = 0
        clsBank = New cls은행계좌내역(SCR_ID)
        clsCrCard = New cls카드내역(SCR_ID)

        With m_전표
            품목명 = ""
            ' The first item's name describes the whole voucher; an empty item grid leaves it
            ' blank.
            With spread매출상품.ActiveSheet
                If .RowCount >= 1 Then
                    품목명 = .Cells(0, 1).Text
                End If
            End With
            .assignSaleToFields(sale, sale_item, spread매출상품.ActiveSheet.RowCount, 품목명, "4")
        End With

        bOK = False
        Try

            ' key is assigned only inside this condition; the end-of-run log below sits under the
            ' same condition, so it never runs with key unset.
            If g_작업환경.b로그기록여부_일괄처리 Then
                key = "자료일괄처리"
                msg = "다나와일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, msg, key, "1", "", 0)
            End If

            Select Case str작업종류
                Case "승인"
                    '전표번호 강제부여
                    m_전표.전표번호 = 0

                    '전표레코드 작성
                    If Not m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가) Then GoTo Fail

                    '은행계좌내역 작성
                    If Not g_작업환경.b단일계좌사용 Then
                        If Not cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) Then GoTo Fail
                    End If

                    '신용카드내역 작성
                    If Not g_작업환경.b단일카드사용 Then
                        If Not cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) Then GoTo Fail
                    End If

                    '품목내역 작성
                    i = 0
                    b첫라인 = False
                    With spread매출상품.ActiveSheet
                        ' Item rows are re-read from the grid one by one; b첫라인 is True only for
                        ' row 0 so 상품관련자료기록_개별처리 can treat the first line differently.
                        For i = 0 To .RowCount - 1
                            If i = 0 Then b첫라인 = True Else b첫라인 = False
                            If Not get매출품목정보(sale_item, i) Then GoTo Fail

                            If Not clsAJD.상품관련자료기록_개별처리(SCR_ID, b첫라인, m_전표, sale_item.item_code, sale_item.qty, sale_item.cost, sale_item.amt, _
                                                                    sale_item.vat, sale_item.amt + sale_item.vat, sale_item.remarks) Then
                                '실패시 전체롤백
                                If g_작업환경.DB종류 = "MYSQL" Then m_전표.delete전표레코드(SCR_ID, False)
                                GoTo Fail
                            End If
                        Next
                    End With

                    '매출원가정리
                    If Not m_전표.update매출원가(SCR_ID) Then
                        '실패시 전체롤백
                        If g_작업환경.DB종류 = "MYSQL" Then m_전표.delete전표레코드(SCR_ID, False)
                        GoTo Fail
                    End If

                    '전표관련자료 기록
                    If Not clsAJD.전표관련자료기록(SCR_ID, m_전표, True) Then
                        '실패시 전체롤백
                        If g_작업환경.DB종류 = "MYSQL" Then
                            clsAJD.상품관련자료삭제(SCR_ID, m_전표, False)
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo Fail
                    End If

                    '거래처관련자료 기록
                    If Not clsAJD.거래처관련자료기록(SCR_ID, m_전표) Then
                        '실패시 전체롤백
                        If g_작업환경.DB종류 = "MYSQL" Then
                            clsAJD.상품관련자료삭제(SCR_ID, m_전표, False)
                            clsAJD.전표관련자료삭제(SCR_ID, m_전표, True)
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo Fail
                    End If

                    '--무결성 검사
                    If Not m_전표.무결성검사() Then
                        '실패시 전체롤백
                        If g_작업환경.DB종류 = "MYSQL" Then
                            clsAJD.상품관련자료삭제(SCR_ID, m_전표, False)
                            clsAJD.전표관련자료삭제(SCR_ID, m_전표, True)
                            clsAJD.거래처관련자료삭제(SCR_ID, m_전표)
                            m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        GoTo Fail
                    End If

                ' These two branches act on m_clsSale, the stored sale, not on the sale argument.
                Case "취소"

                    If Not m_clsSale.update취소처리() Then GoTo Fail

                    Exit Select

                Case "취소해지"

                    If Not m_clsSale.update취소해지처리() Then GoTo Fail

                    Exit Select

                ' Reversal deletes in the reverse of the approval write order; the voucher record
                ' itself goes last.
                Case "승인해지"
                    If Not clsAJD.상품관련자료삭제(SCR_ID, m_전표, False) Then GoTo Fail

                    If Not clsAJD.전표관련자료삭제(SCR_ID, m_전표, True) Then GoTo Fail

                    If Not clsAJD.거래처관련자료삭제(SCR_ID, m_전표) Then GoTo Fail

                    If Not m_전표.delete전표레코드(SCR_ID, False) Then
                        GoTo Fail
                    End If

                ' Same reversal as 승인해지, followed by marking the stored sale as unapproved and
                ' then cancelled.
                Case "승인해지후취소"
                    If Not clsAJD.상품관련자료삭제(SCR_ID, m_전표, False) Then GoTo Fail

                    If Not clsAJD.전표관련자료삭제(SCR_ID, m_전표, True) Then GoTo Fail

                    If Not clsAJD.거래처관련자료삭제(SCR_ID, m_전표) Then GoTo Fail

                    If Not m_전표.delete전표레코드(SCR_ID, False) Then GoTo Fail

                    If Not m_clsSale.update승인해지처리() Then GoTo Fail

                    If Not m_clsSale.update취소처리() Then GoTo Fail

                    Exit Select

            End Select

            '임시계좌내역 삭제
            If Not g_작업환경.b단일계좌사용 Then clsBank.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            '임시카드내역 삭제
            If Not g_작업환경.b단일카드사용 Then clsCrCard.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)

            bOK = True
            icntOK += 1

        Catch ex As Exception
            bOK = False
            ' The rethrow bypasses the Fail label, so no end-of-run log is written for an
            ' exception.
            Throw New Exception(ex.ToString)
        End Try

' Reached both by GoTo on failure and by normal completion; bOK tells the two apart for the count
' and the log text.
Fail:
        If Not bOK Then icntFail += 1

        If g_작업환경.b로그기록여부_일괄처리 Then
            msg = "다나와일괄처리: " & str작업종류 & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            If bOK Then
                msg = msg & " 완료"
            Else
                msg = msg & " 실패"
            End If

            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, msg, key, "1", "", 0)
        End If

        Return (bOK)

    End Function

    ''' <summary>
    ''' Finds the first item row named 운반비 and returns True with its column 4 amount; with no such
    ''' row it returns False and the amount 0. 추가금포함검사 and 적립금포함검사 below work the same way for their
    ''' names.
    ''' </summary>
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        Dim bOK As Boolean = False
        Dim i As Integer

        d운반비 = 0
        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                If Trim(.Cells(i, 1).Text) = "운반비" Then
                    bOK = True
                    d운반비 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
            Next
        End With

        Return (bOK)

    End Function

    Private Function 추가금포함검사(ByRef d추가금 As Double) As Boolean
        Dim bOK As Boolean = False
        Dim i As Integer

        d추가금 = 0
        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                If Trim(.Cells(i, 1).Text) = "추가금" Then
                    bOK = True
                    d추가금 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
            Next
        End With

        Return (bOK)

    End Function

    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        Dim bOK As Boolean = False
        Dim i As Integer

        d적립금 = 0
        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                If Trim(.Cells(i, 1).Text) = "적립금" Then
                    bOK = True
                    d적립금 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
            Next
        End With

        Return (bOK)

    End Function

    ''' <summary>
    ''' Applies every order row marked "Y" in column 25. For each row it reloads items, rebuilds the
    ''' order from the grid, compares it with the stored record to pick an action, resolves the bank
    ''' or card mapping, then writes inside its own transaction. The first failure stops the loop,
    ''' leaving later rows still marked.
    ''' </summary>
    Private Sub process일괄처리()
        Dim bOK As Boolean = False
        Dim i As Integer
        Dim cls매출주문서_임시 As New cls다나와매출주문서(SCR_ID)
        Dim clsSale As New clsSale("")
        Dim clsSaleItem As New clsSaleItem("")
        Dim str작업구분 As String
        Dim str승인 As String
        Dim str취소 As String
        Dim b완료건수있음 As Boolean = False
        Dim b처리건수있음 As Boolean = False
        Dim b승인거래은행계좌 As Boolean = False
        Dim b승인거래신용카드 As Boolean = False
        Dim b전표일괄처리 As Boolean = False
        Dim b운반비포함 As Boolean = False
        Dim b추가금포함 As Boolean = False
        Dim b적립금포함 As Boolean = False
        Dim d운반비 As Double
        Dim d추가금 As Double
        Dim d적립금 As Double
        Dim str은행 As String
        Dim str계좌 As String

        Try
            Me.Cursor = Cursors.WaitCursor

            '다나와 주문목록에서 처리대상에 해당하는 자료를 읽는다.
            With spread매출주문서.ActiveSheet
                For i = 0 To .RowCount - 1
                    str작업구분 = Trim(checknull(.GetValue(i, 25), "S"))

                    '선택된 경우임
                    If str작업구분 = "Y" Then
                        ' Selecting the row and reloading its items makes the item grid, which the
                        ' checks and writes below read, belong to this order.
                        .ActiveRowIndex = i
                        display매출상품목록(i)

                        b운반비포함 = 운반비포함검사(d운반비)
                        b추가금포함 = 추가금포함검사(d추가금)
                        b적립금포함 = 적립금포함검사(d적립금)

                        ' The flag passed to assignToSale comes from the first item row's column 6
                        ' checkbox (the one get매출품목정보 reads as VAT-included); "false" there turns
                        ' it off, and an empty item grid leaves it True.
                        b전표일괄처리 = True
                        If spread매출상품.ActiveSheet.RowCount > 0 Then
                            str승인 = Trim(spread매출상품.ActiveSheet.Cells(0, 6).Text)
                            If str승인.ToLower = "false" Then b전표일괄처리 = False
                        End If

                        getSpreadValue(i)
                        With m_cls매출주문서
                            ' The order price is raised to include carriage only when the delivery
                            ' method's first word is 선불 or 택배선불, while 추가금 and 적립금 amounts are
                            ' always added. E.g. price 50000 with a 3000 carriage row and "선불 …"
                            ' delivery becomes 53000.
                            str승인 = Trim(getSplitValue(.배송방법, " ", 0))
                            If b운반비포함 And (str승인 = "선불" Or str승인 = "택배선불") Then
                                If d운반비 <> 0 Then
                                    .주문가격 += d운반비
                                End If
                            End If
                            If b추가금포함 Then
                                If d추가금 <> 0 Then
                                    .주문가격 += d추가금
                                End If
                            End If
                            If b적립금포함 Then
                                If d적립금 <> 0 Then
                                    .주문가격 += d적립금
                                End If
                            End If
                        End With

                        str취소 = ""
                        With m_cls매출주문서
                            ' The stored copy of the order is read separately so the screen flags
                            ' can be compared with what is already saved.
                            cls매출주문서_임시.주문번호 = .주문번호
                            bOK = cls매출주문서_임시.read레코드()
                            If Not bOK Then GoTo ExitHandler

                            'read_immediate
                            m_clsSale.sale_no = 0
                            m_clsSale.slip_no = 0

                            If cls매출주문서_임시.승인번호 <> 0 Then
                                If cls매출주문서_임시.승인번호 <> 0 Then
                                    m_clsSale.sale_date = Format(cls매출주문서_임시.승인일자.Year, "0000") & Format(cls매출주문서_임시.승인일자.Month, "00") & Format(cls매출주문서_임시.승인일자.Day, "00")
                                    m_clsSale.sale_no = cls매출주문서_임시.승인번호

                                    bOK = m_clsSale.read레코드
                                    If Not bOK Then GoTo ExitHandler
                                End If
                            ElseIf cls매출주문서_임시.전표번호 <> 0 Then
                                m_clsSale.finance_date = Format(cls매출주문서_임시.전표일자.Year, "0000") & Format(cls매출주문서_임시.전표일자.Month, "00") & Format(cls매출주문서_임시.전표일자.Day, "00")
                                m_clsSale.slip_no = cls매출주문서_임시.전표번호
                            End If

                            ' Screen against stored state: approve Y/N → 승인, approve N/Y → 승인무효,
                            ' cancel Y/N → 취소, cancel N/Y → 취소무효. A stored approval with cancel
                            ' ticked overrides the rest as 승인무효및취소. Later tests overwrite earlier
                            ' ones, so cancel results win. When nothing differs the value stays ""
                            ' and no branch runs.
                            If .승인여부 = "Y" Then
                                If cls매출주문서_임시.승인여부 = "N" Then
                                    str취소 = "승인"
                                End If
                            ElseIf cls매출주문서_임시.승인여부 = "Y" Then
                                str취소 = "승인무효"
                            End If
                            If .취소여부 = "Y" Then
                                If cls매출주문서_임시.취소여부 = "N" Then
                                    str취소 = "취소"
                                End If
                                If cls매출주문서_임시.승인여부 = "Y" Then
                                    str취소 = "승인무효및취소"
                                End If
                            ElseIf cls매출주문서_임시.취소여부 = "Y" Then
                                str취소 = "취소무효"
                            End If

                        End With

                        ' The bank account mapping is tried first; the card mapping is read with
                        ' the same two pieces only when the bank one is not matched. A failed read
                        ' of either stops the batch before any transaction opens.
                        str은행 = m_cls매출주문서.은행명
                        str계좌 = m_cls매출주문서.계좌번호

                        b승인거래은행계좌 = False
                        b승인거래신용카드 = False
                        With m_cls은행계좌
                            .은행명 = str은행
                            .계좌번호 = str계좌
                            bOK = .read레코드()
                            If Not bOK Then GoTo ExitHandler

                            If .매칭여부.ToUpper = "Y" Then b승인거래은행계좌 = True
                        End With

                        With m_cls신용카드
                            If Not b승인거래은행계좌 Then
                                .카드명 = str은행
                                .카드번호 = str계좌
                                bOK = .read레코드()
                                If Not bOK Then GoTo ExitHandler

                                If .매칭여부.ToUpper = "Y" Then b승인거래신용카드 = True
                            End If

                        End With

                        ' The transaction opens only after all reads; b완료건수있음 marks it open so the
                        ' catch and ExitHandler know to roll it back.
                        DatabaseManager.beginTrans()
                        b완료건수있음 = True

                        With m_cls매출주문서
                            '전표에 반영
                            If b승인거래은행계좌 Then
                                .은행명 = str은행
                                .계좌번호 = str계좌
                                .만상_은행코드 = m_cls은행계좌.만상_은행코드
                                .만상_개설번호 = m_cls은행계좌.만상_개설번호
                                .만상_계좌번호 = m_cls은행계좌.만상_계좌번호
                                .만상_은행명 = m_cls은행계좌.만상_은행명
                                .만상_계좌명 = m_cls은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If

                            If b승인거래신용카드 Then
                                .카드명 = str은행
                                .카드번호 = str계좌
                                .만상_카드구분 = m_cls신용카드.만상_카드구분
                                .만상_카드번호 = m_cls신용카드.만상_카드번호
                                .만상_카드명 = m_cls신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If

                            '승인일자 결정
                            If .입금일자.Year <> 1 Then
                                .승인일자 = .입금일자
                            Else
                                .승인일자 = .주문일자
                            End If
                            .승인번호 = 0
                            .전표일자 = .승인일자
                            .전표번호 = 0

                            Select Case str취소
                                Case "승인"
                                    .assignToSale(clsSale, b전표일괄처리)

                                    Select Case g_작업환경.다나와매출관리_승인처리방법
                                        ' Method 1 stores a sale record plus its items for the
                                        ' sales batch screen and keeps the new sale_no as 승인번호;
                                        ' every other value registers a voucher directly and keeps
                                        ' its date and number.
                                        Case 1
                                            bOK = clsSale.write레코드(SCR_ID)
                                            If Not bOK Then GoTo ExitHandler

                                            .승인번호 = clsSale.sale_no

                                            bOK = doWrite_sale_item(clsSale, clsSaleItem)
                                            If Not bOK Then GoTo ExitHandler

                                        Case Else  '전표로 직접등록
                                            bOK = do전표직접등록("승인", clsSale, clsSaleItem)
                                            If Not bOK Then GoTo ExitHandler

                                            .전표일자 = m_전표.거래일자
                                            .전표번호 = m_전표.전표번호
                                    End Select

                                    bOK = .update승인여부()
                                    If Not bOK Then GoTo ExitHandler

                                Case "승인무효"

                                    .assignToSale(clsSale, b전표일괄처리)

                                    ' A stored sale from the batch screen is deleted; otherwise a
                                    ' directly registered voucher is reversed with 승인해지. With
                                    ' neither, only the flags are cleared.
                                    If m_clsSale.sale_no <> 0 Then
                                        bOK = m_clsSale.delete레코드(SCR_ID)
                                        If Not bOK Then GoTo ExitHandler

                                        GoTo PASS01

                                    End If

                                    '전표로 이미 등록됨
                                    If m_clsSale.slip_no <> 0 Then
                                        clsSale.finance_date = m_clsSale.finance_date
                                        clsSale.slip_no = m_clsSale.slip_no

                                        bOK = do전표직접등록("승인해지", clsSale, clsSaleItem)
                                        If Not bOK Then GoTo ExitHandler

                                    End If
PASS01:
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    bOK = .update승인여부()
                                    If Not bOK Then GoTo ExitHandler

                                ' 취소 is only chosen when the stored order is not approved, since a
                                ' stored approval turns it into 승인무효및취소, so no sale or voucher has
                                ' to be removed here.
                                Case "취소"

                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    bOK = .update취소여부()
                                    If Not bOK Then GoTo ExitHandler

                                Case "취소무효"
                                    .취소여부 = "N"

                                    bOK = .update취소여부()
                                    If Not bOK Then GoTo ExitHandler

                                Case "승인무효및취소"

                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    bOK = .update승인여부()
                                    If Not bOK Then GoTo ExitHandler

                                    ' The removal path follows the current 승인처리방법 setting: method
                                    ' 1 deletes the stored sale, any other value reverses the
                                    ' voucher.
                                    Select Case g_작업환경.다나와매출관리_승인처리방법
                                        Case 1
                                            bOK = m_clsSale.delete레코드(SCR_ID)
                                            If Not bOK Then GoTo ExitHandler

                                        Case Else  '전표로 직접등록
                                            .assignToSale(clsSale, b전표일괄처리)
                                            clsSale.finance_date = m_clsSale.finance_date
                                            clsSale.slip_no = m_clsSale.slip_no
                                            bOK = do전표직접등록("승인해지", clsSale, clsSaleItem)
                                            If Not bOK Then GoTo ExitHandler

                                    End Select

                                    .취소여부 = "Y"

                                    bOK = .update취소여부()
                                    If Not bOK Then GoTo ExitHandler

                            End Select

                        End With

                        ' Each order commits on its own, so orders finished earlier stay saved if
                        ' a later one fails. Clearing column 25 removes the pending mark from the
                        ' finished row.
                        If b완료건수있음 Then DatabaseManager.commitTrans()
                        b완료건수있음 = False
                        b처리건수있음 = True

                        .Cells(i, 25).Text = ""

                    End If
                Next
            End With

            bOK = True
        Catch ex As Exception
            bOK = False
            ' An exception rolls back only the order in progress; orders already committed remain.
            If b완료건수있음 Then DatabaseManager.rollbackTrans()
            b완료건수있음 = False

            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try
' Reached by GoTo on failure or after the loop. A GoTo taken before beginTrans has no transaction
' to roll back. "일부" is shown only when at least one order committed; a failure on the first order
' shows no message. The grid is reloaded whenever anything committed.
ExitHandler:
        If b완료건수있음 And Not bOK Then DatabaseManager.rollbackTrans()
        b완료건수있음 = False

        Me.Cursor = Cursors.Default

        If bOK Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        Else
            If b처리건수있음 Then
                MsgBox("일부자료만 처리되었습니다." & vbCrLf & _
                       "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
            End If
        End If

        '처리완료 시
        If b처리건수있음 Then process검색()

    End Sub

    ''' <summary>
    ''' Lets the user pick an xls or xlw file and import options, remembers them for next time,
    ''' imports through spreadPreload and reloads the order grid only when the import reports
    ''' success. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub process매출자료가져오기()
        Dim frm As New ImportDialog

        Try
            frm.m_strFilter = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"
            frm.m_strExcelFile = m_strExcelFile
            frm.ShowDialog()

            If frm.m_bSelected Then
                m_strExcelFile = frm.m_strExcelFile
                m_b기존자료갱신 = frm.m_b기존자료갱신
                m_b부가세포함단가 = frm.m_b부가세포함단가
                m_b운반비추가 = frm.m_b운반비추가
                m_d운반비단가 = frm.m_d운반비단가

                If m_cls매출주문서.importHTML(spreadPreload, m_strExcelFile, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가) Then
                    process검색()
                End If
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process엑셀파일로저장()

        Try

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process미리보기()

        Try

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process인쇄()

        Try

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Closing runs frm2400_Closing, which offers to apply pending rows first.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the product-mapping dialog modally; mappings changed there are used by the next
    ''' get매출품목정보 or check상품매칭, but the item grid is not reloaded here.
    ''' </summary>
    Private Sub process다나와상품정보()
        Try
            With New DanawaProductForm2
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .ShowDialog()
            End With

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process다나와계좌정보()
        Try
            With New AccountInfoForm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .ShowDialog()
            End With

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process다나와카드정보()
        Try
            With New CardInfoForm
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .ShowDialog()
            End With

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first item whose matched checkbox reads "false". When one exists the approve tick
    ''' in the given cell is cleared, that item row is painted pink and the user is told to map it.
    ''' With no item rows the check passes.
    ''' </summary>
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bOK As Boolean = True
        Dim i As Integer
        Dim str상품매칭 As String

        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                '매출상품 spread창에서 미매칭인 상품 찾기
                str상품매칭 = Trim(checknull(.GetValue(i, 0), "S")).ToLower
                If str상품매칭 = "false" Then Exit For
            Next
        End With

        If str상품매칭 = "false" Then
            bOK = False
            '승인체크 취소하고 포커스 돌리기
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()
            spread매출상품.ActiveSheet.Rows(i).BackColor = Color.LightPink
            MsgBox("승인하기 전에 먼저 <다나와상품정보> 버튼을 클릭하여 " & cls작업환경.프로그램명 & "의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)
        End If

        Return (bOK)

    End Function

    ''' <summary>
    ''' Expected total = order price + amounts of the 운반비, 추가금 and 적립금 rows; actual total = sum of
    ''' every item amount, those rows included. E.g. price 30000 with items 20000 and 10000 plus a
    ''' 3000 carriage row gives 33000 on both sides. The Doubles must be exactly equal, and the
    ''' price comes from m_cls매출주문서, so it must hold the same row as the item grid.
    ''' </summary>
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bOK As Boolean
        Dim d상품합계 As Double = 0
        Dim d거래금액 As Double
        Dim i As Integer

        d거래금액 = m_cls매출주문서.주문가격

        bOK = True

        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                If Trim(.Cells(i, 1).Text) = "운반비" Then
                    d거래금액 += checknull(.Cells(i, 4).Text, "D")
                ElseIf Trim(.Cells(i, 1).Text) = "추가금" Then
                    d거래금액 += checknull(.Cells(i, 4).Text, "D")
                ElseIf Trim(.Cells(i, 1).Text) = "적립금" Then
                    d거래금액 += checknull(.Cells(i, 4).Text, "D")
                End If

                d상품합계 += checknull(.Cells(i, 4).Text, "D")
            Next
        End With

        If d상품합계 <> d거래금액 Then
            bOK = False
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "false"
            spread매출주문서.Refresh()
            MsgBox("주문금액과 품목의 합계금액이 일치하지 않습니다." & vbCrLf & _
                   "주문금액은 선불운반비, 추가금 및 적립금사용이 미포함된 금액입니다.", MsgBoxStyle.Exclamation)
        End If

        Return (bOK)

    End Function

    ''' <summary>
    ''' The payment method in column 6 is mapped when the bank record has both 만상_은행코드 and 만상_개설번호,
    ''' or else the card record has both 만상_카드구분 and 만상_카드번호. A failed read returns False without
    ''' clearing the tick.
    ''' </summary>
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bOK As Boolean = True
        Dim str매칭여부 As String
        Dim str은행계좌 As String

        With spread매출주문서.ActiveSheet
            str은행계좌 = Trim(.Cells(row, 6).Text)
        End With

        str매칭여부 = ""
        With m_cls은행계좌
            .은행명 = getSplitValue(str은행계좌, " ", 0)
            .계좌번호 = getSplitValue(str은행계좌, " ", 1)
            bOK = .read레코드
            If Not bOK Then Return False

            If .만상_은행코드 = "" Or .만상_개설번호 = "" Then
                str매칭여부 = "false"
            End If
        End With

        With m_cls신용카드
            If str매칭여부 = "false" Then
                str매칭여부 = ""
                .카드명 = getSplitValue(str은행계좌, " ", 0)
                .카드번호 = getSplitValue(str은행계좌, " ", 1)
                bOK = .read레코드()
                If Not bOK Then Return False

                If .만상_카드구분 = "" Or .만상_카드번호 = "" Then
                    str매칭여부 = "false"
                End If
            End If
        End With

        If str매칭여부 = "false" Then
            bOK = False
            '승인체크 취소하고 포커스 돌리기
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()
            MsgBox("승인하기 전에 먼저 <다나와은행계좌> 또는 <다나와신용카드> 버튼을 클릭하여" & vbCrLf & _
                   cls작업환경.프로그램명 & "의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)
        End If

        Return (bOK)

    End Function

    ''' <summary>
    ''' Handles a click on the approve (10) or cancel (11) checkbox; the cell text already holds the
    ''' new state. Each path compares with the stored record to set column 25: "Y" when the tick now
    ''' differs from the stored flag, empty when it matches again. Colours mark the pending kind.
    ''' </summary>
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        Dim bOK As Boolean = False
        Dim str승인취소 As String

        Try

            With spread매출주문서.ActiveSheet
                '승인 및 취소 체크 클릭
                Select Case col
                    Case 10
                        str승인취소 = Trim(.Cells(row, col).Text).ToLower

                        If str승인취소 = "false" Then   '승인중지 클릭했음
                            ' Replaces the screen values in m_cls매출주문서 with the stored record, so
                            ' the 승인여부 tested below is the saved state.
                            bOK = m_cls매출주문서.read레코드()
                            If Not bOK Then Exit Sub

                            If m_cls매출주문서.승인여부 = "Y" Then
                                'read_immediate
                                With m_cls매출주문서
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호

                                    bOK = m_clsSale.read레코드()
                                End With
                                If Not bOK Then
                                    .Cells(row, col).Formula = "true"
                                    spread매출주문서.Refresh()
                                    Exit Sub
                                End If

                                ' A sale already approved or cancelled in the sales batch screen
                                ' cannot be unapproved here, so the tick is restored.
                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .SetFormula(row, col, "True")
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" & vbCrLf & _
                                           "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                .Cells(row, 10).BackColor = Color.LightBlue
                                .Cells(row, 25).Text = "Y"
                            Else
                                .Cells(row, 10).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            End If
                            .Cells(row, col).Formula = "False"

                            '취소된 건
                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, 11).Formula = "True"
                            End If
                        Else
                            '미입금인 경우 처리불가
                            If Trim(.Cells(row, 8).Text) = "" Or _
                                (Trim(.Cells(row, 9).Text) <> "배송완료" _
                                  And Trim(.Cells(row, 9).Text) <> "발송완료") Then
                                If MsgBox("미입금 또는 발송되지 않은 주문입니다." & vbCrLf & vbCrLf & _
                                            "입금일자가 없으면 주문일자로 처리됩니다." & vbCrLf & vbCrLf & _
                                            "승인처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                    .SetFormula(row, col, "False")
                                    spread매출주문서.Refresh()
                                    Exit Sub
                                End If
                            End If

                            '검사항목 3가지
                            '--상품매칭건수 = 팔려고 하는 상품의 건수
                            If Not check상품매칭(row, col) Then Exit Sub

                            '--상품합계 = 거래금액
                            If Not check상품합계(row, col) Then Exit Sub

                            '--거래은행계좌 매칭여부
                            If Not check은행및카드매칭(row, col) Then Exit Sub

                            bOK = m_cls매출주문서.read레코드()
                            If Not bOK Then Exit Sub

                            '취소중이면 해제
                            If m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 10).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            Else
                                .Cells(row, 10).BackColor = Color.Linen
                                .Cells(row, 25).Text = "Y"
                            End If
                            .Cells(row, col).Formula = "True"
                            ' Approving clears the cancel tick, keeping the two boxes exclusive on
                            ' screen.
                            .Cells(row, 11).Formula = "False"

                        End If


                    Case 11
                        str승인취소 = Trim(.Cells(row, col).Text).ToLower

                        ' Unticking cancel is a pending change only when the stored order is
                        ' cancelled; if the stored order is approved, the approve tick is put back
                        ' and the pending mark dropped.
                        If str승인취소 = "false" Then   '취소중지 클릭했음
                            bOK = m_cls매출주문서.read레코드()
                            If Not bOK Then
                                .Cells(row, col).Formula = "true"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If
                            .Cells(row, col).Formula = "False"

                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.Linen
                                .Cells(row, 25).Text = "Y"
                            Else
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            End If
                            If m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 10).Formula = "True"
                                .Cells(row, 25).Text = ""
                            End If
                        Else
                            bOK = m_cls매출주문서.read레코드()
                            If Not bOK Then
                                .Cells(row, col).Formula = "False"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If

                            ' Cancelling a stored approval is refused when the sale was already
                            ' handled in the sales batch screen; otherwise the approve tick is
                            ' cleared so the batch sees a 승인무효및취소 case.
                            If m_cls매출주문서.승인여부 = "Y" Then
                                'read_immediate
                                With m_cls매출주문서
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호

                                    bOK = m_clsSale.read레코드()
                                End With
                                If Not bOK Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    Exit Sub
                                End If

                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" & vbCrLf & _
                                           "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                .Cells(row, 10).Formula = "False"
                            End If

                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            Else
                                .Cells(row, col).BackColor = Color.Red
                                .Cells(row, 25).Text = "Y"
                            End If
                            .Cells(row, col).Formula = "True"
                        End If

                        Exit Select

                End Select
            End With

            bOK = True
        Catch ex As Exception
            bOK = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

#End Region

#Region "Constructor"
    Public Sub New()

        ' 이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        ' InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.

    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Pending "Y" rows trigger an offer to run the batch before the form closes; answering No
    ''' closes without applying them. The work status is updated either way.
    ''' </summary>
    Private Sub frm2400_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i As Integer
        Dim str작업구분 As String = ""

        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                str작업구분 = Trim(checknull(.GetValue(i, 25), "S"))
                If str작업구분.ToUpper = "Y" Then Exit For
            Next

            If str작업구분 = "Y" Then
                If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." & vbCrLf & _
                          "일괄처리 하시겠습니까?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    process일괄처리()
                End If
            End If

        End With

        '작업상태 정보의 갱신(종료)
        cls작업상태.update작업상태(SCR_ID, "")


    End Sub

    Private Sub frm2400_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        '작업상태 정보의 갱신(종료)
        cls작업상태.update작업상태(SCR_ID, "")

    End Sub

    ''' <summary>
    ''' Mouse movement resets the screensaver start time, as do searches, activation and cell
    ''' changes.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        g_작업환경.화면보호기_시작시간 = Now

    End Sub

    ''' <summary>
    ''' Maximising and focusing the search box happen only on the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub frm2400_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        g_작업환경.화면보호기_시작시간 = Now

        Try
            '작업상태 정보의 갱신(시작)
            cls작업상태.update작업상태(SCR_ID, "")

            If m_bFirstRun Then
                '항상 최대화:
                cls공통.setMaximize(Me)

                If g_작업환경.b한글IME Then ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul

                ed검색어.Focus()

                m_bFirstRun = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Events stay off during initialisation. Any exception from initForms, including a permission
    ''' refusal from setAuthority, marks the error flag and closes the form.
    ''' </summary>
    Private Sub frm2400_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bOK As Boolean = True

        m_bDoEvents = False

        Try
            '폼수준 전역변수 및 화면 초기화
            initForms()

            bOK = process검색()
            If Not bOK Then GoTo ExitHandler

        Catch ex As Exception
            bOK = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
ExitHandler:
        If Not bOK Then
            m_b오류발생 = True
            Me.Close()

            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The other two filter boxes are cleared with events off so their handlers do not search as
    ''' well; one search then runs. Unticking the only ticked box leaves none ticked.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        m_bDoEvents = False
        chk승인.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True

        process검색()
    End Sub

    Private Sub chk승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        m_bDoEvents = False
        chk전체.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True

        process검색()
    End Sub

    Private Sub chk취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        m_bDoEvents = False
        chk전체.Checked = False
        chk승인.Checked = False
        m_bDoEvents = True

        process검색()
    End Sub

#Region "Toolbar event handling"
    ''' <summary>
    ''' Dispatches toolbar clicks by tool key; the excel, preview and print keys are matched by
    ''' literal strings.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Select Case e.Tool.Key
            Case key일괄처리
                process일괄처리()

            Case key매출자료가져오기
                process매출자료가져오기()

            Case key다나와상품정보
                process다나와상품정보()

            Case key다나와은행계좌
                process다나와계좌정보()

            Case key다나와카드정보
                process다나와카드정보()

            Case "엑셀파일로저장"
                process엑셀파일로저장()

            Case "미리보기"
                process미리보기()

            Case "인쇄"
                process인쇄()

            Case "닫기"
                process닫기()

        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Moving to another order row reloads its items, keeping m_cls매출주문서 and the item grid on the
    ''' row the approval checks will use.
    ''' </summary>
    Private Sub spread매출주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell

        If Not m_bDoEvents Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Now

        display매출상품목록(e.NewRow)

    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        process검색()
    End Sub

    ''' <summary>
    ''' ButtonClicked fires for the checkbox columns 10 and 11; process승인취소 ignores any other
    ''' column.
    ''' </summary>
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If Not m_bDoEvents Then Exit Sub

        process승인취소(e.Row, e.Column)
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                process검색()

            Case Keys.Up, Keys.PageUp
                chk취소.Focus()

            Case Keys.Down, Keys.PageDown
                dt시작일자.Focus()

            Case Keys.Escape
                process닫기()

        End Select
    End Sub

    ''' <summary>
    ''' Loads each row's items and, when 전체승인 is ticked, ticks approve on rows that are not 주문취소,
    ''' have a deposit date and have neither box ticked, after the three checks; the first failing
    ''' check stops the loop. Unticking 전체승인 clears approve on rows marked pending. Stored state is
    ''' not consulted here.
    ''' </summary>
    Private Sub process전체승인()
        Dim i As Integer
        Dim col As Integer
        Dim str승인여부 As String
        Dim str취소여부 As String
        Dim str작업구분 As String

        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                .ActiveRowIndex = i
                display매출상품목록(i)

                col = 10
                str승인여부 = Trim(.Cells(i, col).Text).ToLower
                str취소여부 = Trim(.Cells(i, 11).Text).ToLower
                str작업구분 = Trim(.Cells(i, 25).Text).ToUpper

                '주문취소된건이 아니고 입금표시 있는 건
                If Trim(.Cells(i, 9).Text) <> "주문취소" And Trim(.Cells(i, 8).Text) <> "" Then
                    If chk전체승인.Checked And str승인여부 = "false" And str취소여부 = "false" Then

                        If Not check상품매칭(i, col) Then Exit For
                        If Not check상품합계(i, col) Then Exit For
                        If Not check은행및카드매칭(i, col) Then Exit For

                        .Cells(i, col).Formula = "True"
                        .Cells(i, 25).Text = "Y"
                    ElseIf Not chk전체승인.Checked And str작업구분 = "Y" And str승인여부 = "true" Then
                        .Cells(i, col).Formula = "False"
                        .Cells(i, 25).Text = ""
                    End If
                End If

            Next
        End With

    End Sub

    ''' <summary>
    ''' Ticks cancel on every row with neither box ticked, or clears pending cancel ticks when
    ''' unticked; no items are loaded and no checks run.
    ''' </summary>
    Private Sub process전체취소()
        Dim i As Integer
        Dim col As Integer
        Dim str승인여부 As String
        Dim str취소여부 As String
        Dim str작업구분 As String

        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                .ActiveRowIndex = i

                col = 11
                str승인여부 = Trim(.Cells(i, 10).Text).ToLower
                str취소여부 = Trim(.Cells(i, col).Text).ToLower
                str작업구분 = Trim(.Cells(i, 25).Text).ToUpper

                If chk전체취소.Checked And str승인여부 = "false" And str취소여부 = "false" Then
                    .Cells(i, col).Formula = "True"
                    .Cells(i, 25).Text = "Y"
                ElseIf Not chk전체취소.Checked And str작업구분 = "Y" And str취소여부 = "true" Then
                    .Cells(i, col).Formula = "False"
                    .Cells(i, 25).Text = ""
                End If

            Next
        End With

    End Sub

    Private Sub chk전체승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        process전체승인()

    End Sub

    Private Sub chk전체취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        process전체취소()

    End Sub

    ''' <summary>
    ''' Escape in either grid closes the form, which still offers to apply pending rows.
    ''' </summary>
    Private Sub spread매출주문서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출주문서.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

        End Select

    End Sub

    Private Sub spread매출상품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출상품.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()

        End Select

    End Sub

#End Region


End Class
