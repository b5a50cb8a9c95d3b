''' <summary>
''' Shows warehouse records in the spread grid and lets the user add, edit, discard, restore and
''' permanently delete them. The grid is filled by m_창고.loadSpread_창고정보. Any cell edit marks its row
''' by putting "Y" in hidden column 16. getValueSpread copies a grid row into the shared m_창고 object
''' before each save, discard or delete call, so every database action works on whatever row was
''' loaded last. m_bDoEvents gates most handlers: it is False until Load succeeds, and it is cleared
''' again during searches and transactions so that grid events raised by the code itself do not
''' start more saves.
''' </summary>
Public Class WarehouseForm
	Public Const ScreenId As String = "6012-창고정보"

	Public m_strCallerID As String = ""
	Public m_b오류발생 As Boolean = False

	''' <summary>
	''' Single record buffer shared by every action on this form; each action refills it from a grid
	''' row before calling into it.
	''' </summary>
	Dim m_창고 As New cls창고정보(ScreenId)
	''' <summary>
	''' While False, most event handlers return at once. LeaveCell is the exception and runs
	''' regardless.
	''' </summary>
	Dim m_bDoEvents As Boolean = False

    Private Sub set배경색상()
        ' Paints the header, row-header and corner areas with the configured spread colour, and
        ' paints the empty area outside the rows white.
        With spread창고.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With
    End Sub

	''' <summary>
	''' All columns start locked, so the grid is read-only until process추가 or process수정 unlocks a
	''' row. One non-wrapping TextCellType instance is shared by every column.
	''' </summary>
	Private Sub initSpread()
		Dim objText As FarPoint.Win.Spread.CellType.TextCellType
		Dim objText2 As FarPoint.Win.Spread.CellType.TextCellType
		Dim i As Integer

		objText = New FarPoint.Win.Spread.CellType.TextCellType
		objText.WordWrap = False

		objText2 = New FarPoint.Win.Spread.CellType.TextCellType
		spread창고.ActiveSheet.RowHeader.DefaultStyle.CellType = objText2

		With spread창고.ActiveSheet
			For i = 0 To .ColumnCount - 1
				.Columns(i).Locked = True
				.Columns(i).AllowAutoSort = True
                .Columns(i).CellType = objText
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
			Next

			' Column 0 holds the record Id and column 16 holds the modified flag; both are used
			' internally but hidden from the user.
			.Columns(0).Visible = False
			.Columns(16).Visible = False

			spread키재정의(spread창고, True)
		End With
	End Sub

	Private Sub setToolsTip()
		With ToolbarsManager
			.Tools("추가").SharedProps.ToolTipText = "신규 창고정보을 추가합니다."
			.Tools("수정").SharedProps.ToolTipText = "선택한 창고정보를 수정합니다."
			.Tools("폐기").SharedProps.ToolTipText = "선택한 창고정보를 폐기합니다."
			.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
		End With
	End Sub

	Private Sub initFirst()
        set윈도우제목(Me, ScreenId)
        set배경색상()
        initSpread()
        setToolsTip()
	End Sub

	Private Sub initDialogItems()
	End Sub

	''' <summary>
	''' Called once from the Load handler. An exception here makes Load mark m_b오류발생 and close the
	''' form.
	''' </summary>
	Public Sub initForms()
		initFirst()
		initDialogItems()
	End Sub

	''' <summary>
	''' Maps grid columns to m_창고 fields: 0 Id, 1 number, 2 to 8 text fields, 9/10 registration date
	''' and user, 11/12 modification date and user, 13 discard flag, 14/15 discard date and user. An
	''' index at or past RowCount leaves m_창고 untouched.
	''' </summary>
	Private Sub getValueSpread(ByVal row As Integer)
		Dim tmp As String

		If row >= spread창고.ActiveSheet.RowCount Then Exit Sub

		With spread창고.ActiveSheet
			' Resets the buffer first, so the date and user fields skipped below keep initData's
			' values instead of the previous row's values.
			m_창고.initData()

            m_창고.Id = checknull(.Cells(row, 0).Text, "L")
            m_창고.창고번호 = checknull(.Cells(row, 1).Text, "N")
            m_창고.창고명 = checknull(.Cells(row, 2).Text, "S")
            m_창고.창고용도 = checknull(.Cells(row, 3).Text, "S")
			m_창고.창고전화 = checknull(.Cells(row, 4).Text, "S")
			m_창고.창고팩스 = checknull(.Cells(row, 5).Text, "S")
			m_창고.창고주소 = checknull(.Cells(row, 6).Text, "S")
			m_창고.창고담당자 = checknull(.Cells(row, 7).Text, "S")
			m_창고.창고담당자전화 = checknull(.Cells(row, 8).Text, "S")

            tmp = checknull(.Cells(row, 9).Text, "S")
            ' The date and its user are read only when the date text is non-empty. A non-empty
            ' text that is not a date makes DateTime.Parse throw to the caller.
            If tmp <> "" Then
                m_창고.등록일자 = DateTime.Parse(tmp)
                m_창고.등록자 = checknull(.Cells(row, 10).Text, "S")
            End If

            tmp = checknull(.Cells(row, 11).Text, "S")
            If tmp <> "" Then
                m_창고.수정일자 = DateTime.Parse(tmp)
                m_창고.수정자 = checknull(.Cells(row, 12).Text, "S")
            End If

            tmp = checknull(.Cells(row, 13).Text, "S")
            m_창고.폐기여부 = tmp

			' The discard date and user are read only for rows whose column 13 is exactly "Y".
			If tmp = "Y" Then
                tmp = checknull(.Cells(row, 14).Text, "S")
                If tmp <> "" Then
                    m_창고.폐기일자 = DateTime.Parse(tmp)
                    m_창고.폐기자 = checknull(.Cells(row, 15).Text, "S")
                End If
			End If
		End With
	End Sub

	Private Sub loadSpread()
		Dim bOK As Boolean = True

        ' chk폐기자료 decides whether the load lists discarded rows. The returned flag is stored but
        ' not acted on.
        bOK = m_창고.loadSpread_창고정보(spread창고, chk폐기자료.Checked)
	End Sub

	''' <summary>
	''' Turns both the discard tool and the permanent-delete menu off for rows whose number is 1 or
	''' less, and on otherwise. For example, number 1 disables both and number 2 enables both. An
	''' empty grid or an out-of-range row leaves the current state unchanged.
	''' </summary>
	Private Sub set폐기버튼(ByVal row As Integer)
        With spread창고.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            If row >= .RowCount Then Exit Sub

            If CInt(checknull(.Cells(row, 1).Text, "N")) <= 1 Then
                ToolbarsManager.Tools("폐기").SharedProps.Enabled = False
                pm영구삭제.Enabled = False
            Else
                ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                pm영구삭제.Enabled = True
            End If
        End With
	End Sub

	''' <summary>
	''' Events are suppressed during the reload, so the grid's own cell and leave events do not fire
	''' saves. The cursor and m_bDoEvents are restored after the Try, whether or not the load threw.
	''' </summary>
	Private Sub process검색()
		Try
			m_bDoEvents = False

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			loadSpread()

			If spread창고.ActiveSheet.RowCount > 0 Then
				m_bDoEvents = True

				With spread창고.ActiveSheet
					' Selects the first row on column 2, the first editable column, and updates
					' the discard buttons for that row.
					.ActiveRowIndex = 0
					.ActiveColumnIndex = 2

					set폐기버튼(.ActiveRowIndex)
				End With
			End If
		Catch ex As System.Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try

		Me.Cursor = System.Windows.Forms.Cursors.Default
		m_bDoEvents = True
	End Sub

	''' <summary>
	''' Appends one unlocked row at the end and opens the editor on its column 2. The row reaches
	''' the database later through LeaveCell, Leave or the check on closing.
	''' </summary>
	Private Sub process추가()
		Dim row As Integer
		Dim col As Integer

		Try
			With spread창고.ActiveSheet
				row = .RowCount
				col = 2

				.AddRows(row, 1)
				.Rows(row).Locked = False

				.ActiveRowIndex = row
				.ActiveColumnIndex = col

				spread창고.StartCellEditing(New System.EventArgs, False)
			End With
		Catch ex As System.Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	''' <summary>
	''' Unlocks only the active row and starts editing at the current cell. An empty grid does
	''' nothing.
	''' </summary>
	Private Sub process수정()
        With spread창고.ActiveSheet
            If .RowCount <= 0 Then Exit Sub

            Dim row As Integer = .ActiveRowIndex
            Dim col As Integer = .ActiveColumnIndex

            .Rows(row).Locked = False
            spread창고.StartCellEditing(New System.EventArgs, False)
        End With
	End Sub

	''' <summary>
	''' One tool serves two actions. When its caption reads "복원" (set while discarded rows are
	''' shown), the active row is passed to process복원 and then removed from the listing.
	''' </summary>
	Private Sub process폐기()
        Dim bOK As Boolean = True
        Dim bTrans As Boolean = False
        Dim b폐기 As Boolean = True
        Dim str작업 As String
        Dim str작업내용 As String

        Try
            If ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원" Then b폐기 = False

            If Not b폐기 Then
                process복원()

                With spread창고.ActiveSheet
                    .RemoveRows(.ActiveRowIndex, 1)
                End With
                Exit Sub
            End If

            With spread창고.ActiveSheet
                If .RowCount <= 0 Then Exit Try
                getValueSpread(.ActiveRowIndex)
                ' A number of 0 is taken to mean no stored record, so the row is not sent to
                ' update폐기여부.
                If m_창고.창고번호 = 0 Then Exit Try
            End With

            If MsgBox("정말로 폐기 하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            If g_작업환경.b로그기록여부_폐기 Then
                str작업 = "자료 폐기"
                str작업내용 = "창고정보 폐기 [" & m_창고.창고명 & "," & m_창고.창고번호 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
            End If
            m_bDoEvents = False

            ' The discard flag update runs inside a transaction. The grid row is removed only
            ' after the commit succeeds.
            beginTrans()
            bTrans = True

            bOK = m_창고.update폐기여부("Y")
            If Not bOK Then Exit Try

            If bTrans Then commitTrans()
            bTrans = False

            With spread창고.ActiveSheet
                .RemoveRows(.ActiveRowIndex, 1)
            End With

            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
            End If

        Catch ex As System.Exception
            bOK = False
            If bTrans Then rollbackTrans()
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Catches a failed update that left the Try through Exit Try with the transaction still
        ' open.
        If bTrans And bOK = False Then rollbackTrans()

        m_bDoEvents = True

        ' The failure log entry is written for any failed outcome, including an exception. It uses
        ' the text that was set only when logging is enabled.
        If bOK = False And g_작업환경.b로그기록여부_폐기 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If
	End Sub

	''' <summary>
	''' Mirror of the discard path. It sets the discard flag to "N" for the active row inside a
	''' transaction, with the same start, success and failure log entries.
	''' </summary>
	Private Sub process복원()
        Dim bOK As Boolean = True
        Dim bTrans As Boolean = False
        Dim str작업 As String
        Dim str작업내용 As String

        Try
            With spread창고.ActiveSheet
                If .RowCount <= 0 Then Exit Try
                getValueSpread(.ActiveRowIndex)

                If m_창고.창고번호 = 0 Then Exit Try
            End With

            If g_작업환경.b로그기록여부_폐기 Then
                str작업 = "자료 복원"
                str작업내용 = "창고정보 복원 [" & m_창고.창고명 & "," & m_창고.창고번호 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
            End If
            m_bDoEvents = False

            beginTrans()
            bTrans = True

            bOK = m_창고.update폐기여부("N")
            If Not bOK Then Exit Try

            If bTrans Then commitTrans()
            bTrans = False

            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
            End If

        Catch ex As System.Exception
            bOK = False
            If bTrans Then rollbackTrans()
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTrans And bOK = False Then rollbackTrans()

        m_bDoEvents = True

        If bOK = False And g_작업환경.b로그기록여부_폐기 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If
	End Sub

	Private Sub process닫기()
		Me.Close()
	End Sub

	Public Sub New()
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' Offers to save any flagged rows before the screen's work status is cleared.
    ''' </summary>
    Private Sub WarehouseForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        check수정여부()
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub WarehouseForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
    End Sub

    Dim m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Data is loaded on the first activation rather than in Load, so the form is already shown
    ''' when the search runs. Later activations only reset the screen-saver timer and the work
    ''' status.
    ''' </summary>
    Private Sub WarehouseForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        cls작업상태.update작업상태(ScreenId, "")

        If m_bFirstRun Then
            m_bFirstRun = False
            If g_작업환경.b한글IME Then ImeMode = Windows.Forms.ImeMode.Hangul

            process검색()
            spread창고.Focus()
        End If
    End Sub

    Private Sub WarehouseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim bOK As Boolean = True

        Try
            initForms()

        Catch ex As System.Exception
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False Then
            ' The flag stays public so a caller can see that initialisation failed after the form
            ' has closed itself.
            m_b오류발생 = True

            Close()
            Exit Sub
        End If

        ' Enables event handling only after initialisation succeeded.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Reloads with or without discarded rows. The tool caption then switches between "폐기" and
    ''' "복원", which decides which branch process폐기 takes. The tool is disabled when the reload
    ''' returns no rows.
    ''' </summary>
    Private Sub chk폐기자료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk폐기자료.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()

        With ToolbarsManager.Tools("폐기").SharedProps
            If chk폐기자료.Checked = False Then
                .Caption = "폐기"
            Else
                .Caption = "복원"
            End If

            If spread창고.ActiveSheet.RowCount <= 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' The menu item toggles its own check and copies it to the checkbox, so the next search uses
    ''' the same filter. It then repeats the checkbox handler's caption and enable logic.
    ''' </summary>
    Private Sub pm폐기된자료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm폐기된자료.Click
        If m_bDoEvents = False Then Exit Sub
        pm폐기된자료.Checked = Not pm폐기된자료.Checked
        chk폐기자료.Checked = pm폐기된자료.Checked
        process검색()

        With ToolbarsManager.Tools("폐기").SharedProps
            If pm폐기된자료.Checked = False Then
                .Caption = "폐기"
            Else
                .Caption = "복원"
            End If

            If spread창고.ActiveSheet.RowCount <= 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With
    End Sub

	''' <summary>
	''' Dispatches toolbar clicks by tool key. Keys not listed are ignored.
	''' </summary>
	Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
		If m_bDoEvents = False Then Exit Sub

		Select Case e.Tool.Key
			Case "추가"
				process추가()

			Case "수정"
				process수정()

			Case "폐기"
				process폐기()

			Case "닫기"
				process닫기()

		End Select
	End Sub

	Private Sub spread창고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread창고.KeyDown
		If m_bDoEvents = False Then Exit Sub

		Dim row As Integer
		Dim col As Integer
		Dim str As String

		' Esc closes the form, Ctrl+N adds a row and F2 edits the active row. Enter moves the
		' cursor along the editable columns 2 through 8.
		Select Case e.KeyValue
			Case Keys.Escape
				process닫기()

			Case Keys.Enter
				With spread창고.ActiveSheet
					row = .ActiveRowIndex
					col = .ActiveColumnIndex
					str = Trim(.Cells(row, col).Text)

					Select Case col
						' Column 2 moves on only when it holds text, so a blank first field keeps
						' the cursor in place.
						Case 2
							If str <> "" Then
								spread창고.EditMode = True
								.ActiveColumnIndex = 3
							End If

						Case 3
							spread창고.EditMode = True
							.ActiveColumnIndex = 4

						Case 4
							spread창고.EditMode = True
							.ActiveColumnIndex = 5

						Case 5
							spread창고.EditMode = True
							.ActiveColumnIndex = 6

						Case 6
							spread창고.EditMode = True
							.ActiveColumnIndex = 7

						Case 7
							spread창고.EditMode = True
							.ActiveColumnIndex = 8

						' From the last editable column, Enter moves to column 2 of the next row.
						Case 8
							spread창고.EditMode = True

							If row >= .RowCount Then
								process추가()
							Else
								row = row + 1
								.ActiveRowIndex = row
								.ActiveColumnIndex = 2
							End If
					End Select
				End With

			Case Keys.N
				If e.Control Then
					process추가()
				End If

			Case Keys.F2
				process수정()
		End Select
	End Sub

	''' <summary>
	''' Runs after each cell edit. It flags the row as modified in column 16 and advances the cursor
	''' one column, following the same column order as Enter.
	''' </summary>
	Private Sub spread창고_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread창고.EditModeOff
		If m_bDoEvents = False Then Exit Sub

		Dim row As Integer
		Dim col As Integer
		Dim str As String

		With spread창고.ActiveSheet
			row = .ActiveRowIndex
			col = .ActiveColumnIndex
			str = Trim(.Cells(row, col).Text)

			Select Case col
				Case 2
					' A blank column 2 is neither flagged nor advanced. Rows without text in
					' column 2 are also skipped by the save loop in check수정여부.
					If str <> "" Then
						.Cells(row, 16).Text = "Y"
						.ActiveColumnIndex = 3
					End If

				Case 3
					.Cells(row, 16).Text = "Y"
					.ActiveColumnIndex = 4

				Case 4
					.Cells(row, 16).Text = "Y"
					.ActiveColumnIndex = 5

				Case 5
					.Cells(row, 16).Text = "Y"
					.ActiveColumnIndex = 6

				Case 6
					.Cells(row, 16).Text = "Y"
					.ActiveColumnIndex = 7

				Case 7
					.Cells(row, 16).Text = "Y"
					.ActiveColumnIndex = 8

				Case 8
					.Cells(row, 16).Text = "Y"

					' On the last row the edit appends a new row. For example, with RowCount 5,
					' finishing column 8 on index 4 gives 4 >= 4, so process추가 runs; on index 3
					' the cursor moves to index 4, column 2.
					If row >= .RowCount - 1 Then
						process추가()
					Else
						row = row + 1
						.ActiveRowIndex = row
						.ActiveColumnIndex = 2
					End If
			End Select
		End With
	End Sub

	''' <summary>
	''' Finds every row that has text in column 2 and the "Y" flag. After one confirmation, it saves
	''' them all in one transaction, stopping at the first failed write.
	''' </summary>
	Private Sub check수정여부()
        Dim str작업 As String
        Dim str작업내용 As String
        Dim bTrans As Boolean = False
        Dim bModified As Boolean = False
        Dim bOK As Boolean = True
        Dim strNames As String
        Dim i As Integer

        With spread창고.ActiveSheet
            For i = 0 To .RowCount - 1
                If Trim(.Cells(i, 2).Text) <> "" And Trim(.Cells(i, 16).Text) = "Y" Then
                    bModified = True
                    Exit For
                End If
            Next
        End With

        ' With nothing flagged, or if the user answers No, the method returns without writing
        ' anything.
        If Not bModified Then Exit Sub
        If MsgBox("수정된 자료가 있습니다. 기록하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        bOK = True

        Try
            If g_작업환경.b로그기록여부_등록 Then
                str작업 = "자료 갱신"
                str작업내용 = "창고정보 갱신"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
            End If
            beginTrans()
            bTrans = True
            strNames = ""

            With spread창고.ActiveSheet
                For i = 0 To .RowCount - 1
                    If Trim(.Cells(i, 2).Text) <> "" And Trim(.Cells(i, 16).Text) = "Y" Then
                        getValueSpread(i)

                        strNames = strNames & "[" & m_창고.창고명 & "," & m_창고.창고번호 & "] "

                        bOK = m_창고.write레코드(cls기록종류.갱신)
                        If Not bOK Then Exit For

                        ' Writes the number held by m_창고 after the save back into column 1 and
                        ' clears the flag, so the row is not saved again.
                        .Cells(i, 1).Text = m_창고.창고번호
                        .Cells(i, 16).Text = ""
                    End If
                Next
            End With

            If Not bOK Then Exit Try

            If bTrans Then commitTrans()
            bTrans = False


            If g_작업환경.b로그기록여부_등록 Then
                str작업내용 = "창고정보 갱신 " & strNames
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
            End If

        Catch ex As System.Exception
            If bTrans Then rollbackTrans()
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Rolls back a transaction left open when the loop stopped on a failed write.
        If bTrans Then rollbackTrans()
        bTrans = False

        If bOK = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If
	End Sub

    ''' <summary>
    ''' When focus leaves the grid, the active row is saved if it is flagged, then cleared and
    ''' locked again.
    ''' </summary>
    Private Sub spread창고_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread창고.Leave
        If m_bDoEvents = False Then Exit Sub

        Dim str작업 As String
        Dim row As Integer
        Dim str작업내용 As String
        Dim 작업내용 As String
        Dim bOK As Boolean = True

        Try
            With spread창고.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                row = .ActiveRowIndex

                If Trim(.Cells(row, 16).Text) = "Y" Then
                    getValueSpread(row)

                    If g_작업환경.b로그기록여부_등록 Then
                        작업내용 = "추가"
                        ' The log label reads "추가" for number 0 and "갱신" otherwise. The write call
                        ' itself always passes cls기록종류.갱신.
                        If m_창고.창고번호 <> 0 Then
                            작업내용 = "갱신"
                        End If
                        str작업 = "자료 " & 작업내용
                        str작업내용 = "창고정보 " & 작업내용 & " [" & m_창고.창고명 & "," & m_창고.창고번호 & "]"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
                    End If

                    bOK = m_창고.write레코드(cls기록종류.갱신)
                    If Not bOK Then Exit Try

                    .Cells(row, 1).Text = m_창고.창고번호
                    .Cells(row, 16).Text = ""
                    .Rows(row).Locked = True

                    If g_작업환경.b로그기록여부_등록 Then
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
                    End If
                End If
            End With

        Catch ex As System.Exception
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If
    End Sub

	''' <summary>
	''' Runs on every cell move, with no m_bDoEvents check. The check below saves the row being left
	''' whenever it has text in column 2 and is unlocked, flagged or not.
	''' </summary>
	Private Sub spread창고_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread창고.LeaveCell
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now

        Dim str작업 As String
        Dim str작업내용 As String
        Dim 작업 As String
        Dim bOK As Boolean = True

        Try
            With spread창고.ActiveSheet
                If .RowCount <= 0 Then Exit Try
                ' Updates the discard buttons for the row being entered, not the row being left.
                set폐기버튼(e.NewRow)

                If Trim(.Cells(e.Row, 2).Text) <> "" And .Cells(e.Row, 2).Locked = False Then
                    getValueSpread(e.Row)

                    If g_작업환경.b로그기록여부_등록 Then
                        작업 = "추가"
                        If m_창고.창고번호 <> 0 Then
                            작업 = "갱신"
                        End If
                        str작업 = "자료 " & 작업
                        str작업내용 = "창고정보 " & 작업 & " [" & m_창고.창고명 & "," & m_창고.창고번호 & "]"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
                    End If

                    bOK = m_창고.write레코드(cls기록종류.갱신)
                    If Not bOK Then Exit Try

                    .Cells(e.Row, 1).Text = m_창고.창고번호
                    ' The row is locked only when the move goes to another row, so moving between
                    ' cells of the same row keeps it editable.
                    If e.Row <> e.NewRow Then .Rows(e.Row).Locked = True
                    .Cells(e.Row, 16).Text = ""

                    If g_작업환경.b로그기록여부_등록 Then
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
                    End If
                End If
            End With

        Catch ex As System.Exception
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If

	End Sub

	Private Sub spread창고_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles spread창고.EnterCell
		If m_bDoEvents = False Then Exit Sub

		With spread창고.ActiveSheet
			If .RowCount <= 0 Then Exit Sub
        End With
    End Sub

    ''' <summary>
    ''' Permanently removes the active row's record after two checks: the warehouse number must not
    ''' be in use by current stock (cls상품현재고.exist창고번호), and the user must confirm. The delete runs
    ''' without a transaction, and the grid is reloaded after it succeeds.
    ''' </summary>
    Private Sub pm영구삭제_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm영구삭제.Click
        If m_bDoEvents = False Then Exit Sub

        Dim bOK As Boolean = True
        Dim str작업 As String
        Dim str작업내용 As String
        Dim 상품 As cls상품현재고

        Try
            With spread창고.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                getValueSpread(.ActiveRowIndex)

                상품 = New cls상품현재고("")
                If 상품.exist창고번호(m_창고.창고번호) Then
                    MsgBox("사용 중인 창고번호입니다." & vbNewLine & _
                           "사용 중인 창고번호는 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If MsgBox("삭제한 후 복원할 수 없습니다." & vbNewLine & vbNewLine & _
                          "정말로 삭제하시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, _
                          "삭제작업 확인") <> MsgBoxResult.Yes Then Exit Try
            End With

            If g_작업환경.b로그기록여부_폐기 Then
                str작업 = "자료 삭제"
                str작업내용 = "창고정보 영구삭제 [" & m_창고.창고명 & "," & m_창고.창고번호 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업, "1", "", 0)
            End If

            bOK = m_창고.delete레코드()
            If Not bOK Then Exit Try

            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업, "1", "", 0)
            End If

            process검색()
        Catch ex As System.Exception
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False And g_작업환경.b로그기록여부_폐기 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업, "1", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with the current discarded-rows filter.
    ''' </summary>
    Private Sub btn새로고침_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn새로고침.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

End Class
