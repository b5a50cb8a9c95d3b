' Drives an invoice ledger screen. Search filters from the form controls are copied into
' m_cls계산서발행대장, which fills the invoice grid and returns the count and totals. Selecting a grid
' row loads that row's record and its item lines into the lower grid. Issue, reissue, purchase
' registration and view actions read the active row through getRowValueSpread into the shared
' m_cls계산서발행대장, copy it into a cls세금계산서 and open TaxInvoiceForm or TaxInvoiceForm2 as a modal
' dialog, then re-run the search if the dialog reports no error. Discard, restore and permanent
' delete run inside a database transaction and remove the row from the grid on success.
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class ElectronicDocumentForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region

#Region "Initialize Form"


    ''' <summary>
    ''' Hooks the print document's events to the pd1_ handlers. AddHandler adds one more
    ''' subscription per call, so this must run only once, which initForms does during load.
    ''' </summary>
    Private Sub initFirst1()

        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings


        End With

    End Sub

    ''' <summary>
    ''' Empties the memo, registration time and registrant boxes that process품목리스트검색 later fills
    ''' from the selected record.
    ''' </summary>
    Private Sub initDialogItems()
        ed메모.Text = ""

        ed등록일시.Text = ""
        ed등록자.Text = ""

    End Sub

    ''' <summary>
    ''' Prepares the form in a fixed order: caption, permissions, tooltips, print handlers, then
    ''' initFirst, initSpread and initResult. It stops with False at the first of those three that
    ''' fails, so frm5210_Load can close the form, and clears the dialog fields last.
    ''' </summary>
    Public Function initForms() As Boolean

        Me.Text = ScreenId


        setAuthority()

        setToolTips()

        initFirst1()

        If Not initFirst() Then
            Return False
        End If

        If Not initSpread() Then
            Return False
        End If

        If Not initResult() Then
            Return False
        End If

        initDialogItems()


        Return True
    End Function


    ''' <summary>
    ''' Blanks the count and total boxes before a search so stale figures do not remain when the
    ''' load fails. It always returns True.
    ''' </summary>
    Public Function initResult() As Boolean
        ed자료개수.Text = ""
        ed합계금액.Text = ""
        ed합계공급가액.Text = ""
        ed합계세액.Text = ""

        Return True
    End Function

#End Region

#Region " 검색 처리 "

    ''' <summary>
    ''' Copies the on-screen filters into m_cls계산서발행대장 for loadSpread. The invoice kind is "2"
    ''' unless the rb매입 radio is checked, which makes it "5". The search word is trimmed, and the
    ''' aggregation and discarded-data checkboxes pass through as flags. It always returns True.
    ''' </summary>
    Private Function get검색조건()
        With m_cls계산서발행대장

            .조건_계산서종류 = "2"
            If rb매입.Checked Then
                .조건_계산서종류 = "5"
            End If

            .조건_시작일자 = Me.dt시작일자.Value
            .조건_종료일자 = Me.dt종료일자.Value
            .조건_b거래처별집계 = chk거래처별집계.Checked
            .조건_검색어 = Trim(ed검색어.Text)
            .조건_b폐기여부 = chk폐기된자료.Checked
        End With

        Return True

    End Function
    ''' <summary>
    ''' Reloads the invoice grid and totals and keeps the user near the same row position. The
    ''' enabled state of btn검색 gates every caller, including refresh and the re-search after a
    ''' dialog closes, so disabling the button also stops those.
    ''' </summary>
    Private Sub process검색()
        If Not btn검색.Enabled Then
            Exit Sub
        End If

        Try
            ' Resetting the screen-saver start time marks the search as user activity.
            Common.g_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = Cursors.WaitCursor

            If Not get검색조건() Then
                Exit Try
            End If


            initResult()

            With m_cls계산서발행대장
                ' -1 means the grid was empty before the search, so there is no position to
                ' restore.
                Dim nRestoreRow As Integer
                nRestoreRow = -1
                If spread세금계산서.ActiveSheet.RowCount > 0 Then
                    nRestoreRow = spread세금계산서.ActiveSheet.ActiveRowIndex
                End If

                ' loadSpread fills the grid and its 결과_ totals. A False leaves the boxes blank as
                ' initResult set them.
                If Not .loadSpread(ScreenId, Me.spread세금계산서, StatusPanel) Then
                    Exit Try
                End If

                ' The count is shown with thousands separators, e.g. 1234 becomes 1,234. Money
                ' totals go through the shared format_internal.
                Me.ed자료개수.Text = Format(.결과_자료개수, "#,##0")

                Me.ed합계공급가액.Text = cls작업환경.format_internal(.결과_합계공급가액)
                Me.ed합계세액.Text = cls작업환경.format_internal(.결과_합계세액)
                Me.ed합계금액.Text = cls작업환경.format_internal(.결과_합계금액)

                ' The old index is clamped to the new last row. With index 7 active before and
                ' only 5 rows returned, index 4 becomes active. If the grid was empty before but
                ' now has rows, the first row is chosen.
                If nRestoreRow <> -1 Then
                    If nRestoreRow >= spread세금계산서.ActiveSheet.RowCount Then
                        nRestoreRow = spread세금계산서.ActiveSheet.RowCount() - 1
                    End If

                    spread세금계산서.ActiveSheet.ActiveRowIndex = nRestoreRow

                ElseIf spread세금계산서.ActiveSheet.RowCount > 0 Then

                    spread세금계산서.ActiveSheet.ActiveRowIndex = 0

                End If

                If spread세금계산서.ActiveSheet.RowCount > 0 Then
                    spread세금계산서.ActiveSheet.ActiveColumnIndex = 6

                End If

                set구분환경설정()

            End With

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        ' Runs outside the Try, so the item grid is refreshed even after a failed search. An empty
        ' invoice grid clears the items; otherwise the items of whichever row is now active are
        ' loaded.
        If spread세금계산서.ActiveSheet.RowCount <= 0 Then
            spread품목.ActiveSheet.RowCount = 0
        Else
            process품목리스트검색(spread세금계산서.ActiveSheet.ActiveRowIndex)
        End If

        ' Restored after the Try, so an exception does not leave the wait cursor showing.
        Me.Cursor = Cursors.Default

        spread세금계산서.Focus()
    End Sub

    ''' <summary>
    ''' Shows the detail for one grid row. getRowValueSpread loads the row into m_cls계산서발행대장, and
    ''' its memo, registration time and user fill the text boxes. The item class is keyed by the
    ''' same registration date and number before it fills spread품목.
    ''' </summary>
    Private Sub process품목리스트검색(ByVal row As Integer)
        Try
            getRowValueSpread(row)

            ed메모.Text = m_cls계산서발행대장.메모
            ed등록일시.Text = cls공통.getStrDateFull(m_cls계산서발행대장.등록시간, True)

            ed등록자.Text = m_cls계산서발행대장.등록자

            With m_cls계산서품목
                .등록일자 = m_cls계산서발행대장.등록일자
                .등록번호 = m_cls계산서발행대장.등록번호
            End With


            m_cls계산서품목.loadspread(Me.spread품목, Nothing)

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the ledger record for a grid row into m_cls계산서발행대장, using column 8 as registration
    ''' date and column 9 as registration number. In the normal view the full record is read by that
    ''' key. In the partner-aggregated view no record is read; the partner, amount and business
    ''' fields come from grid columns 12 to 23 instead.
    ''' </summary>
    Private Sub getRowValueSpread(ByVal row As Integer)
        Dim vs_등록일자 As String
        Dim dt_등록일자 As Date

        With Me.spread세금계산서.ActiveSheet
            vs_등록일자 = Trim(.Cells(row, 8).Text)

            ' A blank date cell falls back to today's date, written in the short date format so
            ' Date.Parse below reads it back with the same culture.
            If vs_등록일자 = "" Then
                dt_등록일자 = Now
                vs_등록일자 = dt_등록일자.ToShortDateString()
            End If

            ' Resets the record first so fields not set below do not carry over from the
            ' previously loaded row.
            m_cls계산서발행대장.init레코드(True)

            m_cls계산서발행대장.등록일자 = Date.Parse(vs_등록일자)
            ' This method has no Try of its own, so a parse or conversion error here propagates to
            ' the caller's Catch.
            m_cls계산서발행대장.등록번호 = CInt(cls공통.checknull(.Cells(row, 9).Text, "N"))

            If Not chk거래처별집계.Checked Then
                m_cls계산서발행대장.read레코드(ScreenId)
                Exit Sub
            End If

            m_cls계산서발행대장.거래처코드 = Trim(.Cells(row, 12).Text)
            m_cls계산서발행대장.사업자번호 = Trim(.Cells(row, 13).Text)
            m_cls계산서발행대장.상호 = Trim(.Cells(row, 14).Text)
            m_cls계산서발행대장.대표자성명 = Trim(.Cells(row, 15).Text)
            m_cls계산서발행대장.사업장주소 = Trim(.Cells(row, 16).Text)

            ' Amounts in columns 19 to 21 pass through checknull with "D" before CDbl, in the same
            ' way as the number cell with "N".
            m_cls계산서발행대장.합계금액 = CDbl(cls공통.checknull(.Cells(row, 19).Text, "D"))
            m_cls계산서발행대장.합계공급가액 = CDbl(cls공통.checknull(.Cells(row, 20).Text, "D"))
            m_cls계산서발행대장.합계세액 = CDbl(cls공통.checknull(.Cells(row, 21).Text, "D"))


            m_cls계산서발행대장.업태 = Trim(.Cells(row, 22).Text)
            m_cls계산서발행대장.종목 = Trim(.Cells(row, 23).Text)

        End With

    End Sub
