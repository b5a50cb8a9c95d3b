' Holds the designer controls and screen-state fields of the transfer voucher screen, plus helpers
' that open other voucher and lookup dialogs modally from it. process전표 picks one of three voucher
' forms by voucher kind and hands it a date and number, taken from the date picker for an add or
' from m_전표 otherwise. process수정전전표조회 temporarily rewrites m_전표 with its previous-voucher values,
' opens that voucher for viewing through process전표, then restores the saved numbers. The two
' customer lookups call getDialogItems before checking m_전표.거래처코드. get카드정보 fills m_신용카드 from a
' card number and then requires its record to be found.
Partial Public Class TransferVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Releases the designer component container only when disposing is True, meaning it was called
    ''' through Dispose() rather than finalization; the base form is disposed in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its date, with the time part dropped, becomes the trade date of a child voucher opened for
    ''' an add in process전표.
    ''' </summary>
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The Enabled state of its "조회" tool gates process수정전전표조회, which returns silently when that
    ''' tool is disabled.
    ''' </summary>
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents llb거래처 As System.Windows.Forms.LinkLabel
    Friend WithEvents llb외상잔액 As System.Windows.Forms.LinkLabel
    Friend WithEvents btn저장후계속 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장후닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' Shows the 적요 of m_대체전표 when dis계정별적요 runs.
    ''' </summary>
    Friend WithEvents lb품명 As System.Windows.Forms.Label
    Friend WithEvents lb상태 As System.Windows.Forms.Label

#End Region

#Region " Private Shared Members "

#End Region

