Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class TransferVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id used for status updates and error messages, passed to each cls object, and turned
    ''' into the caller id for the selection dialogs through cls공통.getScrId.
    ''' </summary>
    Public Const ScreenId As String = "2130-대체전표"

#Region " 공개 변수 "
    '등록 / 수정 / 조회
    Public m_거래일자 As DateTime

    ' spread계정과목의 열에 대응하는 대체전표 필드 (cls대체전표.loadSpread계정과목이 읽는다)
    Public Shared strFieldArray() As String = {"계정코드", "거래처코드", "차변금액", "대변금액", "계좌번호", "카드번호", _
                                               "어음번호", "적요", "ID", "자료순서", "고객담당자", "수정여부"}

    ' 거래처 코드/명 Default
    '전표를 자동으로 저장시킬 것인가?
#End Region

#Region " 비공개 변수 "
    ''' <summary>
    ''' Header of the voucher being entered or edited; getDialogItems fills it from the screen and
    ''' select거래처 copies the chosen customer into it.
    ''' </summary>
    Private m_전표 As cls전표
    ''' <summary>
    ''' Scratch record for one grid row. getValueRowspread계정과목 clears and refills it, and the
    ''' selection dialogs write into it before its values are written back to the cell.
    ''' </summary>
    Private m_대체전표 As cls대체전표
    Private m_이전전표 As cls전표
    Private m_신용카드 As cls신용카드

    ''' <summary>
    ''' Set by calcSpread. getDialogItems stores the debit total as both 공급가액 and 합계금액, and
    ''' do차대변합계검사 compares the two totals.
    ''' </summary>
    Private m_차변합계 As Double
    Private m_대변합계 As Double

    ' spread계정과목의 열 위치
    Private Enum colIdx
        cls계정명코드 = 0
        cls거래처명 = 1
        cls차변금액 = 2
        cls대변금액 = 3
        cls계좌번호 = 4
        cls카드번호 = 5
        ''' <summary>
        ''' Despite the member name, column 6 holds the 어음번호 and column 7 the row's 적요. Columns 8 to
        ''' 10 (ID, 자료순서, 고객담당자) are read by number because the enum has no members for them.
        ''' </summary>
        cls수량단가 = 6     ' 어음
        cls수량단가금액 = 7 ' 적요
    End Enum

    ' disErrMsg의 메시지 종류
    Private Enum MSG_SUB
        normal = 0
    End Enum

    ''' <summary>
    ''' ed적요's own colors, saved on Enter and put back on Leave while the field shows the cursor
    ''' colors.
    ''' </summary>
    Private m_old배경 As Drawing.Color
    Private m_old전경 As Drawing.Color

#End Region

#Region " 컨트롤 "
#End Region

#Region " Form Events "

    ' 종료 직전 : 이벤트 활성화 중지, 상태모니터 Update
    Private Sub frm2130_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles Me.Closing
        Dim bExcept As Boolean
        Try
            ' Events are switched off while the confirmation box is up, so focus changes cannot
            ' fire grid handlers.
            m_bDoEvents = False
            ' 조회가 아니면서 전표가 아직 저장되지 않고
            ' 자료가 수정된 상태에서 종료하면 확인한다.
            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가, DatabaseManager.cls작업종류.수정
                    bExcept = check수정된자료()
                    ' Asks only when the voucher is unsaved and either check수정된자료 reports a change
                    ' or an edit set m_b자료수정됨. The non-short-circuit And/Or means check수정된자료 runs
                    ' on every close in add and edit mode.
                    If Not m_b전표저장됨 And (bExcept = True Or m_b자료수정됨 = True) Then
                        If MsgBox("수정된 자료를 저장하지 않았습니다." & vbCrLf & vbCrLf _
                                & "정말로 창을 닫으시겠습니까?" _
                                , MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation _
                                ) <> vbYes Then
                            ' Cancelling the close must re-enable events here, because the code
                            ' below that re-enables them is skipped.
                            e.Cancel = True
                            m_bDoEvents = True
                            Exit Sub
                        End If
                    End If
            End Select
        Catch ex As Exception
        Finally
        End Try
        ' Reached whenever the close goes ahead, including after an exception that the empty Catch
        ' swallowed.
        m_bDoEvents = True

        saveConfig()
        cls작업상태.update작업상태(ScreenId, "")
        dispose0093()
        '종료중
        m_bClosing = True
    End Sub

    Private Sub frm2130_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
    End Sub

    Private Sub frm2130_resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub frm2130_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 30

        Me.Refresh()
        ' The status is cleared on deactivation as well as on activation and closing.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ' 화면보호기 돌리는 방법
    ' 화면보호기를 실행하려면
    ' 1. unit timer 에서 화면보호기 검사 대기시간을 확인하고, 화면보호기 실행이어야 한다.
    ' 2. 화면의 MouseMove 이벤트에서 화면보호기 시작시간을 Update한다.
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseMove
        ' Any mouse movement over the form restarts the screen saver wait.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ' Form Activate
    Private Sub frm2130_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles Me.Activated

        '최초 화면이 열릴 때만 집중시킴
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Try

            ' Focus setup runs only on the first activation; m_bIsFirstTime also stops
            ' processEditModeOff from moving the cursor while it is set.
            If m_bIsFirstTime Then
                Select Case m_str작업종류
                    Case DatabaseManager.cls작업종류.수정
                        With Me.spread계정과목
                            .Focus()
                            .ActiveSheet.SetActiveCell(0, 0)
                            ' In edit mode the first cell is entered and left at once, so the
                            ' cursor starts on row 0, column 0 of the loaded voucher.
                            .StartCellEditing(Nothing, False)
                            .StopCellEditing()
                        End With
                    Case DatabaseManager.cls작업종류.조회
                        Me.spread계정과목.Focus()
                    Case Else

                        '행이 없을 경우 행 추가
                        If Me.spread계정과목.ActiveSheet.RowCount <= 0 Then
                            ' For a new voucher the grid gets at least one row, so the grid
                            ' handlers have a row to work on.
                            Me.spread계정과목.ActiveSheet.AddRows(0, 1)
                            Me.spread계정과목.EditMode = True
                            Me.spread계정과목.ActiveSheet.ActiveRowIndex = 0
                        End If

                        ' Typing in the grid then starts in Hangul input, since account and
                        ' customer names are searched by the text typed.
                        Me.ImeMode = System.Windows.Forms.ImeMode.Hangul

                        Me.spread계정과목.Focus()

                End Select
                m_bIsFirstTime = False
            End If

            ' Restores the opacity that Deactivate lowered.
            Me.Opacity = 100
            cls작업상태.update작업상태(ScreenId, "")
        Catch ex As Exception
            ' 오류가 발생됨
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            ' Any failure during the first activation closes the form and marks the error for the
            ' caller.
            Me.Close()
        End Try
        dispose0093()
    End Sub

    ' Form Load
    Private Sub frm2130_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            Me.Cursor = Cursors.WaitCursor
            '각종 도구막대 구성 및 폼 설정을 DB에서 읽음
            If initForms() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            ' With m_b자동저장 set, the voucher is saved and the form closed right after loading, with
            ' no user input.
            If m_b자동저장 Then
                process저장후닫기(False)
            End If
        Catch ex As Exception
            '마우스 포인터 복구
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        '마우스 포인터 복구
        Me.Cursor = Cursors.Default

        ' Events are enabled only when loading got this far without an error.
        m_bDoEvents = True
    End Sub
