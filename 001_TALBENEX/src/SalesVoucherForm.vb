''' <summary>
''' Lists vouchers for a date range within the configured fiscal year, filtered by voucher kind and
''' a search string, and shows the selected voucher's fields and line items beside the grid. On
''' load, initForms sets up the title, permissions, grids and dates. Then process검색 copies the
''' filter controls into m_전표, fills spread전표, and loads row 0 into the detail controls and, through
''' m_수불, into spread상품. Moving to another grid row repeats that detail step for the new row.
''' m_bDoEvents stays False until loading succeeds, so the guarded handlers ignore events raised
''' while controls are being initialized.
''' </summary>
Public Class SalesVoucherForm
#Region "멤버변수"
    ''' <summary>
    ''' Set to True when frm9510_Load fails, just before the form closes itself. It is public, so
    ''' code holding the form can read it afterwards.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_bSuccess As Boolean = False
    ''' <summary>
    ''' Gate checked by the toolbar, search button, checkbox, key and grid handlers. The Activated
    ''' and MouseMove handlers do not check it.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Holds the search conditions, the result count and the voucher record most recently read by
    ''' getValueSpread.
    ''' </summary>
    Private m_전표 As New cls장돌전표(g_장돌환경, ScreenId)
    ''' <summary>
    ''' Loads line items for the voucher whose 거래일자 and 전표번호 process수불검색 copies from m_전표.
    ''' </summary>
    Private m_수불 As New cls장돌전표수불(g_장돌환경, ScreenId)

    ''' <summary>
    ''' Parallel to nList전표종류: index i pairs a display name with the numeric code, so "원가조정" at
    ''' index 5 maps to 95. makeList전표종류 walks both arrays by the bounds of this one, so both must
    ''' keep the same length.
    ''' </summary>
    Private strList전표종류() As String = New String() {"전체", "매입", "매출", "입금", "출금", "원가조정", "재고조정"}
    Private nList전표종류() As Integer = New Integer() {0, 1, 2, 3, 4, 95, 96}

#End Region
    ''' <summary>
    ''' Used as the window title, as the source of the screen number for permission lookup, as the
    ''' Excel file-name prefix and as the error caption. It is also passed to the m_전표 and m_수불
    ''' constructors.
    ''' </summary>
    Public Shared ScreenId As String = "9510-장돌뱅이 전표조회"

