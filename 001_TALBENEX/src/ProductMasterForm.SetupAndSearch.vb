' Sets up the product master screen and runs its product search. On load, initForm applies the
' user's permissions to the toolbar, fills defaults and the warehouse box, and wires print events.
' It then builds the spread titles, the dialog items and the category combo, stopping at the first
' step that returns False. A search starts in process검색, which runs 검색_thread_method through a new
' thread; that method copies the search options into m_cls상품, fills the grid and ends in 검색_완료,
' which shows the row count and loads the first row into the detail fields through setDialogItems.
' The shared flags 검색_bRun and 검색_thread_bRun and the shared form reference m_frm6100 tie these
' steps together, and the add, edit and view actions open ProductInfoForm2 modally for the
' selected row.
Option Strict Off
Option Explicit On

Imports DatabaseManager
Imports System.Data.OleDb
Imports System.Threading
Imports FarPoint.Win.Excel


Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

#Region " 도구막대 설정 "
    ''' <summary>
    ''' Gives each toolbar tool its help text; process검색 rewrites the discard tool's text later,
    ''' depending on whether discarded products are being searched.
    ''' </summary>
    Private Sub setToolTips()
        With ToolbarsManager
            .Tools("추가").SharedProps.ToolTipText = "신규 상품을 추가합니다."
            .Tools("수정").SharedProps.ToolTipText = "선택한 상품을 수정합니다."
            .Tools("조회").SharedProps.ToolTipText = "선택한 상품정보를 조회합니다."
            .Tools("폐기").SharedProps.ToolTipText =
                "선택한 상품을 폐기합니다. 폐기된 상품은 복원이 가능합니다." & ControlChars.CrLf &
                "단, 만상의 상품구성을 사용한 경우에만 복원이 가능합니다."

            .Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
            .Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
            .Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄

            .Tools("상품분류").SharedProps.ToolTipText = _
                "상품분류 정보를 등록합니다."
        End With
    End Sub
    ''' <summary>
    ''' Turns every permission-controlled tool on or off at once; setAuthority calls it with False
    ''' first, so only the rights granted afterwards end up enabled.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("추가").SharedProps.Enabled = bVal
            .Tools("수정").SharedProps.Enabled = bVal
            .Tools("조회").SharedProps.Enabled = bVal
            .Tools("폐기").SharedProps.Enabled = bVal
            .Tools("기초재고집계").SharedProps.Enabled = bVal

            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal

            .Tools("상품분류").SharedProps.Enabled = bVal
            .Tools("분류단계").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Disables all tools, then enables each tool whose right the user's permission record holds. A
    ''' missing record or a deny right throws, which stops initForm before any other setup runs. The
    ''' all-rights check comes after the single rights because it re-enables every tool, and the
    ''' opening-stock right is checked last so it still applies without all rights.
    ''' </summary>
    Private Sub setAuthority()
        'Tool막대 사용자 권한 설정
        setToolTips()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한() Then ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                If .have수정권한() Then ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                If .have조회권한() Then ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                If .have폐기권한() Then ToolbarsManager.Tools( _
                    "폐기").SharedProps.Enabled = True
                ' One print right enables three tools together: Excel save, preview and print.
                If .have인쇄권한() Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                ' The opening-stock edit flag starts False and becomes True through either the
                ' all-rights check or the opening-stock right.
                m_b기초재고수정권한 = False
                If .have모든권한() Then
                    enableAllButton(True)
                    m_b기초재고수정권한 = True
                End If

                If .have기초잔액등록() Then
                    m_b기초재고수정권한 = True
                    ToolbarsManager.Tools("기초재고집계").SharedProps.Enabled = True
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
#End Region

    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상

        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급.BackColor = g_작업환경.검색조건_배경색상
    End Sub
    ''' <summary>
    ''' Resets the search options to their defaults and connects the print document's events.
    ''' </summary>
    Private Sub initFirst()
        set윈도우제목(Me, ScreenId)
        set배경색상()

        load설정값()


        schk상품단종여부.Checked = False
        scb상품분류.Text = ""

        cls창고정보.load창고리스트(cb창고, "", True)
        ' The first loaded entry is removed before index 0 is selected, so the box opens on the
        ' entry that followed it.
        cb창고.Items.RemoveAt(0)
        cb창고.SelectedIndex = 0

        ed검색어.Text = ""
        ed자료개수.Text = ""
        ' This text becomes 조건_n최대개수, the row limit that 검색_thread_method passes to the loader.
        ed최대개수.Text = "200"
        opt인쇄포함.CheckedIndex = 1

        'Print관련 설정
        With UltraPrintDocument1
            ' AddHandler adds a new subscription on each call, so if initFirst ran twice, each
            ' print event would run its handler twice.
            AddHandler .BeginPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf pd1_BeginPrint)
            AddHandler .EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf pd1_EndPrint)
            AddHandler .PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf pd1_PrintPage)
            AddHandler .QueryPageSettings, New System.Drawing.Printing.QueryPageSettingsEventHandler(AddressOf pd1_QueryPageSettings)
        End With
    End Sub
    ''' <summary>
    ''' setAuthority runs first and may throw, so permissions are settled before any control is
    ''' filled. The function returns False as soon as the spread titles or the dialog items fail,
    ''' leaving later steps unrun; otherwise the category combo load gives the final result.
    ''' </summary>
    Private Function initForm() As Boolean
        Me.Text = ScreenId
        setAuthority()
        initFirst()

        initForm = initSpreadTitle()
        If initForm = False Then Exit Function

        initForm = initDialogItems()
        If initForm = False Then Exit Function

        'DB종류별 설정사항
        With g_작업환경
            ' A MYSQL database disables the print-include option; every other database type leaves
            ' it enabled.
            Select Case .DB종류
                Case "MYSQL"
                    opt인쇄포함.Enabled = False

                Case Else
                    opt인쇄포함.Enabled = True
            End Select            
        End With

        '상품분류콤보박스구성
        initForm = load상품분류()
    End Function

    ''' <summary>
    ''' Reads one product for the chosen warehouse through m_cls상품.get레코드 and copies it into the
    ''' detail controls; if the read fails, the method returns and the fields keep their previous
    ''' values. 검색_완료 calls it for the first grid row.
    ''' </summary>
    Public Sub setDialogItems(ByVal str상품코드 As String)
        Dim d매입가격 As Double
        Dim d부가세계수 As Double
        ' getSplitValue(text, 1) takes the part after "=", as in the "분류명=분류코드" text built below;
        ' a warehouse box left blank gives 0, the number of "전체".
        Dim n창고번호 As Integer = CInt(checkNull(getSplitValue(cb창고.Text, 1), "N"))
        Dim strText As String

        m_cls상품.상품코드 = str상품코드
        m_cls상품.창고번호 = n창고번호
        If m_cls상품.get레코드(False) = False Then Exit Sub

        ' The VAT factor comes from the percentage rate, e.g. a rate of 10 gives (10 + 100) / 100
        ' = 1.1.
        d부가세계수 = (g_작업환경.d부가세율 + 100) / 100

        With m_cls상품
            ' The category is shown as "name=code", the same shape the search splits from scb상품분류.
            strText = .상품분류명 & "=" & .상품분류코드
            cb상품분류.Text = strText
            ed상품코드.Text = .상품코드
            ed상품제조사.Text = .상품제조사
            ed상품모델명.Text = .상품모델명
            ed상품명.Text = .상품명
            ed상품규격.Text = .상품규격
            ed상품단위.Text = .상품단위
            ed상품설명.Text = .상품설명
            ed상품검색키워드.Text = .상품검색키워드
            ed상품참고링크.Text = .상품참고링크
            ed상품제조사상품링크.Text = .상품제조사상품링크
            ed상품제조사링크.Text = .상품제조사링크
            ed상품매출계정코드.Text = .상품매출계정코드
            ed상품카드부가율.Text = cls작업환경.format_internal(.상품카드부가율, 1)

            ed상품등록자.Text = .상품등록자
            If .상품등록자 <> "" Then
                ' The "u" format ends in a Z; removing it leaves a plain date and time. The date
                ' is shown only when a registrant is recorded.
                ed상품등록일자.Text = .상품등록일자.ToString("u").Replace("Z", "")
            Else
                ed상품등록일자.Text = ""
            End If

            ed상품최종수정자.Text = .상품최종수정자
            If .상품최종수정자 <> "" Then
                ed상품최종수정일자.Text = .상품최종수정일자.ToString("u").Replace("Z", "")
            Else
                ed상품최종수정일자.Text = ""
            End If

            If .상품단종여부 = "Y" Then
                chk상품단종여부.Checked = True
                ed상품단종일자.Text = .상품단종일자.ToShortDateString()
            Else
                chk상품단종여부.Checked = False
                ed상품단종일자.Text = ""
            End If

            ed상품최대주문허용수량.Text = cls작업환경.format_internal_qty(.상품최대주문허용수량)

            d매입가격 = .기초매입가격
            ' When prices are stored with tax included, the opening purchase price is shown gross,
            ' e.g. 1,000 × 1.1 = 1,100 before rounding.
            If .매입가격세액포함여부 = "Y" And d부가세계수 <> 0 Then
                d매입가격 = cls작업환경.round_internal(d매입가격 * d부가세계수)
            End If
            ed기초매입가격.Text = cls작업환경.format_internal_price(d매입가격)

            ed상품기초재고.Text = cls작업환경.format_internal_qty(.상품기초재고)
            edAS기초재고.Text = cls작업환경.format_internal_qty(.AS상품기초재고)
            ed데모입고기초재고.Text = cls작업환경.format_internal_qty(.데모상품기초재고)
            ed수탁입고기초재고.Text = cls작업환경.format_internal_qty(.수탁상품기초재고)
            ed데모출고기초수량.Text = cls작업환경.format_internal_qty(.데모상품출고기초수량)
            ed위탁출고기초수량.Text = cls작업환경.format_internal_qty(.위탁상품출고기초수량)
            ed상품현재고.Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)

            ed상품매입가격.Text = cls작업환경.format_internal_price(.매입가격)
            ed상품도매출가격.Text = cls작업환경.format_internal_price(.상품도매출가격)
            ed상품소매출가격.Text = cls작업환경.format_internal_price(.상품소매출가격)

            ' The discarded flag is compared in upper case, and it switches the caption between
            ' restore and discard on both the toolbar tool and the popup menu.
            If .상품폐기여부.ToUpper() = "Y" Then
                chk상품폐기여부.Checked = True
                strText = "복원(F4)"
            Else
                chk상품폐기여부.Checked = False
                strText = "폐기(F4)"
            End If
            ToolbarsManager.Tools("폐기").SharedProps.Caption = strText
            pm폐기.Text = strText

            ' Sales unit prices are filtered by the current workplace code and this product's
            ' code, then loaded into spread매출단가.
            With m_cls상품.매출단가
                .조건_사업장코드 = g_작업환경.사업장코드
                .조건_품번 = m_cls상품.상품코드
                .loadSpread2(spread매출단가)
            End With

            ' The barcode list is refreshed only while the barcode tab is showing.
            If MainTabControl.ActiveTab.Text = "바코드" Then
                process바코드검색()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs at the start of a search: it marks the thread as running and hides and disables the
    ''' grid, so it is neither drawn nor clicked while rows load.
    ''' </summary>
    Private Shared Sub 검색_준비()
        Dim f As ProductMasterForm = ProductMasterForm.m_frm6100

        검색_thread_bRun = True

        With f
            .Cursor = Cursors.WaitCursor
            .spread상품마스터.Enabled = False
            .spread상품마스터.Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Restores the grid and cursor, resets the button caption and shows the row count with
    ''' separators, e.g. 1234 becomes "1,234". Clearing both flags at the end lets the next click
    ''' start a new search.
    ''' </summary>
    Private Shared Sub 검색_완료()
        Dim f As ProductMasterForm = ProductMasterForm.m_frm6100

        With f
            .spread상품마스터.Enabled = True
            .spread상품마스터.Visible = True
            .Cursor = Cursors.Default
            .btn검색.Text = "검색"
            .btn검색.Refresh()

            .ed자료개수.Text = ""
            .m_n자료개수 = .spread상품마스터.ActiveSheet.RowCount
            .ed자료개수.Text = Format(.m_n자료개수, "#,##0")

            If .m_n자료개수 > 0 Then
                ' Column 1 of a row holds the product code, the same column the add, edit and view
                ' actions read.
                .setDialogItems(Trim(.spread상품마스터.ActiveSheet.Cells(0, 1).Text))
            End If

            ' Focus goes to the barcode grid only when barcode entry is checked and the barcode
            ' tab is showing; otherwise it goes to the product grid, if it has rows.
            If .chk바코드등록.Checked And .MainTabControl.ActiveTab.Text = "바코드" Then
                .spread바코드.Focus()
            Else
                If .spread상품마스터.ActiveSheet.RowCount > 0 Then
                    .spread상품마스터.Focus()
                End If
            End If
        End With
        검색_thread_bRun = False
        검색_bRun = False

    End Sub

    ''' <summary>
    ''' Builds the search conditions from the form's controls and fills the grid. If a search is
    ''' already marked running, the setup and load are skipped and control passes to the 검색_완료 call
    ''' after the Try block.
    ''' </summary>
    Private Shared Sub 검색_thread_method()
        Try
            Dim f As ProductMasterForm = ProductMasterForm.m_frm6100

            If 검색_thread_bRun Then Exit Try
            검색_준비()

            Dim i As Integer
            With f.m_cls상품
                i = 0
                ' The field list is cleared, then the checked fields are added in a fixed order
                ' with i counting filled slots, e.g. name and code checked give "품명", "품번".
                initDim(.조건_검색항목2)
                If m_frm6100.schk상품명.Checked Then
                    .조건_검색항목2(i) = "품명" : i += 1
                End If
                If m_frm6100.schk상품코드.Checked Then
                    .조건_검색항목2(i) = "품번" : i += 1
                End If
                If m_frm6100.schk제조사.Checked Then
                    .조건_검색항목2(i) = "제조사" : i += 1
                End If
                If m_frm6100.schk모델명.Checked Then
                    .조건_검색항목2(i) = "모델명" : i += 1
                End If
                If m_frm6100.schk규격.Checked Then
                    .조건_검색항목2(i) = "규격" : i += 1
                End If
                If m_frm6100.schk분류명.Checked Then
                    .조건_검색항목2(i) = "분류명" : i += 1
                End If
                If m_frm6100.schk키워드.Checked Then
                    .조건_검색항목2(i) = "키워드" : i += 1
                End If
                If m_frm6100.schk설명.Checked Then
                    .조건_검색항목2(i) = "설명" : i += 1
                End If

                .조건_검색어 = Trim(m_frm6100.ed검색어.Text)
                ' The category combo holds "name=code": part 1 becomes the code condition and part
                ' 0 the name condition.
                .조건_분류코드 = getSplitValue(m_frm6100.scb상품분류.Text, 1)
                .조건_분류명 = getSplitValue(m_frm6100.scb상품분류.Text, 0)
                .조건_단종여부 = m_frm6100.schk상품단종여부.Checked
                .조건_폐기여부 = m_frm6100.schk상품폐기여부.Checked
                .조건_정렬1 = m_frm6100.cb분류정렬.Text
                .조건_정렬2 = m_frm6100.cb제조사정렬.Text
                .조건_정렬3 = m_frm6100.cb상품정렬.Text
                .조건_n최대개수 = CType(checkNull(m_frm6100.ed최대개수.Text, "N"), Integer)
                .조건_n창고번호 = CInt(checkNull(getSplitValue(m_frm6100.cb창고.Text, 1), "N"))
            End With

            ' m_str검색어 keeps the word as typed, while 조건_검색어 may be replaced by its converted form
            ' below.
            f.m_str검색어 = Trim(f.ed검색어.Text)
            With f.m_cls상품
                .loadSpread상품마스터(f.spread상품마스터, f.strFieldsList, f.strColumnList)

                ' If nothing is found and the word has no Hangul, the converted word stays in
                ' 조건_검색어 after the second load.
                If f.spread상품마스터.ActiveSheet.RowCount <= 0 And _
                    Not 한글문자포함(f.m_cls상품.조건_검색어) Then
                    'Hangul 변환하여 다시 한번 조회
                    f.m_cls상품.조건_검색어 = CHangul(f.m_cls상품.조건_검색어)
                    f.m_cls상품.loadSpread상품마스터(f.spread상품마스터, f.strFieldsList, f.strColumnList)
                End If
            End With
        Catch ex As ThreadAbortException
            검색_완료()
        Catch ex As Exception
            ' After the error is shown, the 검색_완료 call after the Try block still runs, so the grid
            ' is shown again and the flags are cleared.
            disErrMsg(m_frm6100.ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        검색_완료()
    End Sub

    ''' <summary>
    ''' The search button toggles: a click while a search is running cancels it instead of starting
    ''' another.
    ''' </summary>
    Private Sub process검색()
        Try
            ' Starting a search counts as activity for the screen saver timer.
            g_작업환경.화면보호기_시작시간 = Date.Now

            ' While discarded products are searched, the discard tool becomes a restore tool with
            ' matching help text.
            If schk상품폐기여부.Checked Then
                ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원(F4)"
                ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "폐기된 상품을 복원합니다."
            Else
                ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)"
                ToolbarsManager.Tools("폐기").SharedProps.ToolTipText =
                    "선택한 상품을 폐기합니다. 폐기된 상품은 복원이 가능합니다." & ControlChars.CrLf &
                    "단, 만상의 상품구성을 사용한 경우에만 복원이 가능합니다."
            End If

            '검색중이면....중단한다.
            If 검색_bRun Then
                ' Cancelling stops the loader, aborts the search thread and resets the caption.
                m_cls상품.stopLoadSpread상품마스터()
                If 검색_thread IsNot Nothing Then 검색_thread.Abort()
                btn검색.Text = "검색"
                btn검색.Refresh()
                Exit Sub
            End If

            ' The search fills the form's controls, which Mono's Windows Forms lets only the UI thread
            ' touch: the thread hands the search method to it.
            검색_thread = New Threading.Thread(Sub() m_frm6100.Invoke(New MethodInvoker(AddressOf 검색_thread_method)))
            If 검색_thread IsNot Nothing Then
                ' m_frm6100 is set before the thread starts, because the shared search methods
                ' reach the form only through it.
                m_frm6100 = Me
                검색_bRun = True

                btn검색.Text = "취소"
                btn검색.Refresh()

                With 검색_thread
                    ' A background thread does not keep the process alive when the application
                    ' exits.
                    .IsBackground = True
                    .Start()
                End With
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product dialog in add mode. It refuses when no category exists, and it prefills
    ''' the category and code from the selected row (columns 19, 0 and 1) or, on an empty grid, from
    ''' the search category.
    ''' </summary>
    Private Sub process추가()
        Dim frm상품정보 As ProductInfoForm2
        Dim str상품분류코드 As String
        Dim str상품분류명 As String
        Dim str상품코드 As String

        Try
            If ToolbarsManager.Tools("추가").SharedProps.Enabled = False Then Exit Sub
            If cb상품분류.Items.Count <= 0 Then
                MsgBox("등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & ControlChars.CrLf & _
                   "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            frm상품정보 = New ProductInfoForm2

            With spread상품마스터.ActiveSheet
                If spread상품마스터.ActiveSheet.RowCount > 0 Then
                    str상품분류코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품분류명 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text
                Else
                    str상품분류코드 = getSplitValue(scb상품분류.Text, 1)
                    str상품분류명 = getSplitValue(scb상품분류.Text, 0)

                    ' Without a category code the name is cleared as well, so the dialog never
                    ' gets a name without its code.
                    If str상품분류코드 = "" Then str상품분류명 = ""
                    str상품코드 = ""
                End If
            End With

            With frm상품정보
                .m_frm6100 = Me
                .m_str작업종류 = cls작업종류.추가
                .m_str상품분류코드 = str상품분류코드
                .m_str상품분류명 = str상품분류명
                .m_str상품코드 = str상품코드
                ' The warehouse number passed on is the part of the warehouse box text after "=".
                .m_n창고번호 = CInt(getSplitValue(cb창고.Text, 1))
                .m_strCallerID = cls공통.getScrId(ScreenId)

                ' ShowDialog blocks until the dialog closes; a form shown modally is not disposed
                ' on close, so Dispose releases it here.
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Opens the dialog in edit mode for the selected row. An empty grid exits without a message,
    ''' and a row with a blank product code shows a warning.
    ''' </summary>
    Private Sub process수정()
        Dim frm상품정보 As ProductInfoForm2
        Dim str상품분류코드 As String
        Dim str상품분류명 As String
        Dim str상품코드 As String

        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub

            frm상품정보 = New ProductInfoForm2

            With spread상품마스터.ActiveSheet
                If spread상품마스터.ActiveSheet.RowCount > 0 Then
                    str상품분류코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품분류명 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text

                    If Trim(str상품코드) = "" Then
                        MsgBox("수정할 상품이 선택되지 않았습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End With

            With frm상품정보
                .m_frm6100 = Me
                .m_str작업종류 = cls작업종류.수정
                .m_str상품분류코드 = str상품분류코드
                .m_str상품분류명 = str상품분류명
                .m_str상품코드 = str상품코드
                .m_n창고번호 = CInt(getSplitValue(cb창고.Text, 1))
                .m_strCallerID = cls공통.getScrId(ScreenId)

                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Works like the edit action but opens the dialog in view mode, and the view right gates it.
    ''' </summary>
    Private Sub process조회()
        Dim frm상품정보 As ProductInfoForm2
        Dim str상품분류코드 As String
        Dim str상품분류명 As String
        Dim str상품코드 As String

        Try
            If ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            frm상품정보 = New ProductInfoForm2

            With spread상품마스터.ActiveSheet
                If spread상품마스터.ActiveSheet.RowCount > 0 Then
                    str상품분류코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 19).Text
                    str상품분류명 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 0).Text
                    str상품코드 = .Cells(spread상품마스터.ActiveSheet.ActiveRowIndex, 1).Text

                    If Trim(str상품코드) = "" Then
                        MsgBox("조회할 상품이 선택되지 않았습니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End With

            With frm상품정보
                .m_frm6100 = Me
                .m_str작업종류 = cls작업종류.조회
                .m_str상품분류코드 = str상품분류코드
                .m_str상품분류명 = str상품분류명
                .m_str상품코드 = str상품코드
                .m_n창고번호 = CInt(getSplitValue(cb창고.Text, 1))
                .m_strCallerID = cls공통.getScrId(ScreenId)

                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
End Class