#End Region

#Region " 명령버튼 "

    Private Sub btn저장후계속_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btn저장후계속.Click
        ' The save buttons honour the event gate. The cancel button does not, so it always asks to
        ' close, and Closing may still cancel.
        If m_bDoEvents = False Then Exit Sub
        process저장후계속(False)
    End Sub

    Private Sub btn저장후닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btn저장후닫기.Click
        If m_bDoEvents = False Then Exit Sub
        process저장후닫기(False)
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btn취소.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter or Page Down moves to the grid. Alt+1 and Alt+2 open the customer lookups, F11 saves
    ''' and continues, F12 saves and closes, and Escape closes. The digit keys without Alt do
    ''' nothing.
    ''' </summary>
    Private Sub ucb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter, Keys.Next
                    Me.spread계정과목.Focus()
                Case Keys.D1 '거래처최근거래내역조회
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2 '거래처거래처원장조회
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
#End Region

#Region " 거래처 / 계정과목 선택"
    ''' <summary>
    ''' 거래처 마스터 화면에서 선택
    ''' </summary>
    Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)
        ' The code is cleared first, so an empty code on return tells the caller the dialog was
        ' cancelled.
        str거래처코드 = ""

        Dim oSelectDlg As New CustomerSearchForm("")
        oSelectDlg.m_strCallerID = cls공통.getScrId(ScreenId)
        oSelectDlg.m_str전표종류 = Me.m_str전표종류
        oSelectDlg.m_str거래처명 = str거래처명
        oSelectDlg.m_str거래처코드 = ""
        oSelectDlg.m_str거래처구분 = ""
        ' The voucher type limits the customer class: purchase-side types ask for 매입처 and
        ' sales-side types for 매출처. Any other type leaves the class empty.
        Select Case cls공통.checknull(Me.ucb전표종류.Value, "S")
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                oSelectDlg.m_str거래처구분 = cls거래처구분.매입처
            Case cls전표종류.매출,
                 cls전표종류.AS선출고,
                 cls전표종류.데모위탁,
                 cls전표종류.판매위탁
                oSelectDlg.m_str거래처구분 = cls거래처구분.매출처
        End Select

        oSelectDlg.ShowDialog()

        '선택되었을 경우
        If oSelectDlg.m_bSelected Then
            ' The chosen name and code go back through the ByRef arguments even when the master
            ' record below cannot be read.
            str거래처코드 = oSelectDlg.m_str거래처코드
            str거래처명 = oSelectDlg.m_str거래처명

            Dim oTable거래처 As cls거래처마스터 = New cls거래처마스터(ScreenId)
            With oTable거래처
                .거래처코드 = str거래처코드

                ' Only a successful read copies the customer into the voucher header and refreshes
                ' the title.
                If .read레코드() Then
                    m_전표.거래처코드 = .거래처코드
                    m_전표.거래처명 = .거래처명
                    m_전표.전화 = .전화
                    m_전표.긴급전화 = .긴급전화

                    set제목()
                End If
            End With
            oTable거래처 = Nothing
        End If

        ' Dialogs shown with ShowDialog are not disposed when they close, so the form is disposed
        ' here explicitly.
        oSelectDlg.Dispose()
    End Sub

    ''' <summary>
    ''' 계정과목마스터 화면
    ''' </summary>
    ''' <remarks>2008.01.15 추가</remarks>
    Private Function select계정과목(ByVal str검색어 As String, _
                                ByRef str계정코드 As String, _
                                ByRef str계정명 As String _
                                ) As Boolean
        '함수의 리턴
        select계정과목 = True

        ' Returns True unless the dialog comes back with no 계정코드 or throws. The ByRef outputs are
        ' left untouched when it returns False.
        Dim oSelectDlg As New AccountSubjectSelectForm()
        Try
            oSelectDlg.m_str검색어 = str검색어
            oSelectDlg.m_strCallerID = cls공통.getScrId(ScreenId)
            oSelectDlg.ShowDialog(Me)
            If oSelectDlg.m_str계정코드 = "" Then
                select계정과목 = False
            Else
                str계정코드 = oSelectDlg.m_str계정코드
                str계정명 = oSelectDlg.m_str계정명
            End If
        Catch ex As Exception
            select계정과목 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
        oSelectDlg.Dispose()
    End Function
    ''' <summary>
    ''' 은행계좌마스터 화면
    ''' </summary>
    ''' <remarks>2008.01.15 추가</remarks>
    Private Function select은행계좌(ByVal str검색어 As String, _
                                ByRef str계좌번호 As String, _
                                ByRef str계좌명 As String, _
                                ByRef str은행코드 As String, _
                                ByRef str은행명 As String, _
                                ByRef str개설번호 As String _
                                ) As Boolean
        '함수의 리턴
        select은행계좌 = True

        Dim oSelectDlg As New BankAccountSearchForm()
        Try
            oSelectDlg.m_str검색어 = str검색어
            oSelectDlg.m_strCallerID = cls공통.getScrId(ScreenId)
            oSelectDlg.ShowDialog(Me)
            ' An empty 계좌번호 means nothing was chosen; all five outputs are then left as they were.
            If oSelectDlg.m_str계좌번호 = "" Then
                select은행계좌 = False
            Else
                str계좌번호 = oSelectDlg.m_str계좌번호
                str계좌명 = oSelectDlg.m_str계좌명
                str은행코드 = oSelectDlg.m_str은행코드
                str은행명 = oSelectDlg.m_str은행명
                str개설번호 = oSelectDlg.m_str개설번호
            End If
        Catch ex As Exception
            select은행계좌 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
        oSelectDlg.Dispose()
    End Function
    ''' <summary>
    ''' 신용카드마스터 화면
    ''' </summary>
    ''' <remarks>2008.01.15 추가</remarks>
    Private Function select신용카드(ByVal str검색어 As String, _
                                ByRef str카드구분 As String, _
                                ByRef str카드번호 As String, _
                                ByRef str카드명 As String, _
                                ByRef str은행코드 As String, _
                                ByRef str은행명 As String, _
                                ByRef str개설번호 As String, _
                                ByRef str계좌번호 As String _
                                ) As Boolean
        '함수의 리턴
        select신용카드 = True
        Dim oSelectDlg As New CreditCardSelectForm()
        Try
            oSelectDlg.m_str검색어 = str검색어
            oSelectDlg.m_strCallerID = cls공통.getScrId(ScreenId)
            oSelectDlg.ShowDialog(Me)
            ' Both 카드구분 and 카드번호 are required. If either is empty the result is False and no
            ' output is written.
            If oSelectDlg.m_str카드구분 = "" Or oSelectDlg.m_str카드번호 = "" Then
                select신용카드 = False
            Else
                str카드구분 = oSelectDlg.m_str카드구분
                str카드번호 = oSelectDlg.m_str카드번호
                str카드명 = oSelectDlg.m_str카드명
                str은행코드 = oSelectDlg.m_str은행코드
                str은행명 = oSelectDlg.m_str은행명
                str개설번호 = oSelectDlg.m_str개설번호
                str계좌번호 = oSelectDlg.m_str계좌번호
            End If

        Catch ex As Exception
            select신용카드 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
        oSelectDlg.Dispose()
    End Function
