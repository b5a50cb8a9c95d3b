' Moves data between the inter-branch voucher form's controls and the shared voucher object m_전표,
' and prepares the form for add, modify and view modes. getDialogItems copies control values into
' m_전표, while setDialogItems reads the stored voucher by number and pushes it back into the
' controls, loading the other branch's warehouse list along the way. initForms drives the order of
' work: initialization, tool state, then per-mode loading of the voucher and its spread rows. In
' modify mode the loaded voucher is copied to m_이전전표 before a new number is assigned. setAuthority
' and setToolStatus enable buttons and toolbar tools from permission records and the current mode.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports TALBENEX.DatabaseManager

Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    '변수

    Private Sub getDialogItems()
        '화면의 데이타 항목의 값을 읽어온다
        'Header
        m_전표.거래일자 = dt거래일자.Value.Date
        m_전표.전표번호 = CInt(cls공통.checknull(ed전표번호.Text, "N"))
        m_전표.전표종류 = CStr(ucb전표종류.Value)
        m_전표.전표종류명 = ucb전표종류.Text
        ' 전표보조종류 is fixed at "1" for every voucher saved from this form.
        m_전표.전표보조종류 = "1"
        m_str전표종류 = m_전표.전표종류
        ' In add mode the previous-voucher, related-voucher and last-modified fields are reset to
        ' 0001-01-01, zero and empty strings, so a new voucher carries no links left over in m_전표;
        ' other modes keep whatever setDialogItems loaded.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            With m_전표
                .이전거래일자 = CDate("0001-01-01")
                .이전전표번호 = 0
                .이전전표종류 = ""
                .관련일자 = CDate("0001-01-01")
                .관련전표번호 = 0
                .관련전표종류 = ""
                .최종수정일자 = CDate("0001-01-01")
                .최종수정자 = ""
            End With
        End If
        ' Combo texts use the "name=code" form written by setDialogItems, so index 1 of
        ' getSplitValue picks the code and index 0 the name.
        m_전표.거래처코드 = cls공통.getSplitValue(VB.Trim(cb거래처코드.Text), 1)
        m_전표.거래처명 = cls공통.getSplitValue(VB.Trim(cb거래처코드.Text), 0)
        m_전표.창고번호 = CInt(cls공통.getSplitValue(cb창고번호.Text, 1))
        m_전표.창고번호2 = CInt(cls공통.getSplitValue(cb창고번호2.Text, 1))
        m_전표.고객담당자 = cb영업담당자.Text
        ' Only the two inter-branch kinds get the 상품 account; any other kind stores an empty
        ' account code and name.
        Select Case m_전표.전표종류
            Case cls전표종류.사업장입고
                m_전표.계정코드 = cls계정코드.상품
                m_전표.계정명 = CStr(cls계정명.상품)
            Case cls전표종류.사업장출고
                m_전표.계정코드 = cls계정코드.상품
                m_전표.계정명 = CStr(cls계정명.상품)
            Case Else
                m_전표.계정코드 = ""
                m_전표.계정명 = ""
        End Select
        m_전표.공급가액 = CDbl(cls공통.checknull(Trim(ed공급가액.Text), "D"))
        m_전표.부가세 = CDbl(cls공통.checknull(Trim(ed부가세.Text), "D"))
        ' The VAT rate follows the checkbox: checked takes the environment rate, unchecked stores
        ' 0. setDialogItems reverses this by checking the box whenever the stored rate is not
        ' zero.
        If chk부가세계산.Checked Then
            m_전표.부가세율 = g_작업환경.d부가세율
        Else
            m_전표.부가세율 = 0.0#
        End If
        m_전표.합계금액 = CDbl(cls공통.checknull(Trim(ed합계금액.Text), "D"))
        m_전표.운반비부담 = cls공통.getSplitValue(VB.Trim(cb운반비부담.Text), 1)
        m_전표.운반비 = CDbl(cls공통.checknull(Trim(ed운반비.Text), "D"))
        ' The whole total goes to 외상금액, and every cash, bank, card and note field is zeroed or
        ' emptied, so this form records no settlement split.
        m_전표.외상금액 = m_전표.합계금액
        m_전표.상대계정금액 = 0
        m_전표.현금금액 = 0
        m_전표.은행금액 = 0
        m_전표.계좌번호 = ""
        m_전표.계좌명 = ""
        m_전표.은행명 = ""
        m_전표.카드거래종류 = ""
        m_전표.카드금액 = 0
        m_전표.카드구분 = ""
        m_전표.카드번호 = ""
        m_전표.카드명 = ""
        m_전표.카드수수료율 = 0
        m_전표.카드수수료 = 0
        m_전표.어음금액 = 0
        m_전표.어음번호 = ""
        m_전표.적요 = Trim(ed적요.Text)
        m_전표.비고 = Trim(ed비고.Text)
        m_전표.내부전달사항 = Trim(ed내부전달사항.Text)
        m_전표.폐기여부 = "N"
        m_전표.카드사코드 = ""
    End Sub

    ''' <summary>
    ''' Scans the items in order and compares each item's code part after "=" with the number as
    ''' text. For example, item "A=3" matches n창고번호 3 because "3" = "3". The first match is
    ''' selected; with no match, SelectedIndex stays as it was.
    ''' </summary>
    Private Sub set창고번호(ByRef cb창고 As System.Windows.Forms.ComboBox, ByVal n창고번호 As Integer)
        Dim i As Integer
        For i = 0 To cb창고.Items.Count - 1
            If cls공통.getSplitValue(cb창고.GetItemText(cb창고.Items.Item(i)), 1) = CStr(n창고번호) Then
                cb창고.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Function setDialogItems() As Boolean
        '화면의 데이타 항목에 전표의 값을 출력시킨다
        setDialogItems = True
        ' A voucher number of 0 means none was chosen, so the controls are cleared and False is
        ' returned before any database read.
        If m_전표.전표번호 = 0 Then
            resetDialogItems()
            MsgBox(ScreenId & ": setDialogItems(): 전표번호가 지정되지 않았습니다.", MsgBoxStyle.Information)
            Return False
        End If
        Try

            ' The record is read using the date and number that initForms has already put into
            ' m_전표; on failure the controls are left untouched.
            If m_전표.get전표레코드(m_전표) = False Then
                Return False
            End If
            ' set제목 runs after the read so the title can show the loaded 거래처명 and phone numbers.
            set제목()
            dt거래일자.Value = m_전표.거래일자
            ed전표번호.Text = CStr(m_전표.전표번호)
            ucb전표종류.Text = m_전표.전표종류명
            ucb전표종류.Value = m_전표.전표종류
            cb거래처코드.Text = m_전표.거래처명 & "=" & m_전표.거래처코드
            m_str전표종류 = m_전표.전표종류
            '사업장정보 설정
            m_타사업장.사업장코드 = m_전표.거래처코드
            ' Every "$" is removed, so the code "100$197" becomes "100197" before the branch
            ' record is read.
            m_타사업장.사업장코드 = m_타사업장.사업장코드.Replace("$", "") '197 or 100$197
            m_타사업장.read레코드(m_타사업장.사업장코드)
            '창고정보 설정
            m_창고.DB명 = m_타사업장.DB명
            m_창고.DB소유자 = m_타사업장.DB소유자명
            ' Builds the database prefix for the warehouse query. DB명 "X" with owner "Y" gives
            ' "X.Y."; DB명 alone gives "X."; an empty DB명 passes an empty prefix.
            Dim str_db As String = ""
            If m_타사업장.DB명 <> "" Then
                str_db = m_타사업장.DB명
                If m_타사업장.DB소유자명 <> "" Then
                    str_db += "." & m_타사업장.DB소유자명
                End If
                str_db += "."
            End If
            ' The second warehouse list must be reloaded from the other branch before set창고번호
            ' runs, because that method searches only the items currently in the combo.
            cls창고정보.load창고리스트(cb창고번호2, str_db, False)
            set창고번호(cb창고번호2, m_전표.창고번호2)
            ' The own-warehouse combo is set directly by text in "name=code" form rather than by
            ' searching its items.
            cb창고번호.Text = m_전표.창고명 & "=" & CStr(m_전표.창고번호)
            If m_전표.부가세율 <> 0 Then
                chk부가세계산.Checked = True
            Else
                chk부가세계산.Checked = False
            End If
            ' Columns 13 and 14 hold the per-row 공급가 and 부가세, so they are shown only when VAT
            ' applies.
            With spread매입매출장.ActiveSheet
                .Columns(13).Visible = chk부가세계산.Checked
                .Columns(14).Visible = chk부가세계산.Checked
            End With
            ed부가세.ReadOnly = Not chk부가세계산.Checked
            ed공급가액.Text = cls작업환경.format_internal(m_전표.공급가액)
            ed부가세.Text = cls작업환경.format_internal(m_전표.부가세)
            ed합계금액.Text = cls작업환경.format_internal(m_전표.합계금액)
            cb운반비부담.Text = cls운반비부담.get명칭2(m_전표.운반비부담) _
                & "=" & m_전표.운반비부담
            ed운반비.Text = cls작업환경.format_internal(m_전표.운반비)
            ed적요.Text = m_전표.적요
            ed비고.Text = m_전표.비고
            ed내부전달사항.Text = m_전표.내부전달사항
            chk폐기여부.Checked = False
            If m_전표.폐기여부 = "Y" Then chk폐기여부.Checked = True

            ' An empty 고객담당자 falls back to m_str고객담당자, which set고객담당자 stores when a 거래처 is read.
            If m_전표.고객담당자 = "" Then
                m_전표.고객담당자 = m_str고객담당자  '최초 거래처 선택시 read후
            End If
            cb영업담당자.Text = m_전표.고객담당자

        Catch ex As Exception
            setDialogItems = False
            ' The original exception's full text is rethrown, and initForms reports it through
            ' disErrMsg.
            Throw New Exception(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Reads one spread row into m_매입매출장. It returns False only when the sheet has no rows. A row
    ''' with an empty code in column 4 counts as a blank line: 상품코드 is cleared and True is returned.
    ''' </summary>
    Private Function getValueRowSpread매입매출장(ByVal row As Integer) As Boolean
        '스프레드의 1개행의 값을 읽어온다
        Try
            If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                Return False
            End If
            If Trim(spread매입매출장.ActiveSheet.Cells(row, 4).Text) = "" Then
                m_매입매출장.상품코드 = ""
                Return True '정상
            End If
            With spread매입매출장.ActiveSheet
                m_매입매출장.상품코드 = .Cells(row, 4).Text
                m_매입매출장.상품마스터.상품코드 = m_매입매출장.상품코드
                m_매입매출장.상품마스터.상품분류코드 = ""
                m_매입매출장.상품마스터.상품분류명 = .Cells(row, 1).Text
                m_매입매출장.상품마스터.상품제조사 = .Cells(row, 2).Text
                m_매입매출장.상품마스터.상품모델명 = .Cells(row, 3).Text
                m_매입매출장.상품마스터.상품명 = .Cells(row, 5).Text
                m_매입매출장.상품마스터.상품규격 = .Cells(row, 6).Text
                m_매입매출장.상품마스터.상품단위 = .Cells(row, 7).Text
                ' Columns 8 and 9 go straight to CDbl without checknull, so empty or non-numeric
                ' text raises an exception that is rethrown. The stock value is written to the
                ' shared cls상품마스터.상품현재고, not to m_매입매출장.
                m_매입매출장.상품마스터.매입가격 = CDbl(.Cells(row, 9).Text)
                cls상품마스터.상품현재고.상품현재고 = CDbl(.Cells(row, 8).Text)
                m_매입매출장.수량 = CDbl(cls공통.checknull(.Cells(row, 10).Text, "D"))
                m_매입매출장.단가 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
                m_매입매출장.공급가 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
                m_매입매출장.부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
                m_매입매출장.합계금액 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))
            End With
            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    Private Sub assign신규전표번호()
        ' When both single-account and single-card settings are on, no number is fetched: add mode
        ' sets 0 and other modes keep the current number. Otherwise a new number must be obtained
        ' or an exception is thrown. In both cases the number is displayed afterward.
        If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 Then
            If m_str작업종류 = cls작업종류.추가 Then m_전표.전표번호 = 0
        Else
            If set신규전표번호() = False Then
                Throw New Exception("신규 전표번호를 구하지 못했습니다. 다시 시도하여 주십시오.")
            End If
        End If
        dis전표번호()
    End Sub

    Private Function set신규전표번호() As Boolean
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자, "")
        ' A returned number of 0 is the failure signal from get신규전표번호.
        If m_전표.전표번호 = 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub dis전표번호()
        ed전표번호.Text = CStr(m_전표.전표번호)
    End Sub

    Private Sub setToolTips()
        ' Tooltips for the form and the toolbar are active only while chk툴팁표시 is checked; the
        ' texts are reassigned on every call.
        ToolTip1.Active = chk툴팁표시.Checked
        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked
        ToolbarsManager.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 전표를 조회합니다."
        ToolbarsManager.Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        ToolbarsManager.Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        ToolbarsManager.Tools("저장후명세서출력").SharedProps.ToolTipText = "전표를 저장한 후 거래명세서를 인쇄합니다."
        ToolbarsManager.Tools("저장후닫기").SharedProps.ToolTipText = "전표를 저장한 후 이 화면을 닫습니다."
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."

        ToolTip1.SetToolTip(cb거래처코드, "거래처를 선택하십시오." & vbCrLf & "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & vbCrLf & "검색된 거래처가 1개이면 자동선택됩니다.")
        ToolTip1.SetToolTip(ucb전표종류, "전표종류를 선택하십시오." & vbCrLf & vbCrLf & "입고=타사업장에서 입고된 물품을 입력합니다." & vbCrLf & "출고=타사업장에 출고한 물품을 입력합니다." & vbCrLf)
        ToolTip1.SetToolTip(ed운반비, "운반비를 별도로 처리할 때 사용합니다." & vbCrLf & "타사업장부담(선불)으로 운반비를 처리하면 타사업장의 비용으로 처리되며," & vbCrLf & "타사업장부담(후불)로 운반비를 처리하면 타사업장은 월말에 운반비를 결제해야 합니다." & vbCrLf & "자사업장부담(선불)로 처리하면 운반비는 운반비 비용으로 처리됩니다." & vbCrLf & "자사업부담(후결제)로 처리하면 운반비는 미지급금으로 처리되며," & vbCrLf & "월말에 미지급금 결제 시 상계처리됩니다.")
        ToolTip1.SetToolTip(chk부가세계산, "부가세포함 여부입니다." & vbCrLf & "부가세포함 하여 계산하려면 체크하십시오.")
        ToolTip1.SetToolTip(chk거래처최근단가사용, "단가에 거래처의 최근거래 단가를 사용합니다." & vbCrLf & "체크하지 않으면 상품정보에 등록된 단가를 사용합니다.")
        ToolTip1.SetToolTip(llb거래처, "사업장의 최근 거래내역을 조회합니다.")
        ToolTip1.SetToolTip(btn저장후계속, "전표를 저장한 후 전표입력 작업을 계속합니다.")
        ToolTip1.SetToolTip(btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(spread매입매출장, "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")

        ToolTip1.SetToolTip(ed내부전달사항, "사내용 전달사항을 입력합니다." & vbCrLf & "줄바꿈은 '\n'를 사용합니다.")


        ToolTip1.SetToolTip(chk고급, "추가 기능을 사용할 수 있습니다.")
        ToolTip1.SetToolTip(chk바코드사용, "상품별로 바코드를 미리 등록해 놓은 경우 품명을 검색하는 대신 바코드 스캐너로 스캔하여" & vbCrLf & "상품을 찾을 수 있습니다.")
        ToolTip1.SetToolTip(chk단가열에서다음행으로이동, "품명 열에서 바코드를 스캔하여 물품을 선택할 경우 수량 및 단가열 이후에 커서가" & vbCrLf & "다음행으로 이동되도록 합니다." & vbCrLf & "다음 물품의 바코드 스캔을 신속하게 하기 위함입니다.")

    End Sub

    Private Sub set제목()
        Dim str제목 As String
        Dim str거래처 As String = ""

        ' Name, emergency phone and phone are joined with ", ", skipping empty parts. For example,
        ' name "A" and phone "1" with no emergency phone give " (A, 1)"; when all are empty,
        ' nothing is appended.
        str거래처 = VB.Trim(m_전표.거래처명)
        If VB.Trim(m_전표.긴급전화) <> "" Then
            If str거래처 <> "" Then
                str거래처 &= ", "
            End If
            str거래처 &= m_전표.긴급전화
        End If
        If VB.Trim(m_전표.전화) <> "" Then
            If str거래처 <> "" Then
                str거래처 &= ", "
            End If
            str거래처 &= m_전표.전화
        End If
        If VB.Trim(str거래처) <> "" Then
            str거래처 = " (" & str거래처 & ")"
        End If
        str제목 = cls공통.getScrId(ScreenId) & "-" & cls전표.get전표종류명(m_str전표종류)
        ' The Select has only Case Else, so every voucher kind gets " 거래" in the title.
        Select Case m_전표.전표종류
            Case Else
                str제목 = str제목 & " 거래"
        End Select

        str제목 = str제목 & " [" & m_str작업종류 & "]"

        Me.Text = str제목 & str거래처
        cls공통.set윈도우제목(Me, Me.Text)
    End Sub

    Private Sub setAuthority()
        '※ setAuthority는 setToolTip 다음에 있어야 enable/disable 시킨 후 다시 원래의 설정값을 가지고 있을수있음
        '권한설정
        Dim b추가 As Boolean = btn저장후계속.Enabled
        Dim b수정 As Boolean = btn저장후닫기.Enabled
        setToolTips()
        Dim b사용권한_삭제 As Boolean = False '삭제는 복구가 필요한데, 인터페이스의 지원이 어려움
        btn저장후계속.Enabled = b사용권한_삭제
        btn저장후닫기.Enabled = b사용권한_삭제
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            ' If no permission record is read, both buttons stay disabled; a reject permission
            ' stops the form with an exception.
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have추가권한() Then btn저장후계속.Enabled = b추가
                    If .have수정권한() Then btn저장후닫기.Enabled = b수정
                    If .have조회권한() Then
                    End If
                    If .have모든권한() Then
                        btn저장후계속.Enabled = b추가
                        btn저장후닫기.Enabled = b수정
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub setToolStatus()
        ' The previous-voucher tool is enabled only in modify or view mode when a previous number
        ' exists. Statement and tax-invoice tools are enabled only for 사업장출고 in those modes.
        Dim b수정전전표 As Boolean = False
        Dim b거래명세서 As Boolean = False
        Dim b세금계산서 As Boolean = False
        Dim b저장후명세서 As Boolean = False
        Dim b저장후닫기 As Boolean = True

        Select Case m_str작업종류
            Case cls작업종류.수정, cls작업종류.조회
                If m_전표.이전전표번호 <> 0 Then b수정전전표 = True
                Select Case m_전표.전표종류
                    Case cls전표종류.사업장출고
                        b거래명세서 = True : b세금계산서 = True
                End Select
        End Select
        Select Case m_전표.전표종류
            Case cls전표종류.사업장출고
                b저장후명세서 = True
        End Select
        ' On a single-line If, both colon-separated assignments belong to Then, so view mode alone
        ' turns off save-and-print and save-and-close.
        If m_str작업종류 = cls작업종류.조회 Then b저장후명세서 = False : b저장후닫기 = False
        ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = b수정전전표
        ToolbarsManager.Tools("명세서").SharedProps.Enabled = b거래명세서
        ToolbarsManager.Tools("계산서").SharedProps.Enabled = b세금계산서
        ToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled = b저장후명세서
        ToolbarsManager.Tools("저장후닫기").SharedProps.Enabled = b저장후닫기
    End Sub

    Private Sub set고객담당자(ByVal str거래처코드 As String)
        ' An empty code clears the stored and displayed manager. When the master record cannot be
        ' read, the previous values are kept.
        If str거래처코드 = "" Then
            m_str고객담당자 = ""
            cb영업담당자.Text = ""
            Exit Sub
        End If
        Dim o거래처마스터 As New cls거래처마스터(ScreenId)
        With o거래처마스터
            .거래처코드 = str거래처코드
            If .read레코드() Then
                m_str고객담당자 = .고객담당자
                cb영업담당자.Text = .고객담당자
            End If
        End With
    End Sub

    Public Function initForms() As Boolean
        Dim d공급가액 As Double = 0
        Try
            ' A failure in either init step jumps to error_ and returns False; an exception is
            ' shown through disErrMsg, and Exit Function then returns the default False.
            If initFirst() = False Then
                GoTo error_
            End If
            If initDialogItems() = False Then
                GoTo error_
            End If

            Call setToolStatus()
            btn저장후계속.Enabled = False
            btn저장후닫기.Enabled = False
            ' The voucher kind chosen for the form is copied into m_전표 before the kind-specific
            ' setup runs.
            m_전표.전표종류 = m_str전표종류
            전표종류별_환경설정(False)
            Select Case m_str작업종류

                ' Add mode dates the voucher with the work date and enables both save buttons. If
                ' the spread already has rows, it recalculates totals, loads the 거래처's manager,
                ' disables save-and-continue and builds the 적요.
                Case cls작업종류.추가
                    m_전표.거래일자 = g_작업환경.작업일자
                    assign신규전표번호()
                    btn저장후계속.Enabled = True
                    btn저장후닫기.Enabled = True
                    ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False
                    If spread매입매출장.ActiveSheet.RowCount > 0 Then
                        calcSpread()
                        set고객담당자(m_str거래처코드)
                        btn저장후계속.Enabled = False
                        autoMake적요(True, True)
                    End If
                ' Modify mode loads the stored voucher and rows, then copies the voucher to m_이전전표
                ' before assigning a new number, so m_이전전표 keeps the old number. Bank and card
                ' detail records are copied from the old number to the new one unless single-use
                ' settings apply.
                Case cls작업종류.수정
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호
                    If setDialogItems() = False Then
                        Return False
                    End If
                    If cls매입매출장.loadSpread매입매출장2120(spread매입매출장, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, d공급가액, m_전표.부가세율) = False Then
                        Return False
                    End If
                    m_전표.copyTo(m_이전전표)
                    '전표번호 부여
                    m_전표.assign이전거래일자(m_이전전표)
                    assign신규전표번호()
                    If g_작업환경.b단일계좌사용 = False Then
                        If cls은행계좌내역.copy계좌내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then
                            Return False
                        End If
                    End If
                    If g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.copy카드내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then
                            Return False
                        End If
                    End If
                    btn저장후닫기.Enabled = True
                    ' Row 0 is read into m_매입매출장 before display품명 and the totals recalculation.
                    Call getValueRowSpread매입매출장(0)
                    Call display품명()
                    calcSpread()
                ' View mode loads the same data without copying or renumbering, then locks the
                ' header controls.
                Case cls작업종류.조회
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호
                    If setDialogItems() = False Then
                        Return False
                    End If
                    If cls매입매출장.loadSpread매입매출장2120(spread매입매출장, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, d공급가액, m_전표.부가세율) = False Then
                        Return False
                    End If
                    ' View mode is read-only and has no previous voucher, so nothing is copied.
                    ucb전표종류.Enabled = False
                    dt거래일자.Enabled = False
                    cb거래처코드.Enabled = False
                    ed비고.ReadOnly = True
                    ed내부전달사항.ReadOnly = True
                    Call getValueRowSpread매입매출장(0)
                    Call display품명()
                    calcSpread()
                ' Any other 작업종류 value is rejected with a message and False.
                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Return False
            End Select
            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try

' Reached only through GoTo when initFirst or initDialogItems fails.
error_:
        Return False

    End Function

End Class