#Region " Private Members "

        ''' <summary>
        ''' These fields are Public so a caller can set them before ShowDialog; process전표 sets the
        ''' same-named fields on a fresh instance of this very form.
        ''' </summary>
        Public m_str작업종류 As String = ""
        Public m_strCallerID As String = ""

        ''' <summary>
        ''' Zero is the number process전표 passes to a child form opened for an add.
        ''' </summary>
        Public m_전표번호 As Integer = 0
        Public m_str전표종류 As String = ""

        Public m_str거래처코드 As String = ""
        Public m_str거래처명 As String = ""

        '스프레드 컨트롤을 init를 했는지 체크(처음 한번만 해주기때문에)
        Private m_b스프레드초기화 As Boolean = True
        Private m_b자동저장 As Boolean = False

        Private m_bFinished As Boolean = True
        Private m_bModified As Boolean = False

        Private m_bCanceld As Boolean = True

        Private m_사용권한 As cls사용권한 = New cls사용권한("")
        Private m_b오류발생 As Boolean = False
        Private m_bDoEvents As Boolean = False

        Private m_bIsFirstTime As Boolean = True

        Private m_b자료수정됨 As Boolean = False
        Private m_b전표저장됨 As Boolean = False

        Private m_bClosing As Boolean = False

        Private m_strOldCellValue As String = ""

        Private m_bFirstIntoDialog단가 As Boolean = True

#End Region

#Region " Private Property "
#End Region

#Region " Private Method "

        ''' <summary>
        ''' Deletes the active row of the spread's active sheet; any exception is shown through
        ''' disErrMsg instead of being raised to the caller.
        ''' </summary>
        Private Sub process행삭제()
            Dim i As Int32

            Try
                With spread계정과목.ActiveSheet
                    i = .ActiveRowIndex
                    .RemoveRows(i, 1)

                End With
                ' Runs only after the removal, so calcSpread sees the sheet without the deleted
                ' row.
                Call calcSpread()
            Catch ex As Exception
                Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, MSG_SUB.normal)
            End Try
        End Sub

        Private Sub dis계정별적요()
            lb품명.Text = m_대체전표.적요
        End Sub

        ''' <summary>
        ''' Routes by voucher kind: 입금/출금 go to VoucherEntryForm, the 매입/매출 family to
        ''' PurchaseSalesVoucherForm2, 대체 to a new TransferVoucherForm. For example, 매입 with 추가
        ''' gives the 2120 form the picker's date and number 0, while any other action gives it
        ''' m_전표's date and number.
        ''' </summary>
        Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
            Dim scr2110 As New VoucherEntryForm()
            Dim scr2120 As New PurchaseSalesVoucherForm2()
            Dim scr2130 As New TransferVoucherForm()
            Dim d As New Point


            Select Case str전표종류
                Case cls전표종류.입금, cls전표종류.출금
                    ' Aligns the child's bottom-right corner with this form's: with this form at
                    ' X=100 and width 800 and a child 600 wide, the child lands at X=300. Only the
                    ' 2110 branch positions its form.
                    d.X = Me.Location.X + Me.Size.Width - scr2110.Size.Width
                    d.Y = Me.Location.Y + Me.Size.Height - scr2110.Size.Height

                    scr2110.Location = d
                    scr2110.Text = "2110-입출금거래 " & str작업종류
                    Select Case str작업종류
                        Case DatabaseManager.cls작업종류.추가
                            scr2110.m_거래일자 = Me.dt거래일자.Value.Date
                            scr2110.m_전표번호 = 0
                        Case Else
                            scr2110.m_거래일자 = m_전표.거래일자
                            scr2110.m_전표번호 = m_전표.전표번호
                    End Select
                    scr2110.m_str전표종류 = str전표종류
                    scr2110.m_str작업종류 = str작업종류
                    scr2110.m_strCallerID = cls공통.getScrId(Me.ScreenId)

                    ' ShowDialog cannot show a form that is already visible, so the other branch
                    ' hides it first; a form that was not visible is disposed once its dialog
                    ' closes.
                    If Not scr2110.Visible Then
                        Call scr2110.ShowDialog()

                        scr2110.Dispose()
                    Else
                        scr2110.Visible = False
                        scr2110.ShowDialog()
                    End If

                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, _
                     cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, _
                     cls전표종류.재고조정
                    scr2120.Text = "2120-매입/매출전표 " & str작업종류
                    Select Case str작업종류
                        Case DatabaseManager.cls작업종류.추가
                            scr2120.m_거래일자 = Me.dt거래일자.Value.Date
                            scr2120.m_전표번호 = 0
                        Case Else
                            scr2120.m_거래일자 = m_전표.거래일자
                            scr2120.m_전표번호 = m_전표.전표번호
                    End Select
                    scr2120.m_str전표종류 = str전표종류
                    scr2120.m_str작업종류 = str작업종류
                    scr2120.m_strCallerID = cls공통.getScrId(Me.ScreenId)

                    If Not scr2120.Visible Then
                        Call scr2120.ShowDialog()

                        scr2120.Dispose()
                    Else
                        scr2120.Visible = False
                        scr2120.ShowDialog()
                    End If
                Case cls전표종류.대체
                    scr2130.Text = "2130-대체전표 " & str작업종류
                    Select Case str작업종류
                        Case DatabaseManager.cls작업종류.추가
                            scr2130.m_거래일자 = Me.dt거래일자.Value.Date
                            scr2130.m_전표번호 = 0
                        Case Else
                            scr2130.m_거래일자 = m_전표.거래일자
                            scr2130.m_전표번호 = m_전표.전표번호
                    End Select
                    scr2130.m_str전표종류 = str전표종류
                    scr2130.m_str작업종류 = str작업종류
                    scr2130.m_strCallerID = cls공통.getScrId(Me.ScreenId)

                    If Not scr2130.Visible Then
                        Call scr2130.ShowDialog()

                        scr2130.Dispose()
                    Else
                        scr2130.Visible = False
                        scr2130.ShowDialog()
                    End If

                ' The AS 입고/출고/교체 kinds are accepted but open nothing and raise no error.
                Case cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체

                Case Else
                    ' Any other kind throws; the private callers here catch it and report it
                    ' through disErrMsg.
                    Throw New Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다.")
            End Select

        End Sub

        ''' <summary>
        ''' Opens the voucher this one was created from, in view mode, without leaving m_전표 pointing
        ''' at it.
        ''' </summary>
        Private Sub process수정전전표조회()
            Dim oBackup전표 As cls전표 = New cls전표("")

            Try

                If Not Me.toolbarsManager.Tools("조회").SharedProps.Enabled Then Exit Sub

                ' The backup is taken before anything changes, so an early exit on a zero previous
                ' number leaves m_전표 untouched.
                m_전표.copy전표번호To(oBackup전표)

                ' A previous voucher number of 0 means there is no earlier voucher to open.
                If m_전표.이전전표번호 = 0 Then Exit Sub

                With m_전표
                    ' process전표 reads m_전표's date and number for every non-add action, so these
                    ' fields must hold the previous voucher's values before the call.
                    .거래일자 = .이전거래일자
                    .전표번호 = .이전전표번호
                    .전표종류 = .이전전표종류
                End With

                ' Passing 조회 rather than 추가 sends process전표 down its branch that uses m_전표's
                ' values.
                Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)

                '복사해놓았던 전표번호를 다시 복사
                oBackup전표.copy전표번호To(m_전표)

            Catch ex As Exception
                Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, MSG_SUB.normal)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the customer's recent trades, but only when a customer code is present in m_전표.
        ''' </summary>
        Private Sub process거래처최근거래내역조회()
            Dim scr5610 As CustomerRecentTradesForm

            Try
                ' Runs before the empty-code check, which reads m_전표.거래처코드.
                Call getDialogItems()

                If m_전표.거래처코드 = "" Then
                    Call MsgBox("거래처를 지정하지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                scr5610 = New CustomerRecentTradesForm

                With scr5610
                    .m_str거래처코드 = m_전표.거래처코드
                    .m_str거래처명 = m_전표.거래처명
                    .m_strCallerID = cls공통.getScrId(Me.ScreenId)

                    ' Both bounds go through Date.Parse, so a value that is not a date throws and
                    ' ends up in the Catch below.
                    .m_dt시작일자 = Date.Parse(DatabaseManager.cls기준일자종류.기초)
                    .m_dt종료일자 = Date.Parse(DatabaseManager.cls기준일자종류.현재)

                    .m_b최근거래조회 = True

                    Call .ShowDialog()

                End With
                ' Returns focus to the account spread once the modal dialog has closed.
                spread계정과목.Focus()

            Catch ex As Exception
                Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, MSG_SUB.normal)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the customer ledger for m_전표's customer, with the same empty-code guard as the
        ''' recent-trades lookup.
        ''' </summary>
        Private Sub process거래처거래처원장조회()
            Dim scr5310 As ClientLedgerForm

            Try
                Call getDialogItems()

                If m_전표.거래처코드 = "" Then
                    Call MsgBox("거래처를 지정하지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                scr5310 = New ClientLedgerForm(False)

                With scr5310
                    .m_strCallerID = cls공통.getScrId(Me.ScreenId)
                    .m_str거래처코드 = m_전표.거래처코드
                    .m_str거래처명 = m_전표.거래처명
                    ' The 상호 field is filled with the customer name as well, since m_전표 is read
                    ' for no separate trade-name value here.
                    .m_str거래처상호 = m_전표.거래처명
                    Call .ShowDialog()
                End With
                spread계정과목.Focus()

            Catch ex As Exception
                Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, MSG_SUB.normal)
            End Try
        End Sub

        ''' <summary>
        ''' The designer controls exist only after InitializeComponent, so initialization that
        ''' touches them has to follow that call.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            'Windows Form 디자이너 지원에 필요합니다.
            InitializeComponent()

            'InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.

        End Sub
#End Region

#Region " Public Property "
#End Region

#Region " Public Method "
        ''' <summary>
        ''' 카드번호에서 이 프로그램에서 사용하는 정보를 빼낸다. 이 화면에서만 사용.
        ''' </summary>
        ''' <param name="str카드번호">카드번호</param>
        ''' <returns>유호하면True</returns>
        Public Function get카드정보(ByVal str카드번호 As String) As Boolean
            ' The number is trimmed once and the same trimmed string is passed to every cls카드번호
            ' getter.
            Dim str카드번호tmp As String = Trim(str카드번호)

            With m_신용카드
                .카드구분 = cls카드번호.get카드구분(str카드번호tmp)
                .카드번호 = cls카드번호.get카드번호(str카드번호tmp)
                .카드명 = cls카드번호.get카드명(str카드번호tmp)
                .거래은행명 = cls카드번호.get거래은행명(str카드번호tmp)


                ' If either the card kind or the number comes back empty, the user is told which
                ' one and False is returned; m_신용카드 keeps whatever values were just assigned.
                If (.카드구분 = "") Or (.카드번호 = "") Then
                    Call MsgBox("잘못된 카드번호입니다." & _
                                "카드구분[" & .카드구분 & "]," & _
                                " 카드번호[" & .카드번호 & "]", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    Return False
                End If

            End With

            ' Even a well-formed number fails unless get신용카드레코드 succeeds, and its False is passed
            ' straight back.
            If Not m_신용카드.get신용카드레코드() Then
                Return False
            End If

            Return True

        End Function

#End Region
End Class
