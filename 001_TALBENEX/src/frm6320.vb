''' <summary>
''' Edits the opening-balance list of unreceived card sales for one credit card, picked in the card
''' combo, in a grid where each row is one record. Load styles the grid, fills the combo and runs a
''' search that fills the grid through m_cls카드내역. Edits set a row's 수정 column to "Y", and 검사및기록 then
''' walks all rows in one database transaction, reading each into the shared m_cls카드내역 with
''' getValueSpread and writing the marked, complete ones. Discarding, restoring, voucher numbering
''' and saving all reuse that one record object, so each depends on getValueSpread having just
''' loaded the intended row. Event handlers do nothing until m_bDoEvents turns True at the end of a
''' successful load.
''' </summary>
Public Class frm6320
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id passed to the window title, logs, error messages, work-state updates and the grid
    ''' load.
    ''' </summary>
    Public Const SCR_ID As String = "6320-기초 카드미입금내역 등록"
    ''' <summary>
    ''' Grid column indexes: they must stay in step with strFieldsArray, and COL_COUNT (9) covers
    ''' columns 0 to 8.
    ''' </summary>
    Public Const COL_거래일자 As Integer = 0
    Public Const COL_전표번호 As Integer = 1
    Public Const COL_거래처 As Integer = 2
    Public Const COL_적요 As Integer = 3
    Public Const COL_거래금액 As Integer = 4
    Public Const COL_수수료율 As Integer = 5
    Public Const COL_비고 As Integer = 6
    Public Const COL_ID As Integer = 7
    ''' <summary>
    ''' Change flag column: "Y" marks a row for 검사및기록 to write, and "N" marks it as stored or not to
    ''' be written.
    ''' </summary>
    Public Const COL_수정 As Integer = 8
    Public Const COL_COUNT As Integer = 9

    ''' <summary>
    ''' Column titles in column order, passed with COL_COUNT to the grid load; the empty last title
    ''' belongs to COL_수정.
    ''' </summary>
    Public strFieldsArray() As String = { _
                    "거래일자", "전표번호", "거래처", "적요", "거래금액", "카드수수료율", "비고", "ID", "" _
                    }
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set by the caller before the form loads; initDialogItems joins these four values with "=" to
    ''' form the combo text.
    ''' </summary>
    Public m_카드구분 As String
    Public m_카드번호 As String
    Public m_은행명 As String
    Public m_카드명 As String

    ''' <summary>
    ''' Kept False during setup so that combo, checkbox and grid events raised while loading do not
    ''' trigger searches or saves.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Holds the selected card's record; its 카드수수료율 is the default rate for rows whose rate cell is
    ''' blank.
    ''' </summary>
    Dim m_cls신용카드 As cls신용카드 = New cls신용카드("")
    ''' <summary>
    ''' One working record shared by every row operation; each call to getValueSpread overwrites it
    ''' with a row's values.
    ''' </summary>
    Dim m_cls카드내역 As cls카드내역 = New cls카드내역("")
    Private m_d합계금액 As Double
    ''' <summary>
    ''' Search input built by getDialogItems; after a load it also carries the result count n자료개수
    ''' and the total d미입금액 shown in the form.
    ''' </summary>
    Private m_검색조건 As cls카드내역검색조건 = New cls카드내역검색조건

    ''' <summary>
    ''' Makes the IME and focus setup in frm6320_Activated run on the first activation only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Sets up the grid's look and column cell types; on an exception it shows the message and
    ''' returns False, but initForms ignores the result.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        initSpreadTitle = True

        Try
            Dim col As Integer
            Dim tCellType As New FarPoint.Win.Spread.CellType.TextCellType
            Dim cellType1 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellType2 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellType3 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim dateCellType As New FarPoint.Win.Spread.CellType.DateTimeCellType

            cls공통.setNumCellValue(cellType1, 0)
            cls공통.setNumCellValue(cellType2, 4)
            ' cellType3 shows whole numbers and is used for the voucher number and ID columns.
            cellType3.DecimalPlaces = 0

            spread기초카드미입금내역.ActiveSheet.RowHeader.DefaultStyle.CellType = tCellType

            With spread기초카드미입금내역.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            End With

            spread기초카드미입금내역.ActiveSheet.GrayAreaBackColor = System.Drawing.Color.White

            dateCellType.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate

            ' Every column first gets the text type; the lines after this loop then override the
            ' date and number columns, so this loop must run first.
            For col = 0 To COL_COUNT - 1
                spread기초카드미입금내역.ActiveSheet.Columns(col).AllowAutoSort = True
                spread기초카드미입금내역.ActiveSheet.Columns(col).Resizable = True
                spread기초카드미입금내역.ActiveSheet.Columns(col).ShowSortIndicator = False
                spread기초카드미입금내역.ActiveSheet.Columns(col).CellType = tCellType
                spread기초카드미입금내역.ActiveSheet.Columns(col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            spread기초카드미입금내역.ActiveSheet.Columns(COL_거래일자).CellType = dateCellType
            spread기초카드미입금내역.ActiveSheet.Columns(COL_전표번호).CellType = cellType3
            spread기초카드미입금내역.ActiveSheet.Columns(COL_거래금액).CellType = cellType1
            spread기초카드미입금내역.ActiveSheet.Columns(COL_수수료율).CellType = cellType2
            spread기초카드미입금내역.ActiveSheet.Columns(COL_ID).CellType = cellType3

            ' The record ID stays in the grid, hidden, because getValueSpread and process폐기 read
            ' it back from this column.
            spread기초카드미입금내역.ActiveSheet.Columns(COL_ID).Visible = False

            cls공통.spread키재정의(spread기초카드미입금내역, True)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            initSpreadTitle = False
        End Try
    End Function

    Private Sub setToolTips()
        toolbarsManager.Tools("추가").SharedProps.ToolTipText = clsToolTip.MSG_추가
        toolbarsManager.Tools("수정").SharedProps.ToolTipText = clsToolTip.MSG_수정
        toolbarsManager.Tools("폐기").SharedProps.ToolTipText = clsToolTip.MSG_폐기
        toolbarsManager.Tools("거래내역에복사").SharedProps.ToolTipText = "기초잔액내역을 카드거래내역에 복사하여 2030-카드매출 일괄입금에서 사용할 수 있도록합니다."
        toolbarsManager.Tools("전표번호대입").SharedProps.ToolTipText = "전표번호가 0인 자료에 전표번호를 부여합니다."
        toolbarsManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        ToolTip1.SetToolTip(cb카드번호, "카드번호입니다. 자료를 추가하기 전에 먼저 카드번호를 선택하십시오.")
        ToolTip1.SetToolTip(btn검색, "자료를 검색합니다.")
        ToolTip1.SetToolTip(chk거래내역, "복사된 카드거래내역을 검색합니다.")
        ToolTip1.SetToolTip(chk폐기, "폐기된 자료를 검색합니다.")
    End Sub

    Private Sub initFirst()
        cls공통.set윈도우제목(Me, SCR_ID)

        setToolTips()

        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상

        ' Fills the card combo; this must run before initDialogItems sets the combo text.
        cls신용카드.get신용카드리스트(SCR_ID, cb카드번호, True)
    End Sub

    ''' <summary>
    ''' Takes parts 0 and 1 of the combo text, which initDialogItems builds as 구분=번호=카드명=은행명, and
    ''' loads that card's record into m_cls신용카드 itself.
    ''' </summary>
    Private Sub get신용카드정보()
        With m_cls신용카드
            .카드구분 = cls공통.getSplitValue(cb카드번호.Text, 0)
            .카드번호 = cls공통.getSplitValue(cb카드번호.Text, 1)
            .get신용카드레코드(.카드구분, .카드번호, m_cls신용카드)
        End With
    End Sub

    Private Sub initDialogItems()
        cb카드번호.Text = m_카드구분 &
                        "=" &
                        m_카드번호 &
                        "=" &
                        m_카드명 &
                        "=" &
                        m_은행명

        get신용카드정보()
    End Sub

    ''' <summary>
    ''' Order matters: the combo list is filled, then the grid is styled, then the caller's card is
    ''' put in the combo and its record loaded, all before frm6320_Load searches.
    ''' </summary>
    Private Sub initForms()
        Me.Text = SCR_ID
        initFirst()
        initSpreadTitle()
        initDialogItems()
    End Sub

    ''' <summary>
    ''' Clears the search word and earlier results, then takes the card type and number from the
    ''' combo through cls카드번호 rather than getSplitValue.
    ''' </summary>
    Private Sub getDialogItems()
        With m_검색조건
            .검색어 = ""
            .initResult()

            Dim strCode As String = Trim(cb카드번호.Text)
            .카드구분 = cls카드번호.get카드구분(strCode)
            .카드번호 = cls카드번호.get카드번호(strCode)
        End With
    End Sub

    ''' <summary>
    ''' Copies one grid row into m_cls카드내역 and fixes the fields the grid does not show: data kind
    ''' "1", sales voucher, plain transaction kind and a zero deposit amount.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        Dim strTemp As String

        With m_cls카드내역
            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_거래일자).Text, "S"))

            ' A blank date becomes the sentinel 0001-01-01; 검사및기록 and EditModeOff test Year <> 1
            ' to treat such a row as having no date.
            If strTemp <> "" Then
                .거래일자 = Date.Parse(strTemp)
            Else
                .거래일자 = Date.Parse("0001-01-01")
            End If

            .자료종류 = "1"

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_전표번호).Text, "N"))
            .전표번호 = CInt(strTemp)

            .전표종류 = cls전표종류.매출

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_거래처).Text, "S"))

            ' The customer cell holds "name=code" as written after the customer search; a typed
            ' name with no code leaves 거래처코드 empty, and 검사및기록 then skips the row.
            If strTemp <> "" Then
                .거래처명 = cls공통.getSplitValue(strTemp, 0)
                .거래처코드 = cls공통.getSplitValue(strTemp, 1)
            Else
                .거래처코드 = ""
                .거래처명 = ""
            End If

            ' The card always comes from the combo's current text, not from the row, so each row
            ' is stored under whichever card is selected when it is read.
            strTemp = Trim(cb카드번호.Text)
            .카드구분 = cls카드번호.get카드구분(strTemp)
            .카드번호 = cls카드번호.get카드번호(strTemp)

            .카드거래종류 = cls카드거래종류.거래

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_적요).Text, "S"))
            .적요 = strTemp

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_거래금액).Text, "D"))
            .거래금액 = CDbl(strTemp)

            ' A blank rate cell falls back to the card's default rate, so with a default of 2.5 a
            ' blank cell is stored as 2.5.
            If Trim(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_수수료율).Text) = "" Then
                strTemp = CStr(m_cls신용카드.카드수수료율)
            Else
                strTemp = cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_수수료율).Text, "D")
            End If

            .카드수수료율 = CDbl(strTemp)

            .입출금액 = 0

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_비고).Text, "S"))
            .비고 = strTemp

            strTemp = Trim(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_ID).Text, "N"))
            ' The ID is 0 for a row that has not been stored yet; process폐기 refuses such rows.
            .ID = CInt(strTemp)
        End With
    End Sub

    ''' <summary>
    ''' Resets the screen-saver timer, refills the grid for the selected card and the two checkbox
    ''' filters, and returns the load's result.
    ''' </summary>
    Private Function process검색() As Boolean
        process검색 = True

        Try
            Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now
            Me.Cursor = Cursors.WaitCursor

            getDialogItems()

            With m_cls카드내역
                process검색 = .loadspread기초카드미입금리스트(SCR_ID, _
                                spread기초카드미입금내역, _
                                strFieldsArray, COL_COUNT, _
                                m_검색조건, _
                                chk거래내역.Checked, _
                                chk폐기.Checked)
            End With

            ' The count and total are refreshed even when the load returns False.
            ed자료개수.Text = Format(m_검색조건.n자료개수, "#,##0")
            ed합계금액.Text = cls작업환경.format_internal(m_검색조건.d미입금액)

            If process검색 = False Then
                GoTo bye
            End If

        Catch ex As Exception
            process검색 = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached on success, on failure and after an exception, so the cursor is always restored and the
' grid always gets focus.
bye:
        Me.Cursor = Cursors.Default
        spread기초카드미입금내역.Focus()
    End Function

    ''' <summary>
    ''' Appends one empty row at the end and puts the cursor in its date column; nothing is stored
    ''' until the row is edited and saved.
    ''' </summary>
    Private Sub process추가()
        Try
            spread기초카드미입금내역.Focus()

            With spread기초카드미입금내역.ActiveSheet
                Dim row As Integer

                row = .RowCount

                .AddRows(row, 1)

                .ActiveRowIndex = row
                .ActiveColumnIndex = COL_거래일자
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process수정()
        Try
            Dim row As Integer

            spread기초카드미입금내역.Focus()

            With spread기초카드미입금내역.ActiveSheet
                ' With an empty grid there is nothing to edit, so a new row is added instead.
                If .RowCount <= 0 Then
                    process추가()
                    Exit Sub
                End If

                row = .ActiveRowIndex
            End With

            ' Puts the active cell into edit mode.
            spread기초카드미입금내역.StartCellEditing(Nothing, False)
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' With chk폐기 unchecked this discards the active row; with it checked the grid shows discarded
    ''' rows and the same steps restore the row instead.
    ''' </summary>
    Private Sub process폐기()
        Dim r As MsgBoxResult
        Dim bResult As Boolean = True
        Dim strLog_Title As String
        Dim strLog_Contents As String

        Try
            If spread기초카드미입금내역.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If

            Dim row As Integer = spread기초카드미입금내역.ActiveSheet.ActiveRowIndex
            Dim strMsg1 As String = "폐기"

            If chk폐기.Checked = True Then
                strMsg1 = "복원"
            End If

            ' The ID comes from the hidden column, and 0 means the row was never stored, so there
            ' is nothing to discard or restore.
            m_cls카드내역.ID = CInt(cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, COL_ID).Text, "N"))
            If m_cls카드내역.ID = 0 Then
                MsgBox("선택한 자료는 등록되지 않았거나 " & strMsg1 & "할 수 없는 자료입니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            r = MsgBox(strMsg1 & " 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation)

            If r <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            ' A discard first sets the amount to 0 and marks the row, so 검사및기록 writes the zero
            ' amount before the discard flag is changed; a restore keeps the amount.
            With spread기초카드미입금내역.ActiveSheet
                If chk폐기.Checked = False Then
                    .SetValue(row, COL_거래금액, 0)
                End If
                .SetValue(row, COL_수정, "Y")
            End With

            검사및기록()
            ' 검사및기록 reads every row into m_cls카드내역, so the chosen row is read back for its ID.
            getValueSpread(row)
            ' The copy runs after the row has been read back into m_cls카드내역, so the shared record
            ' holds this row's values at that point.
            process거래내역에복사()

            If Common.g_작업환경.b로그기록여부_폐기 Then
                strLog_Title = "자료 " & strMsg1
                strLog_Contents = "카드매출 미수금 내역 " & strMsg1 & _
                            " [" & m_cls카드내역.카드명 & _
                            "," & m_cls카드내역.카드구분 & "-" & m_cls카드내역.카드번호 & _
                            "]"
                cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 시작", strLog_Title, "1", "", 0)
            End If

            ' Passes True to discard when discarded rows are hidden and False to restore when they
            ' are shown.
            bResult = m_cls카드내역.update폐기여부(CInt(m_cls카드내역.ID), (chk폐기.Checked <> True))

            If bResult = False Then
                GoTo bye
            End If

            ' The row is removed because after the flag change it no longer matches the current
            ' discarded or not discarded filter.
            spread기초카드미입금내역.ActiveSheet.RemoveRows(row, 1)

            If Common.g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 성공", strLog_Title, "1", "", 0)
            End If

        Catch ex As Exception
            bResult = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

' Writes a failure log entry when the flag update returned False or an exception was caught.
bye:
        If bResult = False And _
            Common.g_작업환경.b로그기록여부_폐기 Then
            cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 실패", strLog_Title, "1", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the copy into the card transaction records; a False result is not reported here, and
    ''' both paths end by restoring the cursor.
    ''' </summary>
    Private Sub process거래내역에복사()
        Dim bResult As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            bResult = m_cls카드내역.copy기초카드거래내역to카드거래내역(SCR_ID)

            If bResult = False Then
                GoTo bye
            End If
        Catch ex As Exception
            bResult = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

bye:
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gives a voucher number to each dated row whose number is 0, and writes the number now held
    ''' in m_cls카드내역 back into the grid.
    ''' </summary>
    Private Sub process전표번호대입()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim row As Integer

            With spread기초카드미입금내역.ActiveSheet
                For row = 0 To .RowCount - 1
                    If Trim(.Cells(row, COL_거래일자).Text) <> "" Then
                        getValueSpread(row)

                        With m_cls카드내역
                            ' AndAlso calls the update only for rows whose number is 0; rows that
                            ' already have a number are left alone.
                            If .전표번호 = 0 AndAlso .update기초잔액전표번호(SCR_ID) Then
                                spread기초카드미입금내역.ActiveSheet.Cells(row, COL_전표번호).Text = CStr(.전표번호)
                            End If
                        End With
                    End If
                Next
            End With
        Catch ex As Exception
            ' An exception stops the loop, and rows handled before it keep their new numbers.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row marked "Y" that has a date and a customer code inside one transaction; the
    ''' first failure stops the loop and rolls back the whole batch.
    ''' </summary>
    Private Sub 검사및기록()
        Dim strLog_Title As String
        Dim strLog_Contents As String
        Dim bResult As Boolean = True
        Dim bTransBegin As Boolean = False
        Dim row As Integer
        Dim strTemp As String

        Try
            If Common.g_작업환경.b로그기록여부_등록 Then
                strLog_Title = "자료 " & "갱신"
                ' The log text uses whatever card values m_cls카드내역 holds before the loop, that is,
                ' from the last row read.
                strLog_Contents = "카드매출 미수금 내역 " & "갱신" & _
                            " [" & m_cls카드내역.카드명 & _
                            "," & m_cls카드내역.카드구분 & "-" & m_cls카드내역.카드번호 & _
                            "]"
                cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 시작", strLog_Title, "1", "", 0)
            End If

            DatabaseManager.beginTrans()
            bTransBegin = True

            With spread기초카드미입금내역.ActiveSheet
                For row = 0 To .RowCount - 1
                    strTemp = Trim(cls공통.checknull(.Cells(row, COL_수정).Text, "S"))

                    getValueSpread(row)

                    With m_cls카드내역

                        ' A marked row still missing a date or customer code is skipped without a
                        ' message and keeps "Y", so a later save tries it again.
                        If (strTemp = "Y") And _
                           (.거래일자.Year <> 1) And _
                           (.거래처코드 <> "") Then
                            ' On success the voucher number the write left in the record is shown,
                            ' and the flag goes to "N" so the row is not written again.
                            If .write기초잔액2(SCR_ID) Then
                                spread기초카드미입금내역.ActiveSheet.Cells(row, COL_전표번호).Text = CStr(.전표번호)
                                spread기초카드미입금내역.ActiveSheet.Cells(row, COL_수정).Text = "N"
                            Else
                                bResult = False
                                Exit For
                            End If
                        End If

                    End With
                Next
            End With

            ' A failed write goes straight to bye, where the still-open transaction is rolled
            ' back.
            If bResult = False Then
                GoTo bye
            End If

            If bTransBegin Then
                DatabaseManager.commitTrans()
                bTransBegin = False
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 성공", strLog_Title, "1", "", 0)
            End If
        Catch ex As Exception
            bResult = False
            If bTransBegin Then
                DatabaseManager.rollbackTrans()
            End If
            bTransBegin = False

            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

bye:
        ' Rolls back when the jump to bye left the transaction open; after a commit or the catch
        ' block bTransBegin is already False.
        If bTransBegin Then
            DatabaseManager.rollbackTrans()
        End If

        If bResult = False And _
            Common.g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, strLog_Contents + " 실패", strLog_Title, "1", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Moves to the date column of the next row and appends a row when the active row is the last,
    ''' so Enter on the last row keeps adding rows.
    ''' </summary>
    Private Sub 다음행으로이동()
        Dim row As Integer

        row = spread기초카드미입금내역.ActiveSheet.ActiveRowIndex

        row = row + 1

        With spread기초카드미입금내역.ActiveSheet
            If row >= .RowCount Then
                .AddRows(row, 1)
            End If

            .ActiveRowIndex = row
            .ActiveColumnIndex = COL_거래일자
        End With
    End Sub

    ''' <summary>
    ''' Updates the work state for this screen with an empty value when the form closes.
    ''' </summary>
    Private Sub frm6320_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm6320_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Every activation resets the screen-saver timer and the work state; switching to the Korean
    ''' IME and focusing the card combo happen on the first activation only.
    ''' </summary>
    Private Sub frm6320_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
        cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun Then
            If (Common.g_작업환경.b한글IME) Then
                Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            Me.cb카드번호.Focus()

            m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' A failed first search closes the form, and m_bDoEvents becomes True only after setup and
    ''' search succeed.
    ''' </summary>
    Private Sub frm6320_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            initForms()

            If process검색() = False Then
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Shortcuts shared with the form and checkbox handlers: Enter searches, Esc closes, F2 edits,
    ''' Ctrl+N adds and F4 discards or restores.
    ''' </summary>
    Private Sub cb카드번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb카드번호.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim KeyValue As Integer = e.KeyValue

        If KeyValue = Keys.Enter Then
            process검색()
        ElseIf KeyValue = Keys.Escape Then
            process닫기()
        ElseIf KeyValue = Keys.F2 Then
            process수정()
        ElseIf KeyValue = Keys.N Then
            If e.Control Then
                process추가()
            End If
        ElseIf KeyValue = Keys.F4 Then
            process폐기()
        End If
    End Sub

    Private Sub chk폐기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk폐기.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim KeyValue As Integer = e.KeyValue

        If KeyValue = Keys.Enter Then
            process검색()
        ElseIf KeyValue = Keys.Escape Then
            process닫기()
        ElseIf KeyValue = Keys.F2 Then
            process수정()
        ElseIf KeyValue = Keys.N Then
            If e.Control Then
                process추가()
            End If
        ElseIf KeyValue = Keys.F4 Then
            process폐기()
        End If
    End Sub

    Private Sub frm6320_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim KeyValue As Integer = e.KeyValue

        If KeyValue = Keys.Enter Then
            process검색()
        ElseIf KeyValue = Keys.Escape Then
            process닫기()
        ElseIf KeyValue = Keys.F2 Then
            process수정()
        ElseIf KeyValue = Keys.N Then
            If e.Control Then
                process추가()
            End If
        ElseIf KeyValue = Keys.F4 Then
            process폐기()
        End If
    End Sub

    ''' <summary>
    ''' Saves pending rows before searching, so edits in the grid are written before the grid is
    ''' refilled for the newly selected card.
    ''' </summary>
    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged
        Try
            If m_bDoEvents = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            get신용카드정보()
            검사및기록()
            process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The toolbar caption follows the filter: while discarded rows are shown the same button
    ''' restores them.
    ''' </summary>
    Private Sub chk폐기_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Dim strCaption As String = ""

        If chk폐기.Checked Then
            strCaption = "복원(F4)"
        Else
            strCaption = "폐기(F4)"
        End If

        toolbarsManager.Tools("폐기").SharedProps.Caption = strCaption

        process검색()
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then _
            Exit Sub

        process검색()
    End Sub

    ''' <summary>
    ''' This handler has only Ctrl+N and Esc, because Enter on the button already raises its Click.
    ''' </summary>
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Dim KeyValue As Integer = e.KeyValue

        If KeyValue = Keys.N Then
            If e.Control Then
                process추가()
            End If
        ElseIf KeyValue = Keys.Escape Then
            process닫기()
        End If
    End Sub

    ''' <summary>
    ''' Saves marked rows whenever focus leaves the grid.
    ''' </summary>
    Private Sub spread기초카드미입금내역_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread기초카드미입금내역.Leave
        Try
            If m_bDoEvents = False Then Exit Sub

            검사및기록()

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves across the entry columns in the order date, customer, summary, amount, rate,
    ''' note, and skips the voucher number; a blank cell keeps the cursor where it is.
    ''' </summary>
    Private Sub spread기초카드미입금내역_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기초카드미입금내역.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim KeyValue As Integer = e.KeyValue

        If KeyValue = Keys.Enter Then
            With spread기초카드미입금내역.ActiveSheet
                Dim row, col As Integer
                Dim strTemp As String

                If .RowCount <= 0 Then Exit Sub

                row = .ActiveRowIndex
                col = .ActiveColumnIndex

                strTemp = Trim(.Cells(row, col).Text)

                If col = COL_거래일자 Then
                    If strTemp <> "" Then
                        .ActiveColumnIndex = COL_거래처
                    End If
                ElseIf col = COL_거래처 Then
                    If strTemp <> "" Then
                        .ActiveColumnIndex = COL_적요
                    End If
                ElseIf col = COL_적요 Then
                    If strTemp <> "" Then
                        .ActiveColumnIndex = COL_거래금액
                    End If
                ElseIf col = COL_거래금액 Then
                    ' Leaving the amount column fills a blank rate with the card's default rate,
                    ' so the user sees the value that getValueSpread would use anyway.
                    If strTemp <> "" Then
                        If Trim(.Cells(row, COL_수수료율).Text) = "" Then
                            .Cells(row, COL_수수료율).Text = CStr(m_cls신용카드.카드수수료율)
                        End If
                        .ActiveColumnIndex = COL_수수료율
                    End If
                ElseIf col = COL_수수료율 Then
                    If strTemp <> "" Then
                        .ActiveColumnIndex = COL_비고
                    End If
                ElseIf col = COL_비고 Then
                    다음행으로이동()
                End If
            End With
        ElseIf KeyValue = Keys.Escape Then
            process닫기()
        ElseIf KeyValue = Keys.F2 Then
            process수정()
        ElseIf KeyValue = Keys.N Then
            If e.Control Then
                process추가()
            End If
        ElseIf KeyValue = Keys.F4 Then
            process폐기()
        End If
    End Sub

    ''' <summary>
    ''' After Enter in the customer column, a name without "=code" opens the customer search
    ''' prefilled with that name; a confirmed choice writes "name=code" and moves to the summary
    ''' column.
    ''' </summary>
    Private Sub spread기초카드미입금내역_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기초카드미입금내역.KeyUp
        Try
            If m_bDoEvents = False Then Exit Sub

            Dim KeyValue As Integer = e.KeyValue

            If KeyValue = Keys.Enter Then
                Dim row, col As Integer

                row = spread기초카드미입금내역.ActiveSheet.ActiveRowIndex
                col = spread기초카드미입금내역.ActiveSheet.ActiveColumnIndex

                Select Case col
                    Case COL_거래처
                        Dim strTemp As String
                        Dim frm As CustomerSearchForm

                        strTemp = cls공통.checknull(spread기초카드미입금내역.ActiveSheet.Cells(row, col).Text, "S")

                        If strTemp <> "" AndAlso cls공통.getSplitValue(strTemp, 1) = "" Then
                            frm = New CustomerSearchForm("")

                            With frm
                                .m_strCallerID = cls공통.getScrId(SCR_ID)
                                .m_str거래처명 = cls공통.getSplitValue(strTemp, 0)
                                .ShowDialog()

                                If .m_bSelected Then
                                    strTemp = .m_str거래처명 & _
                                             "=" & _
                                             .m_str거래처코드

                                    spread기초카드미입금내역.ActiveSheet.Cells(row, col).Text = strTemp
                                    spread기초카드미입금내역.ActiveSheet.ActiveColumnIndex = COL_적요
                                End If
                            End With

                            ' On cancel the typed name stays in the cell without a code, so 검사및기록
                            ' will not store the row until a customer is chosen.
                            frm.Dispose()
                        End If
                End Select
            End If
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' After an edit ends, the row is read back and the cursor moves by the parsed value instead of
    ''' the raw text, so for example an amount that parses to 0 does not move on to the rate column.
    ''' </summary>
    Private Sub spread기초카드미입금내역_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread기초카드미입금내역.EditModeOff
        Try
            If m_bDoEvents = False Then Exit Sub

            Dim row, col As Integer

            row = spread기초카드미입금내역.ActiveSheet.ActiveRowIndex
            col = spread기초카드미입금내역.ActiveSheet.ActiveColumnIndex

            getValueSpread(row)

            ' Edits in the entry columns mark the row "Y" and save it at once; edits in any other
            ' column set the flag to "N".
            Dim strNeedRecord As String = "Y"

            Me.Cursor = Cursors.WaitCursor

            With spread기초카드미입금내역.ActiveSheet

                Select Case col
                    Case COL_거래일자
                        If m_cls카드내역.거래일자.Year <> 1 Then
                            .ActiveColumnIndex = COL_거래처
                        End If

                    Case COL_거래처
                        If m_cls카드내역.거래처코드 <> "" Then
                            .ActiveColumnIndex = COL_적요
                        End If

                    Case COL_적요
                        If m_cls카드내역.적요 <> "" Then
                            .ActiveColumnIndex = COL_거래금액
                        End If

                    Case COL_거래금액
                        If m_cls카드내역.거래금액 <> 0 Then
                            If Trim(.Cells(row, COL_수수료율).Text) = "" Then
                                .Cells(row, COL_수수료율).Text = CStr(m_cls신용카드.카드수수료율)
                            End If
                            .ActiveColumnIndex = COL_수수료율
                        End If

                    Case COL_수수료율
                        If m_cls카드내역.카드수수료율 <> 0 Then
                            .ActiveColumnIndex = COL_비고
                        End If

                    ' Finishing the note column saves the row and moves to the next one, then
                    ' returns early so the flag is not set and the save is not run a second time.
                    Case COL_비고
                        .Cells(row, COL_수정).Text = strNeedRecord
                        검사및기록()
                        다음행으로이동()
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    Case Else
                        strNeedRecord = "N"

                End Select

                .Cells(row, COL_수정).Text = strNeedRecord
            End With

            검사및기록()

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chk거래내역_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래내역.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        process검색()
    End Sub

    ''' <summary>
    ''' Routes toolbar buttons by key to the same process routines that the keyboard shortcuts use.
    ''' </summary>
    Private Sub toolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.Tool.Key
                Case "추가"
                    process추가()

                Case "수정"
                    process수정()

                Case "폐기"
                    process폐기()

                Case "거래내역에복사"
                    process거래내역에복사()

                Case "전표번호대입"
                    process전표번호대입()

                Case "닫기"
                    process닫기()

            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Moving between grid cells counts as activity and resets the screen-saver timer.
    ''' </summary>
    Private Sub spread기초카드미입금내역_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread기초카드미입금내역.LeaveCell
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
End Class
