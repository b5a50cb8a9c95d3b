' Drives an after-sales voucher form: it sets up the six item grids, resets and colours the
' dialog, and moves what the user typed into the voucher object (m_전표), the after-sales ledger
' object (m_대장) and the derived 출고 and 매출 vouchers. initFirst runs once: it builds every business
' object, loads the screen layout, selects the voucher kind from m_str전표종류 and only then formats
' the grids, because initSpread reads checkbox states that initFirst has just set. getDialogItems
' fills m_전표 first and then copies from it, so it must run before any save. do금액검사 checks the
' amounts held in m_전표.
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region " 화면변수 "
#End Region


#Region " 화면고유의 Function 정의 "

    ''' <summary>
    ''' Formats one grid's active sheet and empties it. Columns 0 to 21 first get text cells,
    ''' sorting, centring and a lock that follows b편집가능. The per-column overrides come after that
    ''' loop so they take effect: column 0 and column 8 stay locked even on editable grids. Column
    ''' visibility follows the display checkboxes as they are at call time, so calling this again
    ''' re-applies them. Any exception is reported through disErrMsg and is not rethrown.
    ''' </summary>
    Private Sub initSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b편집가능 As Boolean = False)
        Try
            Dim cb As New FarPoint.Win.Spread.CellType.TextCellType
            Dim nb As New FarPoint.Win.Spread.CellType.NumberCellType : cls공통.setNumCellValue(nb, 0)
            Dim q As New FarPoint.Win.Spread.CellType.NumberCellType : cls공통.setNumCellValue_qty(q, 0)
            Dim p As New FarPoint.Win.Spread.CellType.NumberCellType : cls공통.setNumCellValue_price(p, 0)
            Dim i As New FarPoint.Win.Spread.CellType.NumberCellType : i.DecimalPlaces = 0

            spread.ActiveSheet.RowHeader.DefaultStyle.CellType = cb

            With spread.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
                .RowCount = 0

                For col As Integer = 0 To 21
                    .Columns(col).CellType = cb
                    .Columns(col).AllowAutoSort = True
                    .Columns(col).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                    .Columns(col).Locked = Not b편집가능
                    .Columns(col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next

                .Columns(8).CellType = q '수량

                .Columns(10).CellType = q '합계수량

                .Columns(11).CellType = p '단가
                .Columns(12).CellType = nb '단가
                .Columns(13).CellType = nb '단가
                .Columns(14).CellType = nb '단가
                .Columns(15).CellType = nb '단가

                .Columns(9).CellType = p '금액
                .Columns(18).CellType = p '금액

                .Columns(0).CellType = i '순번
                .Columns(0).Locked = True

                .Columns(1).Visible = chk분류명.Checked
                .Columns(2).Visible = chk제조사.Checked '제조사
                .Columns(3).Visible = chk모델명.Checked '모델명
                .Columns(4).Visible = chk품번.Checked '품번

                .Columns(6).Visible = chk규격.Checked   '규격
                .Columns(7).Visible = chk단위.Checked   '단위

                .Columns(9).Visible = chk손익금액.Checked
                .Columns(9).Locked = True

                .Columns(12).Visible = chk손익금액.Checked
                .Columns(12).Locked = True

                .Columns(13).Visible = chk부가세계산.Checked
                .Columns(14).Visible = chk부가세계산.Checked

                .Columns(17).Visible = False
                .Columns(17).Locked = True

                .Columns(18).Visible = False
                .Columns(19).Visible = False  '입출고메모
                .Columns(21).Visible = False

                .Columns(8).Locked = True
            End With

            ' Runs after the column setup and receives the same editability flag as the columns.
            cls공통.spread키재정의(spread, b편집가능)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub initSpreadAll()
        ' Only the 입고 and 매출 grids are made editable. The other four keep the default False, so
        ' all of their columns are locked.
        initSpread(Me.spread입고, True)
        initSpread(Me.spread출고)
        initSpread(Me.spread매출, True)
        initSpread(Me.spread교체)
        initSpread(Me.spread선출고)
        initSpread(Me.spread환입)
    End Sub

    ''' <summary>
    ''' Sets the form background from the selected voucher kind and keeps the combo text black. Any
    ''' kind without its own case, including an empty value, falls to LightGray.
    ''' </summary>
    Private Sub set전표종류별색상()
        Dim FontColor As System.Drawing.Color
        Dim BackColor As System.Drawing.Color

        Select Case cb전표종류.Value
            Case cls전표종류.AS입고
                FontColor = Color.Black
                BackColor = g_작업환경.윈도우_배경색상

            Case cls전표종류.AS출고
                FontColor = Color.Black
                BackColor = Color.FromArgb(224, 241, 224)

            Case cls전표종류.AS교체
                FontColor = Color.Black
                BackColor = Color.Ivory

            Case cls전표종류.AS선출고
                FontColor = Color.Black
                BackColor = Color.FromArgb(236, 174, 194)

            Case Else
                FontColor = Color.Black
                BackColor = Color.LightGray
        End Select

        cb전표종류.ForeColor = FontColor
        Me.BackColor = BackColor

    End Sub

    ''' <summary>
    ''' Stores m_str전표종류 on the voucher and selects the matching combo entry by comparing DataValue
    ''' as a string. When no entry matches, the VB For loop exits with idx equal to Items.Count, and
    ''' that is the signal for an unknown kind. An empty item list gives idx = 0 = Count, which also
    ''' throws. m_b오류발생 is set before the throw so that callers can see the failure.
    ''' </summary>
    Private Sub set전표종류()
        m_전표.전표종류 = m_str전표종류

        Dim idx As Integer

        For idx = 0 To cb전표종류.Items.Count - 1
            If CStr(cb전표종류.Items(idx).DataValue) = m_str전표종류 Then
                cb전표종류.SelectedIndex = idx
                Exit For
            End If
        Next

        If idx = cb전표종류.Items.Count Then
            m_b오류발생 = True
            Throw New Exception("전표종류 '" & m_str전표종류 & "'는 알수 없는 값입니다.")
        End If
    End Sub

    ''' <summary>
    ''' Puts every input back to its starting state: texts blank, dates and times now, combos back
    ''' to their first codes, and all six grids at zero rows. The dependent controls (방문예정일시, 처리방법,
    ''' 고장원인, 처리내용, 운송장번호, and the completion checkboxes and edit buttons) start disabled. Returns
    ''' True on success; on an exception it shows the message and returns False.
    ''' </summary>
    Private Function resetDialogItems() As Boolean
        Try
            'initDialogItems()가 호출되는 것이므로, BS2110, 2210, 2250에서만 사용함

            ed전표번호.Text = ""
            cb전표종류.Value = m_str전표종류
            cb거래처코드.Text = ""
            ed외상잔액.Text = ""

            ed전화.Text = ""
            ed긴급전화.Text = ""
            ed우편번호.Text = ""
            ed주소.Text = ""
            ed이메일.Text = ""
            ed접수장소.Text = ""
            dt접수시간.Value = DateTime.Now
            ' The 접수담당자 field is the only one pre-filled, with the current operator's name instead
            ' of being cleared.
            ed접수담당자.Text = g_작업환경.작업자명
            ed접수내용.Text = ""
            cb처리장소.Value = "1"
            ed비고.Text = ""
            dt방문예정일시.Value = DateTime.Now
            lb방문예정일시.Enabled = False
            dt방문예정일시.Enabled = False
            chk무상AS여부.Checked = False

            spread입고.ActiveSheet.RowCount = 0
            spread출고.ActiveSheet.RowCount = 0
            spread매출.ActiveSheet.RowCount = 0
            spread교체.ActiveSheet.RowCount = 0
            spread선출고.ActiveSheet.RowCount = 0
            spread환입.ActiveSheet.RowCount = 0

            cb처리상태.Value = "1"
            chk처리완료여부.Checked = False
            cb처리방법.Value = "0"
            cb처리방법.Enabled = False
            dt처리일시.Value = DateTime.Now
            ed처리담당자.Text = ""
            ed고장원인.Text = ""
            ed처리내용.Text = ""
            ed고장원인.Enabled = False
            ed처리내용.Enabled = False

            cb배송방법.Value = "1"
            ed운반비.Text = ""
            ed운송장번호.Text = ""
            ed운송장번호.Enabled = False
            dt출고예정일시.Value = DateTime.Now

            chk출고완료여부.Checked = False
            chk출고완료여부.Enabled = False
            chk출고완료여부.Text = "출고완료"
            lb출고담당.Text = "출고담당:"

            dt출고일자.Value = DateTime.Now
            dt출고시간.Value = DateTime.Now
            ed출고전표번호.Text = ""
            ed출고담당자.Text = ""

            ed매출전표번호.Text = ""

            ed교체전표번호.Text = ""
            btn교체전표수정.Enabled = False

            chk선출고완료여부.Checked = False
            chk선출고완료여부.Enabled = False
            dt선출고일자.Value = DateTime.Now
            ed선출고전표번호.Text = ""
            btn선출고전표수정.Enabled = False
            ed선출고담당자.Text = ""

            chk환입완료여부.Checked = False
            chk환입완료여부.Enabled = False
            dt환입일자.Value = DateTime.Now
            ed환입전표번호.Text = ""
            btn환입전표수정.Enabled = False
            ed환입담당자.Text = ""

            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed합계금액.Text = ""

            ed외상금액.Text = ""

            ed현금금액.Text = ""

            ed은행금액.Text = ""
            cb계좌번호.Text = ""
            lb은행명.Text = ""

            ed카드금액.Text = ""
            cb카드번호.Text = ""
            lb카드은행명.Text = ""
            lb카드수수료율.Text = ""

            ed어음금액.Text = ""
            ed어음번호.Text = ""

            ed적요.Text = ""
            ed출고비고.Text = ""

            ed수정일시.Text = ""
            ed수정자.Text = ""
            chk폐기여부.Checked = False
            ed폐기일시.Text = ""
            ed폐기자.Text = ""

            Return True

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds all voucher, ledger, account, card and product objects for this screen, then
    ''' configures the form from the work environment. Returns False only if an exception was
    ''' reported.
    ''' </summary>
    Private Function initFirst() As Boolean
        Try
            cls공통.set윈도우제목(Me, ScreenId)
            m_bModified = False

            setAuthority()

            m_대장 = New clsAS관리대장(ScreenId)
            ' Each current object has a 이전 twin created beside it, so both exist before any load
            ' or compare.
            m_이전대장 = New clsAS관리대장(ScreenId)

            m_전표 = New cls전표(ScreenId)
            m_이전전표 = New cls전표(ScreenId)

            m_출고전표 = New cls전표(ScreenId)
            m_매출전표 = New cls전표(ScreenId)
            m_이전매출전표 = New cls전표(ScreenId)
            m_교체전표 = New cls전표(ScreenId)
            m_선출고전표 = New cls전표(ScreenId)
            m_환입전표 = New cls전표(ScreenId)

            m_계정원장 = New cls계정원장(ScreenId)
            m_계좌내역 = New cls은행계좌내역("")
            m_카드내역 = New cls카드내역("")
            m_어음대장 = New 어음관련.cls어음대장
            m_매입매출장 = New cls매입매출장(ScreenId)
            m_거래처원장 = New cls거래처원장(ScreenId)

            m_신용카드 = New cls신용카드(ScreenId)
            m_상품 = New cls상품마스터(ScreenId)

            Dim bOK As Boolean = False

            load화면구성()

            ' This is set before set전표종류, which may throw for an unknown kind. The throw is caught
            ' below and initFirst returns False.
            dt거래일자.Value = m_거래일자

            set전표종류()

            chk상계후잔액.Checked = g_작업환경.거래처외상잔액_b상계후잔액표시여부
            '필수!!!

            chk부가세계산.Checked = False
            chk손익금액.Enabled = False

            ' bOK only decides whether the account and card lists are loaded. Kinds outside 매입,
            ' 매출, AS선출고 and AS입고 still finish initialisation, but with empty lists.
            bOK = True '전표종류에 맞지 않으면 false 로 변경

            Select Case m_str전표종류
                Case cls전표종류.매입
                    chk부가세계산.Checked = g_작업환경.b부가세계산여부_매입

                Case cls전표종류.매출,
                     cls전표종류.AS선출고,
                     cls전표종류.AS입고
                    chk부가세계산.Checked = g_작업환경.b부가세계산여부
                    chk손익금액.Enabled = False

                Case Else
                    bOK = False
            End Select

            If bOK Then
                g_작업환경.load계좌리스트(Me.cb계좌번호)
                g_작업환경.load카드리스트(Me.cb카드번호, "")
            End If

            '초기화
            cb계좌번호.Enabled = False
            llb은행금액.Enabled = True

            cb카드번호.Enabled = False
            llb카드금액.Enabled = True

            If g_작업환경.b단일계좌사용 Then
                cb계좌번호.Enabled = True
            End If

            If g_작업환경.b단일카드사용 Then
                cb카드번호.Enabled = True
            End If

            chk거래처최근단가사용.Checked = g_작업환경.b거래처_최근단가사용

            ' Must stay last: initSpread reads chk부가세계산 and chk손익금액 to decide column visibility,
            ' and this method has only just set them.
            initSpreadAll()

            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Wrapper that returns whatever resetDialogItems returns and adds its own exception report.
    ''' </summary>
    Private Function initDialogItems() As Boolean
        Try
            'initDialogItems()가 호출되는 것이므로, BS2110, 2210, 2250에서만 사용함

            If Not resetDialogItems() Then
                Return False
            End If

            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Applies per-kind UI rules after the kind or the loaded data changes. chk손익금액 can be used
    ''' only for 매출 and AS선출고, and the background colour is refreshed last.
    ''' </summary>
    Private Sub 전표종류별_환경설정()
        '현화면은 적요에 거래처명만 들어 가므로 상품종류별 적요 세팅 불필요

        set제목()
        enableDialogItems2(True)

        cb거래처코드.Enabled = True

        ' The customer text uses the form name=code. If it still holds the company's own entry,
        ' for example after a copy, it is cleared so the voucher cannot be saved against itself.
        If cb거래처코드.Text = cls작업환경.자사_거래처명 & "=" & cls작업환경.자사_거래처코드 Then
            cb거래처코드.Text = ""
        End If

        Select Case m_전표.전표종류
            Case cls전표종류.매출,
                 cls전표종류.AS선출고
                chk손익금액.Enabled = True

            Case Else
                chk손익금액.Enabled = False

        End Select

        set전표종류별색상()

    End Sub

    ''' <summary>
    ''' Throws when the voucher amounts do not balance. For example, 공급가액 100000 and 부가세 10000
    ''' require 합계금액 110000. With 운반비 5000, the payment fields must then total 115000, such as 외상
    ''' 65000 and 현금 50000. The comparisons are exact.
    ''' </summary>
    Private Sub do금액검사()

        If m_전표.합계금액 <> m_전표.공급가액 + m_전표.부가세 Then
            ed합계금액.Focus()
            Throw New Exception("공급가액+부가세액이 합계금액과 일치하지 않습니다")
        End If

        With m_전표
            If (.합계금액 + .운반비) <> (.외상금액 + .현금금액 + .은행금액 + .카드금액 + .카드수수료 + .어음금액) Then
                Throw New Exception("(합계금액+운반비)와 나머지 항목을 합산한 금액이 일치하지 않습니다.")
            End If
        End With

    End Sub

    '각 대화상자의 입력값들을 대응하는 멤버변수에 대입. 전표 및 전표상세 공히
    Private Sub getDialogItems()

        ' Only the date part is kept; the time of the date picker is dropped.
        m_전표.거래일자 = dt거래일자.Value.Date
        m_전표.전표번호 = CInt(cls공통.checknull(ed전표번호.Text, "N")) '※실제 전표번호는 전표삭제후 저장시 결정됨
        m_전표.전표종류 = cb전표종류.Value
        m_전표.전표종류명 = cb전표종류.Text
        m_전표.전표보조종류 = "1"
        m_전표.환입품처리방법 = ""
        m_전표.창고번호 = 1
        m_전표.창고번호2 = 1

        ' For a new voucher, the previous, related and last-modified links are reset to the
        ' minimum date, zero and empty, so no values from an earlier voucher are carried over.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            With m_전표
                .이전거래일자 = DateTime.Parse("0001-01-01")
                .이전전표번호 = 0
                .이전전표종류 = ""
                .관련일자 = DateTime.Parse("0001-01-01")
                .관련전표번호 = 0
                .관련전표종류 = ""
                .최종수정일자 = DateTime.Parse("0001-01-01")
                .최종수정자 = ""
            End With
        End If


        ' The combo text is split as name=code: part 1 is the customer code and part 0 is the
        ' customer name.
        m_전표.거래처코드 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 1)
        m_전표.거래처명 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 0)

        m_전표.고객담당자 = Trim(ed처리담당자.Text)

        Select Case m_전표.전표종류
            Case cls전표종류.매입
                m_전표.계정코드 = cls계정코드.상품
                m_전표.계정명 = cls계정명.상품

            Case cls전표종류.매출,
                 cls전표종류.AS선출고
                m_전표.계정코드 = cls계정코드.상품매출
                m_전표.계정명 = cls계정명.상품매출

            Case Else
                m_전표.계정코드 = ""  '※해당 계정코드 없을수 있음!
                m_전표.계정명 = ""  '※해당 계정명 없을수 있음!
        End Select

        ' Empty amount boxes are read through checknull with "D" before CDbl. 부가세율 comes from the
        ' environment only while chk부가세계산 is ticked and is 0 otherwise.
        m_전표.공급가액 = CDbl(cls공통.checknull(Trim(ed공급가액.Text), "D"))
        m_전표.부가세 = CDbl(cls공통.checknull(Trim(ed부가세.Text), "D"))
        If chk부가세계산.Checked Then
            m_전표.부가세율 = g_작업환경.d부가세율
        Else
            m_전표.부가세율 = 0
        End If

        m_전표.합계금액 = CDbl(cls공통.checknull(Trim(ed합계금액.Text), "D"))
        m_전표.운반비 = CDbl(cls공통.checknull(Trim(ed운반비.Text), "D"))
        m_전표.외상금액 = CDbl(cls공통.checknull(Trim(ed외상금액.Text), "D"))

        m_전표.상대계정금액 = 0
        m_전표.현금금액 = CDbl(cls공통.checknull(Trim(ed현금금액.Text), "D"))

        m_전표.은행금액 = CDbl(cls공통.checknull(Trim(ed은행금액.Text), "D"))

        m_전표.계좌번호 = ""
        m_전표.계좌명 = ""
        m_전표.은행명 = ""

        Dim sA() As String
        ' The account combo text is expected as number=name=bank, as in "123=name=bank". When it
        ' has fewer than three parts, all three fields stay blank instead of being partly filled.
        Dim s As String = Trim(cb계좌번호.Text)
        If s <> "" Then
            sA = s.Split("="c)
            If UBound(sA) >= 2 Then
                m_전표.계좌번호 = sA(0)
                m_전표.계좌명 = sA(1)
                m_전표.은행명 = sA(2)
            End If
        End If

        m_전표.카드거래종류 = cls카드거래종류.거래
        m_전표.카드금액 = CDbl(cls공통.checknull(Trim(ed카드금액.Text), "D"))

        s = Trim(cb카드번호.Text)
        ' The card division, number and name are all taken from the same trimmed combo text by the
        ' cls카드번호 helpers.
        m_전표.카드구분 = cls카드번호.get카드구분(s)
        m_전표.카드번호 = cls카드번호.get카드번호(s)
        m_전표.카드명 = cls카드번호.get카드명(s)

        m_전표.카드수수료율 = CDbl(cls공통.checknull(lb카드수수료율.Text, "D"))
        m_전표.카드수수료 = 0.0

        m_전표.어음금액 = CDbl(cls공통.checknull(Trim(ed어음금액.Text), "D"))
        m_전표.어음번호 = Trim(ed어음번호.Text)

        m_전표.적요 = DatabaseManager.EStr(ed적요.Text)
        m_전표.비고 = DatabaseManager.EStr(ed비고.Text)
        m_전표.내부전달사항 = ""
        m_전표.폐기여부 = "N"


        ' Mirrors the voucher header into the ledger, then reads the reception, repair, delivery
        ' and follow-up voucher fields from the dialog. Checkboxes are stored as "Y" or "N"
        ' strings.
        With m_대장
            .접수일자 = m_전표.거래일자
            .접수전표번호 = m_전표.전표번호
            .접수전표종류 = m_전표.전표종류

            .거래처코드 = m_전표.거래처코드
            .거래처명 = m_전표.거래처명

            .전화 = DatabaseManager.EStr(ed전화.Text)
            .긴급전화 = DatabaseManager.EStr(ed긴급전화.Text)
            .우편번호 = DatabaseManager.EStr(ed우편번호.Text)
            .주소 = DatabaseManager.EStr(ed주소.Text)
            .이메일 = DatabaseManager.EStr(ed이메일.Text)
            .접수장소 = DatabaseManager.EStr(ed접수장소.Text)
            .접수시간 = dt접수시간.Value
            .접수담당자 = DatabaseManager.EStr(ed접수담당자.Text)
            .접수내용 = DatabaseManager.EStr(ed접수내용.Text)
            .처리장소 = cb처리장소.Value
            .비고 = DatabaseManager.EStr(ed비고.Text)
            .방문예정일시 = dt방문예정일시.Value
            .출고예정일시 = dt출고예정일시.Value

            .무상AS여부 = "N"
            If chk무상AS여부.Checked Then .무상AS여부 = "Y"

            .처리상태 = cb처리상태.Value
            .처리완료여부 = "N"
            If chk처리완료여부.Checked Then .처리완료여부 = "Y"
            .처리일시 = dt처리일시.Value

            .처리방법 = cb처리방법.Value

            .처리담당자 = DatabaseManager.EStr(ed처리담당자.Text)
            .고장원인 = DatabaseManager.EStr(ed고장원인.Text)
            .처리내용 = DatabaseManager.EStr(ed처리내용.Text)

            .수리비 = 0.0
            m_전표.카드수수료 = .수리비

            .배송방법 = cb배송방법.Value

            ' Maps the delivery method code to the freight-burden code: 4, 6 and 8 give "1", 2
            ' gives "4", and any other code gives an empty value. The result is copied onto the
            ' voucher below.
            Select Case .배송방법
                Case "4", "6", "8"
                    .운반비부담 = "1"
                Case "2"
                    .운반비부담 = "4"
                Case Else
                    .운반비부담 = ""
            End Select

            .운반비 = CDbl(cls공통.checknull(ed운반비.Text, "D"))
            m_전표.운반비부담 = .운반비부담

            .운송장번호 = DatabaseManager.EStr(ed운송장번호.Text)

            .출고완료여부 = "N"
            If chk출고완료여부.Checked Then .출고완료여부 = "Y"
            .출고일자 = dt출고일자.Value
            .출고시간 = dt출고시간.Value
            .출고전표번호 = CInt(cls공통.checknull(ed출고전표번호.Text, "N"))
            .출고전표종류 = cls전표종류.AS출고
            .출고담당자 = DatabaseManager.EStr(ed출고담당자.Text)

            ' The return-item handling is always "2" and is copied onto the voucher, so both
            ' objects carry the same value.
            .AS환입품목처리방법 = "2"
            m_전표.환입품처리방법 = .AS환입품목처리방법

            .매출전표번호 = CInt(cls공통.checknull(ed매출전표번호.Text, "N"))
            .매출전표종류 = cls전표종류.매출

            .교체전표번호 = CInt(cls공통.checknull(ed교체전표번호.Text, "N"))
            .교체전표종류 = cls전표종류.매출

            .선출고완료여부 = "N"
            If chk선출고완료여부.Checked Then .선출고완료여부 = "Y"
            .선출고일자 = dt선출고일자.Value
            .선출고전표번호 = CInt(cls공통.checknull(ed선출고전표번호.Text, "N"))
            .선출고전표종류 = cls전표종류.AS선출고
            .선출고담당자 = DatabaseManager.EStr(ed선출고담당자.Text)

            .환입완료여부 = "N"
            If chk환입완료여부.Checked Then .환입완료여부 = "Y"
            .환입일자 = dt환입일자.Value
            .환입전표번호 = CInt(cls공통.checknull(ed환입전표번호.Text, "N"))
            .환입전표종류 = cls전표종류.AS선출고
            .환입담당자 = DatabaseManager.EStr(ed환입담당자.Text)
        End With

        ' The order matters. m_매출전표 is copied before init금액관련자료 runs and m_출고전표 after it, so only
        ' m_출고전표 receives what that call changes. 적요 is rebuilt from the 입고 grid only after both
        ' copies, so neither copy gets the rebuilt text.
        m_전표.copyTo(m_매출전표)

        m_전표.init금액관련자료()

        m_전표.copyTo(m_출고전표)
        m_전표.적요 = get적요(m_전표.거래처명, m_전표.전표종류, spread입고)

        ' The 출고 and 매출 copies then take their date, number and kind from the ledger, which makes
        ' them separate vouchers linked to this one. The 매출 copy gets its 비고 from the 출고비고 box.
        m_출고전표.거래일자 = m_대장.출고일자
        m_출고전표.전표번호 = m_대장.출고전표번호
        m_출고전표.전표종류 = m_대장.출고전표종류
        m_출고전표.비고 = ""

        m_매출전표.거래일자 = m_대장.출고일자
        m_매출전표.전표번호 = m_대장.매출전표번호
        m_매출전표.전표종류 = m_대장.매출전표종류
        m_매출전표.비고 = ed출고비고.Text '출고비고

    End Sub

    ''' <summary>
    ''' Shows the customer's outstanding balance. With the offset option on, the result is the sales
    ''' balance minus the purchase balance: for example 300000 − 120000 = 180000. With it off, a 매입
    ''' voucher shows the purchase balance and every other kind shows the sales balance. An empty
    ''' code or a failed lookup leaves the box blank, and the method always returns True.
    ''' </summary>
    Private Function setDialog외상잔액(ByVal 거래처코드 As String) As Boolean
        Dim d외상잔액 As Double
        Dim d매입잔액 As Double
        Dim d매출잔액 As Double
        Dim d기타잔액 As Double
        Dim s잔액 As String = ""

        If 거래처코드 <> "" AndAlso m_거래처원장.get거래처외상잔액(거래처코드, d매입잔액, d매출잔액, d기타잔액) Then
            If g_작업환경.거래처외상잔액_b상계후잔액표시여부 Then
                d외상잔액 = d매출잔액 - d매입잔액
            Else
                Select Case m_str전표종류
                    Case cls전표종류.매입
                        d외상잔액 = d매입잔액
                    Case Else
                        d외상잔액 = d매출잔액
                End Select
            End If
            s잔액 = cls작업환경.format_internal(d외상잔액)
        End If

        ed외상잔액.Text = s잔액
        Return True
    End Function

#End Region

End Class