#End Region

#Region " 화면자료 "
    Private Function initFirst() As Boolean
        Try
            ' The records are created before loadConfig and setAuthority run, since those may read
            ' or set them.
            m_전표 = New cls전표(ScreenId)
            m_대체전표 = New cls대체전표(ScreenId)
            m_이전전표 = New cls전표(ScreenId)
            m_신용카드 = New cls신용카드(ScreenId)

            Call loadConfig()
            Call setAuthority()

            ' Year 1 is the default DateTime value, so the date picker is overridden only when the
            ' caller set m_거래일자.
            If m_거래일자.Year <> 1 Then dt거래일자.Value = m_거래일자
            ucb전표종류.SelectedIndex = 0
            m_전표.전표종류 = m_str전표종류

            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False
    End Function

    Private Function initDialogItems() As Boolean
        Try
            Call resetDialogItems()
            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False
    End Function

    ' 새 전표를 입력할 수 있게 화면을 비운다. 호출한 화면이 채워 넘긴 계정과목은 처음 한 번만 남긴다.
    Private Sub resetDialogItems()
        ed전표번호.Text = ""
        ed적요.Text = ""
        ed비고.Text = ""
        lb품명.Text = ""
        lb계좌잔액.Text = ""
        Call set현금잔액()
        Call setDialog외상잔액(m_str거래처코드)

        ' On the first reset the rows a caller filled in are kept. From then on m_b스프레드초기화 stays
        ' True, so every later reset empties the grid.
        If m_b스프레드초기화 Then spread계정과목.ActiveSheet.RowCount = 0
        m_b스프레드초기화 = True
        ' Recomputes the totals after the rows change.
        Call calcSpread()
    End Sub

    ' 추가하는 전표는 저장할 때 전표번호를 받으므로 0으로 둔다. 수정하는 전표는 번호를 그대로 둔다.
    Private Sub assign신규전표번호()
        ' A voucher being added keeps number 0, so the field stays blank; an edited voucher shows
        ' its existing number.
        If m_str작업종류 = cls작업종류.추가 Then m_전표.전표번호 = 0
        ed전표번호.Text = ""
        If m_전표.전표번호 <> 0 Then ed전표번호.Text = CStr(m_전표.전표번호)
    End Sub

    Private Sub 전표종류별_환경설정(Optional ByVal b카드목록가져오기 As Boolean = False)
        Dim color_fore, color_back As System.Drawing.Color

        Call set제목()
        ' The voucher type's colors go to the combo's text and the form background.
        cls전표.get전표색상(m_전표.전표종류, color_fore, color_back)
        ucb전표종류.ForeColor = color_fore
        Me.BackColor = color_back
    End Sub

    ' m_전표의 거래일자와 전표번호로 전표를 읽어 화면에 표시한다.
    Private Function setDialogItems() As Boolean
        Try
            ' get전표레코드 reads into m_전표 itself, keyed by the 거래일자 and 전표번호 already set on it. If
            ' the read fails, no control changes.
            If Not m_전표.get전표레코드(m_전표) Then Return False

            dt거래일자.Value = m_전표.거래일자
            ed전표번호.Text = CStr(m_전표.전표번호)
            ucb전표종류.Value = m_전표.전표종류
            ed적요.Text = m_전표.적요
            ed비고.Text = m_전표.비고
            ' Only "Y" checks the box; any other value leaves it unchecked.
            chk폐기여부.Checked = (m_전표.폐기여부 = "Y")
            Call setDialog외상잔액(m_전표.거래처코드)
            Call set제목()
            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False
    End Function

    ' 화면의 자료를 m_전표에 옮긴다. 거래처는 선택한 행의 거래처, 없으면 거래처가 있는 첫 행의 거래처이다.
    Private Sub getDialogItems()
        Dim str거래처 As String = ""
        Dim row As Integer

        With spread계정과목.ActiveSheet
            ' Starts from the active row's customer cell, if the active row index is inside the
            ' sheet.
            If .ActiveRowIndex >= 0 And .ActiveRowIndex < .RowCount Then str거래처 = Trim(.Cells(.ActiveRowIndex, colIdx.cls거래처명).Text)
            ' Each pass first checks whether the current text is already a chosen "name=code". If
            ' not, it takes the next row's text. For example, if the active row holds a typed
            ' "name", row 0 is empty and row 1 holds "name=C01", the loop reads row 0, then row 1,
            ' and stops with "name=C01".
            For row = 0 To .RowCount - 1
                If InStr(str거래처, "=") <> 0 Then Exit For
                str거래처 = Trim(.Cells(row, colIdx.cls거래처명).Text)
            Next
        End With
        ' A value that was typed but never picked from the dialog has no "=", so the voucher is
        ' saved without a customer.
        If InStr(str거래처, "=") = 0 Then str거래처 = ""

        ' Totals are recomputed before they are copied into the header.
        Call calcSpread()
        With m_전표
            .거래일자 = dt거래일자.Value.Date
            ' The type comes from m_str전표종류, not from the combo's current value.
            .전표종류 = m_str전표종류
            .전표종류명 = cls전표.get전표종류명(m_str전표종류)
            .거래처명 = getSplitValue(str거래처, 0)
            .거래처코드 = getSplitValue(str거래처, 1)
            .공급가액 = m_차변합계
            .합계금액 = m_차변합계
            .적요 = Trim(ed적요.Text)
            .비고 = Trim(ed비고.Text)
        End With
    End Sub

    ' row행의 계정과목을 m_대체전표에 옮긴다. 계정과목이 없는 행이면 False.
    Private Function getValueRowspread계정과목(ByVal row As Integer) As Boolean
        Dim str값 As String

        With spread계정과목.ActiveSheet
            ' An out-of-range row returns False without clearing m_대체전표.
            If row < 0 Or row >= .RowCount Then Return False

            m_대체전표.initData()
            str값 = Trim(.Cells(row, colIdx.cls계정명코드).Text)
            m_대체전표.계정명 = getSplitValue(str값, 0)
            m_대체전표.계정코드 = getSplitValue(str값, 1)
            ' A row without an account code stops here, so the fields below keep the values that
            ' initData gave them.
            If m_대체전표.계정코드 = "" Then Return False

            str값 = Trim(.Cells(row, colIdx.cls거래처명).Text)
            m_대체전표.거래처명 = getSplitValue(str값, 0)
            m_대체전표.거래처코드 = getSplitValue(str값, 1)

            ' 차변금액이 있으면 차변, 없으면 대변 계정이다.
            m_대체전표.금액 = CDbl(checknull(.Cells(row, colIdx.cls차변금액).Text, "D"))
            m_대체전표.차대변구분 = cls차대변구분.차변
            If m_대체전표.금액 = 0 Then
                m_대체전표.금액 = CDbl(checknull(.Cells(row, colIdx.cls대변금액).Text, "D"))
                m_대체전표.차대변구분 = cls차대변구분.대변
            End If

            ' 은행: 은행명=계좌번호=계좌명
            str값 = Trim(.Cells(row, colIdx.cls계좌번호).Text)
            m_대체전표.은행명 = cls대체전표.get은행명(str값)
            m_대체전표.계좌번호 = cls대체전표.get계좌번호(str값)
            m_대체전표.계좌명 = cls대체전표.get계좌명(str값)
            ' The 개설번호 is looked up only when the cell held an account number.
            If m_대체전표.계좌번호 <> "" Then m_대체전표.get개설번호()

            ' 카드: 카드구분=카드번호=카드명=은행명
            str값 = Trim(.Cells(row, colIdx.cls카드번호).Text)
            ' The card cell is split at "=" into parts 0 to 3, in the order processEditModeOff
            ' writes them.
            m_대체전표.카드구분 = getSplitValue(str값, 0)
            m_대체전표.카드번호 = getSplitValue(str값, 1)
            m_대체전표.카드명 = getSplitValue(str값, 2)
            m_대체전표.카드은행명 = getSplitValue(str값, 3)

            m_대체전표.어음번호 = Trim(.Cells(row, colIdx.cls수량단가).Text)
            m_대체전표.적요 = Trim(.Cells(row, colIdx.cls수량단가금액).Text)
            ' Columns 8 to 10 match ID, 자료순서 and 고객담당자 in strFieldArray; checknull turns a blank
            ' into a number before the conversion.
            m_대체전표.RecordId = CLng(checknull(.Cells(row, 8).Text, "L"))
            m_대체전표.자료순서 = CInt(checknull(.Cells(row, 9).Text, "N"))
            m_대체전표.고객담당자 = Trim(.Cells(row, 10).Text)
        End With
        Return True
    End Function

    ' 차변합계와 대변합계가 같아야 저장할 수 있다.
    Private Function do차대변합계검사() As Boolean
        ' The totals are recalculated first, so the check always uses the grid as it is now.
        Call calcSpread()
        Return m_차변합계 = m_대변합계
    End Function

    Private Function setDialog외상잔액(ByVal 거래처코드 As String) As Boolean
        Dim d외상매입금, d외상매출금, d카드외상매출금 As Double

        ed외상잔액.Text = ""
        ed외상매입잔액.Text = ""
        ' With no customer both balance boxes stay blank. If the ledger read fails they also stay
        ' blank, and the result is still True.
        If 거래처코드 = "" Then Return True

        If New cls거래처원장(ScreenId).get거래처외상잔액(거래처코드, d외상매입금, d외상매출금, d카드외상매출금) Then
            ' 상계후잔액이면 [외상매출금잔액 - 외상매입금잔액]을 표시한다.
            If chk상계후잔액.Checked Then
                ' With offsetting on, sales receivable 300,000 and purchase payable 120,000 show
                ' as 180,000; with it off, 300,000 is shown.
                ed외상잔액.Text = cls작업환경.format_internal(d외상매출금 - d외상매입금)
            Else
                ed외상잔액.Text = cls작업환경.format_internal(d외상매출금)
            End If
            ed외상매입잔액.Text = cls작업환경.format_internal(d외상매입금)
        End If
        Return True
    End Function

    ' 선택한 계좌의 기준일자 잔액을 표시한다.
    Private Sub set계좌잔액(ByVal dt기준일자 As DateTime, ByVal str계좌번호 As String)
        Dim d잔액 As Double = 0.0
        Dim o계좌내역 As New cls은행계좌내역("")

        ' The balance is taken at the given date, and the text is followed by "원".
        Call o계좌내역.get집계잔액(str계좌번호, dt기준일자, d잔액, True)
        lb계좌잔액.Text = cls작업환경.format_internal(d잔액) & "원"
    End Sub

    ' 작업일자까지의 현금 계정 잔액을 표시한다.
    Private Sub set현금잔액()
        Dim d차변, d대변, d잔액 As Double
        ' Only the cash account is asked for, with 작업일자 as the 시작일자 of the condition.
        Dim 검색조건 As New cls계정원장검색조건 With {.계정코드 = New String() {cls계정코드.현금}, .시작일자 = g_작업환경.작업일자}

        Call New cls계정원장("").get계정원장잔액(검색조건, d차변, d대변, d잔액, True)
        lb현금잔액.Text = cls작업환경.format_internal(d잔액) & "원"
    End Sub
