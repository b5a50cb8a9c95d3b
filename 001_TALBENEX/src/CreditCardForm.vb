''' <summary>
''' Shows one card record from cls신용카드 and lets the user add it, change it or only view it,
''' depending on m_str작업종류, which the caller sets before the form loads. On Load, initForms applies
''' the user's permissions to btnAppend and btnWrite, clears every input and then adjusts the form
''' for the mode; change and inquiry modes fill the inputs from the stored record through
''' displayData. Saving goes through getDialogItems, which copies the inputs into the shared
''' m_cls신용카드, and then writes inside a DatabaseManager transaction. When the caller id is "6300",
''' the saved record is copied into that screen's spread신용카드 grid. m_bDoEvents keeps button and
''' change handlers from running while the form loads, saves or sets text from code, and the
''' 이전자료/다음자료 tools step through the rows of CardListDialog's grid.
''' </summary>
Public Class CreditCardForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed as the screen identifier to every helper call; cls공통.getScrId derives from it the
    ''' value used for the permission lookup and the caller id given to child dialogs.
    ''' </summary>
    Public Const ScreenId As String = "6310-신용카드 정보"

    ''' <summary>
    ''' Must be assigned before Load; initForms compares it with the DatabaseManager.cls작업종류
    ''' constants, and any other value shows a message and closes the form.
    ''' </summary>
    Public m_str작업종류 As String = "" '추가="ADD", 수정="CHG", 조회="INQ"
    ''' <summary>
    ''' Only the exact value "6300" turns on grid mirroring in updateRowSpread신용카드,
    ''' updateCurrentRowSpread신용카드 and appendRowSpread신용카드; any other value makes them return at
    ''' once.
    ''' </summary>
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Grid walked by process이전자료 and process다음자료; while it is Nothing, both return without doing
    ''' anything.
    ''' </summary>
    Public CardListDialog As CardListForm
    ''' <summary>
    ''' Key of the record that displayData loads in change and inquiry mode; previous/next
    ''' navigation overwrites both values with those of the newly active row.
    ''' </summary>
    Public m_str카드번호 As String = "", m_str카드구분 As String = ""
    ''' <summary>
    ''' Shared by every instance of the form. initForms resets it to False, and each successful
    ''' commit sets it to True.
    ''' </summary>
    Public Shared m_bModified As Boolean = False
    ''' <summary>
    ''' Re-entrancy guard: False during Load, during a save and while a handler rewrites a text box
    ''' itself, so that click, Leave, TextChanged and SelectedIndexChanged handlers return early.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Single working record: displayData fills it from the database, getDialogItems overwrites it
    ''' from the inputs, and both save paths write it back.
    ''' </summary>
    Private m_cls신용카드 As New cls신용카드("")
    Private m_cls카드구분 As New cls카드구분
    Private odbcCmd As System.Data.Odbc.OdbcCommand
    Private oleReader As System.Data.Odbc.OdbcDataReader
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Makes the focus and IME setup in the Activated handler run only the first time the form is
    ''' activated.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Puts every input back to its empty or default state. It runs during Load while m_bDoEvents
    ''' is False, so selecting the first bank does not fire the bank handler, and the account list
    ''' stays empty until a bank is chosen.
    ''' </summary>
    Private Sub initDialogItems()
        Call m_cls카드구분.load카드구분(Me.cb카드구분)
        If Me.cb카드구분.Items.Count >= 2 Then
            Me.cb카드구분.SelectedIndex = 1 ' 0번 항목은 빈 문자열
        Else
            ' With fewer than two loaded items, the first one is used instead.
            Me.cb카드구분.SelectedIndex = 0
        End If

        Me.ed카드번호.Text = ""
        Me.ed카드명.Text = ""
        Me.ed카드소유자.Text = ""

        cls은행.load은행리스트(ScreenId, Me.cb거래은행명)
        If Me.cb거래은행명.Items.Count >= 1 Then
            Me.cb거래은행명.SelectedIndex = 0
        Else
            Me.cb거래은행명.Text = ""
        End If
        ' Accounts depend on the bank, so the list is emptied here rather than left over from an
        ' earlier bank.
        Me.cb거래계좌번호.Items.Clear()
        Me.cb거래계좌번호.Text = ""

        Me.ed카드수수료.Text = ""
        Me.ed정액수수료.Text = ""
        Me.ed카드사용한도.Text = ""
        Me.ed승인전화번호.Text = ""
        Me.ed가맹점번호.Text = ""
        Me.ed비고.Text = ""
        Me.ed기초잔액.Text = ""

        Me.chk폐기여부.Checked = False
        Me.ed등록일자.Text = ""
        Me.ed등록자.Text = ""
        Me.ed최종수정일자.Text = ""
        Me.ed최종수정자.Text = ""
    End Sub

    ''' <summary>
    ''' Copies every input into m_cls신용카드. The combo texts are built as parts joined by "=" (see
    ''' displayData), and getSplitValue takes the part at the given index; for example, "A=01" gives
    ''' name "A" and code "01".
    ''' </summary>
    Private Sub getDialogItems()

        Try
            Dim strVal As String = Trim(Me.cb카드구분.Text)
            Me.m_cls신용카드.카드구분명 = cls공통.getSplitValue(strVal, 0)
            Me.m_cls신용카드.카드구분 = cls공통.getSplitValue(strVal, 1)
            Me.m_cls신용카드.카드번호 = Trim(Me.ed카드번호.Text)

            Me.m_cls신용카드.카드명 = Trim(Me.ed카드명.Text)
            Me.m_cls신용카드.카드소유자 = Trim(Me.ed카드소유자.Text)

            strVal = Trim(Me.cb거래은행명.Text)
            Me.m_cls신용카드.거래은행명 = cls공통.getSplitValue(strVal, 0)
            Me.m_cls신용카드.거래은행코드 = cls공통.getSplitValue(strVal, 1)
            ' Account text has three parts, so index 2 supplies 거래개설번호; a text with fewer parts
            ' leaves the later fields to whatever getSplitValue returns for a missing index.
            strVal = Trim(Me.cb거래계좌번호.Text)
            Me.m_cls신용카드.거래계좌번호 = cls공통.getSplitValue(strVal, 0)
            Me.m_cls신용카드.거래계좌명 = cls공통.getSplitValue(strVal, 1)
            Me.m_cls신용카드.거래개설번호 = cls공통.getSplitValue(strVal, 2)

            ' Each numeric text goes through checknull with "D" before CDbl, so the conversion
            ' works on the checked value rather than on the raw text.
            Me.m_cls신용카드.카드수수료율 = CDbl(cls공통.checknull(Me.ed카드수수료.Text, "D"))
            Me.m_cls신용카드.정액수수료 = CDbl(cls공통.checknull(Me.ed정액수수료.Text, "D"))
            Me.m_cls신용카드.카드사용한도 = CDbl(cls공통.checknull(Me.ed카드사용한도.Text, "D"))
            Me.m_cls신용카드.승인전화번호 = Trim(Me.ed승인전화번호.Text)
            Me.m_cls신용카드.가맹점번호 = Trim(Me.ed가맹점번호.Text)
            Me.m_cls신용카드.비고 = Trim(Me.ed비고.Text)

            ' The 기초잔액 object is keyed by the same card number; 입출금액 is fixed at 0 and only 거래금액
            ' comes from the input.
            Me.m_cls신용카드.기초잔액.카드번호 = Me.m_cls신용카드.카드번호
            Me.m_cls신용카드.기초잔액.입출금액 = 0
            Me.m_cls신용카드.기초잔액.거래금액 = CDbl(cls공통.checknull(Me.ed기초잔액.Text, "D"))

            ' The checkbox is stored as the flag "Y" when checked and "N" otherwise, the same
            ' values displayData tests.
            strVal = "N"
            If Me.chk폐기여부.Checked = True Then
                strVal = "Y"
            End If
            Me.m_cls신용카드.폐기여부 = strVal

        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the record for the given card type and number and shows it. It returns False when no
    ''' number is given (after clearing the inputs) or when loading or display throws; otherwise it
    ''' returns True.
    ''' </summary>
    Private Function displayData(ByVal str카드구분 As String, ByVal str카드번호 As String) As Boolean
        Dim bRtn As Boolean

        bRtn = True
        If str카드번호 Is Nothing Or Trim(str카드번호) = "" Then
            Call Me.initDialogItems()
            MsgBox(ScreenId & ": displayData(): 카드번호가 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            Return False
        End If

        Try
            ' The working object is passed as its own target, so the loaded values replace
            ' whatever it held before.
            Call Me.m_cls신용카드.get신용카드레코드(str카드구분, str카드번호, Me.m_cls신용카드)
            With Me.m_cls신용카드
                Me.cb카드구분.Text = .카드구분명 & "=" & .카드구분
                Me.ed카드번호.Text = .카드번호

                Me.ed카드명.Text = .카드명
                Me.ed카드소유자.Text = .카드소유자

                ' If this text matches a list item, the bank handler may run and blank the account
                ' text. The account list is therefore reloaded and the account text set
                ' afterwards, so the stored account is what stays shown.
                Me.cb거래은행명.Text = .거래은행명 & "=" & .거래은행코드
                Call cls은행계좌.load은행계좌리스트(ScreenId, .거래은행코드, Me.cb거래계좌번호)
                Me.cb거래계좌번호.Text = .거래계좌번호 & "=" & .거래계좌명 & "=" & .거래개설번호


                ' The rate is shown with plain CStr, while the amount fields go through
                ' format_internal; the Leave handlers reformat only the 카드사용한도 and 기초잔액 inputs.
                Me.ed카드수수료.Text = CStr(.카드수수료율)
                Me.ed정액수수료.Text = cls작업환경.format_internal(.정액수수료)
                Me.ed카드사용한도.Text = cls작업환경.format_internal(.카드사용한도)
                Me.ed승인전화번호.Text = .승인전화번호
                Me.ed가맹점번호.Text = .가맹점번호
                Me.ed비고.Text = .비고
                Me.ed기초잔액.Text = cls작업환경.format_internal(.기초잔액.거래금액)

                If .폐기여부 = "Y" Then
                    Me.chk폐기여부.Checked = True
                Else
                    Me.chk폐기여부.Checked = False
                End If

                ' Year 1 is the default DateTime value and is read as "no date recorded", so both
                ' the date and the user inputs are left blank.
                If .등록일자.Year = 1 Then
                    Me.ed등록일자.Text = ""
                    Me.ed등록자.Text = ""
                Else
                    Me.ed등록일자.Text = .등록일자.ToShortDateString
                    Me.ed등록자.Text = .등록자
                End If

                If .최종수정일자.Year = 1 Then
                    Me.ed최종수정일자.Text = ""
                    Me.ed최종수정자.Text = ""
                Else
                    Me.ed최종수정일자.Text = .최종수정일자.ToShortDateString
                    Me.ed최종수정자.Text = .최종수정자
                End If
            End With
        Catch ex As Exception
            bRtn = False
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

        Return bRtn
    End Function


    ''' <summary>
    ''' Turns every input and both save buttons on or off together.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try
            Me.cb카드구분.Enabled = bVal
            Me.ed카드번호.Enabled = bVal
            Me.ed카드명.Enabled = bVal
            Me.ed카드소유자.Enabled = bVal
            Me.cb거래은행명.Enabled = bVal
            Me.cb거래계좌번호.Enabled = bVal
            Me.ed카드수수료.Enabled = bVal
            Me.ed정액수수료.Enabled = bVal
            Me.ed카드사용한도.Enabled = bVal
            Me.ed승인전화번호.Enabled = bVal
            Me.ed가맹점번호.Enabled = bVal
            Me.ed비고.Enabled = bVal
            Me.ed기초잔액.Enabled = bVal
            Me.chk폐기여부.Enabled = bVal

            Me.btnAppend.Enabled = bVal
            Me.btnWrite.Enabled = bVal
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Turns only the two save buttons on or off.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.btnAppend.Enabled = bVal
        Me.btnWrite.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Starts with both save buttons off and turns each one on only for a right the user holds. A
    ''' denial, or a failed permission read, throws; initForms catches the exception, reports it and
    ''' returns False, and Load then closes the form.
    ''' </summary>
    Private Sub setAuthority()
        Dim bRtn As Boolean = True

        Call enableAllButton(False)
        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            bRtn = .read사용권한레코드()
            If bRtn Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한 Then
                    ' bRtn is True on this branch, so this turns the button on.
                    Me.btnAppend.Enabled = bRtn
                End If

                If .have수정권한 Then
                    Me.btnWrite.Enabled = bRtn
                End If

                If .have기초잔액등록 Then
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    Private Sub initFirst()
        Call cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        Call setAuthority()
    End Sub

    ''' <summary>
    ''' Order matters. Permissions are applied first, then the inputs are cleared, then the mode is
    ''' applied, so the mode rules can only turn off a button the user is allowed to use and never
    ''' turn on one the user lacks.
    ''' </summary>
    Private Function initForms() As Boolean
        Try
            m_bModified = False
            Call Me.initFirst()
            Call Me.initDialogItems()
            Me.ToolbarsManager.Tools("이전자료").SharedProps.Enabled = True
            Me.ToolbarsManager.Tools("다음자료").SharedProps.Enabled = True

            ' Card type and number identify the record, so they are locked by default and unlocked
            ' only in add mode.
            Me.cb카드구분.Enabled = False
            Me.ed카드번호.ReadOnly = True
            Select Case Me.m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    Me.btnWrite.Enabled = False
                    Me.cb카드구분.Enabled = True
                    Me.ed카드번호.ReadOnly = False

                    ' Previous/next would replace the inputs being typed for a new card, so add
                    ' mode turns both tools off.
                    Me.ToolbarsManager.Tools("이전자료").SharedProps.Enabled = False
                    Me.ToolbarsManager.Tools("다음자료").SharedProps.Enabled = False

                Case DatabaseManager.cls작업종류.수정
                    Me.btnAppend.Enabled = False
                    If Me.displayData(Me.m_str카드구분, Me.m_str카드번호) = False Then
                        Return False
                    End If

                Case DatabaseManager.cls작업종류.조회
                    ' In inquiry mode the record is shown first and both save buttons are turned
                    ' off afterwards; the inputs stay editable, but nothing can be saved.
                    If Me.displayData(Me.m_str카드구분, Me.m_str카드번호) = False Then
                        Return False
                    End If
                    Me.btnAppend.Enabled = False
                    Me.btnWrite.Enabled = False

                Case Else
                    Me.btnAppend.Enabled = False
                    Me.btnWrite.Enabled = False
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                    Return False
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes the card's fields into the given row of Dialog6300's grid. The loop index is the
    ''' column, and the Select maps columns to fields. Columns 8 and 9 fall into Case Else, which
    ''' leaves those cells untouched.
    ''' </summary>
    Private Sub updateRowSpread신용카드(ByVal row As Integer, ByVal 신용카드 As cls신용카드)
        Dim bRtn As Boolean
        Dim i As Integer
        Dim valu As String

        Try
            If m_strCallerID <> "6300" Then
                Exit Sub
            End If
            ' The row must already exist. For example, with RowCount 5, row 4 is accepted and row
            ' 5 is rejected with a message.
            If Dialog.Dialog6300.spread신용카드.ActiveSheet.RowCount < row + 1 Then
                MsgBox("updateRowSpread신용카드: 잘못된 행 번호입니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If


            For i = 0 To 20
                bRtn = True
                With 신용카드
                    Select Case i
                        Case 0 : valu = .카드구분명 & "=" & .카드구분
                        Case 2 : valu = .카드번호
                        Case 1 : valu = .카드명
                        Case 5 : valu = .카드소유자

                        Case 3 : valu = .거래은행명 & "=" & .거래은행코드
                        ' Column 4 gets only account number and name; 거래개설번호 goes to column 20.
                        Case 4 : valu = .거래계좌번호 & "=" & .거래계좌명
                        Case 11 : valu = .승인전화번호
                        Case 12 : valu = .가맹점번호

                        Case 6 : valu = CStr(.카드수수료율)
                        Case 7 : valu = cls작업환경.format_internal(.정액수수료)
                        Case 10 : valu = cls작업환경.format_internal(.카드사용한도)

                        Case 13 : valu = .비고

                        Case 14
                            If .등록일자.Year = 1 Then
                                valu = ""
                            Else
                                ' The "u" pattern ends with a literal Z, and Replace strips it,
                                ' leaving date and time separated by a space.
                                valu = .등록일자.ToString("u").Replace("Z", "")
                            End If
                        Case 15 : valu = .등록자

                        Case 16
                            If .최종수정일자.Year = 1 Then
                                valu = ""
                            Else
                                valu = .최종수정일자.ToString("u").Replace("Z", "")
                            End If
                        Case 17 : valu = .최종수정자

                        Case 18 : valu = .폐기여부
                        Case 19 : valu = CStr(.ID)
                        Case 20 : valu = .거래개설번호
                        Case Else
                            bRtn = False
                            valu = ""
                    End Select
                End With
                If bRtn Then
                    Dialog.Dialog6300.spread신용카드.ActiveSheet.Cells(row, i).Text = valu
                End If
            Next
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Updates whichever row is active in the 6300 grid, so that row should be the one the edited
    ''' card came from.
    ''' </summary>
    Private Sub updateCurrentRowSpread신용카드(ByVal 신용카드 As cls신용카드)
        Dim row As Integer
        Try
            If m_strCallerID <> "6300" Then
                Exit Sub
            End If

            row = Dialog.Dialog6300.spread신용카드.ActiveSheet.ActiveRowIndex
            Call updateRowSpread신용카드(row, 신용카드)
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' RowCount before AddRows is the index of the new last row; for example, with 3 rows,
    ''' AddRows(3, 1) creates row 3, and that row is then filled.
    ''' </summary>
    Private Sub appendRowSpread신용카드(ByVal 신용카드 As cls신용카드)
        Dim row As Integer
        Try
            If m_strCallerID <> "6300" Then
                Exit Sub
            End If

            row = Dialog.Dialog6300.spread신용카드.ActiveSheet.RowCount
            Dialog.Dialog6300.spread신용카드.ActiveSheet.AddRows(row, 1)
            Call updateRowSpread신용카드(row, 신용카드)
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the active row of CardListDialog's grid up by one and shows that card; at row 0 the
    ''' target becomes -1 and nothing changes. The card type comes from part 1 of column 0 and the
    ''' number from column 2.
    ''' </summary>
    Private Sub process이전자료()
        Dim row As Integer

        Try
            ' Each user action sets Common.g_작업환경.화면보호기_시작시간 to Now.
            Common.g_작업환경.화면보호기_시작시간 = Now

            If Me.CardListDialog Is Nothing Then
                Exit Sub
            End If

            With Me.CardListDialog.spread신용카드.ActiveSheet
                row = .ActiveRowIndex - 1
                If row <= -1 Then
                    Exit Sub
                End If
                .ActiveRowIndex = row

                Me.m_str카드구분 = cls공통.getSplitValue(cls공통.checknull(.Cells(row, 0).Text, "S"), 1)
                Me.m_str카드번호 = cls공통.checknull(.Cells(row, 2).Text, "S")
                ' The Boolean result is ignored, so a failed load leaves the inputs in whatever
                ' state displayData reached.
                Call Me.displayData(Me.m_str카드구분, Me.m_str카드번호)
            End With
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same as process이전자료 but moves down; a target equal to RowCount means the last row is already
    ''' active, so it stops.
    ''' </summary>
    Private Sub process다음자료()
        Dim row As Integer

        Try
            Common.g_작업환경.화면보호기_시작시간 = Now

            If Me.CardListDialog Is Nothing Then
                Exit Sub
            End If

            With Me.CardListDialog.spread신용카드.ActiveSheet
                row = .ActiveRowIndex + 1
                If row >= .RowCount Then
                    Exit Sub
                End If
                .ActiveRowIndex = row

                Me.m_str카드구분 = cls공통.getSplitValue(cls공통.checknull(.Cells(row, 0).Text, "S"), 1)
                Me.m_str카드번호 = cls공통.checknull(.Cells(row, 2).Text, "S")
                Call Me.displayData(Me.m_str카드구분, Me.m_str카드번호)
            End With
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Append takes priority when both buttons are enabled. The card list is reloaded from the
    ''' server after either path, even when validation stopped the save.
    ''' </summary>
    Private Sub processF12()
        Try
            If Me.btnAppend.Enabled = True Then
                Call do추가()
            ElseIf Me.btnWrite.Enabled = True Then
                Call do기록()
            End If

            Call Common.g_작업환경.load카드리스트fromServer(ScreenId)
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds the card and, if its 기초잔액 amount is non-zero, the opening row, both in one transaction.
    ''' Missing bank code or card number stops before any log or transaction. A False result jumps
    ''' to the rollback label. An exception is rolled back in Catch, which clears bInTrans, so the
    ''' label does not roll back a second time and only restores the guard and logs the failure.
    ''' </summary>
    Private Sub do추가()
        Dim strTitle As String = ""
        Dim strWork As String = ""
        Dim bInTrans As Boolean = False
        Dim bRtn As Boolean = True
        Try
            Common.g_작업환경.화면보호기_시작시간 = Now

            Call getDialogItems()
            If Me.m_cls신용카드.거래은행코드 = "" Then
                MsgBox("거래은행이 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Me.cb거래은행명.Focus()
                Exit Sub
            End If

            If Me.m_cls신용카드.카드번호 = "" Then
                MsgBox("카드번호가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Me.ed카드번호.Focus()
                Exit Sub
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                strWork = "자료 추가"
                ' strTitle is built only when logging is enabled; the start, success and failure
                ' entries all check the same setting.
                strTitle = "신용카드 추가 [" & Me.m_cls신용카드.카드명 & "," & Me.m_cls신용카드.카드구분 & "-" & Me.m_cls신용카드.카드번호 & "]"
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 시작", strWork, "1", "", 0)
            End If

            ' Guard off during the write so that clicks and change handlers cannot start a second
            ' save.
            Me.m_bDoEvents = False

            DatabaseManager.beginTrans()
            bInTrans = True
            With Me.m_cls신용카드
                bRtn = .write신용카드레코드(Me.m_cls신용카드, DatabaseManager.cls기록종류.추가)
                If bRtn = False Then
                    GoTo rollback
                End If
                ' 기초잔액은 6200의 계좌처럼 카드내역의 기초 행으로 쓴다.
                If .기초잔액.거래금액 <> 0 Then
                    ' getDialogItems sets only the card number on 기초잔액, so the card type is copied
                    ' here just before the write.
                    .기초잔액.카드구분 = .카드구분
                    bRtn = .기초잔액.write기초잔액(ScreenId)
                    If bRtn = False Then GoTo rollback
                End If
            End With

            ' After commit, bInTrans is cleared, so a later exception (for example from the grid
            ' update) does not try to roll back work that is already committed.
            If bInTrans Then Call DatabaseManager.commitTrans()
            bInTrans = False
            m_bModified = True

            ' The form stays open after an add, unlike the change path, which closes.
            Call appendRowSpread신용카드(Me.m_cls신용카드)

            Me.m_bDoEvents = True
            If bRtn Then
                If Common.g_작업환경.b로그기록여부_등록 Then
                    Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 성공", strWork, "1", "", 0)
                End If
            End If
        Catch ex As Exception
            bRtn = False
            If bInTrans Then Call DatabaseManager.rollbackTrans()
            bInTrans = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            GoTo rollback
        End Try
        Exit Sub
rollback:
        If bInTrans Then Call DatabaseManager.rollbackTrans()
        Me.m_bDoEvents = True
        If bRtn = False Then
            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 실패", strWork, "1", "", 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the existing record with 갱신 in a transaction, copies the result into the 6300 grid's
    ''' active row and closes the form. The 기초잔액 amount copied by getDialogItems is not written on
    ''' this path. Error and rollback handling follow the same label flow as do추가.
    ''' </summary>
    Private Sub do기록()
        Dim strTitle As String = ""
        Dim strWork As String = ""
        Dim bInTrans As Boolean = False
        Dim bRtn As Boolean = True
        Try
            Common.g_작업환경.화면보호기_시작시간 = Now

            Call getDialogItems()
            If Me.m_cls신용카드.거래은행코드 = "" Then
                MsgBox("거래은행이 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Me.cb거래은행명.Focus()
                Exit Sub
            End If

            If Me.m_cls신용카드.카드번호 = "" Then
                MsgBox("카드번호가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Me.ed카드번호.Focus()
                Exit Sub
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                strWork = "자료 갱신"
                strTitle = "신용카드 갱신 [" & Me.m_cls신용카드.카드명 & "," & Me.m_cls신용카드.카드구분 & "-" & Me.m_cls신용카드.카드번호 & "]"
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 시작", strWork, "1", "", 0)
            End If

            Me.m_bDoEvents = False

            DatabaseManager.beginTrans()
            bInTrans = True

            bRtn = Me.m_cls신용카드.write신용카드레코드(Me.m_cls신용카드, DatabaseManager.cls기록종류.갱신)
            If bRtn = False Then
                GoTo rollback
            End If

            If bInTrans Then Call DatabaseManager.commitTrans()
            bInTrans = False
            m_bModified = True

            Call updateCurrentRowSpread신용카드(Me.m_cls신용카드)

            Me.m_bDoEvents = True
            If bRtn Then
                If Common.g_작업환경.b로그기록여부_등록 Then
                    Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 성공", strWork, "1", "", 0)
                End If
            End If
            ' Closing happens only after commit and the success log; a validation exit or a
            ' failure keeps the form open.
            Me.Close()
        Catch ex As Exception
            bRtn = False
            If bInTrans Then Call DatabaseManager.rollbackTrans()
            bInTrans = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            GoTo rollback
        End Try
        Exit Sub
rollback:
        If bInTrans Then Call DatabaseManager.rollbackTrans()
        Me.m_bDoEvents = True
        If bRtn = False Then
            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, strTitle & " 실패", strWork, "1", "", 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing and Deactivate both clear this screen's entry in cls작업상태.
    ''' </summary>
    Private Sub frm6310_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6310_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Common.g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Every activation refreshes the work status. Only the first one moves focus to the natural
    ''' starting control for the mode and switches the IME to Hangul.
    ''' </summary>
    Private Sub frm6310_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Common.g_작업환경.화면보호기_시작시간 = Now
        Call cls작업상태.update작업상태(ScreenId, "")

        If Me.m_bFirstRun = True Then
            Select Case Me.m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    Me.cb카드구분.Focus()
                Case DatabaseManager.cls작업종류.수정
                    Me.ed카드명.Focus()
                Case DatabaseManager.cls작업종류.조회
                    Me.btnCancel.Focus()
            End Select
            Me.ImeMode = Windows.Forms.ImeMode.Hangul
            Me.m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' The guard stays False through initForms, so selections made from code do not fire handlers.
    ''' It becomes True only when initialisation succeeds; any failure closes the form.
    ''' </summary>
    Private Sub frm6310_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_bDoEvents = False
        Try
            If Me.initForms() = False Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Form-level keys: F12 saves through processF12 and Escape closes. Each control handler below
    ''' repeats these two keys.
    ''' </summary>
    Private Sub frm6310_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The KeyDown handlers form a focus ring in screen order. PageDown/Enter (and Down in text
    ''' boxes) go forward, PageUp (and Up) go back. The combo boxes leave Up/Down alone so those
    ''' keys still change the selection.
    ''' </summary>
    Private Sub cb카드구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb카드구분.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp
                    If Me.btnAppend.Enabled = True Then
                        Me.btnAppend.Focus()
                    ElseIf Me.btnWrite.Enabled = True Then
                        Me.btnWrite.Focus()
                    Else
                        ' With neither save button enabled, moving back from the first input wraps
                        ' to the last input.
                        Me.ed기초잔액.Focus()
                    End If

                Case Keys.PageDown, Keys.Enter
                    Me.ed카드번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Card number is reachable by keys even when ReadOnly; it can take focus but cannot be edited.
    ''' </summary>
    Private Sub ed카드번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.cb카드구분.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed카드명.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed카드번호.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed카드소유자.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드소유자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드소유자.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed카드명.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.cb거래은행명.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb거래은행명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래은행명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed카드소유자.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.cb거래계좌번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Like the other combo, only PageUp/PageDown/Enter move focus here.
    ''' </summary>
    Private Sub cb거래계좌번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래계좌번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.PageUp
                    Me.cb거래은행명.Focus()

                Case Keys.PageDown, Keys.Enter
                    Me.ed카드수수료.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드수수료_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드수수료.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.cb거래계좌번호.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed정액수수료.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed정액수수료_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed정액수수료.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed카드수수료.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed카드사용한도.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드사용한도_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드사용한도.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed정액수수료.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed승인전화번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed승인전화번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed승인전화번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed카드사용한도.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed가맹점번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed가맹점번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed가맹점번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed승인전화번호.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed비고.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed가맹점번호.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    Me.ed기초잔액.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Forward from the last input goes to the first enabled save button, or wraps to the card
    ''' number when both are off, as in inquiry mode.
    ''' </summary>
    Private Sub ed기초잔액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초잔액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed비고.Focus()

                Case Keys.Down, Keys.PageDown, Keys.Enter
                    If Me.btnAppend.Enabled = True Then
                        Me.btnAppend.Focus()
                    ElseIf Me.btnWrite.Enabled = True Then
                        Me.btnWrite.Focus()
                    Else
                        Me.ed카드번호.Focus()
                    End If

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enter is not handled here, so it is left to the button itself; Up/PageUp go back to the last
    ''' input and Down/PageDown wrap to the card number.
    ''' </summary>
    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed기초잔액.Focus()

                Case Keys.Down, Keys.PageDown
                    Me.ed카드번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btnWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnWrite.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed기초잔액.Focus()

                Case Keys.Down, Keys.PageDown
                    Me.ed카드번호.Focus()

                Case Keys.F12
                    Call processF12()

                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a bank reloads the accounts for its code and always blanks the account text. With
    ''' an empty code, the old list stays loaded, but no account is selected.
    ''' </summary>
    Private Sub cb거래은행명_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래은행명.SelectedIndexChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            Me.m_cls신용카드.거래은행명 = cls공통.getSplitValue(Me.cb거래은행명.Text, 0)
            Me.m_cls신용카드.거래은행코드 = cls공통.getSplitValue(Me.cb거래은행명.Text, 1)

            If Me.m_cls신용카드.거래은행코드 <> "" Then
                Call cls은행계좌.load은행계좌리스트(ScreenId, Me.m_cls신용카드.거래은행코드, Me.cb거래계좌번호)
            End If
            Me.cb거래계좌번호.Text = ""
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The guard keeps a click from starting a save while the form is loading or another save is
    ''' running.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Call do추가()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Call do기록()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Call process닫기()
    End Sub

    ''' <summary>
    ''' Tool keys are matched by their text; keys not listed are ignored.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "이전자료"
                    Call process이전자료()
                Case "다음자료"
                    Call process다음자료()
                Case "닫기"
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the text in the format_internal format when focus leaves. The guard is turned off
    ''' around the assignment so that TextChanged handlers do not react to this rewrite.
    ''' </summary>
    Private Sub ed카드사용한도_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드사용한도.Leave
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Dim value As Double
        value = CDbl(cls공통.checknull(Me.ed카드사용한도.Text, "D"))

        Me.m_bDoEvents = False
        Me.ed카드사용한도.Text = cls작업환경.format_internal(value)
        Me.m_bDoEvents = True
    End Sub

    Private Sub ed기초잔액_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed기초잔액.Leave
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Dim value As Double
        value = CDbl(cls공통.checknull(Me.ed기초잔액.Text, "D"))

        Me.m_bDoEvents = False
        Me.ed기초잔액.Text = cls작업환경.format_internal(value)
        Me.m_bDoEvents = True
    End Sub

    Private Sub ed카드번호_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드번호.TextChanged
        Common.g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub ed카드명_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드명.TextChanged
        Common.g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub ed카드소유자_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드소유자.TextChanged
        Common.g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Rate and fixed fee are kept mutually exclusive. If both are non-zero after an edit, the
    ''' other one is set to "0"; for example, with 정액수수료 1000, typing 2.5 into the rate resets 정액수수료
    ''' to "0". The guard stops that assignment from triggering the fixed-fee handler.
    ''' </summary>
    Private Sub ed카드수수료_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드수수료.TextChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            Me.m_bDoEvents = False
            Dim value1 As Double = CDbl(cls공통.checknull(Me.ed카드수수료.Text, "D"))
            Dim value2 As Double = CDbl(cls공통.checknull(Me.ed정액수수료.Text, "D"))
            If value1 <> 0 And value2 <> 0 Then
                Me.ed정액수수료.Text = "0"
            End If
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "", ex, 0)
        End Try
        ' The guard is restored after the Try, so it is turned back on whether or not an error was
        ' reported.
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Mirror of the rate handler: a non-zero fixed fee zeroes a non-zero rate.
    ''' </summary>
    Private Sub ed정액수수료_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed정액수수료.TextChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            Me.m_bDoEvents = False
            Dim value1 As Double = CDbl(cls공통.checknull(Me.ed카드수수료.Text, "D"))
            Dim value2 As Double = CDbl(cls공통.checknull(Me.ed정액수수료.Text, "D"))
            If value1 <> 0 And value2 <> 0 Then
                Me.ed카드수수료.Text = "0"
            End If
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "", ex, 0)
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Opens the bank dialog modally and reloads the bank list afterwards, so banks added there can
    ''' be chosen; the account list is not reloaded here.
    ''' </summary>
    Private Sub llb거래은행_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb거래은행.LinkClicked
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            Dim dlg As New BankInfoForm
            dlg.m_strCallerID = cls공통.getScrId(ScreenId)
            dlg.ShowDialog()

            Call cls은행.load은행리스트(ScreenId, Me.cb거래은행명)
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the account dialog modally and reloads the accounts for the bank code currently in
    ''' cb거래은행명, so accounts added there appear.
    ''' </summary>
    Private Sub llb계좌번호_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb계좌번호.LinkClicked
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            Dim dlg6200 As New BankAccountForm
            dlg6200.m_strCallerID = cls공통.getScrId(ScreenId)
            dlg6200.ShowDialog()

            Dim str은행코드 As String = cls공통.getSplitValue(Me.cb거래은행명.Text, 1)
            Call cls은행계좌.load은행계좌리스트(ScreenId, str은행코드, Me.cb거래계좌번호)
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "", ex, 0)
        End Try
    End Sub

End Class
