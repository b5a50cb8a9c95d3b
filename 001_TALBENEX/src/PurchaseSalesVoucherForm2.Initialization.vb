' Partial form class that prepares a voucher-entry screen, reconfigures it for the current voucher
' type and checks its amounts. initFirst runs once at setup: it loads configuration and
' permissions, creates the ledger and master helper objects, fills the staff, account, card and
' warehouse combos, and sets checkbox defaults from g_작업환경 according to m_str전표종류. 전표종류별_환경설정
' works from m_전표.전표종류 instead. It resets labels and enabled states to defaults, then applies
' per-type overrides, so it can be called again whenever the type changes. do금액검사 reads only m_전표
' and reports a mismatch by throwing, so its caller must catch.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    '-----------------------

    Private Function initFirst() As Boolean
        Try
            ' Configuration is loaded first inside the Try, so a failure here skips all later
            ' setup and initFirst returns False after disErrMsg reports it.
            Call Me.loadConfig()

            m_bModified = False

            Me.setAuthority()

            ' Every helper object is created anew on each call; seven of them take ScreenId, the
            ' account and card detail objects take an empty string, and the 어음대장 object takes no
            ' argument.
            m_이전전표 = New cls전표(ScreenId)
            m_계정원장 = New cls계정원장(ScreenId)
            m_계좌내역 = New cls은행계좌내역("")
            m_카드내역 = New cls카드내역("")
            m_어음대장 = New 어음관련.cls어음대장
            m_매입매출장 = New cls매입매출장(ScreenId)
            m_거래처원장 = New cls거래처원장(ScreenId)
            m_신용카드 = New cls신용카드(ScreenId)
            m_상품 = New cls상품마스터(ScreenId)
            m_거래처 = New cls거래처마스터(ScreenId)

            '영업담당자 리스트 선정/입력 --------------------
            cb영업담당자.Items.Clear()

            ' The combo is filled first, then its text is set to the current worker's name as the
            ' default entry.
            cls직원마스터.load직원목록(ScreenId, cb영업담당자)
            cb영업담당자.Text = g_작업환경.작업자명
            '----------------------------------------------------
            Dim bLoaded카드리스트 As Boolean = False
            Dim str카드구분 As String = ""
            ' The trade date control is set from m_거래일자 before set전표종류 is called; the vat flag and
            ' the card-kind Select below run only after that call.
            dt거래일자.Value = m_거래일자
            Call set전표종류()

            chk상계후잔액.Checked = g_작업환경.거래처외상잔액_b상계후잔액표시여부

            Call Me.set부가세계산여부()

            chk손익금액.Enabled = False

            bLoaded카드리스트 = True

            ' Example: for 매출 the profit checkbox becomes enabled and the card kind is 판매, while
            ' 매입 gets 구매; any type not listed leaves bLoaded카드리스트 False, so neither the account
            ' combo nor the card combo is loaded.
            Select Case m_str전표종류
                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                    str카드구분 = cls카드구분.구매
                Case cls전표종류.매출, cls전표종류.AS선출고
                    chk손익금액.Enabled = True
                    str카드구분 = cls카드구분.판매
                Case cls전표종류.데모위탁, cls전표종류.판매위탁
                    str카드구분 = cls카드구분.판매
                Case Else
                    bLoaded카드리스트 = False
            End Select

            If bLoaded카드리스트 Then
                Call g_작업환경.load계좌리스트(cb계좌번호)

                Call g_작업환경.load카드리스트(cb카드번호, str카드구분)
            End If
            '창고리스트--------------------------------------------
            Call cls창고정보.load창고리스트(cb창고번호, "", True)
            ' The list is loaded with True and its first item is then removed before index 0 is
            ' selected, so the default is the first entry after the removed one; an empty list
            ' makes RemoveAt or SelectedIndex throw, and initFirst then returns False.
            cb창고번호.Items.RemoveAt(0)

            cb창고번호.SelectedIndex = 0

            ' The second warehouse combo gets the same treatment; 전표종류별_환경설정 shows it only for
            ' 재고이동.
            Call cls창고정보.load창고리스트(cb창고번호2, "", True)
            cb창고번호2.Items.RemoveAt(0)
            cb창고번호2.SelectedIndex = 0
            '창고리스트--------------------------------------------

            '-------------------------------------------------------
            cb계좌번호.Enabled = False
            llb은행금액.Enabled = True
            cb카드번호.Enabled = False
            llb카드금액.Enabled = True
            ' Both combos start disabled and are enabled only by the single-account or single-card
            ' setting, while the amount links stay enabled either way.
            If g_작업환경.b단일계좌사용 Then cb계좌번호.Enabled = True
            If g_작업환경.b단일카드사용 Then cb카드번호.Enabled = True
            '-------------------------------------------------------

            chk거래처최근단가사용.Checked = g_작업환경.b거래처_최근단가사용

            Me.initspread매입매출장()

            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    Private Sub set부가세계산여부()
        ' The box is cleared first so that Case Else leaves it unchecked; purchase-side and stock
        ' types take b부가세계산여부_매입, while sales-side types, AS입고 and AS출고 take b부가세계산여부.
        chk부가세계산.Checked = False

        Select Case m_str전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.재고조정
                chk부가세계산.Checked = g_작업환경.b부가세계산여부_매입
            Case cls전표종류.정상품전환
                chk부가세계산.Checked = g_작업환경.b부가세계산여부_매입
            Case cls전표종류.매출, cls전표종류.AS선출고
                chk부가세계산.Checked = g_작업환경.b부가세계산여부
            Case cls전표종류.AS입고, cls전표종류.AS출고
                chk부가세계산.Checked = g_작업환경.b부가세계산여부
            Case cls전표종류.AS교체
                chk부가세계산.Checked = g_작업환경.b부가세계산여부_매입
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                chk부가세계산.Checked = g_작업환경.b부가세계산여부
            Case cls전표종류.재고이동, cls전표종류.자체소모
                chk부가세계산.Checked = g_작업환경.b부가세계산여부_매입
            Case Else
        End Select
    End Sub

    Private Function initDialogItems() As Boolean
        Try
            ' A False from resetDialogItems exits the Try and falls through to Return False with
            ' no error message; only an exception is reported.
            If Not resetDialogItems() Then Exit Try

            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False
    End Function

    Private Sub load상대계정과목()
        ' The current text is saved because reloading the items can replace it; it is restored
        ' when non-blank, otherwise the 소모품비 "name=code" entry becomes the default.
        Dim str코드 As String = cb상대계정코드.Text
        Dim str계정그룹식별자() As String = {"비품", "소모품비"}
        Call cls계정과목.load계정과목By그룹식별자(str계정그룹식별자, cb상대계정코드)

        If Trim(str코드) <> "" Then
            cb상대계정코드.Text = str코드
        Else
            cb상대계정코드.Text = cls계정명.소모품비 + "=" + cls계정코드.소모품비
        End If
    End Sub

    Private Sub 전표종류별_환경설정(Optional ByVal b카드목록가져오기 As Boolean = False)
        ' Everything is enabled first, then re-disabled for the listed types, and the labels are
        ' reset to their defaults, so a type switch never leaves the previous type's settings
        ' behind.
        Call Me.set제목()

        Call enableDialogItems2(True)

        Select Case m_전표.전표종류
            Case cls전표종류.재고조정,
                cls전표종류.데모수탁, cls전표종류.데모위탁,
                cls전표종류.판매수탁, cls전표종류.판매위탁,
                cls전표종류.재고이동,
                cls전표종류.자체소모,
                cls전표종류.정상품전환, cls전표종류.AS입고
                Call enableDialogItems2(False)
            Case Else

        End Select

        llb대체계정.Visible = False
        cb상대계정코드.Items.Clear()
        cb상대계정코드.Visible = False
        lb창고번호.Text = "창고번호:"

        lb창고번호2.Visible = False
        cb창고번호2.Visible = False

        lb공급가액.Text = "공급가액:"
        lb세액.Text = "세액:"
        lb합계금액.Text = "합계금액:"
        lb적요.Text = "적요:"
        lb전달사항.Text = "전달사항:"
        lb영업담당자.Text = "영업담당자:"
        lb재고이동안내.Visible = False
        cb거래처코드.Enabled = True
        ' A leftover own-company "name=code" entry is cleared; the four internal types below then
        ' refill it and lock the combo.
        If cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드 Then cb거래처코드.Text = ""

        Select Case m_전표.전표종류
            Case cls전표종류.AS입고
                ed공급가액.Enabled = False
                ed부가세.Enabled = False
                ed합계금액.Enabled = False
                cb운반비부담.Enabled = True
                ed운반비.Enabled = True
                ed내부전달사항.Enabled = True
                cb영업담당자.Enabled = True
                ' AS입고 preselects this freight option by its exact "text=code" string.
                cb운반비부담.Text = "자사부담(후불)=4"
                lb적요.Text = "증상:"
                lb전달사항.Text = "내부전달:"
                lb영업담당자.Text = "접수자:"
            Case cls전표종류.AS출고
                lb공급가액.Text = "수리비:"
                lb적요.Text = "수리내용:"
                lb전달사항.Text = "내부전달:"
                lb영업담당자.Text = "수리자:"
            Case cls전표종류.AS교체
                ed공급가액.Enabled = False
                ed부가세.Enabled = False
                ed합계금액.Enabled = False
                lb적요.Text = "교체사유:"
                lb전달사항.Text = "내부전달:"
                lb영업담당자.Text = "담당자:"
            Case cls전표종류.자체소모
                ed공급가액.Enabled = False
                ed부가세.Enabled = False
                ed합계금액.Enabled = False
                cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드
                cb거래처코드.Enabled = False
                llb대체계정.Visible = True
                cb상대계정코드.Visible = True

                Call load상대계정과목()
            Case cls전표종류.재고조정
                cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드
                cb거래처코드.Enabled = False
            Case cls전표종류.재고이동
                lb재고이동안내.Visible = True
                ed공급가액.Enabled = False
                ed부가세.Enabled = False
                ed합계금액.Enabled = False
                cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드
                cb거래처코드.Enabled = False
                lb창고번호.Text = "입고창고번호:"
                lb창고번호2.Visible = True
                cb창고번호2.Visible = True
            Case cls전표종류.정상품전환
                ed공급가액.Enabled = False
                ed부가세.Enabled = False
                ed합계금액.Enabled = False
                cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드
                cb거래처코드.Enabled = False
            Case Else
                cb거래처코드.Enabled = True
                If cb거래처코드.Text = cls작업환경.자사_거래처명 + "=" + cls작업환경.자사_거래처코드 Then cb거래처코드.Text = ""
        End Select

        ' The profit box is checked only for 매출 and AS선출고, and this is done before setVisible손익금액
        ' is called.
        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                chk손익금액.Checked = True
            Case Else
                chk손익금액.Checked = False
        End Select

        Call Me.setVisible손익금액()

        ' Freight fields are locked for 매입 and for the internal stock types; every other type
        ' keeps whatever state was set earlier.
        Select Case m_전표.전표종류
            Case cls전표종류.매입
                cb운반비부담.Enabled = False
                ed운반비.ReadOnly = True
                ed운반비.Enabled = False
            Case cls전표종류.재고조정, cls전표종류.재고이동,
                cls전표종류.자체소모, cls전표종류.정상품전환
                cb운반비부담.Enabled = False
                ed운반비.ReadOnly = True
                ed운반비.Enabled = False
            Case Else
        End Select

        Call set전표종류별색상()

        Dim sucess As Boolean = True
        Dim str카드구분 As String = ""
        chk매입세금계산서수령여부.Visible = False

        ' For a type with no card kind the card combo is emptied; otherwise the list is reloaded
        ' only when b카드목록가져오기 is True, which is not the default.
        Select Case m_전표.전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                str카드구분 = cls카드구분.구매

                If m_전표.전표종류 = cls전표종류.매입 Then chk매입세금계산서수령여부.Visible = True
            Case cls전표종류.매출, cls전표종류.AS선출고
                str카드구분 = cls카드구분.판매
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                str카드구분 = cls카드구분.판매
            Case Else
                sucess = False
                cb카드번호.Items.Clear()
        End Select

        If sucess And b카드목록가져오기 Then
            Call g_작업환경.load카드리스트(cb카드번호, str카드구분)
            ' The stored card is shown again as 카드구분=카드번호=카드명=카드은행명, but only when a card number
            ' exists.
            If m_전표.카드번호 <> "" Then cb카드번호.Text = m_전표.카드구분 + "=" + m_전표.카드번호 + "=" + m_전표.카드명 + "=" + m_전표.카드은행명
        End If
    End Sub

    Private Sub do금액검사()
        ' Example: with 공급가액 100000 and 부가세 10000, 합계금액 must be exactly 110000, or focus moves to
        ' the total field and the check throws.
        If m_전표.합계금액 <> m_전표.공급가액 + m_전표.부가세 Then
            ed합계금액.Focus()
            Throw New Exception("공급가액+부가세액이 합계금액과 일치하지 않습니다")
        End If

        Dim num총합 As Double = m_전표.합계금액

        ' Freight is added only when 운반비부담 is "1". Example: 합계 110000 plus 운반비 5000 requires
        ' 외상+현금+은행+카드+어음 to total 115000.
        If m_전표.운반비부담 = "1" Then
            num총합 = num총합 + m_전표.운반비
        End If

        With m_전표
            If num총합 <> .외상금액 + .현금금액 + .은행금액 + .카드금액 + .어음금액 Then
                Throw New Exception("합계금액+운반비와 나머지 항목을 합산한 금액이 일치하지 않습니다.")
            End If
        End With
    End Sub
End Class