#Region "화면 초기화 관련"
    ''' <summary>
    ''' The tool keys here are the same strings dispatched in UltraToolbarsManager1_ToolClick and
    ''' toggled in enableAllButton.
    ''' </summary>
    Private Sub setToolTips()
        With ToolbarsManager
            .Tools("거래명세서").SharedProps.ToolTipText = "거래처명세서를 출력합니다."
            .Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
            .Tools("미리보기").SharedProps.ToolTipText = "인쇄하기 전에 미리보기를 수행합니다."
            .Tools("인쇄").SharedProps.ToolTipText = "자료를 인쇄합니다."
            .Tools("환경설정").SharedProps.ToolTipText = "장돌뷰어의 실행환경을 설정합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With

        With ToolTip1
            .SetToolTip(sdt시작일자, "검색할 기간의 시작일자입니다.")
            .SetToolTip(sdt종료일자, "검색할 기간의 종료일자입니다.")
            .SetToolTip(sucb전표종류, "검색할 전표의 종류를 지정합니다.")
            .SetToolTip(sed검색어, "검색할 문자열을 지정합니다.")
            .SetToolTip(btn검색, "검색을 실행합니다.")
        End With
    End Sub
    Private Sub setTitle()
        Me.Text = ScreenId
    End Sub
    ''' <summary>
    ''' Column indexes are fixed positions in the designer-built grids. This method reapplies every
    ''' visibility rule at once, so any checkbox handler can call it. It runs from initFirst, at the
    ''' end of initSpread, after the environment dialog and from each checkbox handler.
    ''' </summary>
    Private Overloads Sub setVisible전표()
        '[전표]
        With spread전표.ActiveSheet
            .Columns(4).Visible = chk거래처코드.Checked
            .Columns(5).Visible = chk거래처코드.Checked

            .Columns(8).Visible = chk세액.Checked
            .Columns(9).Visible = chk세액.Checked

            .Columns(20).Visible = chk매출손익.Checked
            .Columns(21).Visible = chk매출손익.Checked
            .Columns(22).Visible = chk매출손익.Checked
            .Columns(23).Visible = chk매출손익.Checked
            .Columns(24).Visible = chk매출손익.Checked

            Dim bOut은행계좌 As Boolean = False
            ' Version "W" labels columns 12–13 for bank data and shows account columns 14–15. Any
            ' other version relabels them for bank or card and hides 14–15.
            Select Case g_장돌환경.m_str버전종류
                Case "W"
                    .Columns(12).Label = "은행금액"
                    .Columns(13).Label = "은행계좌"
                    bOut은행계좌 = True
                Case Else
                    .Columns(12).Label = "은행/카드금액"
                    .Columns(13).Label = "은행/카드명"
                    bOut은행계좌 = False
            End Select
            .Columns(14).Visible = bOut은행계좌
            .Columns(15).Visible = bOut은행계좌

            ' The note columns 16–19 follow chk어음 only in version "W"; in any other version they
            ' stay hidden whatever the checkbox says.
            Dim bOut어음 As Boolean = False
            If g_장돌환경.m_str버전종류 = "W" Then
                bOut어음 = chk어음.Checked
            End If
            .Columns(16).Visible = bOut어음
            .Columns(17).Visible = bOut어음
            .Columns(18).Visible = bOut어음
            .Columns(19).Visible = bOut어음
        End With
        spread상품.Visible = True
        ' Version "D" hides the item grid entirely, which matches process수불검색 skipping the item
        ' load for that version.
        If g_장돌환경.m_str버전종류 = "D" Then
            spread상품.Visible = False
        End If


        '[거래상품]
        With spread상품.ActiveSheet
            .Columns(1).Visible = chk품번.Checked
            .Columns(4).Visible = chk단위.Checked
            .Columns(11).Visible = chk매출손익.Checked
            .Columns(12).Visible = chk매출손익.Checked
            .Columns(14).Visible = chk매출손익.Checked
        End With

    End Sub
    ''' <summary>
    ''' Every column first becomes a locked, auto-sorting text cell. Then selected columns switch to
    ''' the number cell type. The loop bounds 24 and 14 assume 25 columns in spread전표 and 15 in
    ''' spread상품.
    ''' </summary>
    Private Sub initSpread()
        Dim txt셀타입 As New FarPoint.Win.Spread.CellType.TextCellType
        Dim num셀타입 As New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue(num셀타입, 0)
        Dim num셀타입_정수 As New FarPoint.Win.Spread.CellType.NumberCellType
        num셀타입_정수.DecimalPlaces = 0

        Dim txt로우헤더 As New FarPoint.Win.Spread.CellType.TextCellType
        '[전표]
        spread전표.ActiveSheet.RowHeader.DefaultStyle.CellType = txt로우헤더
        spread상품.ActiveSheet.RowHeader.DefaultStyle.CellType = txt로우헤더

        With spread전표.ActiveSheet
            ' Clears rows left from any earlier load; loadSpread fills the grid again during the
            ' search.
            .RowCount = 0
            Dim i As Integer
            For i = 0 To 24 Step 1
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = txt셀타입
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(8).CellType = num셀타입
            .Columns(9).CellType = num셀타입
            .Columns(7).CellType = num셀타입

            .Columns(10).CellType = num셀타입
            .Columns(11).CellType = num셀타입
            .Columns(12).CellType = num셀타입
            .Columns(14).CellType = num셀타입
            .Columns(16).CellType = num셀타입
            .Columns(21).CellType = num셀타입
            .Columns(20).CellType = num셀타입
            .Columns(22).CellType = num셀타입
            .Columns(23).CellType = num셀타입

            ' Visibility is reapplied here after the column properties have been reset above.
            Call setVisible전표()
        End With
        Call cls공통.spread키재정의(spread전표, False)

        '[거래상품]
        With spread상품.ActiveSheet
            .RowCount = 0
            Dim i As Integer
            For i = 0 To 14 Step 1
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = txt셀타입
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(0).CellType = num셀타입

            .Columns(5).CellType = num셀타입
            .Columns(6).CellType = num셀타입
            .Columns(7).CellType = num셀타입
            .Columns(8).CellType = num셀타입
            .Columns(9).CellType = num셀타입
            .Columns(11).CellType = num셀타입
            .Columns(12).CellType = num셀타입
            .Columns(13).CellType = num셀타입
            .Columns(14).CellType = num셀타입
        End With
        Call cls공통.spread키재정의(spread상품, False)
    End Sub
    ''' <summary>
    ''' Only the four output tools are toggled, so 환경설정 and 닫기 stay usable whatever the permissions
    ''' are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("거래명세서").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Starts with the output tools disabled. The administrator gets all of them and returns early.
    ''' For anyone else, a deny flag throws, which frm9510_Load catches before closing the form. 조회
    ''' enables 거래명세서, 인쇄 enables Excel, print and preview, and 모든 enables all four.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()

        Call enableAllButton(False)
        With m_사용권한
            '화면번호 및 화면명 설정
            .화면번호 = cls공통.getScrId(ScreenId)
            '사용자아이디 설정
            .사용자아이디 = g_작업환경.작업자아이디
            If g_작업환경.작업자아이디 = 관리자ID() Then
                Call enableAllButton(True)
                Exit Sub
            End If
            ' When no permission record is read, the tools stay disabled but the form still opens.
            If .read사용권한레코드() = True Then
                If .have거부권한 = True Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have조회권한 = True Then
                        ToolbarsManager.Tools("거래명세서").SharedProps.Enabled = True
                    End If
                    If .have인쇄권한 = True Then
                        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    End If

                    If .have모든권한 = True Then
                        Call enableAllButton(True)
                    End If
                End If
            End If
        End With
    End Sub
    Private Sub disable미구현기능()
        Const b구현됨 As Boolean = False
        With ToolbarsManager
            '아직 구현되지 않은 기능은 비활성화한다.
            .Tools("거래명세서").SharedProps.Enabled = b구현됨
            .Tools("미리보기").SharedProps.Enabled = b구현됨
            .Tools("인쇄").SharedProps.Enabled = b구현됨
        End With
    End Sub
    ''' <summary>
    ''' setAuthority runs before disable미구현기능, so the latter has the last word on those three tools.
    ''' The environment dialog appears only when the settings are invalid, and it comes before the
    ''' grids are set up. The pickers get today's date here; setDateYear later keeps their month and
    ''' day under the fiscal year.
    ''' </summary>
    Private Sub initFirst()
        Call cls공통.set윈도우제목(Me, ScreenId)
        Call setTitle()

        Call setAuthority()

        Call disable미구현기능()

        sdt시작일자.Value = Date.Now
        sdt종료일자.Value = Date.Now
        If g_장돌환경.valid환경설정() = False Then
            Dim fm9590 As New EnvironmentSettingsForm2
            fm9590.ShowDialog()
        End If
        Call setVisible전표()
        Call initSpread()
    End Sub
    ''' <summary>
    ''' Each item's data value is the numeric code and its display text is the name. get검색조건 reads
    ''' that data value back through SelectedItem.DataValue.
    ''' </summary>
    Private Sub makeList전표종류(ByRef cb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        With cb전표종류.Items
            .Clear()
            Dim i As Integer
            For i = 0 To UBound(strList전표종류)
                .Add(nList전표종류(i), strList전표종류(i))
            Next
        End With
    End Sub
    Private Sub set회계연도()
        sed회계연도.Text = g_장돌환경.m_str회계연도
    End Sub
    ''' <summary>
    ''' Both voucher-kind combos go back to their first item, and the search text and count are
    ''' cleared before the detail fields.
    ''' </summary>
    Private Sub initDialogItems()
        Call set회계연도()
        sucb전표종류.SelectedIndex = 0
        ucb전표종류.SelectedIndex = 0
        sed검색어.Text = ""
        sed자료개수.Text = ""
        Call init전표항목()
    End Sub
    ''' <summary>
    ''' Resets every detail control and puts today's date in the date field. process검색 runs this
    ''' through init검색결과, so a search that finds no rows leaves no trace of the previous voucher.
    ''' </summary>
    Private Sub init전표항목()
        dt거래일자.Value = Date.Now
        ed전표번호.Text = ""
        ucb전표종류.Text = ""
        ed거래처명.Text = ""
        ed적요.Text = ""

        ed세율.Text = ""
        ed공급가액.Text = ""
        ed세액.Text = ""
        ed합계금액.Text = ""

        ed현금금액.Text = ""
        ed외상금액.Text = ""
        ed어음금액.Text = ""
        ed어음번호.Text = ""
        ed은행금액.Text = ""
        ed계좌번호.Text = ""
        ed계좌명.Text = ""
        ed어음회계일자.Text = ""
        ed카드금액.Text = ""
        ed카드번호.Text = ""
        ed카드명.Text = ""
        ed어음전표번호.Text = ""

        ed매출손익.Text = ""
    End Sub
    ''' <summary>
    ''' Keeps each picker's month and day but replaces its year with the fiscal year. For example,
    ''' month 3 and day 5 become 회계연도 &amp; "-03-05". A 02-29 value becomes 02-28 when the fiscal
    ''' year is not a leap year.
    ''' </summary>
    Private Sub setDateYear()
        Dim year As Integer = CInt(cls공통.checknull(g_장돌환경.m_str회계연도, "N"))
        Dim month As Integer
        Dim day As Integer

        month = sdt시작일자.Value.Month
        day = Math.Min(sdt시작일자.Value.Day, Date.DaysInMonth(year, month))
        ' Builds a year-month-day string, for example "2024-03-05", and parses it back into the
        ' picker.
        sdt시작일자.Value = Date.Parse(Format(year, "0000") & "-" & Format(month, "00") & "-" & Format(day, "00"))

        month = sdt종료일자.Value.Month
        day = Math.Min(sdt종료일자.Value.Day, Date.DaysInMonth(year, month))
        sdt종료일자.Value = Date.Parse(Format(year, "0000") & "-" & Format(month, "00") & "-" & Format(day, "00"))
    End Sub
    ''' <summary>
    ''' setDateYear comes last because initFirst may open the environment dialog, and
    ''' initDialogItems then shows the fiscal year.
    ''' </summary>
    Private Sub initForms()
        Call initFirst()
        Call initDialogItems()
        Call setDateYear()
    End Sub