#End Region

#Region " 계산서 발행 "
    ''' <summary>
    ''' Opens the tax invoice dialog for a new issue ("신") or a reissue ("재"), prefilled from the
    ''' active row. For a reissue with electronic issuing enabled, the document's current status
    ''' decides whether to cancel the earlier issue, stop, or carry on. Item lines and totals are
    ''' copied only for a reissue or when 선택자료참조 is checked. If loading the items fails, the dialog
    ''' is not shown. With no rows in the grid, the dialog still opens with an empty cls세금계산서.
    ''' </summary>
    Private Sub process계산서발행(ByVal str발행종류 As String)
        Dim b거래품목_read성공 As Boolean = False
        Try
            Dim row As Integer
            Dim cls세금계산서 As New cls세금계산서()
            Dim str이캐쉬Pkey, str프로그램ID As String
            str이캐쉬Pkey = ""
            str프로그램ID = ""

            With Me.spread세금계산서.ActiveSheet

                If .RowCount > 0 Then
                    row = .ActiveRowIndex

                    getRowValueSpread(row)

                    ' Runs only when the global electronic-issue flag is on and this is a reissue.
                    ' The company business number is read with its hyphens removed.
                    If Common.g_작업환경.세금계산서_bEB사용여부 And str발행종류 = "재" Then
                        str이캐쉬Pkey = cls공통.checknull(.Cells(row, 27).Text, "S")
                        str프로그램ID = cls공통.checknull(.Cells(row, 6).Text, "S")

                        Dim n_out_합계금액 As Integer = 0
                        Dim s_out_Msg As String = ""
                        Dim n_count_assume As Integer = 1
                        Dim n_seq_assume As Integer = 1
                        Dim n_amount As Integer = 0
                        Dim str사업자번호, str트러스빌아이디, str트러스빌패스워드 As String
                        str사업자번호 = cls공통.checknull(Common.g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
                        str트러스빌아이디 = Common.g_작업환경.트러스빌_UserID
                        str트러스빌패스워드 = Common.g_작업환경.트러스빌_UserPassword
                        ' The status lookup is keyed by the publication code of the record just
                        ' loaded by getRowValueSpread.
                        Dim tvLnx문서발급상태 As New cls세금계산서원장(ScreenId)
                        tvLnx문서발급상태.발행코드_PubCode = m_cls계산서발행대장.발행코드_PubCode
                        tvLnx문서발급상태.read문서발급상태()


                        Dim b진행중건존재 As Boolean = False
                        ' Statuses 25, 35, 30 and 65 mark the old document as still open, so it is
                        ' cancelled before the dialog opens. Status 50 offers a cancellation
                        ' request and then stops without reissuing, whatever the answer. Status 66
                        ' only informs and stops. Statuses 60, 99 and any other value go straight
                        ' on to the dialog.
                        Select Case tvLnx문서발급상태.문서상태_Status

                            Case "25" '작성완료(발급이 진행중임) 
                                b진행중건존재 = True
                            Case "35" '발행요청 
                                b진행중건존재 = True
                            Case "30" '반송. 
                                b진행중건존재 = True
                            Case "60" '폐기 
                            Case "50" '수신자 승인
                                Dim sMsgBox As MsgBoxResult = MsgBox("수신자 승인된 계산서입니다." & vbCrLf & vbCrLf & "공급자 발행취소 요청하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                                If sMsgBox = 6 Then ' 예를 선택함
                                    '발행취소 요청
                                    process계산서발행취소()
                                End If
                                Exit Sub
                            Case "65" '수신자 거부 
                                b진행중건존재 = True
                            Case "66" '공급자 발행취소요청 
                                MsgBox("공급자 발행취소 요청된 계산서입니다." & vbCrLf & vbCrLf & "수신자 반송 시까지 기다려주시기 바랍니다.", MsgBoxStyle.Information)
                                Exit Sub
                            Case "99" '문서임시저장 
                        End Select

                        If b진행중건존재 Then
                            process계산서발행취소()
                        End If
                    End If

                    With cls세금계산서
                        .책번호_권 = m_cls계산서발행대장.책번호_권
                        .책번호_호 = m_cls계산서발행대장.책번호_호
                        .일련번호 = m_cls계산서발행대장.일련번호
                        cls계산서발행대장.get신규일련번호(ScreenId, .일련번호, "2")

                        .주문번호 = ""

                        .거래일자 = ""
                        .전표번호 = 0
                        ' Tax is marked as included whenever the record's tax total is nonzero, so
                        ' a zero-tax row issues without tax.
                        .b세액포함 = False
                        If m_cls계산서발행대장.합계세액 <> 0 Then
                            .b세액포함 = True
                        End If


                        .거래처코드 = m_cls계산서발행대장.거래처코드
                        .사업자번호 = m_cls계산서발행대장.사업자번호
                        .상호 = m_cls계산서발행대장.상호

                        .대표자성명 = m_cls계산서발행대장.대표자성명
                        .사업장주소 = m_cls계산서발행대장.사업장주소
                        .업태 = m_cls계산서발행대장.업태
                        .종목 = m_cls계산서발행대장.종목

                        .담당부서명 = m_cls계산서발행대장.담당부서명
                        .담당자명 = m_cls계산서발행대장.담당자명
                        .담당자이메일 = m_cls계산서발행대장.담당자이메일
                        .담당자전화번호 = m_cls계산서발행대장.담당자전화번호
                        .담당자SMS = m_cls계산서발행대장.담당자SMS

                        If str발행종류 = "재" Or chk선택자료참조.Checked Then

                            m_cls계산서품목.등록일자 = m_cls계산서발행대장.등록일자
                            m_cls계산서품목.등록번호 = m_cls계산서발행대장.등록번호
                            ' load품목리스트 is given the invoice's item fields to fill from the items
                            ' under the row's registration date and number. A False return ends
                            ' the action before any dialog opens.
                            b거래품목_read성공 = m_cls계산서품목.load품목리스트(.월일, .상품명, .상품규격, .수량, .단가, .공급가액, .세액, .상품비고)
                            If b거래품목_read성공 = False Then
                                Exit Sub
                            End If

                            ' Builds a six-digit YYMMDD string. The year is padded to four digits
                            ' and characters 3 and 4 are kept; then month and day are each
                            ' zero-padded to two digits.
                            .연월일 = Mid(Format(m_cls계산서발행대장.등록일자.Year, "0000"), 3, 2) & Format(m_cls계산서발행대장.등록일자.Month, "00") & Format(m_cls계산서발행대장.등록일자.Day, "00")
                            .합계공급가액 = m_cls계산서발행대장.합계공급가액
                            .합계세액 = m_cls계산서발행대장.합계세액
                            .합계금액 = m_cls계산서발행대장.합계금액

                            .현금 = m_cls계산서발행대장.현금
                            .수표 = m_cls계산서발행대장.수표
                            .어음 = m_cls계산서발행대장.어음
                            .외상미수금 = m_cls계산서발행대장.외상미수금

                            .b영수 = False
                            .b청구 = False

                            ' Exactly one of receipt and claim ends up True. Only a trimmed,
                            ' case-insensitive "Y" selects receipt; anything else, including an
                            ' empty value, selects claim.
                            If Trim(m_cls계산서발행대장.영수여부).ToUpper = "Y" Then
                                .b영수 = True
                            Else
                                .b청구 = True
                            End If

                        End If

                    End With
                End If
            End With

            ' A new issue opens in add mode with registration number 0 so the dialog creates a
            ' record. A reissue opens in edit mode on the existing date and number. Item usage is
            ' forced off manually before the dialog is shown.
            Dim frm As New TaxInvoiceForm

            With frm
                .m_발행종류 = str발행종류
                .m_등록일자 = m_cls계산서발행대장.등록일자
                .m_등록번호 = m_cls계산서발행대장.등록번호

                If str발행종류 = "신" Then
                    .m_작업종류 = DatabaseManager.cls작업종류.추가
                    .m_등록번호 = 0
                Else
                    .m_작업종류 = DatabaseManager.cls작업종류.수정
                End If
                .set세금계산서(cls세금계산서)

                .m_b거래품목사용수동설정 = True
                .m_b거래품목사용 = False

                .ShowDialog()

                ' After a dialog without error, the search is rerun and the last grid row becomes
                ' active with its items shown.
                If Not .m_b오류발생 Then
                    process검색()

                    If spread세금계산서.ActiveSheet.RowCount > 0 Then
                        spread세금계산서.ActiveSheet.ActiveRowIndex = spread세금계산서.ActiveSheet.RowCount - 1
                        process품목리스트검색(spread세금계산서.ActiveSheet.ActiveRowIndex)
                    End If

                End If
            End With

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens TaxInvoiceForm2 in add mode to register a purchase invoice from the active row's
    ''' header. The new serial uses kind "2" when the rb매출 radio is checked and "5" otherwise. Items
    ''' and totals are copied only when 선택자료참조 is checked. The dialog also opens on an empty grid,
    ''' with a blank invoice.
    ''' </summary>
    Private Sub process매입계산서등록()
        Dim b거래품목_read성공 As Boolean = False

        Try
            Dim row As Integer
            Dim cls세금계산서 As New cls세금계산서()

            With Me.spread세금계산서.ActiveSheet

                If .RowCount > 0 Then
                    row = .ActiveRowIndex

                    getRowValueSpread(row)

                    With cls세금계산서
                        .책번호_권 = m_cls계산서발행대장.책번호_권
                        .책번호_호 = m_cls계산서발행대장.책번호_호
                        .일련번호 = m_cls계산서발행대장.일련번호

                        If rb매출.Checked Then
                            cls계산서발행대장.get신규일련번호(ScreenId, .일련번호, "2")
                        Else
                            cls계산서발행대장.get신규일련번호(ScreenId, .일련번호, "5")
                        End If

                        .주문번호 = ""

                        .거래일자 = ""
                        .전표번호 = 0
                        .b세액포함 = False
                        If m_cls계산서발행대장.합계세액 <> 0 Then
                            .b세액포함 = True
                        End If

                        .거래처코드 = m_cls계산서발행대장.거래처코드
                        .사업자번호 = m_cls계산서발행대장.사업자번호
                        .상호 = m_cls계산서발행대장.상호
                        .대표자성명 = m_cls계산서발행대장.대표자성명
                        .사업장주소 = m_cls계산서발행대장.사업장주소
                        .업태 = m_cls계산서발행대장.업태
                        .종목 = m_cls계산서발행대장.종목


                        If chk선택자료참조.Checked Then

                            m_cls계산서품목.등록일자 = m_cls계산서발행대장.등록일자
                            m_cls계산서품목.등록번호 = m_cls계산서발행대장.등록번호

                            b거래품목_read성공 = m_cls계산서품목.load품목리스트(.월일, .상품명, .상품규격, .수량, .단가, .공급가액, .세액, .상품비고)
                            If b거래품목_read성공 = False Then
                                Exit Sub
                            End If

                            .연월일 = Mid(Format(m_cls계산서발행대장.등록일자.Year, "0000"), 3, 2) & Format(m_cls계산서발행대장.등록일자.Month, "00") & Format(m_cls계산서발행대장.등록일자.Day, "00")
                            .합계공급가액 = m_cls계산서발행대장.합계공급가액
                            .합계세액 = m_cls계산서발행대장.합계세액
                            .합계금액 = m_cls계산서발행대장.합계금액


                            .현금 = m_cls계산서발행대장.현금
                            .수표 = m_cls계산서발행대장.수표
                            .어음 = m_cls계산서발행대장.어음
                            .외상미수금 = m_cls계산서발행대장.외상미수금

                            .b영수 = False
                            .b청구 = False

                            If Trim(m_cls계산서발행대장.영수여부).ToUpper = "Y" Then
                                .b영수 = True
                            Else
                                .b청구 = True
                            End If

                        End If

                    End With
                End If

            End With

            Dim frm As New TaxInvoiceForm2

            With frm
                .m_작업종류 = DatabaseManager.cls작업종류.추가
                .set세금계산서(cls세금계산서)
                .ShowDialog()

                If Not .m_b오류발생 Then
                    process검색()

                    ' Only the last row is made active here. The item grid keeps what process검색
                    ' loaded for its restored row.
                    If spread세금계산서.ActiveSheet.RowCount > 0 Then
                        spread세금계산서.ActiveSheet.ActiveRowIndex = spread세금계산서.ActiveSheet.RowCount - 1
                    End If

                End If
            End With

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
#End Region

#Region " 조회/폐기 처리 "
    ''' <summary>
    ''' Shows the active row read-only. The invoice is filled as in the issue paths, except that the
    ''' transaction date is the registration date and items are always loaded. The dialog is picked
    ''' by invoice kind: TaxInvoiceForm for "2" and TaxInvoiceForm2 for "5". Any other kind, or a
    ''' failed item load, shows nothing.
    ''' </summary>
    Private Sub process조회()
        Dim b거래품목_read성공 As Boolean = False

        Try
            Dim row As Integer
            Dim cls세금계산서 As New cls세금계산서

            With Me.spread세금계산서.ActiveSheet

                If .RowCount <= 0 Then
                    Exit Sub
                End If

                row = .ActiveRowIndex

                getRowValueSpread(row)

                With cls세금계산서

                    .책번호_권 = m_cls계산서발행대장.책번호_권
                    .책번호_호 = m_cls계산서발행대장.책번호_호
                    .일련번호 = m_cls계산서발행대장.일련번호

                    .주문번호 = ""
                    .거래일자 = m_cls계산서발행대장.등록일자.ToShortDateString()
                    .전표번호 = 0
                    .b세액포함 = False
                    If m_cls계산서발행대장.합계세액 <> 0 Then
                        .b세액포함 = True
                    End If

                    .거래처코드 = m_cls계산서발행대장.거래처코드
                    .사업자번호 = m_cls계산서발행대장.사업자번호
                    .상호 = m_cls계산서발행대장.상호
                    .대표자성명 = m_cls계산서발행대장.대표자성명
                    .사업장주소 = m_cls계산서발행대장.사업장주소
                    .업태 = m_cls계산서발행대장.업태
                    .종목 = m_cls계산서발행대장.종목

                    m_cls계산서품목.등록일자 = m_cls계산서발행대장.등록일자
                    m_cls계산서품목.등록번호 = m_cls계산서발행대장.등록번호

                    b거래품목_read성공 = m_cls계산서품목.load품목리스트(.월일, .상품명, .상품규격, .수량, .단가, .공급가액, .세액, .상품비고)
                    If b거래품목_read성공 = False Then
                        Exit Sub
                    End If

                    .연월일 = Mid(Format(m_cls계산서발행대장.등록일자.Year, "0000"), 3, 2) & Format(m_cls계산서발행대장.등록일자.Month, "00") & Format(m_cls계산서발행대장.등록일자.Day, "00")
                    .합계공급가액 = m_cls계산서발행대장.합계공급가액
                    .합계세액 = m_cls계산서발행대장.합계세액
                    .합계금액 = m_cls계산서발행대장.합계금액

                    .현금 = m_cls계산서발행대장.현금
                    .수표 = m_cls계산서발행대장.수표
                    .어음 = m_cls계산서발행대장.어음
                    .외상미수금 = m_cls계산서발행대장.외상미수금
                    .b영수 = False
                    .b청구 = False

                    If Trim(m_cls계산서발행대장.영수여부).ToUpper = "Y" Then
                        .b영수 = True
                    Else
                        .b청구 = True
                    End If

                End With


            End With

            With m_cls계산서발행대장
                Select Case .계산서종류
                    Case "2"   '매출
                        Dim frm As New TaxInvoiceForm
                        With frm
                            .m_작업종류 = DatabaseManager.cls작업종류.조회
                            .set세금계산서(cls세금계산서)
                            .ShowDialog()
                        End With
                    Case "5"   '매입
                        Dim frm As New TaxInvoiceForm2
                        With frm
                            .m_작업종류 = DatabaseManager.cls작업종류.조회
                            .set세금계산서(cls세금계산서)
                            .ShowDialog()
                        End With
                End Select
            End With

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' One toolbar tool both discards and restores. When the discarded-data checkbox is on, the
    ''' active row is restored by setting 폐기여부 to "N"; otherwise it is discarded with "Y". The key
    ''' comes from grid columns 8 and 9, and a blank key cell ends the action silently.
    ''' </summary>
    Private Sub process폐기()
        If Not Me.ToolbarManager.Tools("폐기").SharedProps.Enabled Then
            Exit Sub
        End If

        Dim b진행표시필요 As Boolean = True
        Dim b트랜잭션 As Boolean = False
        Dim row As Integer
        Dim str등록번호, str등록일자 As String

        Try

            With Me.spread세금계산서.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                row = .ActiveRowIndex

                str등록일자 = Trim(cls공통.checknull(.Cells(row, 8).Text, "S"))
                str등록번호 = Trim(cls공통.checknull(.Cells(row, 9).Text, "S"))

                If str등록일자 = "" Or str등록번호 = "" Then
                    Exit Sub
                End If

                If chk폐기된자료.Checked Then
                    If MsgBox("선택한 자료를 복원 하시겠습니까?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) <> vbYes Then
                        Exit Sub
                    End If

                Else
                    If MsgBox("선택한 자료를 폐기 하시겠습니까?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) <> vbYes Then
                        Exit Sub
                    End If

                End If

                ' The flag tracks an open transaction. Success commits and clears it. A False from
                ' 폐기처리 leaves through Exit Try with the flag still set, so the rollback after the
                ' Try undoes the work.
                DatabaseManager.beginTrans()
                b트랜잭션 = True


                With m_cls계산서발행대장

                    .등록일자 = Date.Parse(str등록일자)
                    .등록번호 = CInt(str등록번호)

                    If chk폐기된자료.Checked Then
                        .폐기여부 = "N"
                    Else
                        .폐기여부 = "Y"
                    End If

                    If Not .폐기처리(ScreenId) Then
                        Exit Try
                    End If

                End With


                ' The row is dropped from the grid locally; no new search is run.
                .RemoveRows(row, 1)

                If b트랜잭션 Then
                    DatabaseManager.commitTrans()
                    b트랜잭션 = False
                End If


            End With


        Catch ex As Exception

            ' On an exception the transaction is rolled back here and the flag is cleared, so the
            ' rollback below does not run a second time.
            If b트랜잭션 Then
                DatabaseManager.rollbackTrans()
            End If
            b트랜잭션 = False

            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        ' The flag is still set here only when the processing call returned False, and that
        ' transaction is rolled back.
        If b트랜잭션 Then
            DatabaseManager.rollbackTrans()
        End If
        b트랜잭션 = False


    End Sub

    ''' <summary>
    ''' Permanently deletes a discarded invoice by its registration date and number. It uses the
    ''' discard tool's enabled state as its guard and refuses unless the discarded-data view is on.
    ''' It asks for confirmation and uses the same transaction-flag pattern as process폐기, so a False
    ''' from delete레코드BY등록번호 ends in the rollback after the Try.
    ''' </summary>
    Private Sub process영구삭제()
        If Not Me.ToolbarManager.Tools("폐기").SharedProps.Enabled Then
            Exit Sub
        End If

        Dim b진행표시필요 As Boolean = True
        Dim b트랜잭션 As Boolean = False
        Dim row As Integer
        Dim str등록번호, str등록일자 As String

        Try

            With Me.spread세금계산서.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                If chk폐기된자료.Checked = False Then
                    MsgBox("폐기된 계산서만 삭제할 수 있습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                row = .ActiveRowIndex

                str등록일자 = Trim(cls공통.checknull(.Cells(row, 8).Text, "S"))
                str등록번호 = Trim(cls공통.checknull(.Cells(row, 9).Text, "S"))

                If str등록일자 = "" Or str등록번호 = "" Then
                    Exit Sub
                End If

                If MsgBox("계산서를 삭제하면 복원할 수 없습니다." & vbCrLf & vbCrLf & "선택한 자료를 삭제 하시겠습니까?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) <> vbYes Then
                    Exit Sub
                End If

                DatabaseManager.beginTrans()
                b트랜잭션 = True


                With m_cls계산서발행대장

                    .등록일자 = Date.Parse(str등록일자)
                    .등록번호 = CInt(str등록번호)


                    If .delete레코드BY등록번호(.등록일자, .등록번호) = False Then
                        Exit Try
                    End If


                End With


                .RemoveRows(row, 1)

                If b트랜잭션 Then
                    DatabaseManager.commitTrans()
                    b트랜잭션 = False
                End If


            End With


        Catch ex As Exception

            If b트랜잭션 Then
                DatabaseManager.rollbackTrans()
            End If
            b트랜잭션 = False

            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        If b트랜잭션 Then
            DatabaseManager.rollbackTrans()
        End If
        b트랜잭션 = False

    End Sub

#End Region

    ''' <summary>
    ''' Refresh is a plain re-search, so it is also blocked when btn검색 is disabled.
    ''' </summary>
    Private Sub process새로고치기()

        process검색()


    End Sub

    ''' <summary>
    ''' Only the first activation maximizes the window and runs the initial search. Every activation
    ''' resets the screen-saver timer and updates this screen's work status with an empty string.
    ''' </summary>
    Private Sub frm5210_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False during initialization, so the click and toolbar handlers ignore
    ''' events raised meanwhile. A failed or throwing init sets m_b오류발생 and closes the form.
    ''' </summary>
    Private Sub frm5210_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' Dispatches toolbar keys. Issue cancellation first loads the active row so the cancel acts on
    ''' it, and does nothing on an empty grid. Unrecognized keys go to the partner-related screen
    ''' opener with the current partner code and the date range.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "신규발행" : process계산서발행("신")
            Case "재발행" : process계산서발행("재")
            Case "발행취소"
                If spread세금계산서.ActiveSheet.RowCount > 0 Then getRowValueSpread(spread세금계산서.ActiveSheet.ActiveRowIndex) : process계산서발행취소()
            Case "계산서수신" : process계산서가져오기()
            Case "매입계산서등록" : process매입계산서등록()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "새로고치기" : process새로고치기()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "미리보기" : process인쇄(True)
            Case "인쇄" : process인쇄(False)
            Case "닫기" : Me.Close()
            Case Else
                clsMenuKey.open거래처관련화면(e.Tool.Key, ScreenId, m_cls계산서발행대장.거래처코드, dt시작일자.Value, dt종료일자.Value)
        End Select
    End Sub

End Class
