' Edits one account record (cls계정과목) in the add, edit or view mode named by m_str작업종류, with the
' buttons limited by the current user's rights from cls사용권한. Load runs initForms. initForms checks
' rights and clears the controls, then either pre-fills classification and group for a new record
' or loads the account named by m_str계정코드 through displayData. A save, from a button or F12, runs
' getDialogItems and then do추가 or do기록: these validate, write inside a DatabaseManager
' transaction, log start, success or failure when logging is on, and mirror the saved values into
' Dialog.Dialog6400's spread when the caller's screen id is 6400. m_bDoEvents is cleared while
' code fills the controls, so the change handlers ignore those updates. The previous/next toolbar
' tools step through the caller form's spread rows and redisplay each account.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Public Class AccountSubjectForm2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Screen key passed to error messages, log records and work-state updates, to the permission
    ''' lookup through getScrId, and to the account group loader.
    ''' </summary>
    Public Const ScreenId As String = "6410-계정과목 정보"

    ''' <summary>
    ''' Compared against the DatabaseManager.cls작업종류 values 추가, 수정 and 조회; with any other value
    ''' initForms shows a message and returns False, and Load then closes the form.
    ''' </summary>
    Public m_str작업종류 As String = ""
    ''' <summary>
    ''' The spread update methods touch Dialog.Dialog6400 only when cls공통.getScrId of this value is
    ''' "6400"; for any other caller no list row is written.
    ''' </summary>
    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Source of the spread that process이전자료 and process다음자료 step through; when it is Nothing both
    ''' return at once, and initDialogItems disables the two navigation tools.
    ''' </summary>
    Public _callerForm As AccountSubjectForm

    ''' <summary>
    ''' In add mode a non-empty code pre-selects the classification as "name=code" and triggers an
    ''' internal code proposal. In edit mode initForms overwrites it with the loaded record's
    ''' classification, so cb계정분류_SelectedIndexChanged can tell whether the user picked a different
    ''' one.
    ''' </summary>
    Public m_str계정분류코드 As String = ""
    Public m_str계정분류명 As String = ""

    ''' <summary>
    ''' Used only in add mode, and only when the code is non-empty, to pre-select the group combo as
    ''' "name=code".
    ''' </summary>
    Public m_str계정그룹코드 As String = ""
    Public m_str계정그룹명 As String = ""

    ''' <summary>
    ''' Account loaded by initForms in edit and view modes; navigation overwrites it with column 4
    ''' of the newly active row.
    ''' </summary>
    Public m_str계정코드 As String = ""
    ''' <summary>
    ''' Starting value for assign신규내부계정코드, which converts it with CInt; edit mode fills it from the
    ''' loaded record.
    ''' </summary>
    Public m_str내부계정코드 As String = ""

    ''' <summary>
    ''' Set True after each committed add or update and reset only in initForms, so after the form
    ''' closes it shows whether at least one write succeeded.
    ''' </summary>
    Public m_bModified As Boolean = False '수정하였는지 점검 변수

    ''' <summary>
    ''' While False, the click, selection, link, checkbox and text-change handlers return at once.
    ''' Load, displayData and the two save routines clear it, so code-driven fills don't start
    ''' internal code proposals, name copying or warnings.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False '사건처리 button 가능여부

    ''' <summary>
    ''' One record object serves as the load target, as the buffer getDialogItems fills, and as the
    ''' argument to the write and spread update calls; a navigation load replaces whatever the form
    ''' had read into it.
    ''' </summary>
    Dim m_cls계정과목 As New cls계정과목("cls계정과목")
    ''' <summary>
    ''' Filled in setAuthority with the screen number and user id, then queried to decide which save
    ''' buttons are enabled.
    ''' </summary>
    Dim m_사용권한 As New cls사용권한("")


    '-------------------------------------------------------------
    ' Dialog Items
    '   초기화/가져오기/표시/선택/enable제어
    '-------------------------------------------------------------
    Private Sub initDialogItems()
        ' Resets every control to blank-record defaults: empty text, zero opening amounts, the
        ' three flags and 수정가능여부 checked, and 폐기여부 unchecked.
        ed계정코드.Text = ""
        ed계정명.Text = ""
        ed계정표기명.Text = ""
        cb차대변구분.Text = ""
        cb계정분류.Text = ""
        cb계정그룹.Text = ""
        ed내부계정코드.Text = ""
        ed차변기초금액.Text = "0"
        ed대변기초금액.Text = "0"
        chk분개과목.Checked = True
        chk보조장출력.Checked = True
        chk재무제표항목.Checked = True
        ed재무제표라벨.Text = ""
        ed비고.Text = ""
        chk수정가능여부.Checked = True
        chk폐기여부.Checked = False

        ' Text is cleared again after each list reload so the combo starts with no selection,
        ' whatever the load left in it.
        cls계정대분류.load계정대분류(cb계정분류, "")
        cb계정분류.Text = ""

        cls계정그룹식별자.load계정그룹(ScreenId, cb계정그룹)
        cb계정그룹.Text = ""

        ' Previous/next are enabled only when a caller form has supplied the rows to step through.
        Dim bEnabled As Boolean = False
        If Not _callerForm Is Nothing Then bEnabled = True
        ToolbarsManager.Tools("이전자료").SharedProps.Enabled = bEnabled
        ToolbarsManager.Tools("다음자료").SharedProps.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Copies the controls into m_cls계정과목, trimming the text. Any exception goes to disErrMsg and
    ''' is swallowed, so the save routines go on to validate whatever fields were set before the
    ''' failure.
    ''' </summary>
    Private Sub getDialogItems()
        Try

            With m_cls계정과목
                .계정코드 = Trim(ed계정코드.Text)
                .계정명 = Trim(ed계정명.Text)
                .계정표기명 = Trim(ed계정표기명.Text)
                .차대변구분 = Trim(cb차대변구분.Text)

                ' Part 0 of the combo text goes to the name field and part 1 to the code field,
                ' the reverse of the "name=code" text that displayData builds.
                .계정대분류명 = cls공통.getSplitValue(Trim(cb계정분류.Text), 0)
                .계정대분류 = cls공통.getSplitValue(Trim(cb계정분류.Text), 1)

                .그룹식별자 = cls공통.getSplitValue(Trim(cb계정그룹.Text), 0)
                .그룹식별자코드 = cls공통.getSplitValue(Trim(cb계정그룹.Text), 1)

                .내부계정코드 = Trim(ed내부계정코드.Text)

                ' The opening amounts sub-record takes the account code that was just read.
                .계정일계.계정코드 = m_cls계정과목.계정코드
                .계정일계.차변금액 = CDbl(cls공통.checknull(ed차변기초금액.Text, "D"))
                .계정일계.대변금액 = CDbl(cls공통.checknull(ed대변기초금액.Text, "D"))
                ' The balance follows the side. With 차대변구분 "차", debit 1000 and credit 300 give
                ' 1000 - 300 = 700; any other value, blank included, gives 300 - 1000 = -700.
                If .차대변구분 = "차" Then
                    .계정일계.잔액 = .계정일계.차변금액 - .계정일계.대변금액
                Else
                    .계정일계.잔액 = .계정일계.대변금액 - .계정일계.차변금액
                End If

                ' Each checkbox maps to a "Y" or "N" string, and an unchecked box always stores
                ' "N".
                .분개과목여부 = "N"
                If chk분개과목.Checked Then .분개과목여부 = "Y"
                .보조장출력 = "N"
                If chk보조장출력.Checked Then .보조장출력 = "Y"
                .재무제표항목 = "N"
                If chk재무제표항목.Checked Then .재무제표항목 = "Y"
                .재무제표라벨 = Trim(ed재무제표라벨.Text)
                .비고 = Trim(ed비고.Text)

                Dim b As String = "N"
                If chk수정가능여부.Checked Then b = "Y"
                .수정가능여부 = b
                b = "N"
                If chk폐기여부.Checked Then b = "Y"
                .폐기여부 = b

            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Function setDialogItems(ByVal str계정코드 As String) As Boolean
        ' Forwards to displayData and returns its result unchanged.
        Return displayData(str계정코드)
    End Function

    ''' <summary>
    ''' Loads the account with the given code into m_cls계정과목 and shows it. Returns False for a blank
    ''' code, after clearing the form, or on any exception; the exception is shown in a message box
    ''' rather than through disErrMsg.
    ''' </summary>
    Private Function displayData(ByVal str계정코드 As String) As Boolean
        displayData = True
        If str계정코드 Is Nothing Or _
            Trim(str계정코드) = "" Then
            initDialogItems()
            MsgBox("6410-계정과목 정보: displayData(): 계정코드가 지정되지 않았습니다", _
                MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
            Return False
        End If
        Try
            ' Handlers are muted while fields are filled. Otherwise setting cb계정분류.Text could make
            ' SelectedIndexChanged propose a new internal code, and setting ed계정명 would copy the
            ' name into blank label fields.
            m_bDoEvents = False
            ' m_cls계정과목 is both the object called and the record argument; every field shown below
            ' is read from it after this call.
            m_cls계정과목.get계정과목레코드(str계정코드, m_cls계정과목)
            ed계정코드.Text = m_cls계정과목.계정코드
            ed계정명.Text = m_cls계정과목.계정명
            ed계정표기명.Text = m_cls계정과목.계정표기명
            cb차대변구분.Text = m_cls계정과목.차대변구분

            ' A combo shows "name=code" only when the code part is set, so a record without a
            ' classification or group leaves the box blank.
            If m_cls계정과목.계정대분류 <> "" Then
                cb계정분류.Text = m_cls계정과목.계정대분류명 & "=" & m_cls계정과목.계정대분류
            Else
                cb계정분류.Text = ""
            End If
            If m_cls계정과목.그룹식별자코드 <> "" Then
                cb계정그룹.Text = m_cls계정과목.그룹식별자 & "=" & m_cls계정과목.그룹식별자코드
            Else
                cb계정그룹.Text = ""
            End If

            ed내부계정코드.Text = m_cls계정과목.내부계정코드
            ' Amounts are turned into text through cls작업환경.format_internal; getDialogItems later
            ' reads them back with CDbl.
            ed차변기초금액.Text = cls작업환경.format_internal(m_cls계정과목.계정일계.차변금액)
            ed대변기초금액.Text = cls작업환경.format_internal(m_cls계정과목.계정일계.대변금액)
            ' For these three flags and for 수정가능여부, any stored value other than "N", blank
            ' included, shows as checked.
            If m_cls계정과목.분개과목여부 = "N" Then
                chk분개과목.Checked = False
            Else
                chk분개과목.Checked = True
            End If
            If m_cls계정과목.보조장출력 = "N" Then
                chk보조장출력.Checked = False
            Else
                chk보조장출력.Checked = True
            End If
            If m_cls계정과목.재무제표항목 = "N" Then
                chk재무제표항목.Checked = False
            Else
                chk재무제표항목.Checked = True
            End If
            ed재무제표라벨.Text = m_cls계정과목.재무제표라벨
            ed비고.Text = m_cls계정과목.비고
            If m_cls계정과목.수정가능여부 = "N" Then
                chk수정가능여부.Checked = False
            Else
                chk수정가능여부.Checked = True
            End If

            ' 폐기여부 works the other way: only "Y" checks it, so a blank value shows as unchecked.
            If m_cls계정과목.폐기여부 = "Y" Then
                chk폐기여부.Checked = True
            Else
                chk폐기여부.Checked = False
            End If

        Catch ex As Exception
            displayData = False
            MsgBox(ex.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)
        End Try
        ' Runs after both success and exception, so the handlers are live again even when the load
        ' failed, and even when the caller, such as Load, had cleared the flag. The blank-code
        ' return above leaves the flag as it was.
        m_bDoEvents = True

    End Function
    ''' <summary>
    ''' Switches the editable controls together for edit versus locked view. chk보조장출력 and chk재무제표항목
    ''' are set Enabled whatever bVal is.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try
            ed계정코드.Enabled = bVal
            ed계정명.Enabled = bVal
            ed계정표기명.Enabled = bVal
            cb차대변구분.Enabled = bVal
            cb계정분류.Enabled = bVal
            cb계정그룹.Enabled = bVal
            ed내부계정코드.Enabled = bVal
            ed차변기초금액.Enabled = bVal
            ed대변기초금액.Enabled = bVal
            chk분개과목.Enabled = bVal
            chk보조장출력.Enabled = True
            chk재무제표항목.Enabled = True
            ed재무제표라벨.Enabled = bVal
            ed비고.Enabled = bVal
            chk수정가능여부.Enabled = bVal
            chk폐기여부.Enabled = bVal

            ' Only the edit and view modes come here, and neither adds the account again.
            btnAppend.Enabled = False
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ' 수정 가능여부에 따른 사용자 수정 권한 설정
    Private Sub setDialogItemsControl(ByVal bRet As Boolean)
        ' Parsed as ReadOnly = (bRet = False), that is Not bRet; the next lines copy that result.
        ed계정명.ReadOnly = bRet = False
        ed계정표기명.ReadOnly = ed계정명.ReadOnly
        cb차대변구분.Enabled = bRet

        ed재무제표라벨.ReadOnly = ed계정명.ReadOnly

        ed비고.ReadOnly = Not bRet
        ed내부계정코드.ReadOnly = Not bRet
        cb계정분류.Enabled = bRet
        cb계정그룹.Enabled = bRet
        lnk계정분류.Enabled = bRet
        lnk계정그룹.Enabled = bRet
    End Sub
    ''' <summary>
    ''' The fields become writable only when chk수정가능여부 is checked and the user is 관리자ID(). The
    ''' checkbox itself and the write button follow the checkbox alone, so once it is unchecked both
    ''' are disabled.
    ''' </summary>
    Private Sub do수정권한설정()
        If chk수정가능여부.Checked And g_작업환경.작업자아이디 = 관리자ID() Then
            setDialogItemsControl(True)
        Else
            setDialogItemsControl(False)
        End If
        If chk수정가능여부.Checked Then
            chk수정가능여부.Enabled = True
            btnWrite.Enabled = True
        Else
            chk수정가능여부.Enabled = False
            btnWrite.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' setAuthority calls this first, so every button starts off before any right is checked.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        btnAppend.Enabled = bVal
        btnWrite.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Enables each save button only for the matching right. A missing permission record or a 거부
    ''' right throws; initForms' handler turns that into an error message and a False result, so
    ''' Load closes the form.
    ''' </summary>
    Private Sub setAuthority()
        Dim bEnable As Boolean = True
        enableAllButton(False)
        With m_사용권한
            ' The permission record is keyed by the numeric screen id taken from ScreenId and by
            ' the current user.
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have추가권한() Then
                    btnAppend.Enabled = bEnable
                End If
                If .have수정권한() Then
                    btnWrite.Enabled = bEnable
                End If
                If .have기초잔액등록() Then
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs before the mode switch in initForms because setAuthority sets the button states that
    ''' the add, edit and view branches then narrow further.
    ''' </summary>
    Private Sub initFirst()
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상

        setAuthority()
    End Sub

    ''' <summary>
    ''' Prepares the form for the mode in m_str작업종류. Returns False when rights fail, the mode is
    ''' unknown, the record can't be displayed or anything throws; Load closes the form on False.
    ''' </summary>
    Private Function initForms() As Boolean
        Try
            m_bModified = False
            initFirst()

            initDialogItems()
            ' Enabled here for every mode; the add branch turns them back off because a new record
            ' has no row to step from.
            ToolbarsManager.Tools("이전자료").SharedProps.Enabled = True
            ToolbarsManager.Tools("다음자료").SharedProps.Enabled = True

            ' The account code is locked in every mode except add, where the branch below unlocks
            ' it, so an existing record's key can't be edited.
            ed계정코드.ReadOnly = True

            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가

                    ' For a new record only append stays available, and only if setAuthority
                    ' enabled it.
                    btnWrite.Enabled = False
                    ' Runs while m_bDoEvents is still False from Load, so setting the combo text
                    ' doesn't fire the change handler and the proposal is made here directly.
                    If m_str계정분류코드 <> "" Then
                        cb계정분류.Text = m_str계정분류명 & "=" & m_str계정분류코드
                        assign신규내부계정코드()
                    End If
                    If m_str계정그룹코드 <> "" Then
                        cb계정그룹.Text = m_str계정그룹명 & "=" & m_str계정그룹코드

                    End If
                    ed계정코드.ReadOnly = False

                    ToolbarsManager.Tools("이전자료").SharedProps.Enabled = False
                    ToolbarsManager.Tools("다음자료").SharedProps.Enabled = False

                Case DatabaseManager.cls작업종류.수정

                    If displayData(m_str계정코드) = False Then
                        Return False
                    End If
                    ' Kept so that cb계정분류_SelectedIndexChanged proposes a new internal code only
                    ' when a different classification is picked, and so that assign신규내부계정코드 starts
                    ' from this record's internal code.
                    m_str계정분류코드 = m_cls계정과목.계정대분류
                    m_str내부계정코드 = m_cls계정과목.내부계정코드

                    ' Editing is unlocked only for a record whose 수정가능여부 is "Y" and only for
                    ' 관리자ID(); btnWrite keeps the state setAuthority gave it either way.
                    If m_cls계정과목.수정가능여부 = "Y" And _
                        g_작업환경.작업자아이디 = 관리자ID() Then

                        enableDialogItems(True)
                    Else
                        enableDialogItems(False)

                    End If

                ' View mode locks everything and turns both buttons off, whatever the user's
                ' rights.
                Case DatabaseManager.cls작업종류.조회

                    If displayData(m_str계정코드) = False Then
                        Return False
                    End If
                    cb계정분류.Enabled = False
                    cb계정그룹.Enabled = False

                    enableDialogItems(False)
                    btnAppend.Enabled = False
                    btnWrite.Enabled = False
                Case Else
                    btnAppend.Enabled = False
                    btnWrite.Enabled = False
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                    Return False
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes the record into the given row of Dialog.Dialog6400's spread: classification and group
    ''' as "name=code" in columns 1 and 2 (blank when the code is empty), then internal code,
    ''' account code, name, 차대변구분, debit, credit and balance in 3 to 9, 수정가능여부 as "1"/"0" in 13,
    ''' 폐기여부 as stored in 14, remarks in 15 and ID in 17. Columns 0, 10 to 12 and 16 keep their
    ''' contents.
    ''' </summary>
    Private Sub updateRowSpread계정과목(ByVal row As Integer, ByVal cls계정과목 As cls계정과목)
        Try
            If cls공통.getScrId(m_strCallerID) <> "6400" Then Exit Sub

            ' Only the upper bound is checked; a row at or past RowCount is refused with a
            ' message.
            If row >= Dialog.Dialog6400.spread계정과목.ActiveSheet.RowCount Then
                MsgBox("updateRowSpread계정과목: 잘못된 행 번호입니다", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                Exit Sub
            End If

            Dim i As Integer = 0
            Dim bValid As Boolean
            Dim strValue As String

            ' i runs from 0 to 17 inclusive; Case Else marks unmapped columns so they are skipped.
            Do
                bValid = True
                strValue = ""
                Select Case i
                    Case 4
                        strValue = cls계정과목.계정코드
                    Case 5
                        strValue = cls계정과목.계정명
                    Case 6
                        strValue = cls계정과목.차대변구분
                    Case 15
                        strValue = cls계정과목.비고
                    Case 1
                        If cls계정과목.계정대분류 <> "" Then
                            strValue = cls계정과목.계정대분류명 & "=" & cls계정과목.계정대분류
                        End If
                    Case 2
                        If cls계정과목.그룹식별자코드 <> "" Then
                            strValue = cls계정과목.그룹식별자 & "=" & cls계정과목.그룹식별자코드
                        End If
                    Case 3
                        strValue = cls계정과목.내부계정코드
                    Case 7
                        ' Option Strict Off lets the Double amounts convert to String implicitly
                        ' here and in the next two cases.
                        strValue = cls계정과목.계정일계.차변금액
                    Case 8
                        strValue = cls계정과목.계정일계.대변금액
                    Case 9
                        strValue = cls계정과목.계정일계.잔액
                    Case 13
                        ' "Y" becomes "1"; "N", blank or any other value becomes "0".
                        strValue = cls계정과목.수정가능여부
                        If strValue = "Y" Then
                            strValue = "1"
                        Else
                            strValue = "0"
                        End If
                    Case 14
                        strValue = cls계정과목.폐기여부
                    Case 17
                        strValue = CStr(cls계정과목.ID)
                    Case Else
                        bValid = False
                        strValue = ""
                End Select
                If bValid Then
                    Dialog.Dialog6400.spread계정과목.ActiveSheet.Cells(row, i).Text = strValue
                End If

                i = i + 1
            Loop While i <= 17

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Targets the spread's ActiveRowIndex, so whichever row is active when the save finishes is
    ''' overwritten.
    ''' </summary>
    Private Sub updateCurrentRowSpread계정과목(ByVal 계정과목 As cls계정과목)
        Try
            If cls공통.getScrId(m_strCallerID) <> "6400" Then Exit Sub

            Dim row As Integer = Dialog.Dialog6400.spread계정과목.ActiveSheet.ActiveRowIndex
            Call updateRowSpread계정과목(row, 계정과목)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the new row just below the active row, or at row 0 when the sheet is empty, then
    ''' fills it; with five rows and row 2 active, the new row lands at index 3.
    ''' </summary>
    Private Sub appendRowSpread계정과목(ByVal 계정과목 As cls계정과목)
        Try
            If cls공통.getScrId(m_strCallerID) <> "6400" Then Exit Sub

            Dim row As Integer = 0
            If Dialog.Dialog6400.spread계정과목.ActiveSheet.RowCount > 0 Then
                row = Dialog.Dialog6400.spread계정과목.ActiveSheet.ActiveRowIndex + 1
            End If
            Dialog.Dialog6400.spread계정과목.ActiveSheet.AddRows(row, 1)
            Call updateRowSpread계정과목(row, 계정과목)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the caller's active row up by one and shows that row's account, taking the code from
    ''' column 4, the column updateRowSpread계정과목 fills with the account code. At row 0 the computed
    ''' -1 stops it, so the first row stays shown.
    ''' </summary>
    Private Sub process이전자료()
        Try
            ' Every navigation counts as activity for the screen saver timer.
            g_작업환경.화면보호기_시작시간 = Date.Now
            If _callerForm Is Nothing Then Exit Sub
            If _callerForm.spread계정과목 Is Nothing Then Exit Sub
            With _callerForm.spread계정과목.ActiveSheet
                Dim row As Integer = .ActiveRowIndex
                row = row - 1
                If row <= -1 Then Exit Sub

                .ActiveRowIndex = row
                m_str계정코드 = Trim(.Cells(row, 4).Text)
                displayData(m_str계정코드)

                ' In edit mode the lock state is worked out again because 수정가능여부 can differ
                ' between accounts.
                If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
                    If m_cls계정과목.수정가능여부 = "Y" And _
                            g_작업환경.작업자아이디 = 관리자ID() Then
                        enableDialogItems(True)
                    Else
                        enableDialogItems(False)
                    End If
                End If
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same as process이전자료 but forward; it stops when the next index would equal RowCount, so with
    ''' 10 rows the last step is from 8 to 9.
    ''' </summary>
    Private Sub process다음자료()
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            If _callerForm Is Nothing Then Exit Sub
            If _callerForm.spread계정과목 Is Nothing Then Exit Sub
            With _callerForm.spread계정과목.ActiveSheet
                Dim row As Integer = .ActiveRowIndex
                row = row + 1
                If row >= .RowCount Then Exit Sub

                .ActiveRowIndex = row
                m_str계정코드 = Trim(.Cells(row, 4).Text)
                displayData(m_str계정코드)

                If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
                    If m_cls계정과목.수정가능여부 = "Y" And _
                            g_작업환경.작업자아이디 = 관리자ID() Then
                        enableDialogItems(True)
                    Else
                        enableDialogItems(False)
                    End If
                End If
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' F12 saves through append when that button is enabled, otherwise through write, so append
    ''' wins when both are on. The account list is then reloaded from the server whether or not
    ''' anything was saved, even after do기록 has already called Me.Close.
    ''' </summary>
    Private Sub processF12()
        Try
            If btnAppend.Enabled Then
                do추가()
            ElseIf btnWrite.Enabled Then
                do기록()
            End If
            g_작업환경.load계정과목fromServer(ScreenId)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds the form's record. It reads the controls, requires account code, name and internal code
    ''' (focusing the first empty one and returning before any log or transaction), logs the start,
    ''' writes with cls기록종류.추가 in a transaction and commits. It then marks the form modified,
    ''' inserts the spread row and logs success; the form stays open.
    ''' </summary>
    Private Sub do추가()
        Dim strText As String
        Dim strNote As String
        Dim bWork As Boolean = False

        Dim bRet As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            getDialogItems()
            If m_cls계정과목.계정코드 = "" Then
                MsgBox("계정코드가 입력되지 않았습니다.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed계정코드.Focus()
                Exit Sub
            End If
            If m_cls계정과목.계정명 = "" Then
                MsgBox("계정명이 입력되지 않았습니다.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed계정명.Focus()
                Exit Sub
            End If
            If m_cls계정과목.내부계정코드 = "" Then
                MsgBox( _
                    "내부계정코드가 입력되지 않았습니다." & Chr(13) & Chr(10) & _
                    "기존 계정과목을 참조하여 중복되지 않도록" & Chr(13) & Chr(10) & _
                    "내부계정코드를 입력하십시오.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed내부계정코드.Focus()
                Exit Sub
            End If

            ' strText and strNote are set only when logging is on and are used only under the same
            ' condition.
            If g_작업환경.b로그기록여부_등록 Then
                strNote = "자료 추가"
                strText = "계정과목 추가 [" & m_cls계정과목.계정명 & "," & m_cls계정과목.계정코드 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 시작", _
                    strNote, "1", "", 0)
            End If

            ' Handlers stay muted from here until on_error sets the flag again.
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bWork = True

            bRet = m_cls계정과목.write계정과목레코드(m_cls계정과목, DatabaseManager.cls기록종류.추가)
            ' A False write jumps to on_error with bWork still True, so the transaction is rolled
            ' back there and the failure is logged.
            If bRet = False Then GoTo on_error
            If bWork Then DatabaseManager.commitTrans()
            ' Cleared after commit so the fall-through into on_error doesn't roll back a committed
            ' write.
            bWork = False

            m_bModified = True

            ' The spread changes only after commit, so a failed write leaves the list as it was.
            appendRowSpread계정과목(m_cls계정과목)

            If g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 성공", _
                    strNote, "1", "", 0)
            End If

        Catch ex As Exception
            ' On an exception the open transaction is rolled back and reported; control then
            ' continues to on_error, where bRet False logs the failure.
            bRet = False
            If bWork Then DatabaseManager.rollbackTrans()
            bWork = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached on every path that passed validation: after success (nothing rolled back or logged
' here), after a False write (rollback and failure log), and after an exception (already rolled
' back, failure logged).
on_error:
        If bWork Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True

        If bRet = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 실패", _
                strNote, "1", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as do추가 but with cls기록종류.갱신. It overwrites the spread's active row instead of
    ''' inserting one and closes the form after a successful save; that path exits before on_error.
    ''' </summary>
    Private Sub do기록()
        Dim strText As String
        Dim strNote As String
        Dim bWork As Boolean = False

        Dim bRet As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            getDialogItems()
            If m_cls계정과목.계정코드 = "" Then
                MsgBox("계정코드가 입력되지 않았습니다.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed계정코드.Focus()
                Exit Sub
            End If
            If m_cls계정과목.계정명 = "" Then
                MsgBox("계정명이 입력되지 않았습니다.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed계정명.Focus()
                Exit Sub
            End If
            If m_cls계정과목.내부계정코드 = "" Then
                MsgBox( _
                    "내부계정코드가 입력되지 않았습니다." & Chr(13) & Chr(10) & _
                    "기존 계정과목을 참조하여 중복되지 않도록" & Chr(13) & Chr(10) & _
                    "내부계정코드를 입력하십시오.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                ed내부계정코드.Focus()
                Exit Sub
            End If

            If g_작업환경.b로그기록여부_등록 Then
                strNote = "자료 갱신"
                strText = "계정과목 갱신 [" & m_cls계정과목.계정명 & "," & m_cls계정과목.계정코드 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 시작", _
                    strNote, "1", "", 0)
            End If
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bWork = True

            bRet = m_cls계정과목.write계정과목레코드(m_cls계정과목, DatabaseManager.cls기록종류.갱신)
            If bRet = False Then GoTo on_error
            If bWork Then DatabaseManager.commitTrans()
            bWork = False

            m_bModified = True

            updateCurrentRowSpread계정과목(m_cls계정과목)
            ' Set here because the success path exits before reaching on_error.
            m_bDoEvents = True
            If g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 성공", _
                    strNote, "1", "", 0)
            End If
            ' Closing raises frm6410_Closing, which clears this screen's work state.
            Me.Close()
            Exit Sub
        Catch ex As Exception
            bRet = False
            If bWork Then DatabaseManager.rollbackTrans()
            bWork = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

on_error:
        If bWork Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True

        If bRet = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strText & " 실패", _
                strNote, "1", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Proposes an internal code into ed내부계정코드: get다음내부계정코드 is asked for the code after
    ''' m_str내부계정코드, and a result of 0 falls back to get신규내부계정코드 for the selected classification's
    ''' code. Values pass through CInt and CStr, so leading zeros are dropped: "0105" comes out as
    ''' "105". Nothing happens when no classification is selected.
    ''' </summary>
    Private Sub assign신규내부계정코드()
        Dim strName As String
        Dim strCode As String
        Dim nCode As Integer
        Dim nNextCode As Integer
        strName = Trim(cb계정분류.Text)
        If strName = "" Then
            MsgBox( _
                "계정분류를 선택하십시오.", _
                MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
            Exit Sub
        End If
        ' Part 1 with the "=" separator, the code half of the "name=code" text that displayData
        ' and initForms build.
        strCode = cls공통.getSplitValue(strName, "=", 1)
        Dim strNewCode As String = ""
        nCode = CInt(m_str내부계정코드)
        nNextCode = m_cls계정과목.get다음내부계정코드(CStr(nCode))
        ' A next code of 0 is taken to mean there is none, so a fresh code for the classification
        ' is requested instead.
        If nNextCode = 0 Then
            Call m_cls계정과목.get신규내부계정코드(strCode, strNewCode)
            nCode = CInt(strNewCode)
        Else
            nCode = nNextCode
        End If
        strNewCode = CStr(nCode)
        ed내부계정코드.Text = strNewCode
    End Sub

    '-------------------------------------------------------------
    ' Form Events
    '
    '-------------------------------------------------------------

    Private Sub frm6410_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, deactivating and activating each reset this screen's cls작업상태 entry with an
        ' empty value.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6410_Deactivate( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Deactivate

        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Mouse movement over the form restarts the screen saver timer.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Limits the initial focus and IME setup to the first activation, not every time the form
    ''' regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub frm6410_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        cls작업상태.update작업상태(ScreenId, "")

        If m_bFirstRun Then
            ' Add mode starts in the account code, the only mode where it is editable; the other
            ' modes start at the name.
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                ed계정코드.Focus()
            Else
                ed계정명.Focus()

            End If
            ' The Hangul IME is set only when the work environment flag asks for it.
            If g_작업환경.b한글IME Then Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
            m_bFirstRun = False
        End If

    End Sub


    Private Sub frm6410_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handlers stay muted during setup; if initForms returns False or throws, the form closes
        ' before it is shown. In edit and view mode, displayData inside initForms already turns
        ' the flag back on.
        m_bDoEvents = False
        Try
            If initForms() = False Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub


    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        ' Clicks are ignored until Load has finished and while a save is running.
        If Not m_bDoEvents Then Exit Sub
        do추가()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If Not m_bDoEvents Then Exit Sub
        do기록()
    End Sub

    ''' <summary>
    ''' Proposes a new internal code when the box is blank or the chosen classification's code
    ''' differs from m_str계정분류코드. Editing a record with classification code 1 and picking code 1
    ''' again keeps its internal code; picking 2 replaces it.
    ''' </summary>
    Private Sub cb계정분류_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb계정분류.SelectedIndexChanged
        Try

            If Not m_bDoEvents Then Exit Sub
            Dim strCode As String = cls공통.getSplitValue(cb계정분류.Text, 0)
            Dim strNewCode As String = cls공통.getSplitValue(cb계정분류.Text, 1)
            If Trim(ed내부계정코드.Text) = "" Or _
                    strNewCode <> m_str계정분류코드 Then
                assign신규내부계정코드()
            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb계정그룹_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb계정그룹.SelectedIndexChanged
        Try

            If Not m_bDoEvents Then Exit Sub
            Dim strCode As String = cls공통.getSplitValue(cb계정그룹.Text, 0)
            Dim strNewCode As String = cls공통.getSplitValue(cb계정그룹.Text, 1)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Closing by button, Escape or toolbar all go through process닫기.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        process닫기()
    End Sub

    ''' <summary>
    ''' Each field's KeyDown links it into one focus chain: Up/PageUp go to the previous field,
    ''' Down/PageDown/Enter to the next, F12 saves through processF12 and Escape closes. From the
    ''' account code, Up goes to whichever save button is enabled, or to the credit amount when
    ''' neither is.
    ''' </summary>
    Private Sub ed계정코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed계정코드.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled Then
                        btnWrite.Focus()
                    Else
                        ed대변기초금액.Focus()
                    End If
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed계정명.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed계정명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed계정명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed계정코드.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed계정표기명.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed계정표기명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed계정표기명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed계정명.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    cb차대변구분.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb차대변구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb차대변구분.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed계정표기명.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    cb계정분류.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The combo handlers catch PageUp, PageDown and Enter but not the arrow keys, which keep their
    ''' normal combo behaviour.
    ''' </summary>
    Private Sub cb계정분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb계정분류.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp
                    cb차대변구분.Focus()
                    Exit Sub
                Case Keys.PageDown, Keys.Enter
                    cb계정그룹.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb계정그룹_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb계정그룹.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp
                    cb계정분류.Focus()
                    Exit Sub
                Case Keys.PageDown, Keys.Enter
                    ed내부계정코드.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed내부계정코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed내부계정코드.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    cb계정그룹.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed차변기초금액.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed차변기초금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed차변기초금액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed내부계정코드.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed대변기초금액.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed대변기초금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대변기초금액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed차변기초금액.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk분개과목.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk분개과목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk분개과목.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed대변기초금액.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk보조장출력.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk보조장출력_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk보조장출력.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk분개과목.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk재무제표항목.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk재무제표항목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk재무제표항목.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk보조장출력.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed재무제표라벨.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed재무제표라벨_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed재무제표라벨.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk재무제표항목.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed비고.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed재무제표라벨.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk수정가능여부.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk수정가능여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk수정가능여부.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed비고.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk폐기여부.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The last field moves forward to the enabled save button, append first, and goes back to the
    ''' account code when both buttons are off.
    ''' </summary>
    Private Sub chk폐기여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk폐기여부.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk수정가능여부.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled Then
                        btnWrite.Focus()
                    Else
                        ed계정코드.Focus()
                    End If
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enter isn't caught on the buttons, so it keeps its normal effect on the focused button; Down
    ''' returns to the account code.
    ''' </summary>
    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk폐기여부.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown
                    ed계정코드.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Up from the write button goes to the credit amount field rather than to the last checkbox.
    ''' </summary>
    Private Sub btnWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnWrite.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed대변기초금액.Focus()
                    Exit Sub
                Case Keys.Down, Keys.PageDown
                    ed계정코드.Focus()
                    Exit Sub
                Case Keys.F12
                    processF12()
                    Exit Sub
                Case Keys.Escape
                    process닫기()
                    Exit Sub
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

        ''' <summary>
        ''' Form-level F12 and Escape, with the same actions as the field handlers.
        ''' </summary>
        Private Sub frm6410_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            Try
                Select Case e.KeyValue
                    Case Keys.F12
                        processF12()
                        Exit Sub
                    Case Keys.Escape
                        process닫기()
                        Exit Sub
                End Select
            Catch ex As Exception
                disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try
        End Sub


        ''' <summary>
        ''' Dispatches on the toolbar tool key; any other key is ignored.
        ''' </summary>
        Private Sub ToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
            Try
                Select Case e.Tool.Key
                    Case "이전자료"
                        process이전자료()
                        Exit Sub
                    Case "다음자료"
                        process다음자료()
                        Exit Sub
                    Case "닫기"
                        process닫기()
                        Exit Sub
                End Select
            Catch ex As Exception
                disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try
        End Sub
        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Opens CategoryForm modally and then reloads the classification list, so changes made
        ''' there appear in the combo.
        ''' </summary>
        Private Sub lnk계정분류_LinkClicked( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                Handles lnk계정분류.LinkClicked
            Try
                If Not m_bDoEvents Then Exit Sub
                Dim dlg As New CategoryForm
                dlg.ShowDialog()
                dlg.Dispose()
                cls계정대분류.load계정대분류(cb계정분류, "")
            Catch ex As Exception
                disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try
        End Sub

        ''' <summary>
        ''' Same as the classification link but for GroupForm, which is given ScreenId as its caller
        ''' id before the group list is reloaded.
        ''' </summary>
        Private Sub lnk계정그룹_LinkClicked( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                Handles lnk계정그룹.LinkClicked
            Try
                If Not m_bDoEvents Then Exit Sub
                Dim dlg As New GroupForm
                dlg.m_strCallerID = ScreenId
                dlg.ShowDialog()
                dlg.Dispose()
                cls계정그룹식별자.load계정그룹(ScreenId, cb계정그룹)
            Catch ex As Exception
                disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            End Try
        End Sub

        Private Sub btn신규내부계정코드_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles btn신규내부계정코드.Click
            ' A manual request for a new proposal, following the same rules as assign신규내부계정코드.
            If Not m_bDoEvents Then Exit Sub
            assign신규내부계정코드()
        End Sub


        Private Sub chk수정가능여부_CheckedChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles chk수정가능여부.CheckedChanged

            ' Warns only when the user unchecks the box, since displayData mutes this handler.
            ' Saving it unchecked stores "N", and initForms unlocks editing only for records
            ' holding "Y".
            If Not m_bDoEvents Then Exit Sub
            If chk수정가능여부.Checked = False Then
                MsgBox( _
                    "수정불가 상태로 저장하면 수정가능 상태로 되돌릴 수 없습니다(관리자ID 포함)", _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
            End If
        End Sub

        Private Sub ed계정코드_TextChanged( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles ed계정코드.TextChanged
            ' Typing in the account code restarts the screen saver timer.
            If Not m_bDoEvents Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Date.Now
        End Sub

        ''' <summary>
        ''' Copies the name into the display name and the statement label only while each is blank;
        ''' once either holds any text, later name edits no longer reach it.
        ''' </summary>
        Private Sub ed계정명_TextChanged( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles ed계정명.TextChanged
            If Not m_bDoEvents Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Date.Now

            If Trim(ed계정표기명.Text) = "" Then
                ed계정표기명.Text = ed계정명.Text
            End If
            If Trim(ed재무제표라벨.Text) = "" Then
                ed재무제표라벨.Text = ed계정명.Text
            End If
        End Sub

        ''' <summary>
        ''' One pair shared by every highlighted control: Enter stores the control's colours here
        ''' and paints the cursor colours from g_작업환경, and Leave restores from here, so only one
        ''' control's original colours are held at a time.
        ''' </summary>
        Dim m_old배경 As System.Drawing.Color
        Dim m_old전경 As System.Drawing.Color

        Private Sub ed계정코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정코드.Enter
            m_old배경 = Me.ed계정코드.BackColor
            m_old전경 = Me.ed계정코드.ForeColor

            Me.ed계정코드.BackColor = g_작업환경.커서_배경색상
            Me.ed계정코드.ForeColor = g_작업환경.커서_전경색상
        End Sub

        ''' <summary>
        ''' Restores the colours that the matching Enter handler stored.
        ''' </summary>
        Private Sub ed계정코드_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정코드.Leave
            Me.ed계정코드.BackColor = m_old배경
            Me.ed계정코드.ForeColor = m_old전경
        End Sub

        Private Sub ed계정명_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정명.Enter
            m_old배경 = Me.ed계정명.BackColor
            m_old전경 = Me.ed계정명.ForeColor

            Me.ed계정명.BackColor = g_작업환경.커서_배경색상
            Me.ed계정명.ForeColor = g_작업환경.커서_전경색상
        End Sub

        Private Sub ed계정명_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정명.Leave
            Me.ed계정명.BackColor = m_old배경
            Me.ed계정명.ForeColor = m_old전경
        End Sub

    Private Sub ed계정표기명_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정표기명.Enter
        m_old배경 = Me.ed계정표기명.BackColor
        m_old전경 = Me.ed계정표기명.ForeColor

        Me.ed계정표기명.BackColor = g_작업환경.커서_배경색상
        Me.ed계정표기명.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed계정표기명_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계정표기명.Leave
        Me.ed계정표기명.BackColor = m_old배경
        Me.ed계정표기명.ForeColor = m_old전경
    End Sub

    Private Sub cb차대변구분_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb차대변구분.Enter
        m_old배경 = Me.cb차대변구분.BackColor
        m_old전경 = Me.cb차대변구분.ForeColor

        Me.cb차대변구분.BackColor = g_작업환경.커서_배경색상
        Me.cb차대변구분.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb차대변구분_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb차대변구분.Leave
        Me.cb차대변구분.BackColor = m_old배경
        Me.cb차대변구분.ForeColor = m_old전경
    End Sub

    Private Sub cb계정분류_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정분류.Enter
        m_old배경 = Me.cb계정분류.BackColor
        m_old전경 = Me.cb계정분류.ForeColor

        Me.cb계정분류.BackColor = g_작업환경.커서_배경색상
        Me.cb계정분류.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb계정분류_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정분류.Leave
        Me.cb계정분류.BackColor = m_old배경
        Me.cb계정분류.ForeColor = m_old전경
    End Sub

    Private Sub cb계정그룹_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정그룹.Enter
        m_old배경 = Me.cb계정그룹.BackColor
        m_old전경 = Me.cb계정그룹.ForeColor

        Me.cb계정그룹.BackColor = g_작업환경.커서_배경색상
        Me.cb계정그룹.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb계정그룹_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정그룹.Leave
        Me.cb계정그룹.BackColor = m_old배경
        Me.cb계정그룹.ForeColor = m_old전경
    End Sub

    Private Sub ed내부계정코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부계정코드.Enter
        m_old배경 = Me.ed내부계정코드.BackColor
        m_old전경 = Me.ed내부계정코드.ForeColor

        Me.ed내부계정코드.BackColor = g_작업환경.커서_배경색상
        Me.ed내부계정코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed내부계정코드_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부계정코드.Leave
        Me.ed내부계정코드.BackColor = m_old배경
        Me.ed내부계정코드.ForeColor = m_old전경
    End Sub

    Private Sub ed차변기초금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed차변기초금액.Enter
        m_old배경 = Me.ed차변기초금액.BackColor
        m_old전경 = Me.ed차변기초금액.ForeColor

        Me.ed차변기초금액.BackColor = g_작업환경.커서_배경색상
        Me.ed차변기초금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed차변기초금액_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed차변기초금액.Leave
        Me.ed차변기초금액.BackColor = m_old배경
        Me.ed차변기초금액.ForeColor = m_old전경
    End Sub

    Private Sub ed대변기초금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed대변기초금액.Enter
        m_old배경 = Me.ed대변기초금액.BackColor
        m_old전경 = Me.ed대변기초금액.ForeColor

        Me.ed대변기초금액.BackColor = g_작업환경.커서_배경색상
        Me.ed대변기초금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed대변기초금액_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed대변기초금액.Leave
        Me.ed대변기초금액.BackColor = m_old배경
        Me.ed대변기초금액.ForeColor = m_old전경
    End Sub

    Private Sub chk분개과목_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분개과목.Enter
        m_old배경 = Me.chk분개과목.BackColor
        m_old전경 = Me.chk분개과목.ForeColor

        Me.chk분개과목.BackColor = g_작업환경.커서_배경색상
        Me.chk분개과목.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk분개과목_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분개과목.Leave
        Me.chk분개과목.BackColor = m_old배경
        Me.chk분개과목.ForeColor = m_old전경
    End Sub


    Private Sub chk보조장출력_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk보조장출력.Enter
        m_old배경 = Me.chk보조장출력.BackColor
        m_old전경 = Me.chk보조장출력.ForeColor

        Me.chk보조장출력.BackColor = g_작업환경.커서_배경색상
        Me.chk보조장출력.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk보조장출력_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk보조장출력.Leave
        Me.chk보조장출력.BackColor = m_old배경
        Me.chk보조장출력.ForeColor = m_old전경
    End Sub

    Private Sub chk재무제표항목_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk재무제표항목.Enter
        m_old배경 = Me.chk재무제표항목.BackColor
        m_old전경 = Me.chk재무제표항목.ForeColor

        Me.chk재무제표항목.BackColor = g_작업환경.커서_배경색상
        Me.chk재무제표항목.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk재무제표항목_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk재무제표항목.Leave
        Me.chk재무제표항목.BackColor = m_old배경
        Me.chk재무제표항목.ForeColor = m_old전경
    End Sub

    Private Sub ed재무제표라벨_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed재무제표라벨.Enter
        m_old배경 = Me.ed재무제표라벨.BackColor
        m_old전경 = Me.ed재무제표라벨.ForeColor

        Me.ed재무제표라벨.BackColor = g_작업환경.커서_배경색상
        Me.ed재무제표라벨.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed재무제표라벨_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed재무제표라벨.Leave
        Me.ed재무제표라벨.BackColor = m_old배경
        Me.ed재무제표라벨.ForeColor = m_old전경
    End Sub

    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = Me.ed비고.BackColor
        m_old전경 = Me.ed비고.ForeColor

        Me.ed비고.BackColor = g_작업환경.커서_배경색상
        Me.ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed비고_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        Me.ed비고.BackColor = m_old배경
        Me.ed비고.ForeColor = m_old전경
    End Sub

    Private Sub chk수정가능여부_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk수정가능여부.Enter
        m_old배경 = Me.chk수정가능여부.BackColor
        m_old전경 = Me.chk수정가능여부.ForeColor

        Me.chk수정가능여부.BackColor = g_작업환경.커서_배경색상
        Me.chk수정가능여부.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk수정가능여부_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk수정가능여부.Leave
        Me.chk수정가능여부.BackColor = m_old배경
        Me.chk수정가능여부.ForeColor = m_old전경
    End Sub

    Private Sub chk폐기여부_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기여부.Enter
        m_old배경 = Me.chk폐기여부.BackColor
        m_old전경 = Me.chk폐기여부.ForeColor

        Me.chk폐기여부.BackColor = g_작업환경.커서_배경색상
        Me.chk폐기여부.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk폐기여부_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기여부.Leave
        Me.chk폐기여부.BackColor = m_old배경
        Me.chk폐기여부.ForeColor = m_old전경
    End Sub

End Class
