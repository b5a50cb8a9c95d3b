' Drives a Windows Forms screen for entering deposit and withdrawal vouchers. The caller sets
' m_거래일자, m_전표번호 and m_str전표종류, then initFirst loads saved settings, selects the voucher type and
' fills the account, bank-account and card lists, while initDialogItems clears the inputs.
' getDialogItems copies the controls into m_전표, and do금액검사 then checks the amounts held in m_전표,
' so getDialogItems must run first. setDialog외상잔액 shows a customer's credit balances and, when
' adding a voucher, can prefill the account and total from them.
Imports TALBENEX.DatabaseManager
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports DATAMgt

Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cb상대계정코드 As System.Windows.Forms.ComboBox
    Friend WithEvents ed수수료 As System.Windows.Forms.TextBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음번호 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처코드 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents cb계정코드 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Passed through cls공통.getScrId both as the settings folder key in loadConfig and saveConfig
    ''' and as the prefix of the window title.
    ''' </summary>
    Public Const ScreenId As String = "2110-입출금거래"
#Region "외부에서 사용자가 설정하는 변수들"
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    ''' <summary>
    ''' Must equal the trimmed DataValue of an item in ucb전표종류, otherwise initFirst throws.
    ''' </summary>
    Public m_str전표종류 As String
#End Region

#Region "내부에서 사용하는 변수들"
                                         ' For Open / Close
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Shared, so one value is seen by every open instance of this form.
    ''' </summary>
    Public Shared m_bFinished As Boolean = True
    Public Shared m_bModified As Boolean = False