#End Region

#Region "자료검색 및 취득 관련"
    ''' <summary>
    ''' Only month and day go into the conditions as "MM.dd", so March 5 becomes "03.05"; no year is
    ''' passed. A combo with no selected item makes SelectedItem.DataValue fail, and process검색
    ''' catches that. The count is reset to 0 before each load.
    ''' </summary>
    Private Sub get검색조건()
        With m_전표
            .조건_시작일자 = Format(sdt시작일자.Value.Month, "00") & "." & Format(sdt시작일자.Value.Day, "00")
            .조건_종료일자 = Format(sdt종료일자.Value.Month, "00") & "." & Format(sdt종료일자.Value.Day, "00")
            .조건_전표종류 = CInt(sucb전표종류.SelectedItem.DataValue)
            .조건_검색어 = Trim(sed검색어.Text)
            .결과_자료개수 = 0
        End With

    End Sub
    ''' <summary>
    ''' Columns 0 and 1 form the key. Column 0 must hold the dotted month-day form that
    ''' setDialogItems later turns into a date. read레코드 then fills the rest of m_전표 for that row.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        With spread전표.ActiveSheet
            m_전표.거래일자 = CStr(.GetValue(row, 0))
            m_전표.전표번호 = CStr(.GetValue(row, 1))
            Call m_전표.read레코드()
        End With
    End Sub
    ''' <summary>
    ''' The date prepends the fiscal year and swaps dots for dashes, so fiscal year "2024" and 거래일자
    ''' "03.05" give "2024-03-05". When 고객번호 is empty only 거래처명 is shown; otherwise the field shows
    ''' "고객명(거래처명)".
    ''' </summary>
    Private Sub setDialogItems()
        Dim s As String = ""
        With m_전표
            s = Format(g_장돌환경.m_str회계연도 & "-" & .거래일자.Replace(".", "-"), "")
            dt거래일자.Value = Date.Parse(s)

            ed전표번호.Text = .전표번호
            ' The value is set first, then the displayed text is replaced with the name that
            ' get전표종류명 returns for the code.
            ucb전표종류.Value = .전표종류
            ucb전표종류.Text = cls장돌전표.get전표종류명(.전표종류)
            If .고객번호 = "" Then
                ed거래처명.Text = .거래처명
            Else
                ed거래처명.Text = .고객명 & "(" & .거래처명 & ")"
            End If
            ed적요.Text = .적요

            ed세율.Text = cls작업환경.format_internal(.세율, 2)
            ed공급가액.Text = cls작업환경.format_internal(.공급가액)
            ed세액.Text = cls작업환경.format_internal(.세액)
            ed합계금액.Text = cls작업환경.format_internal(.합계금액)

            ed현금금액.Text = cls작업환경.format_internal(.현금금액)
            ed외상금액.Text = cls작업환경.format_internal(.외상금액)
            ed어음금액.Text = cls작업환경.format_internal(.어음금액)
            ed어음번호.Text = .어음번호
            ed은행금액.Text = cls작업환경.format_internal(.은행금액)
            ed계좌번호.Text = .계좌번호
            ed계좌명.Text = .계좌명
            ed어음회계일자.Text = .어음회계일자
            ed카드금액.Text = cls작업환경.format_internal(.카드금액)
            ed카드번호.Text = .카드번호
            ed카드명.Text = .카드명
            ed어음전표번호.Text = .어음회계전표번호

            ed매출손익.Text = cls작업환경.format_internal(.매출손익)
        End With
    End Sub
#End Region


#Region "화면처리 관련"
    ''' <summary>
    ''' Only the item grid and the detail fields are cleared here; spread전표 is refilled by
    ''' loadSpread in process검색.
    ''' </summary>
    Private Sub init검색결과()
        sed자료개수.Text = ""

        With spread상품.ActiveSheet
            .ActiveRowIndex = 0
            .RowCount = 0
        End With

        Call init전표항목()
    End Sub
    Private Sub set검색결과()
        sed자료개수.Text = Format(m_전표.결과_자료개수, "#,##0")
    End Sub
#End Region

#Region "처리 관련"
    ''' <summary>
    ''' Order matters: conditions are copied first, then the old results are cleared, then the grid
    ''' is loaded. The first row's detail and items load only when rows exist. The count shown is
    ''' whatever 결과_자료개수 holds after loadSpread. Errors go to a message box, and the cursor is
    ''' restored after the Try block in both cases.
    ''' </summary>
    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            Call get검색조건()

            Call init검색결과()
            With m_전표
                Call .loadSpread(spread전표)
                With spread전표.ActiveSheet
                    If .RowCount > 0 Then
                        Call getValueSpread(0)
                        Call setDialogItems()
                        Call process수불검색()
                    End If
                End With
                Call set검색결과()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The key is copied from m_전표, so this must run after getValueSpread and setDialogItems have
    ''' loaded the current voucher.
    ''' </summary>
    Private Sub process수불검색()
        If g_장돌환경.m_str버전종류 = "D" Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            m_수불.거래일자 = m_전표.거래일자
            m_수불.전표번호 = m_전표.전표번호
            Call m_수불.loadSpread거래상품(spread상품)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub process거래명세서()


    End Sub
    ''' <summary>
    ''' Does nothing while the tool is disabled. An empty 인증키 and a wrong one produce different
    ''' messages. The file name is folder\ScreenId_start_end_time.xls, with dates in the culture's
    ''' short date format. Every sheet is unprotected before SaveExcel, and only spread전표 is
    ''' exported.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            With ToolbarsManager.Tools("엑셀파일로저장")
                If .SharedProps.Enabled = False Then Exit Sub
            End With

            '사용자인증
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim errMsg As String
                If g_작업환경.인증키 = "" Then
                    errMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    errMsg = "잘못된 인증키입니다." & vbCrLf & _
                        "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."

                End If
                Throw New System.Exception(errMsg)
            End If


            Dim fileName As String = _
                cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & sdt시작일자.Value.ToShortDateString & "_" & sdt종료일자.Value.ToShortDateString & "_" & cls공통.getStr현재시각() & ".xls"

            Dim i As Integer
            With spread전표
                For i = 0 To .Sheets.Count - 1 Step 1
                    .Sheets(i).Protect = False
                Next
            End With
            spread전표.SaveExcel(fileName, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process미리보기()

    End Sub
    Private Sub process인쇄()

    End Sub
    ''' <summary>
    ''' After the dialog closes, the fiscal year is shown again, the pickers move into that year,
    ''' the version is checked, visibility is reapplied and the search reruns. This way the grid
    ''' reflects the new settings.
    ''' </summary>
    Private Sub process환경설정()
        Dim fm9590 As New EnvironmentSettingsForm2
        fm9590.ShowDialog()

        Call set회계연도()
        Call setDateYear()
        Call g_장돌환경.check장돌버전()
        Call setVisible전표()
        Call process검색()
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

#Region "이벤트 처리"
    ''' <summary>
    ''' Lets the first activation focus the search box and switch on Hangul input. Later activations
    ''' only reset the screen-saver time.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
    Private Sub frm9510_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
    End Sub
    Private Sub frm9510_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now

        If m_bFirstRun = True Then
            sed검색어.Focus()
            If g_작업환경.b한글IME = True Then sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
            m_bFirstRun = False
        End If
    End Sub
    Private Sub frm9510_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub
    ''' <summary>
    ''' Any exception from initForms marks the error, shows it and closes the form. m_bDoEvents
    ''' becomes True only after initialization and the first search complete.
    ''' </summary>
    Private Sub frm9510_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False

            Call initForms()
            Call process검색()
        Catch ex As Exception
            m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub


#Region "UltraToolbarManager"
    ''' <summary>
    ''' Ignored until loading finishes. Each tool key dispatches to its process method.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key
            Case "거래명세서" : Call process거래명세서()
            Case "엑셀파일로저장" : Call process엑셀파일로저장()
            Case "미리보기" : Call process미리보기()
            Case "인쇄" : Call process인쇄()
            Case "환경설정" : Call process환경설정()
            Case "닫기" : Call process닫기()
        End Select
    End Sub
#End Region

#Region "검색조건"
    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub

        Call process검색()
    End Sub
    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk세액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
    Private Sub chk어음_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk어음.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
    Private Sub chk매출손익_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
    ''' <summary>
    ''' Enter searches, PageUp moves focus to the voucher-kind combo, PageDown moves focus to the
    ''' search button and Escape closes the form.
    ''' </summary>
    Private Sub sed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()
            Case Keys.PageUp
                sucb전표종류.Focus()
            Case Keys.PageDown
                btn검색.Focus()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub
#End Region

#Region "전표내역 Spread"
    ''' <summary>
    ''' Uses e.NewRow, the row being entered, so the detail fields and the item grid follow the
    ''' cursor. The handler also resets the screen-saver time.
    ''' </summary>
    Private Sub spread전표_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread전표.LeaveCell
        If m_bDoEvents = False Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Date.Now
        Call getValueSpread(e.NewRow)
        Call setDialogItems()
        Call process수불검색()

    End Sub
    ''' <summary>
    ''' chk품번 and chk단위 only change item grid columns, but setVisible전표 reapplies the voucher grid
    ''' rules as well.
    ''' </summary>
    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
    Private Sub chk단위_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If m_bDoEvents = False Then Exit Sub


        Call setVisible전표()
    End Sub
#End Region

#End Region

End Class
