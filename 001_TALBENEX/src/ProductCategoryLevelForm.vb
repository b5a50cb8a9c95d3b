' Shows the product category levels in a spreadsheet grid and lets the user add, edit, discard and
' refresh them. On load the grid is formatted and then filled through cls상품분류단계, and a failed load
' closes the form. In-cell edits are saved when edit mode ends: the active row is copied into the
' shared m_cls상품분류단계 object, checked, and written inside a database transaction, with optional
' start, success and failure log entries. Discarding marks the level in the database before the
' grid row is removed. The m_bDoEvents flag makes the menu, toolbar, key and grid handlers do
' nothing during loading and database work.
Option Strict Off
Option Explicit On

Public Class ProductCategoryLevelForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Passed as the screen identifier to the log, work-status and error-message calls; being
    ''' Shared, every instance of the form uses the same value.
    ''' </summary>
    Public Shared _screenId As String = "6120-상품분류단계"
    Public m_bModified As Boolean

    ''' <summary>
    ''' Grid column indices, in display order; COL_COUNT (5) is the column count handed to the
    ''' loader together with strFieldArray.
    ''' </summary>
    Public Const COL_상품분류단계 As Integer = 0
    Public Const COL_상품분류단계명 As Integer = 1
    Public Const COL_상품분류코드길이 As Integer = 2
    Public Const COL_상품분류단계폐기여부 As Integer = 3
    Public Const COL_SEQ As Integer = 4
    Public Const COL_COUNT As Integer = 5
    ''' <summary>
    ''' Database field names in the same order as the COL_ constants, so entry i names the field
    ''' shown in column i; "ID" backs the hidden COL_SEQ column.
    ''' </summary>
    Public strFieldArray() As String = New String() {"상품분류단계", "상품분류단계명", "상품분류코드길이", "상품분류단계폐기여부", "ID"}
    ''' <summary>
    ''' Single record object reused for every row: getValueSpread상품분류단계 overwrites its properties,
    ''' and do기록 and process폐기 call its write methods, so it only ever holds the most recently read
    ''' row.
    ''' </summary>
    Dim m_cls상품분류단계 As New cls상품분류단계
    ''' <summary>
    ''' Kept False until loading succeeds and while a save or discard runs, so events raised in the
    ''' meantime (LeaveCell, EditModeOff, keys, menus) are ignored instead of starting another read
    ''' or write.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Formats the grid before any data is loaded, so the loaded rows pick up these column
    ''' settings.
    ''' </summary>
    Private Sub initSpread상품분류단계()
        Dim CT As Integer
        Dim tempText As New FarPoint.Win.Spread.CellType.TextCellType

        '행머리
        spread상품분류단계.ActiveSheet.RowHeader.DefaultStyle.CellType = tempText

        '배경색상설정
        With spread상품분류단계.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
        End With
        spread상품분류단계.ActiveSheet.GrayAreaBackColor = Color.White

        '논리필드
        With spread상품분류단계.ActiveSheet
            ' The discard flag and ID columns are hidden but still filled by the loader and read
            ' back by getValueSpread상품분류단계.
            .Columns.Item(COL_상품분류단계폐기여부).Visible = False
            .Columns.Item(COL_SEQ).Visible = False

            ' The loop runs from 0 to COL_SEQ, which covers all five columns, hidden ones
            ' included.
            For CT = 0 To COL_SEQ
                .Columns(CT).CellType = tempText
                .Columns(CT).AllowAutoSort = True   '정렬 설정
                .Columns(CT).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
        End With

        '에디트 모드로 사용하는 경우 조건에 따라 키를 재정의한다.
        Call cls공통.spread키재정의(spread상품분류단계, True)

    End Sub

    Private Sub initDialogItems()

    End Sub

    ''' <summary>
    ''' Its result becomes the result of initForms, so a failed load closes the form; process새로고치기
    ''' ignores it.
    ''' </summary>
    Private Function displaySpread상품분류단계() As Boolean
        Return cls상품분류단계.loadSpread상품분류단계(spread상품분류단계, strFieldArray, COL_COUNT, False)
    End Function

    ''' <summary>
    ''' Copies one grid row into m_cls상품분류단계, trimming each cell; the three numeric columns pass
    ''' through checknull with "N" before CInt. The row comes from LeaveCell's new row or from the
    ''' active row in do기록.
    ''' </summary>
    Private Sub getValueSpread상품분류단계(ByVal row As Integer)
        m_cls상품분류단계.상품분류단계 = CInt(cls공통.checknull(Trim(spread상품분류단계.ActiveSheet.Cells(row, COL_상품분류단계).Text), "N"))
        m_cls상품분류단계.상품분류단계명 = Trim(spread상품분류단계.ActiveSheet.Cells(row, COL_상품분류단계명).Text)
        m_cls상품분류단계.상품분류코드길이 = CInt(cls공통.checknull(Trim(spread상품분류단계.ActiveSheet.Cells(row, COL_상품분류코드길이).Text), "N"))
        m_cls상품분류단계.상품분류단계폐기여부 = Trim(spread상품분류단계.ActiveSheet.Cells(row, COL_상품분류단계폐기여부).Text)
        m_cls상품분류단계.ID = CInt(cls공통.checknull(Trim(spread상품분류단계.ActiveSheet.Cells(row, COL_SEQ).Text), "N"))
    End Sub

    Private Sub setToolTips()
        With ToolbarsManager
            .Tools("추가").SharedProps.ToolTipText = "신규 분류단계를 추가합니다."
            .Tools("수정").SharedProps.ToolTipText = "선택한 분류단계를 수정합니다."
            .Tools("폐기").SharedProps.ToolTipText = "선택한 분류단계를 폐기합니다."
            .Tools("새로고치기").SharedProps.ToolTipText = "최신자료로 새로고칩니다."
            .Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With
    End Sub

    '
    '기  능:스프레드시트와 화면에 포함된 콤보박스 등 기타 컨트롤들을 초기화하는 함수
    '
    Private Function initForms() As Boolean
        ' The default of True is replaced by the loader's result in the last step, so success
        ' depends on the data load.
        initForms = True

        Try
            Call setToolTips()
            Call initSpread상품분류단계()
            Call initDialogItems()
            ' Runs last, after the grid has been formatted.
            initForms = displaySpread상품분류단계()
        Catch ex As Exception
            ' The exception text is shown, and the False result makes the Load handler close the
            ' form.
            initForms = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    Private Sub getValueDialogItems(ByVal 상품분류단계 As cls상품분류단계)
    End Sub

    Private Sub setValueDialogItems(ByVal 상품분류단계 As cls상품분류단계)


    End Sub

    Private Sub appendRowSpread상품분류단계(ByVal 상품분류단계 As cls상품분류단계)
        Dim izRow As Integer
        Dim ixRow As Integer
        Dim szValue As String

        Try
            If spread상품분류단계.ActiveSheet.RowCount <= 0 Then
                izRow = 0
            Else
                izRow = spread상품분류단계.ActiveSheet.ActiveRowIndex
            End If
            spread상품분류단계.ActiveSheet.Rows.Add(izRow, 1)
            For ixRow = 0 To COL_SEQ
                Select Case ixRow
                    Case COL_상품분류단계
                        szValue = CStr(상품분류단계.상품분류단계)
                    Case COL_상품분류단계명
                        szValue = 상품분류단계.상품분류단계명
                    Case COL_상품분류코드길이
                        szValue = CStr(상품분류단계.상품분류코드길이)
                    Case COL_상품분류단계폐기여부
                        szValue = 상품분류단계.상품분류단계폐기여부
                    Case COL_SEQ
                        szValue = CStr(상품분류단계.ID)
                End Select
                spread상품분류단계.ActiveSheet.Cells(izRow, ixRow).Text = szValue
            Next
        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub updateRowSpread상품분류단계(ByVal 상품분류단계 As cls상품분류단계)
        Dim izRow As Integer
        Dim ixRow As Integer
        Dim szValue As String

        Try
            If spread상품분류단계.ActiveSheet.RowCount <= 0 Then
                izRow = 0
                spread상품분류단계.ActiveSheet.Rows.Add(izRow, 1)
            Else
                izRow = spread상품분류단계.ActiveSheet.ActiveRowIndex
            End If
            For ixRow = 0 To COL_SEQ
                Select Case ixRow
                    Case COL_상품분류단계
                        szValue = CStr(상품분류단계.상품분류단계)
                    Case COL_상품분류단계명
                        szValue = 상품분류단계.상품분류단계명
                    Case COL_상품분류코드길이
                        szValue = CStr(상품분류단계.상품분류코드길이)
                    Case COL_상품분류단계폐기여부
                        szValue = 상품분류단계.상품분류단계폐기여부
                    Case COL_SEQ
                        szValue = CStr(상품분류단계.ID)
                End Select
                spread상품분류단계.ActiveSheet.Cells(izRow, ixRow).Text = szValue
            Next
        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub do기록()
        Dim bCommitFlag As Boolean = False
        Dim bTrans As Boolean = False
        Dim szMsg, szAction As String
        Try
            ' EditModeOff leads here, so the active row is the row whose cell was just edited.
            Call getValueSpread상품분류단계(spread상품분류단계.ActiveSheet.ActiveRowIndex)

            ' The value was converted with CInt, so comparing it with Nothing treats a zero level
            ' as not entered.
            If m_cls상품분류단계.상품분류단계 = Nothing Then
                MsgBox("상품분류단계가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                ' Moves the cursor to the missing field. No transaction has started yet and
                ' m_bDoEvents has not been changed, so leaving here needs no cleanup.
                spread상품분류단계.ActiveSheet.ActiveColumnIndex = COL_상품분류단계
                Exit Sub
            End If

            If m_cls상품분류단계.상품분류단계명 = "" Then
                MsgBox("상품분류단계명이 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                spread상품분류단계.ActiveSheet.ActiveColumnIndex = COL_상품분류단계명
                Exit Sub
            End If

            If m_cls상품분류단계.상품분류코드길이 = Nothing Then
                MsgBox("상품분류 코드길이가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                spread상품분류단계.ActiveSheet.ActiveColumnIndex = COL_상품분류코드길이
                Exit Sub
            End If

            ' szMsg and szAction are set only here, and they are used later only under this same
            ' flag.
            If Common.g_작업환경.b로그기록여부_등록 Then
                szAction = "자료 갱신"
                szMsg = "품목분류단계 갱신[" & m_cls상품분류단계.상품분류단계명 & "," & m_cls상품분류단계.상품분류단계 & "]"
                '로그에 기록(시작)
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 시작", szAction, "1", "", 0)
            End If

            ' Handlers are muted before the transaction opens and are switched back on at the end
            ' of the method, on every path that gets this far.
            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            bTrans = True
            '품목분류단계실행
            If Not m_cls상품분류단계.write상품분류단계레코드(m_cls상품분류단계, DatabaseManager.cls기록종류.갱신) Then
                ' Leaves with bTrans True and bCommitFlag False, so the check after End Try rolls
                ' the transaction back.
                Exit Try
            End If
            If bTrans Then
                ' bTrans is cleared right after the commit, so an exception in the success log
                ' afterwards does not try to roll back work that is already committed.
                bCommitFlag = DatabaseManager.commitTrans()
                bTrans = False
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 성공", szAction, "1", "", 0)
            End If

        Catch ex As Exception
            If bTrans And Not bCommitFlag Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 실패", szAction, "1", "", 0)
            End If
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Handles the Exit Try path, where the write failed without throwing.
        If bTrans And Not bCommitFlag Then
            Call DatabaseManager.rollbackTrans()
        End If
        m_bDoEvents = True
    End Sub

    Private Sub do추가()
        Dim bCommitFlag, bTrans As Boolean
        Dim szMsg, szAction As String

        bCommitFlag = False
        bTrans = False
        Try
            Call getValueDialogItems(m_cls상품분류단계)

            If m_cls상품분류단계.상품분류단계 = Nothing Then
                MsgBox("상품분류단계가 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            If m_cls상품분류단계.상품분류단계명 = "" Then
                MsgBox("상품분류단계명이 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            If m_cls상품분류단계.상품분류코드길이 = Nothing Then
                MsgBox("상품분류코드길이가 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                szAction = "자료 추가"
                szMsg = "품목분류단계 추가[" & m_cls상품분류단계.상품분류단계명 & "," & m_cls상품분류단계.상품분류단계 & "]"
                '로그에 기록(시작)
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 시작", szAction, "1", "", 0)
            End If

            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            bTrans = True
            '품목분류단계실행
            If Not m_cls상품분류단계.write상품분류단계레코드(m_cls상품분류단계, DatabaseManager.cls기록종류.추가) Then
                Exit Sub
            End If
            If bTrans Then
                bCommitFlag = DatabaseManager.commitTrans()
                bTrans = False
            End If

            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 성공", szAction, "1", "", 0)
            End If

        Catch ex As Exception

            If bTrans Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            If Common.g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(_screenId, Common.g_작업환경.작업자아이디, szMsg & " 실패", szAction, "1", "", 0)
            End If
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTrans And Not bCommitFlag Then
            Call DatabaseManager.rollbackTrans()
        End If
        m_bDoEvents = True
    End Sub


    Private Sub processF12()
        Try
            Call do기록()
        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row whose level is one more than the highest level in the grid, with at least 1.
    ''' Example: levels 1, 2 and 3 give 4, and an empty grid gives 1.
    ''' </summary>
    Private Sub process추가()
        Try
            Dim ReadItem As Integer
            Dim idxNew As Integer
            Dim idx As Integer
            With spread상품분류단계.ActiveSheet
                idxNew = 1
                For idx = 0 To .RowCount - 1
                    ' Blank or non-numeric cells go through checknull with "N" before they are
                    ' compared.
                    ReadItem = cls공통.checknull(.Cells(idx, COL_상품분류단계).Text, "N")
                    If ReadItem >= idxNew Then
                        idxNew = ReadItem + 1
                    End If
                Next
                ' When the For loop ends, idx equals RowCount, so the row is appended at the end;
                ' for an empty grid the loop body never runs and idx is 0.
                .AddRows(idx, 1)
                .Cells(idx, COL_상품분류단계).Text = idxNew
                ' New rows start as not discarded ("N") with a code length of 3. Nothing is
                ' written to the database until editing ends and do기록 runs.
                .Cells(idx, COL_상품분류단계폐기여부).Text = "N"
                .Cells(idx, COL_상품분류코드길이).Text = "3"

                .ActiveRowIndex = idx

                ' Puts the cursor on the name column, since the level, flag and length already
                ' have values.
                .ActiveColumnIndex = COL_상품분류단계명
            End With

            spread상품분류단계.Focus()

        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Only opens the active cell for editing; the save happens later through EditModeOff and do기록.
    ''' An empty grid is ignored.
    ''' </summary>
    Private Sub process수정()
        Try
            With spread상품분류단계
                With .ActiveSheet
                    If .RowCount <= 0 Then Exit Sub
                End With

                .StartCellEditing(New EventArgs, False)
            End With
        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the active row's level as discarded in the database and then removes the row from the
    ''' grid, all inside one transaction.
    ''' </summary>
    Private Sub process폐기()
        Dim bRetCode As Boolean = False
        Dim bTrans As Boolean = False
        Dim izRow As Integer

        Try

            ' Leaves before any transaction opens; m_bDoEvents is still set back to True at the
            ' end.
            If spread상품분류단계.ActiveSheet.RowCount <= 0 Then Exit Try
            izRow = spread상품분류단계.ActiveSheet.ActiveRowIndex

            ' The level text, not the hidden ID, identifies the record to discard.
            Dim szValue As String = Trim(spread상품분류단계.ActiveSheet.Cells(izRow, COL_상품분류단계).Text)
            If szValue = "" Then
                MsgBox("상품분류단계 값이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Anything other than Yes cancels before any database work starts.
            If MsgBox("폐기된 자료는 복원할 수 없습니다." & vbNewLine & "정말로 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            bTrans = True

            ' The grid row is removed only after the database update reports success.
            bRetCode = m_cls상품분류단계.update상품분류단계폐기(szValue)
            ' Leaves with bTrans True and bRetCode False, so the check after End Try rolls back.
            If Not bRetCode Then Exit Try

            ' The row is removed before the commit, so an exception here is handled by the catch
            ' block's rollback and the database change is undone.
            spread상품분류단계.ActiveSheet.RemoveRows(izRow, 1)
            If bTrans Then
                Call DatabaseManager.commitTrans()
            End If
            bTrans = False
            bRetCode = True
        Catch ex As Exception
            If bTrans Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try


        If bTrans And Not bRetCode Then
            Call DatabaseManager.rollbackTrans()
        End If
        bTrans = False
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Resets the screen-saver start time and reloads the grid under a wait cursor; the cursor is
    ''' restored after End Try, so it is reset on errors too.
    ''' </summary>
    Private Sub process새로고치기()
        Try
            Common.g_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Call displaySpread상품분류단계()

        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub process닫기()
        Close()
    End Sub


    ''' <summary>
    ''' Closing, Deactivate and Activated each pass this screen's id with an empty second argument
    ''' to cls작업상태.update작업상태.
    ''' </summary>
    Private Sub ProductCategoryLevelForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(_screenId, "")
    End Sub

    Private Sub ProductCategoryLevelForm_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(_screenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form restarts the screen-saver timer.
        Common.g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Lets the Activated handler move focus to the grid only on the first activation.
    ''' </summary>
    Dim m_bFirstTime As Boolean = True
    Private Sub ProductCategoryLevelForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstTime Then
            If Common.g_작업환경.b한글IME Then
            End If
            spread상품분류단계.Focus()
            m_bFirstTime = False
        End If
        Call cls작업상태.update작업상태(_screenId, "")
    End Sub

    Private Sub ProductCategoryLevelForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handlers stay muted during initialization, so grid events raised while the data is
        ' loaded do not copy rows or trigger saves. They are enabled only after a successful load.
        m_bDoEvents = False
        If Not initForms() Then
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Each context-menu handler does nothing while m_bDoEvents is False.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm추가.Click
        If Not m_bDoEvents Then Exit Sub
        Call process추가()
    End Sub

    Private Sub pm수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        Call process수정()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm삭제.Click
        If Not m_bDoEvents Then Exit Sub
        Call process폐기()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm새로고치기.Click
        If Not m_bDoEvents Then Exit Sub
        Call process새로고치기()
    End Sub

    '셀 포커스가 변경되면 각 엘리먼트에 변수값을 설정한다.
    Private Sub spread상품분류단계_LeaveCellEvent(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품분류단계.LeaveCell
        ' e.NewRow is the row being entered, so m_cls상품분류단계 follows the cell the user moves to,
        ' not the one being left.
        If Not m_bDoEvents Then Exit Sub
        Try

            Common.g_작업환경.화면보호기_시작시간 = Now
            Call getValueSpread상품분류단계(e.NewRow)

        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Ending edit mode is the point where changes are saved; the m_bDoEvents check keeps a save
    ''' from starting while another database operation or the load is running.
    ''' </summary>
    Private Sub spread상품분류단계_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품분류단계.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Call do기록()
    End Sub

    ''' <summary>
    ''' Ctrl+N adds a row, F2 edits, F4 discards, F5 refreshes and Escape closes. Only N needs the
    ''' Control modifier; the other keys act with any modifiers.
    ''' </summary>
    Private Sub spread상품분류단계_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품분류단계.KeyDown
        Dim KeyCode As Integer = e.KeyValue
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case KeyCode
                Case System.Windows.Forms.Keys.N
                    If e.Control Then Call process추가()

                Case System.Windows.Forms.Keys.F2
                    Call process수정()

                Case System.Windows.Forms.Keys.F4
                    Call process폐기()

                Case System.Windows.Forms.Keys.F5
                    Call process새로고치기()

                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call Common.disErrMsg(_screenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The keys match the tool names given tooltips in setToolTips; any other key is ignored.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Dim sKey As String = e.Tool.Key
        If sKey = "추가" Then
            Call process추가()
        ElseIf sKey = "수정" Then
            Call process수정()
        ElseIf sKey = "폐기" Then
            Call process폐기()
        ElseIf sKey = "새로고치기" Then
            Call process새로고치기()
        ElseIf sKey = "닫기" Then
            Call process닫기()
        End If
    End Sub
End Class