#End Region

#Region " Control Events "

    ''' <summary>
    ''' 첫 행의 계정명으로 적요를 자동생성한다
    ''' </summary>
    Private Sub autoMake적요(Optional ByVal b덮어쓰기 As Boolean = True)
        Try

            ' With b덮어쓰기 False, a 적요 the user already typed is kept.
            If b덮어쓰기 = False And Trim(Me.ed적요.Text) <> "" Then Exit Sub

            If Me.spread계정과목.ActiveSheet.RowCount <= 0 Then
                Me.ed적요.Text = ""
                Exit Sub
            End If

            ' In view mode the 적요 is left as loaded.
            If m_str작업종류 = DatabaseManager.cls작업종류.조회 Then
                Exit Sub
            End If

            Dim str적요 As String
            Dim str거래처명 As String
            ' The account name is the part before "=" in row 0's account cell; the 적요 always
            ' follows the first row, not the row being edited.
            Dim str계정명 As String = cls공통.getSplitValue(Me.spread계정과목.ActiveSheet.Cells(0, colIdx.cls계정명코드).Text, 0)

            ' Refreshes m_전표 and the totals from the screen.
            getDialogItems()

            ' For example, a first-row cell "보통예금=103" produces "대체:보통예금".
            str적요 = "대체:"
            str거래처명 = m_전표.거래처명
            str적요 &= str계정명
            Me.ed적요.Text = str적요
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


#End Region

#Region " 계정과목소분류 "

    Private Sub spread계정과목_EditModeStarting(ByVal sender As Object, _
                                        ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) _
            Handles spread계정과목.EditModeStarting
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Dim col As Integer
        Dim row As Integer

        Try
            With Me.spread계정과목.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                row = .ActiveRowIndex
                col = .ActiveColumnIndex

                ' Saves the value before editing, so EditModeOff can tell whether the cell really
                ' changed.
                m_strOldCellValue = cls공통.checknull(.GetValue(row, col), "S")
            End With
        Catch ex As Exception
            '에러가 발생되었을 때: 처리없이 종료(에러 무시)
        Finally
            '종료처리
        End Try
    End Sub
    ''' <summary>
    ''' Handles the end of editing one cell: it looks up or checks the value, writes "name=code"
    ''' style text back, and moves the cursor to the next column. Events are off while it moves the
    ''' cursor and are switched on again at the end, even after an error. The dialogs open only when
    ''' b항목선택 is True.
    ''' </summary>
    Private Sub processEditModeOff(ByVal row As Integer, ByVal col As Integer, Optional ByVal b항목선택 As Boolean = False)
        Dim str계정명코드 As String
        Dim strNewValue As String
        Dim b임시 As Boolean
        Dim str거래처코드 As String

        Try
            m_bDoEvents = False

            With Me.spread계정과목.ActiveSheet
                ' Despite its name, this holds the edited cell's text for every column, not only
                ' the account column.
                str계정명코드 = Trim(.Cells(row, col).Text)

                Select Case col
                    ' 계정번호
                    Case colIdx.cls계정명코드
                        strNewValue = str계정명코드

                        If Trim(strNewValue) = "" Then
                            ' When the last row's account is cleared and the two rows above it are
                            ' filled, focus jumps to 적요. For example, with three rows, clearing
                            ' row 2 moves focus there. RowCount >= 3 keeps row - 2 at 0 or more.
                            If row = .RowCount - 1 _
                                    AndAlso .RowCount >= 3 _
                                    AndAlso (Me.spread계정과목.ActiveSheet.Cells(row - 1, col).Text <> "" _
                                    And Me.spread계정과목.ActiveSheet.Cells(row - 2, col).Text <> "") _
                                    Then
                                Me.ed적요.Focus()
                            End If
                            Exit Try
                        End If

                        b임시 = False
                        If b항목선택 Then
                            '이미 선택된 값(계정명=계정코드)이면 다시 조회하지 않음
                            Dim b재조회 As Boolean = False
                            ' Text that already contains "=" counts as chosen, so the cursor moves
                            ' to the customer column without a lookup.
                            If strNewValue <> "" AndAlso InStr(strNewValue, "=") > 0 Then
                                b재조회 = True
                            End If
                            If b재조회 Then
                                Me.spread계정과목.EditMode = True
                                Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 1
                                Exit Try
                            Else
                                ' 값이 입력되어 있을 경우, 데이터를 찾아본 후
                                ' 결과가 나오면 다음 칼럼을 입력받도록 한다.
                                If strNewValue <> "" Then
                                    ' The typed text is the dialog's search word. A pick writes
                                    ' "name=code" and rewrites the 적요; a cancel leaves the typed
                                    ' text and the cursor where it is.
                                    If select계정과목(strNewValue, _
                                                m_대체전표.계정코드, _
                                                m_대체전표.계정명 _
                                                ) Then
                                        str계정명코드 = m_대체전표.계정명 & "=" & m_대체전표.계정코드
                                        .Cells(row, col).Text = str계정명코드
                                        autoMake적요(True)
                                        ' 다음칼럼으로 바로 넘어가도록 한다.
                                        Me.spread계정과목.EditMode = True
                                        Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 1
                                    End If
                                End If
                            End If
                        End If
                        Me.calcSpread()
                    Case colIdx.cls거래처명
                        strNewValue = str계정명코드

                        ' A customer lookup runs only for non-empty text without "=". A cancelled
                        ' lookup leaves the cursor in place; otherwise the cursor moves to the
                        ' debit column.
                        If b항목선택 And Not strNewValue = "" Then
                            If InStr(strNewValue, "=") = 0 Then
                                str거래처코드 = ""
                                select거래처(strNewValue, str거래처코드)

                                '거래처가 선택되지 않았을 경우
                                If str거래처코드 = "" Then
                                    Exit Try
                                End If
                                ' The outstanding balances are refreshed for the customer just
                                ' chosen.
                                .Cells(row, col).Text = strNewValue & "=" & str거래처코드
                                setDialog외상잔액(str거래처코드)
                            End If
                            Me.spread계정과목.EditMode = True
                            Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 2
                        End If
                    ' A debit edit refreshes the totals, then moves to the credit column unless
                    ' the first activation is still running.
                    Case colIdx.cls차변금액
                        ' 합계 변경
                        Me.calcSpread()
                        ' 초기화 중이면 탈출
                        If m_bIsFirstTime Then
                            Exit Try
                        End If
                        Me.spread계정과목.EditMode = True
                        Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 3
                    Case colIdx.cls대변금액
                        ' 합계 변경
                        Me.calcSpread()
                        ' 초기화 중이면 탈출
                        If m_bIsFirstTime Then
                            Exit Try
                        End If
                        Me.spread계정과목.EditMode = True
                        Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 4
                    ' An account already chosen moves on to the card column. Otherwise the dialog
                    ' opens when b항목선택 is set, even for an empty cell. On a pick it writes
                    ' "은행명=계좌번호=계좌명=" and shows the account balance at 작업일자; the cursor moves on
                    ' whether or not an account was picked.
                    Case colIdx.cls계좌번호 '은행명 +별칭+계좌번호
                        strNewValue = str계정명코드
                        If strNewValue <> "" And InStr(strNewValue, "=") <> 0 Then
                            '이미 선택된 계좌이면 다음 칼럼으로 이동한다.
                            Me.spread계정과목.EditMode = True
                            Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 5
                        Else
                            If b항목선택 = True Then
                                If select은행계좌(strNewValue, _
                                            m_대체전표.계좌번호, _
                                            m_대체전표.계좌명, _
                                            m_대체전표.은행코드, _
                                            m_대체전표.은행명, _
                                            m_대체전표.개설번호 _
                                            ) Then
                                    .Cells(row, col).Text = m_대체전표.은행명 & "=" & m_대체전표.계좌번호 & "=" & m_대체전표.계좌명 & "="
                                    '계좌잔액 처리: 대체전표 입력시 해당계좌가 선택되면
                                    '그 계좌의 현재잔액을 표시하여 준다.
                                    set계좌잔액(g_작업환경.작업일자, m_대체전표.계좌번호)
                                End If
                                Me.spread계정과목.EditMode = True
                                Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 5
                            End If
                        End If
                    ' Same pattern as the bank cell. On a pick the text is "카드구분=카드번호=카드명=카드은행명",
                    ' the four parts that getValueRowspread계정과목 splits.
                    Case colIdx.cls카드번호 '카드명+카드번호
                        strNewValue = str계정명코드
                        If strNewValue <> "" And InStr(strNewValue, "=") <> 0 Then
                            '이미 선택된 카드이면 다음 칼럼으로 이동한다.
                            Me.spread계정과목.EditMode = True
                            Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 6
                        Else
                            If b항목선택 = True Then
                                If select신용카드(strNewValue, _
                                            m_대체전표.카드구분, _
                                            m_대체전표.카드번호, _
                                            m_대체전표.카드명, _
                                            m_대체전표.카드은행코드, _
                                            m_대체전표.카드은행명, _
                                            m_대체전표.카드개설번호, _
                                            m_대체전표.카드계좌번호 _
                                            ) Then
                                    .Cells(row, col).Text = m_대체전표.카드구분 & "=" & m_대체전표.카드번호 & "=" & _
                                                            m_대체전표.카드명 & "=" & m_대체전표.카드은행명
                                End If
                                Me.spread계정과목.EditMode = True
                                Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 6
                            End If
                        End If
                    Case colIdx.cls수량단가
                        Me.spread계정과목.EditMode = True
                        Me.spread계정과목.ActiveSheet.ActiveColumnIndex = 7
                    ' The last column moves to the next row only when the row has an account,
                    ' appending a row when needed.
                    Case colIdx.cls수량단가금액
                        With Me.spread계정과목.ActiveSheet
                            '계정과목이 비어 있으면 이동하지 않음
                            If Trim(.Cells(row, 0).Text) = "" Then
                                Exit Try
                            End If
                            ' 다음 줄로 강제 이동시킴
                            do다음행처리(row)
                            Me.calcSpread()
                        End With
                End Select
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Ending any edit marks the voucher as unsaved, while m_b자료수정됨 is set only when the value
    ''' differs from the one saved in EditModeStarting.
    ''' </summary>
    Private Sub spread계정과목_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles spread계정과목.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim row, col As Integer

        With Me.spread계정과목.ActiveSheet
            row = .ActiveRowIndex
            col = .ActiveColumnIndex

            ' Removes the cursor border that the Enter handling drew on the cell.
            .Cells(row, col).ResetBorder()

            If m_strOldCellValue <> cls공통.checknull(.GetValue(row, col), "S") Then
                m_b자료수정됨 = True
            End If
        End With
        m_b전표저장됨 = False

        processEditModeOff(row, col, True)

    End Sub

    ''' <summary>
    ''' row is ByRef: it is increased first and the new row is inserted at that index, so the caller
    ''' goes on with the new row's index.
    ''' </summary>
    Private Sub do행추가(ByRef row As Integer)
        Dim o계정과목 As FarPoint.Win.Spread.FpSpread

        row += 1
        o계정과목 = Me.spread계정과목
        o계정과목.ActiveSheet.AddRows(row, 1)
        o계정과목 = Nothing
    End Sub

    ''' <summary>
    ''' From the last row a row is appended; otherwise the cursor moves down one row. It then lands
    ''' in column 0, and the viewport scrolls back to the leftmost column. For example, with
    ''' RowCount 3 and row 2, row 3 is added and becomes active.
    ''' </summary>
    Private Sub do다음행처리(ByRef row As Integer)
        With Me.spread계정과목
            With .ActiveSheet
                If row = .RowCount - 1 Then
                    '마지막 행에 도달하였으면 행을 추가시킴
                    do행추가(row)
                Else
                    ' 다음 줄로 강제 이동시킴
                    row += 1
                End If
                .SetActiveCell(row, 0)
                .AddSelection(row, 0, 1, 1)
            End With
            .SetViewportLeftColumn(.GetActiveColumnViewportIndex, 0)
        End With
    End Sub

    Private Sub spread계정과목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles spread계정과목.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim col As Integer
        Dim row As Integer
        Dim str값 As String
        Dim str거래처코드 As String

        Try
            m_bDoEvents = False
            With Me.spread계정과목.ActiveSheet
                If .RowCount > 0 Then
                    row = .ActiveRowIndex
                    col = .ActiveColumnIndex
                    ' With no rows, row is 0, col stays 0 and the value is empty.
                    str값 = Trim(.Cells(row, col).Text)
                Else
                    str값 = ""
                    row = 0
                End If

                ' Enter walks the columns in order from account to 적요 and then to the next row.
                ' The other keys match the shortcuts of the combo and the 적요 field.
                Select Case e.KeyValue
                    Case Keys.Enter 'Return
                        If .RowCount > 0 Then
                            If row < .RowCount Then
                                .Cells(row, col).ResetBorder()
                                '계정코드 칼럼: 셀에 입력 모드 설정하지 않음
                                Select Case col
                                    Case colIdx.cls계정명코드
                                        ' 빈칸이면 스프레드 처리를 하지 않음.
                                        If str값 = "" Then
                                            ' Enter on an empty account cell is consumed. It moves
                                            ' to 적요 when this is the last row or the next row's
                                            ' account is also empty.
                                            e.Handled = True
                                            '빈칸이고 마지막줄이거나
                                            '다음 줄의 계정과목도 빈칸이면 적요로 이동시킴
                                            Dim str다음칼럼 As String = ""
                                            ' The next row is read only if it exists.
                                            If row + 1 < .RowCount Then
                                                str다음칼럼 = Trim(.Cells(row + 1, col).Text)
                                            End If

                                            If row = .RowCount - 1 Or _
                                                        (row + 1 <= .RowCount - 1 And _
                                                         str다음칼럼 = "") Then
                                                Me.ed적요.Focus()
                                            End If
                                            Exit Try
                                        End If
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls거래처명
                                    Case colIdx.cls거래처명
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls차변금액
                                    Case colIdx.cls차변금액
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls대변금액
                                    Case colIdx.cls대변금액
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls계좌번호
                                    Case colIdx.cls계좌번호
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls카드번호
                                    Case colIdx.cls카드번호
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls수량단가
                                    Case colIdx.cls수량단가
                                        Me.spread계정과목.EditMode = True
                                        .ActiveColumnIndex = colIdx.cls수량단가금액
                                    Case colIdx.cls수량단가금액
                                        With Me.spread계정과목.ActiveSheet
                                            '계정과목이 비어 있으면 이동하지 않음
                                            If Trim(.Cells(row, 0).Text) = "" Then
                                                ' As in processEditModeOff, a row without an account
                                                ' does not advance.
                                                Exit Try
                                            End If
                                            ' 다음 줄로 강제 이동시킴
                                            do다음행처리(row)
                                            Me.calcSpread()
                                        End With
                                End Select

                                ' Draws the cursor border on whichever cell is now active;
                                ' LeaveCell, Leave and EditModeOff remove it.
                                With Me.spread계정과목.ActiveSheet
                                    row = .ActiveRowIndex
                                    col = .ActiveColumnIndex
                                    .Cells(row, col).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                                End With
                            End If
                        End If
                    ' Page Up or Home goes back to the date; Page Down or End totals the grid and
                    ' goes to 적요.
                    Case Keys.Prior, Keys.Home
                        Me.dt거래일자.Focus()
                    Case Keys.Next, Keys.End
                        Me.calcSpread()
                        Me.ed적요.Focus()
                    Case Keys.D1 '거래처최근거래내역조회
                        If e.Alt Then
                            process거래처최근거래내역조회()
                        End If
                    Case Keys.D2 '거래처거래처원장조회
                        If e.Alt Then
                            process거래처거래처원장조회()
                        End If
                    ' Only Ctrl+Delete deletes a row; a plain Delete falls through to the grid.
                    Case Keys.Delete 'Ctrl + Delete = 행삭제
                        If e.Control Then
                            process행삭제()
                        End If
                    Case Keys.F11
                        process저장후계속(False)
                    Case Keys.F12
                        process저장후닫기(False)
                    Case Keys.Escape
                        process닫기()
                End Select
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            '종료처리
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Inserts a blank row at the active index, so the active row shifts down (active row 2 becomes
    ''' row 3), or adds row 0 to an empty sheet.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행추가.Click
        Dim row As Integer
        Try
            If m_bDoEvents = False Then Exit Sub

            If Me.spread계정과목.ActiveSheet.Rows.Count <= 0 Then
                row = 0
            Else
                row = Me.spread계정과목.ActiveSheet.ActiveRowIndex
            End If

            Me.spread계정과목.ActiveSheet.Rows.Add(row, 1)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행삭제.Click
        If m_bDoEvents = False Then
            Exit Sub
        End If
        process행삭제()
    End Sub

    ''' <summary>
    ''' Leaving the grid removes the cursor border, turns the tooltip on and recomputes the totals.
    ''' </summary>
    Private Sub spread계정과목_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles spread계정과목.Leave
        Try
            If m_bDoEvents = False Then Exit Sub

            With Me.spread계정과목.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If
                .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
            End With

            ToolTip1.Active = True
            '합계 칼럼 계산
            Me.calcSpread()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread계정과목_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread계정과목.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            g_작업환경.화면보호기_시작시간 = DateTime.Now
            With Me.spread계정과목.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If
                .Cells(e.Row, e.Column).ResetBorder()
            End With
            ' Loads the row being entered (e.NewRow), not the one left. The account's 적요 list is
            ' shown only when that row has an account code.
            If Me.getValueRowspread계정과목(e.NewRow) = False Then
                Exit Sub
            End If
            dis계정별적요()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region " Control Events - 적요, 비고 "

    ''' <summary>
    ''' The field's colors are saved before the cursor colors are applied, so Leave can put them
    ''' back.
    ''' </summary>
    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        Me.m_old배경 = Me.ed적요.BackColor
        Me.m_old전경 = Me.ed적요.ForeColor
        Me.ed적요.BackColor = g_작업환경.커서_배경색상
        Me.ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        Me.ed적요.BackColor = Me.m_old배경
        Me.ed적요.ForeColor = Me.m_old전경
    End Sub

    ''' <summary>
    ''' Enter, Down and Page Down go to 비고; Up and Page Up return to the grid. The other keys match
    ''' the grid's shortcuts.
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Enter 'Return
                    Me.ed비고.Focus()
                Case Keys.Down, Keys.Next
                    Me.ed비고.Focus()
                Case Keys.Up, Keys.Prior
                    Me.spread계정과목.Focus()
                Case Keys.D1 '거래처최근거래내역조회
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2 '거래처거래처원장조회
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()

            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

#End Region

End Class