#End Region

    Private m_old배경 As Color
    Private m_old전경 As Color

    ''' <summary>
    ''' Tooltips default to on; only a stored value that lowercases to exactly "false" turns them
    ''' off, so a missing or unreadable setting leaves them shown.
    ''' </summary>
    Private Sub loadConfig()
        chk툴팁표시.Checked = True
        Dim str툴팁표시여부 As String = cls공통.checknull(cls환경설정.getConfigString폴더별("툴팁표시여부", cls공통.getScrId(ScreenId)), "S").ToLower
        If str툴팁표시여부 = "false" Then
            chk툴팁표시.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CStr of a Boolean gives "True" or "False", which loadConfig lowercases before comparing, so
    ''' the setting round-trips.
    ''' </summary>
    Private Sub saveConfig()
        cls환경설정.setConfigString폴더별("툴팁표시여부", CStr(chk툴팁표시.Checked), cls공통.getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Builds the title as screen id, voucher type name, "전표 ", work type, then an optional
    ''' bracketed list of name, emergency phone and phone; for example a name "A", no emergency
    ''' phone and phone "123" give " (A, 123)".
    ''' </summary>
    Private Sub set제목()
        With Me
            '------------------------------------------------------------------------------------------------------------------
            '!!!!!! 제목줄에 표시될 거래처정보 만들기
            Dim str거래처정보 As String = ""

            '거래처명
            str거래처정보 = Trim(m_전표.거래처명)

            '긴급전화 (거래처명이 없으면 이것만)
            If Trim(m_전표.긴급전화) <> "" Then
                If str거래처정보 <> "" Then str거래처정보 &= ", "
                str거래처정보 &= m_전표.긴급전화
            End If

            '전화 (거래처명이나 긴급전화가 다 없으면 이것만)
            '-> 아니다 사용자가 거래처코드를 수정하면 거래처전화와 전표의 전화는 달라질 수 있다.
            '거래처명이나 전화를 화면에 나타나게 할 것이 아니라 화면의 전화번호를 나타냄이 낫겠다.
            If Trim(m_전표.전화) <> "" Then
                If str거래처정보 <> "" Then str거래처정보 &= ", "
                str거래처정보 &= m_전표.전화
            End If

            ' The parentheses are added only when at least one part was found, so an empty list
            ' adds nothing to the title.
            If Trim(str거래처정보) <> "" Then
                str거래처정보 = " (" & str거래처정보 & ")"
            End If

            '------------------------------------------------------------------------------------------------------------------
            .Text = cls공통.getScrId(ScreenId) & "-" & cls전표.get전표종류명(m_str전표종류) & "전표 " & m_str작업종류 & str거래처정보
            cls공통.set윈도우제목(CType(Me, System.Windows.Forms.Form), Me.Text)
        End With
    End Sub
    '전표종류별로 색을 지정한다.
    '입금전표 = 빨강, 출금전표 = 파랑

    '입금전표, 출금전표 은 변경하며 외의 전표에 대해서는 Default값으로 환원함
    '전표창 배경색 연빨강 vs. 연파랑
    '전표항목 배경색 연파랑 vs. 연빨강
    Private Sub setItemColor(ByVal str전표종류 As String)
        Dim itemcolor As New Color
        Dim itemcolor2 As New Color
        Dim itemcolor3 As New Color

        itemcolor = Color.Black

        Select Case str전표종류
            Case cls전표종류.입금
                itemcolor = Color.Red
                ' The two palettes are swapped between types: for a deposit the form is light red
                ' and the item panels light blue, and for a withdrawal it is the reverse.
                itemcolor2 = Color.FromArgb(255, 200, 200)
                itemcolor3 = Color.FromArgb(200, 200, 255)
            Case cls전표종류.출금
                itemcolor = Color.Blue
                itemcolor2 = Color.FromArgb(200, 200, 255)
                itemcolor3 = Color.FromArgb(255, 200, 200)
        End Select

        '글자색깔
        lb전표종류.ForeColor = itemcolor
        ucb전표종류.ForeColor = itemcolor
        lb합계금액.ForeColor = itemcolor
        ed합계금액.ForeColor = itemcolor

        '바탕색깔
        Me.BackColor = itemcolor2
        Me.pnl대상계정.BackColor = itemcolor3
        lb대상1.BackColor = itemcolor3
        chk세액.BackColor = itemcolor3
        lb대상3.BackColor = itemcolor3
        lb합계금액.BackColor = itemcolor3
        pnl지급수수료.BackColor = itemcolor3
    End Sub

    ''' <summary>
    ''' Returns True or throws; there is no path that returns False.
    ''' </summary>
    Private Function initFirst() As Boolean
        Dim i As Integer

        '화면속성 읽기
        loadConfig()

        ToolTip1.Active = chk툴팁표시.Checked

        '<전표 속성>
        '거래일자
        dt거래일자.Value = m_거래일자
        '전표번호, 복사원전표번호, 전표종류
        ed전표번호.Text = ""
        ed이전전표.Text = ""

        '전표종류
        For i = 0 To ucb전표종류.Items.Count - 1
            If Trim(ucb전표종류.Items(i).DataValue) = m_str전표종류 Then
                ucb전표종류.SelectedIndex = i
                Exit For
            End If
        Next
        ' The loop ends with i equal to Count only when no Exit For happened, which is how an
        ' unknown type is detected; an empty list also ends here.
        If i = ucb전표종류.Items.Count Then
            ' The error flag is set before throwing so that callers catching the exception can see
            ' that initialisation failed.
            m_b오류발생 = True
            Throw New Exception("'" & m_str전표종류 & "'는" & "알수 없는 전표종류입니다.")
        End If

        '계정코드, 공급가액, 부가세액, 운반비, 합계금액, 합계수량, 적요
        '상대계정코드, 상대계정금액, 현금금액, 은행금액, 카드수수료율, 카드수수료, 카드금액, 어음금액
        '은행명, 계좌번호, 계좌명, 카드거래종류, 카드구분, 카드번호, 카드명, 어음번호, 폐기여부
        '은 구분해서 값을 설정해준다
        Call set전표별환경()

        '---------------------------------------------------------------------
        '계정과목 로드
        '---------------------------------------------------------------------
        Common.g_작업환경.load계정과목(cb계정코드)  '계정코드
        Common.g_작업환경.load계정과목(cb상대계정코드)  '상대계정코드

        '---------------------------------------------------------------------
        '은행계좌 로드
        '---------------------------------------------------------------------
        Common.g_작업환경.load계좌리스트(cb계좌번호)  '계좌번호

        '---------------------------------------------------------------------
        '카드목록 로드
        '---------------------------------------------------------------------
        Select Case m_str전표종류
            ' Deposit vouchers list sales cards and withdrawal vouchers list purchase cards; any
            ' other type passes an empty filter.
            Case cls전표종류.입금
                Common.g_작업환경.load카드리스트(cb카드번호, cls카드구분.판매)
            Case cls전표종류.출금
                Common.g_작업환경.load카드리스트(cb카드번호, cls카드구분.구매)
            Case Else
                Common.g_작업환경.load카드리스트(cb카드번호, "")
        End Select


        initFirst = True
    End Function


    ''' <summary>
    ''' Resets the inputs for a new entry, but a bank account or card kept by its "fixed" checkbox
    ''' survives the reset.
    ''' </summary>
    Private Sub initDialogItems()
        lb상태.Text = ""

        cb거래처코드.Text = ""  '거래처코드
        ed외상매출잔액.Text = ""  '외상매출금
        ed카드외상매출잔액.Text = ""
        ed외상매입잔액.Text = ""  '외상매입금
        ed외상잔액.Text = ""
        lb전화.Text = ""  '전화

        cb계정코드.Text = ""  '계정코드
        ed공급가액.Text = ""  '공급가액
        ed부가세.Text = ""  '부가세액
        ' VAT is typed by hand only when the tax checkbox is off.
        ed부가세.ReadOnly = chk세액.Checked


        ed합계금액.Text = ""  '합계금액

        ed운반비.Text = ""  '운반비

        cb상대계정코드.Text = ""  '상대계정코드
        ed상대계정금액.Text = ""  '상대계정금액
        ed상대계정금액.ReadOnly = True

        ed현금금액.Text = ""  '현금금액
        ed은행금액.Text = ""  '은행금액
        If Not chk계좌고정.Checked Then
            cb계좌번호.Text = ""  '계좌번호
        End If
        ' The account combo is enabled only in single-account mode.
        cb계좌번호.Enabled = False
        If Common.g_작업환경.b단일계좌사용 Then
            cb계좌번호.Enabled = True
        End If
        ' Reapplies the selection handling for the kept account so the related fields match it
        ' again.
        If chk계좌고정.Checked Then
            Call do은행계좌선택처리()
        End If

        ed수수료.Text = ""  '카드수수료
        ed카드수수료율.Text = ""  '카드수수료율
        rb카드거래.Checked = True  '카드거래종류
        rb대금입금결제.Checked = False  '카드거래종류
        ' rb대금입금결제 was just cleared, so this takes the Else branch, and the fee fields end
        ' read-only with the calculation button disabled.
        If rb대금입금결제.Checked Then
            btn카드수수료계산.Enabled = True
            ed수수료.ReadOnly = False
            ed카드수수료율.ReadOnly = False
        Else
            btn카드수수료계산.Enabled = False
            ed수수료.ReadOnly = True
            ed카드수수료율.ReadOnly = True
        End If
        btn카드수수료계산.Enabled = False

        ed카드금액.Text = ""  '카드금액
        If Not chk카드고정.Checked Then
            cb카드번호.Text = ""  '카드번호
        End If
        cb카드번호.Enabled = False
        If Common.g_작업환경.b단일카드사용 Then
            cb카드번호.Enabled = True
        End If

        ed어음금액.Text = ""  '어음금액
        ed어음번호.Text = ""  '어음번호


        ed적요.Text = ""  '적요
        ed비고.Text = ""  '비고

        cb거래처코드.Focus()
    End Sub

    '<입력데이타 검증>
    '1)공급가액 + 부가세액 = 합계금액

    '2)입금전표
    'a.금액 = 금액 + 현금금액 + 은행금액 + 카드금액 + 카드수수료 + 어음금액
    '3)출금전표
    'a.금액 = 금액 + 현금금액 + 은행금액 + 카드금액 + 어음금액
    'b.합계금액 + 카드수수료 = 금액 + 현금금액 + 은행금액 + 카드금액 + 어음금액
    Private Function do금액검사() As Boolean
        Dim dTemp As Double

        '1)공급가액 + 부가세액 = 합계금액
        If m_전표.합계금액 <> (m_전표.공급가액 + m_전표.부가세) Then
            ed합계금액.Focus()
            Throw New Exception("[공급가액+부가세액]과 [합계금액]이 일치하지 않습니다")
        End If

        With m_전표
            dTemp = 0
            ' The comparisons are exact Double equality, and voucher types other than deposit and
            ' withdrawal skip the second check.
            Select Case .전표종류
                Case cls전표종류.입금
                    dTemp = .외상금액 + .상대계정금액 + .현금금액 + .은행금액 + .카드금액 + .카드수수료 + .어음금액
                    If .합계금액 <> dTemp Then
                        If MsgBox("[합계금액]과 [나머지 항목의 합계금액]이 일치하지 않습니다." & vbCrLf & vbCrLf & "계속하시겠습니까?", vbExclamation + vbYesNo) <> vbYes Then
                            Exit Function
                        End If
                    End If
                Case cls전표종류.출금
                    dTemp = .외상금액 + .상대계정금액 + .현금금액 + .은행금액 + .카드금액 + .어음금액
                    If (.합계금액 + .카드수수료) <> dTemp Then
                        If MsgBox("[합계금액+송금수수료]과 [나머지 항목의 합계금액]이 일치하지 않습니다." & vbCrLf & vbCrLf & "계속하시겠습니까?", vbExclamation + vbYesNo) <> vbYes Then
                            Exit Function
                        End If
                    End If
            End Select
        End With

        do금액검사 = True
    End Function

    ''' <summary>
    ''' Must run before do금액검사 and before anything that saves m_전표, because it is the only step that
    ''' moves control values into the voucher.
    ''' </summary>
    Private Sub getDialogItems()
        '전표속성(조건표비교)
        '전표번호, 전표종류, 전표보조종류, 이전전표번호, 이전전표종류, 관련전표번호, 관련전표종류
        m_전표.거래일자 = dt거래일자.Value.Date
        m_전표.전표번호 = CInt(cls공통.checknull(Trim(ed전표번호.Text), "N"))
        m_전표.전표종류 = Trim(ucb전표종류.Value)
        m_전표.전표종류명 = Trim(ucb전표종류.Text)
        m_전표.전표보조종류 = "1"

        ' A new voucher gets DateTime's minimum date, zero and empty strings for its previous,
        ' related and last-modified fields; on edits these keep whatever m_전표 already holds.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            m_전표.이전거래일자 = System.DateTime.Parse("0001-01-01")
            m_전표.이전전표번호 = 0
            m_전표.이전전표종류 = ""

            m_전표.관련일자 = System.DateTime.Parse("0001-01-01")
            m_전표.관련전표번호 = 0
            m_전표.관련전표종류 = ""

            m_전표.최종수정일자 = System.DateTime.Parse("0001-01-01")
            m_전표.최종수정자 = ""
        End If

        '편집항목(조건표비교)
        '거래처코드, 거래처명, 고객담당자, 계정코드, 계정명, 공급가액, 부가세액, 부가세율, 합계금액, 운반비, 합계수량, 외상금액
        '상대계정코드, 상대계정명, 상대계정금액, 현금금액, 은행금액, 계좌번호, 계좌명, 은행명, 카드거래종류, 카드금액, 카드구분, 카드번호, 카드명, 카드사코드, 카드수수료율, 카드수수료
        '어음금액, 어음번호, 적요, 비고, 폐기여부
        With Me
            ' The combo text holds name and code in one string, as in the "name=code" values
            ' setDialog외상잔액 writes; part 1 is the code and part 0 the name.
            m_전표.거래처코드 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 1)
            m_전표.거래처명 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 0)
            m_전표.고객담당자 = m_str고객담당자

            m_전표.계정코드 = cls공통.getSplitValue(Trim(cb계정코드.Text), 1)
            m_전표.계정명 = cls공통.getSplitValue(Trim(cb계정코드.Text), 0)

            m_전표.공급가액 = CDbl(cls공통.checknull(Trim(ed공급가액.Text), "D"))
            m_전표.부가세 = CDbl(cls공통.checknull(Trim(ed부가세.Text), "D"))
            ' The VAT rate is fixed at 10 whatever was entered.
            m_전표.부가세율 = 10

            m_전표.합계금액 = CDbl(cls공통.checknull(Trim(ed합계금액.Text), "D"))

            ' Freight and credit amount are always stored as 0, ignoring ed운반비, so the credit
            ' amount adds nothing in do금액검사.
            m_전표.운반비 = 0   '운반비

            m_전표.외상금액 = 0

            m_전표.상대계정코드 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 1)
            m_전표.상대계정명 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 0)

            m_전표.상대계정금액 = CDbl(cls공통.checknull(Trim(ed상대계정금액.Text), "D"))

            m_전표.현금금액 = CDbl(cls공통.checknull(Trim(ed현금금액.Text), "D"))
            m_전표.은행금액 = CDbl(cls공통.checknull(Trim(ed은행금액.Text), "D"))
            Dim str계좌번호코드 As String = Trim(cb계좌번호.Text)
            m_전표.계좌번호 = cls은행계좌.get계좌번호(str계좌번호코드)
            m_전표.계좌명 = cls은행계좌.get계좌명(str계좌번호코드)
            m_전표.은행명 = cls은행계좌.get은행명(str계좌번호코드)

            If rb카드거래.Checked Then
                m_전표.카드거래종류 = cls카드거래종류.거래
            Else
                m_전표.카드거래종류 = cls카드거래종류.입출금
            End If
            m_전표.카드금액 = CDbl(cls공통.checknull(Trim(ed카드금액.Text), "D"))   '카드금액
            m_전표.카드구분 = ""  '카드구분
            m_전표.카드번호 = ""  '카드번호
            m_전표.카드명 = ""  '카드명
            Dim str카드번호코드 As String = Trim(cb카드번호.Text)
            ' Card type, number and name are looked up only when a card is chosen; otherwise they
            ' stay empty.
            If str카드번호코드 <> "" Then
                m_전표.카드구분 = cls카드번호.get카드구분(str카드번호코드)
                m_전표.카드번호 = cls카드번호.get카드번호(str카드번호코드)
                m_전표.카드명 = cls카드번호.get카드명(str카드번호코드)
            End If
            m_전표.카드수수료율 = CDbl(cls공통.checknull(Trim(ed카드수수료율.Text), "D"))   '카드수수료율
            m_전표.카드수수료 = CDbl(cls공통.checknull(Trim(ed수수료.Text), "D"))   '카드수수료

            m_전표.어음금액 = CDbl(cls공통.checknull(Trim(ed어음금액.Text), "D"))
            m_전표.어음번호 = Trim(ed어음번호.Text)

            m_전표.적요 = Trim(ed적요.Text)
            m_전표.비고 = Trim(ed비고.Text)

            m_전표.폐기여부 = "N"

            m_전표.카드사코드 = ""
            ' A card voucher needs a customer record named by card type, number and name joined
            ' together; one is written as a new record if no record with that name exists, and its
            ' code becomes 카드사코드.
            If m_전표.카드번호 <> "" Then
                m_거래처.initAll()
                m_거래처.거래처명 = m_전표.카드구분 & m_전표.카드번호 & m_전표.카드명
                If Not m_거래처.exist거래처명(m_거래처.거래처명) Then
                    m_거래처.write거래처마스터레코드(m_거래처, DatabaseManager.cls작업종류.추가, False)

                End If
                m_전표.카드사코드 = m_거래처.거래처코드
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True even when the lookup fails. The four balance boxes are cleared first, so a
    ''' blank code or failed lookup leaves them empty.
    ''' </summary>
    Private Function setDialog외상잔액(ByVal 거래처코드 As String) As Boolean
        Dim 거래처원장 As cls거래처원장
        Dim 외상매출금 As Double
        Dim 외상매입금 As Double
        Dim dummy외상잔액 As Double
        Dim dummy카드외상매출금 As Double

        거래처원장 = New cls거래처원장("")
        ed외상매출잔액.Text = ""
        ed카드외상매출잔액.Text = ""
        ed외상매입잔액.Text = ""
        ed외상잔액.Text = ""
        If 거래처코드 <> "" Then   '거래처코드
            If 거래처원장.get거래처외상잔액(거래처코드, 외상매입금, 외상매출금, dummy카드외상매출금) Then
                ' The net balance is sales credit minus purchase credit; for example 30000 minus
                ' 50000 gives -20000.
                dummy외상잔액 = 외상매출금 - 외상매입금
                ed외상매출잔액.Text = cls작업환경.format_internal(외상매출금) '외상매출금
                ed카드외상매출잔액.Text = cls작업환경.format_internal(dummy카드외상매출금)
                ed외상매입잔액.Text = cls작업환경.format_internal(외상매입금) '외상매입금
                ed외상잔액.Text = cls작업환경.format_internal(dummy외상잔액)
                ' Prefilling happens only when adding: a negative net on a withdrawal sets the
                ' purchase-credit account and, in the example, a total of 20000, and a positive
                ' net on a deposit sets the sales-credit account with the net as the total.
                If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                    If m_str전표종류 = cls전표종류.출금 And dummy외상잔액 < 0 Then
                        cb계정코드.Text = "외상매입금=외입"
                        ed합계금액.Text = cls작업환경.format_internal(dummy외상잔액 * -1)
                    End If

                    If m_str전표종류 = cls전표종류.입금 And dummy외상잔액 > 0 Then
                        cb계정코드.Text = "외상매출금=외출"
                        ed합계금액.Text = cls작업환경.format_internal(dummy외상잔액)
                    End If
                End If
            End If
        End If
        setDialog외상잔액 = True
    End Function

End Class
