' Partial form class for an after-sales voucher that holds the form's state flags, checks a
' voucher before saving it, and opens the bank and card payment dialogs. Both save paths first
' commit pending grid edits, copy the dialog values into m_전표, and run the same checks in order:
' customer code, card and bank accounts, credit on the general customer, then the credit limit.
' Only after all checks pass does it add or update the voucher. Display options and window size
' are read from folder-scoped config when the form loads and written back by save화면구성.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports VB = Microsoft.VisualBasic
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the designer's component container only on an explicit dispose, not on
    ''' finalization, and then lets the base form release itself.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " 필드member들 및 상많은 함수들 포함 "
    ''' <summary>
    ''' Holds 22 entries: seventeen named product and amount headings followed by five empty
    ''' strings.
    ''' </summary>
    Private strFieldArray() As String = New String() _
        {"ID", "상품분류명", "상품제조사", "상품모델명", "상품코드", "상품명", "상품규격", "상품단위", _
         "현재고", "이전단가", "수량", "단가", "손익금액", "공급가", "부가세", "합계금액", "비고", _
         "", "", "", "", ""}
    Public m_str작업종류 As String = ""
    Public m_strCallerID As String = ""
    Public m_str상품코드 As String = ""
    ''' <summary>
    ''' Set to False after the bank or card dialog has been shown, even when that dialog saved
    ''' nothing.
    ''' </summary>
    Private m_bFinished As Boolean = True
    Public m_bModified As Boolean = False
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    Private m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Cleared while process현금금액 runs the cash calculation and restored afterward on both the
    ''' success path and the error path.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bIsFirstTime As Boolean = True
    Private m_str고객담당자 As String = ""
    Private m_dlg단가 As UnitPriceForm = New UnitPriceForm(ScreenId)
    Private m_b품목수정됨 As Boolean = False
    Private m_b전표저장됨 As Boolean = False
    Private spread임시 As FpSpread = New FpSpread
    Private m_bClosing As Boolean = False
    Private m_strOldCellValue As String = ""
    Private m_bFirstIntoDialog단가 As Boolean = True

    ''' <summary>
    ''' Returns True for every voucher type except 매출 and AS선출고, and also when credit limits are
    ''' switched off, because the function result is set to True before the Try. Any exception
    ''' returns False, which blocks saving.
    ''' </summary>
    Private Function check거래처여신한도액() As Boolean
        check거래처여신한도액 = True
        Try
            Dim str_파라메터() As String

            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    If g_작업환경.b거래처_여신한도적용여부 = False Then Exit Function
                    Dim d현재여신잔액 As Double = 0
                    ' Projected balance is receivables minus payables plus this voucher's credit
                    ' amount, e.g. 500 - 100 + 300 = 700.
                    d현재여신잔액 = m_거래처원장.외상매출잔액() - m_거래처원장.외상매입잔액() + m_전표.외상금액

                    Dim o여신한도 As New cls거래처여신한도(ScreenId)
                    o여신한도.거래처코드 = m_전표.거래처코드
                    o여신한도.read레코드()

                    ' A nonzero limit is enforced whenever the balance exceeds it, e.g. 700 > 600
                    ' fails. A zero limit fails any positive balance only when the zero-limit
                    ' config flag is True; otherwise that customer passes. Both `And` and `Or`
                    ' evaluate every operand.
                    If d현재여신잔액 > o여신한도.여신한도액 And (o여신한도.여신한도액 <> 0 Or g_작업환경.b거래처_여신한도0_사용여부 = True) Then
                        If o여신한도.여신한도액 = 0 Then
                            str_파라메터 = New String() _
                             {"거래처 [", m_전표.거래처명, "]의 여신한도액이 0 입니다.", vbCrLf, vbCrLf, _
                                "여신한도액을 증액하거나 환경설정에서 [거래처_여신한도0_사용여부]를 False로", vbCrLf, _
                                "변경한 후 계속할 수 있습니다.", vbCrLf, vbCrLf, _
                                "[거래처_여신한도0_사용여부]가 False로 지정되면 여신한도=0인 거래처는 여신한도를", vbCrLf, _
                                "검사하지 않습니다"}
                            MsgBox(String.Concat(str_파라메터), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Else
                            str_파라메터 = New String() _
                            {"거래처 [", m_전표.거래처명, "]의 여신한도액이 초과되었습니다.", vbCrLf, vbCrLf, _
                                "여신한도액을 증액한 후 계속할 수 있습니다.", vbCrLf, vbCrLf, _
                                "여신한도액은 [거래처정보관리]에서 등록할 수 있습니다.", vbCrLf, vbCrLf, _
                                "여신한도액 적용 여부는 회사환경 변수 [거래처_여신한도적용여부]를 사용합니다."}
                            MsgBox(String.Concat(str_파라메터), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        End If
                        Return False
                    End If
            End Select

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Save-and-continue path: the form stays open and the voucher is always added as new, whatever
    ''' its current number. The whole sub does nothing while its button is disabled, so shortcuts
    ''' that call it obey the same enable state.
    ''' </summary>
    Private Sub process저장후계속(Optional ByVal b명세서출력 As Boolean = False)
        If btn저장후계속.Enabled = False Then Exit Sub
        Dim bResult As Boolean = True

        ' Ends any in-progress cell edit in both grids so that getDialogItems reads the typed
        ' values rather than the old cell contents.
        processEditModeOff(cls전표종류.AS입고, spread입고, spread입고.ActiveSheet.ActiveRowIndex, spread입고.ActiveSheet.ActiveColumnIndex)
        processEditModeOff(cls전표종류.매출, spread매출, spread매출.ActiveSheet.ActiveRowIndex, spread매출.ActiveSheet.ActiveColumnIndex)
        getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' A nonzero card or bank amount needs a selected card or account; focus moves to the
        ' missing combo so the user can fix it.
        If (m_전표.카드금액 <> 0 And m_전표.카드번호 = "") Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb카드번호.Focus()
            Exit Sub
        End If
        If (m_전표.은행금액 <> 0 And m_전표.계좌번호 = "") Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb계좌번호.Focus()
            Exit Sub
        End If

        ' The configured general customer may not carry an outstanding credit amount.
        If m_전표.거래처코드 = cls작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            MsgBox("일반거래처 [" + cls작업환경.일반거래처코드 + "]는 외상거래를 할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ed외상금액.Focus()
            Exit Sub
        End If
        If Not check거래처여신한도액() Then Exit Sub
        bResult = process전표추가(b명세서출력)
    End Sub
    ''' <summary>
    ''' Same checks as process저장후계속, but the voucher number decides between an insert and an update.
    ''' The form closes only when that call returns True, so a failed save keeps the user's input on
    ''' screen.
    ''' </summary>
    Private Sub process저장후닫기(Optional ByVal b접수증출력 As Boolean = False)
        If btn저장후닫기.Enabled = False Then Exit Sub
        Dim bResult As Boolean = True

        processEditModeOff(cls전표종류.AS입고, spread입고, spread입고.ActiveSheet.ActiveRowIndex, spread입고.ActiveSheet.ActiveColumnIndex)
        processEditModeOff(cls전표종류.매출, spread매출, spread매출.ActiveSheet.ActiveRowIndex, spread매출.ActiveSheet.ActiveColumnIndex)
        getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처가 지정되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb거래처코드.Focus()
            Exit Sub
        End If
        If (m_전표.카드금액 <> 0 And m_전표.카드번호 = "") Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb카드번호.Focus()
            Exit Sub
        End If
        If (m_전표.은행금액 <> 0 And m_전표.계좌번호 = "") Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            cb계좌번호.Focus()
            Exit Sub
        End If
        If m_전표.거래처코드 = cls작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            MsgBox("일반거래처 [" + cls작업환경.일반거래처코드 + "]는 외상거래를 할 수 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ed외상금액.Focus()
            Exit Sub
        End If
        If Not check거래처여신한도액() Then Exit Sub
        ' A number of 0 means the voucher has not been stored yet.
        If m_전표.전표번호 = 0 Then
            bResult = process전표추가(b접수증출력)
        Else
            bResult = process전표갱신(b접수증출력)
        End If
        If bResult = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Rethrows a new exception that carries only the original message, after restoring
    ''' m_bDoEvents, so the flag is never left False.
    ''' </summary>
    Private Sub process현금금액()
        Try
            m_bDoEvents = False
            Call 현금계산및대입()
            ed현금금액.Focus()
        Catch ex As Exception
            m_bDoEvents = True
            Throw New Exception(ex.Message)
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' In single-account mode this only opens the account dropdown. Otherwise, outside view mode,
    ''' an empty or zero bank amount is prefilled from the credit amount. The dialog then receives
    ''' the voucher's date, number, types, memo and amount.
    ''' </summary>
    Private Sub process은행금액()
        Try
            If g_작업환경.b단일계좌사용 Then
                With cb계좌번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Sub
            End If
            If cls공통.checknull(VB.Trim(ed은행금액.Text), "D") = 0 And m_str작업종류 <> DatabaseManager.cls작업종류.조회 Then ed은행금액.Text = ed외상금액.Text

            ' Refreshes m_전표 so that the dialog gets the current on-screen values, including the
            ' prefilled amount.
            getDialogItems()
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim o은행 As New BankTransactionForm
            o은행.m_str작업종류 = m_str작업종류
            o은행.m_거래일자 = m_전표.거래일자
            o은행.m_전표번호 = m_전표.전표번호
            o은행.m_전표종류 = m_전표.전표종류
            o은행.m_전표종류명 = m_전표.전표종류명
            o은행.m_전표보조종류 = m_전표.전표보조종류
            o은행.m_n입출금구분 = m_전표.get입출금구분
            o은행.m_적요 = m_전표.적요
            o은행.m_d은행금액 = m_전표.은행금액
            o은행.ShowDialog()
            ' Only saved dialog data updates the form: the amount box gets the dialog total, and
            ' the combo gets the first account as number=name=bank, or is cleared if no account
            ' came back.
            If o은행.m_bWrittenData = True Then
                ed은행금액.Text = cls작업환경.format_internal(o은행.m_d합계금액)
                If o은행.m_str첫번째계좌번호 <> "" Then
                    cb계좌번호.Text = String.Concat(New String() {o은행.m_str첫번째계좌번호, "=", o은행.m_str첫번째계좌명, "=", o은행.m_str첫번째계좌은행명})
                Else
                    cb계좌번호.Text = ""
                End If
            End If
            m_bFinished = False
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors process은행금액 for card payments, but the dialog also receives the customer code and
    ''' card transaction type. The result is accepted when the dialog reports m_bModified.
    ''' </summary>
    Private Sub process카드금액()
        Try
            If g_작업환경.b단일카드사용 Then
                With cb카드번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Sub
            End If

            If cls공통.checknull(VB.Trim(ed카드금액.Text), "D") = 0 And m_str작업종류 <> DatabaseManager.cls작업종류.조회 Then ed카드금액.Text = ed외상금액.Text
            getDialogItems()
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim o카드 As New CardAmountForm
            o카드.m_str작업종류 = m_str작업종류
            o카드.m_거래일자 = m_전표.거래일자
            o카드.m_전표번호 = m_전표.전표번호
            o카드.m_전표종류 = m_전표.전표종류
            o카드.m_전표종류명 = m_전표.전표종류명
            o카드.m_전표보조종류 = m_전표.전표보조종류
            o카드.m_거래처코드 = m_전표.거래처코드
            o카드.m_카드거래종류 = m_전표.카드거래종류
            o카드.m_적요 = m_전표.적요
            o카드.m_d카드금액 = m_전표.카드금액
            o카드.ShowDialog()

            If o카드.m_bModified Then
                ed카드금액.Text = cls작업환경.format_internal(o카드.m_d합계금액)
                ' Combo text is built as type=number=name, the same =-joined shape used for the
                ' bank account combo.
                cb카드번호.Text = o카드.m_str첫번째카드구분 + "=" + o카드.m_str첫번째카드번호 + "=" + o카드.m_str첫번째카드명
                lb카드은행명.Text = o카드.m_str첫번째카드은행명
            End If
            m_bFinished = False
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process어음금액()
        Try

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Close still runs the form's closing events, and any error they raise is shown here instead
    ''' of propagating.
    ''' </summary>
    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Tooltips default to on and are turned off only by a stored "false". The window size is
    ''' applied only when both stored values are nonzero, clamped to 1024x768, so 1280x900 becomes
    ''' 1024x768.
    ''' </summary>
    Private Sub load화면구성()
        Me.chk툴팁표시.Checked = True
        Dim str사용여부 As String = cls공통.checknull(cls환경설정.getConfigString폴더별("툴팁표시여부", cls공통.getScrId(ScreenId)), "S").ToLower
        If str사용여부 = "false" Then Me.chk툴팁표시.Checked = False
        ToolTip1.Active = Me.chk툴팁표시.Checked

        Dim configValue As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2210-Width", ""), "N")
        Dim configValue2 As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2210-Height", ""), "N")

        If configValue <> 0 And configValue2 <> 0 Then
            If configValue > 1024 Then configValue = 1024
            If configValue2 > 768 Then configValue2 = 768
            Me.Width = configValue
            Me.Height = configValue2
        End If

        Dim strValue As String
        ' Column checkboxes are turned on only by "true", and 품목손익 is turned off only by "false".
        ' A missing key leaves the designer default unchanged.
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-분류명표시", "")).ToLower
        If strValue = "true" Then Me.chk분류명.Checked = True
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-제조사표시", "")).ToLower
        If strValue = "true" Then Me.chk제조사.Checked = True
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-모델명표시", "")).ToLower
        If strValue = "true" Then Me.chk모델명.Checked = True
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-품번표시", "")).ToLower
        If strValue = "true" Then Me.chk품번.Checked = True
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-규격표시", "")).ToLower
        If strValue = "true" Then Me.chk규격.Checked = True
        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-단위표시", "")).ToLower
        If strValue = "true" Then Me.chk단위.Checked = True

        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-품목손익", "")).ToLower
        If strValue = "false" Then Me.chk손익금액.Checked = False

        strValue = VB.Trim(cls환경설정.getConfigString폴더별("2210-상계후잔액", "")).ToLower
        If strValue = "true" Then Me.chk상계후잔액.Checked = True
    End Sub
    ''' <summary>
    ''' Writes the same keys that load화면구성 reads. The tooltip flag goes into the screen-specific
    ''' folder, while the rest use the "" folder. Checkbox Booleans are converted to "True"/"False"
    ''' text under Option Strict Off, and the loader lowercases that text before comparing it.
    ''' </summary>
    Private Sub save화면구성()
        cls환경설정.setConfigString폴더별("툴팁표시여부", Me.chk툴팁표시.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("2210-Width", CStr(Me.Width), "")
        cls환경설정.setConfigString폴더별("2210-Height", CStr(Me.Height), "")

        cls환경설정.setConfigString폴더별("2210-분류명표시", Me.chk분류명.Checked, "")
        cls환경설정.setConfigString폴더별("2210-제조사표시", Me.chk제조사.Checked, "")
        cls환경설정.setConfigString폴더별("2210-모델명표시", Me.chk모델명.Checked, "")
        cls환경설정.setConfigString폴더별("2210-품번표시", Me.chk품번.Checked, "")
        cls환경설정.setConfigString폴더별("2210-규격표시", Me.chk규격.Checked, "")
        cls환경설정.setConfigString폴더별("2210-단위표시", Me.chk단위.Checked, "")

        cls환경설정.setConfigString폴더별("2210-품목손익", Me.chk손익금액.Checked, "")
        cls환경설정.setConfigString폴더별("2210-상계후잔액", Me.chk상계후잔액.Checked, "")
    End Sub

#End Region

End Class
