' Shows the products imported from one open market in a spreadsheet and lets the user match each
' one to a 만상 product master record, register unmatched ones as new master products, clear
' matches, and delete imported products. The caller sets m_str오픈마켓번호 before showing the form. Load
' then checks permissions, prepares the sheet and runs the first search. Each toolbar action works
' through the shared m_cls상품 object, mostly inside a DatabaseManager transaction, and re-runs
' process검색 on success so the grid shows the stored state. The m_bDoEvents flag silences event
' handlers while the form fills controls itself.
Imports System.ComponentModel
Imports system.IO

Partial Public Class OpenMarketProductForm
    Inherits System.Windows.Forms.Form

#Region " 윈도우 체제 디자이너 생성 코드 "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region


#Region "멤버 선언"
    ''' <summary>
    ''' Passed to every business object and to cls공통.getScrId, so permission lookup, window title
    ''' and error messages all key off this one string.
    ''' </summary>
    Public Const ScreenId As String = "2721-오픈마켓 상품정보"
#End Region

#Region "폼 외부변수"
    ''' <summary>
    ''' Public so the opener can set or read them; m_b오류발생 is set to True when Load fails and the
    ''' form closes itself.
    ''' </summary>
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Market whose products are listed; must be assigned before Load because initFirst, every
    ''' search and every update read it.
    ''' </summary>
    Public m_str오픈마켓번호 As String = ""
#End Region

#Region "멤버 선언 "
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Stays False during Load and during each search, so handlers that check it ignore events
    ''' raised while the code itself changes controls.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' One shared instance: callers overwrite its search conditions or its 오픈마켓번호, 상품번호 and 상품명
    ''' keys right before each call, so values from an earlier action may still be in it.
    ''' </summary>
    Private m_cls상품 As New cls오픈마켓상품정보(ScreenId)
    ''' <summary>
    ''' Used only by the in-cell matching in spread상품목록_EditModeOff, to load the master record
    ''' picked in ProductSelectForm.
    ''' </summary>
    Private m_cls만상상품 As New cls상품마스터(ScreenId)
    Public Const 오픈마켓분류명 As String = "오픈마켓분류"
#End Region

#Region "커맨드명"
    ''' <summary>
    ''' Keys of the toolbar tools; utbm1_ToolClick compares e.Tool.Key against these strings, so
    ''' they must match the tool keys set in the designer.
    ''' </summary>
    Private Class cls명령어2
        Inherits TALBENEX.cls명령어
        Public Const 만상상품찾기 As String = "만상상품찾기"
        Public Const 만상상품으로등록하기 As String = "만상상품으로등록하기"
        Public Const 만상상품으로등록하기품번기준 As String = "만상상품으로등록하기품번기준"
        Public Const 품명정리 As String = "품명정리"
        Public Const 매칭해제 As String = "매칭해제"
        Public Const 전체상품삭제 As String = "전체상품삭제"
        Public Const 비매칭상품삭제 As String = "비매칭상품삭제"
    End Class

#End Region


#Region "변수 선언"
    ''' <summary>
    ''' Makes the Activated handler apply the IME mode and focus only on the first activation, not
    ''' each time the window regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
#End Region


#Region "새로 추가된 변수 선언"
#End Region


#Region "초기화"
    Private Sub setToolTips()
        With ToolbarsManager
            .Tools("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
            .Tools("만상상품으로등록하기").SharedProps.ToolTipText = "매칭되지 않은 오픈마켓 상품을 만상의 상품으로 일괄등록합니다(품명 기준)" & vbNewLine & "상품분류는 [오픈마켓분류]로 지정됩니다."
            .Tools("만상상품으로등록하기품번기준").SharedProps.ToolTipText = "매칭되지 않은 오픈마켓 상품을 만상의 상품으로 일괄등록합니다(품번 기준)" & vbNewLine & "상품분류는 [오픈마켓분류]로 지정됩니다."
            .Tools("품명정리").SharedProps.ToolTipText = "오픈마켓 상품정보의 품명에 포함된 연속된 공백을 제거하여" & vbNewLine & "중복된 상품을 정리합니다." & vbNewLine & _
                                                      "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." & vbNewLine & _
                                                      "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" & vbNewLine & _
                                                      "실행한 후에 다시 승인처리하여 주십시오."
            .Tools("매칭해제").SharedProps.ToolTipText = "매칭된 품목 중에서 만상상품정보에서 삭제된 품목의 매칭을 해제합니다." & vbNewLine & _
                                                       "매칭해제 후 매칭작업을 다시하거나 만상상품으로 등록하기를" & vbNewLine & _
                                                       "실행합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With

    End Sub

    ''' <summary>
    ''' Toggles every action tool except 닫기, which stays usable whatever the permission.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("만상상품찾기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기품번기준").SharedProps.Enabled = bVal
            .Tools("품명정리").SharedProps.Enabled = bVal
            .Tools("매칭해제").SharedProps.Enabled = bVal
            .Tools("비매칭상품삭제").SharedProps.Enabled = bVal
            .Tools("전체상품삭제").SharedProps.Enabled = bVal
        End With

    End Sub

    ''' <summary>
    ''' Starts with all tools disabled; a missing permission record or a deny right throws, which
    ''' reaches the Load handler and closes the form with m_b오류발생 set. Only full rights enable the
    ''' tools; any other permission leaves them disabled.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한() Then
                        enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub


    Private Sub initSpread()
        Try
            Dim cellType문자 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim cellType숫자 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellType체크 As New FarPoint.Win.Spread.CellType.CheckBoxCellType

            cls공통.setNumCellValue(cellType숫자, 0)

            With spread상품목록
                .ActiveSheet.RowHeader.DefaultStyle.CellType = cellType문자

                Dim i As Integer

                ' Columns 0 to 12 (13 columns) start as locked, sortable text; the lines below
                ' then override some of them.
                For i = 0 To 12
                    With .ActiveSheet
                        .Columns(i).Locked = True
                        .Columns(i).CellType = cellType문자
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    End With
                Next

                With .ActiveSheet
                    .GrayAreaBackColor = System.Drawing.Color.White
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                    ' Column 0 holds the match flag (see updateSpread만상상품정보) and is read as
                    ' "true"/"false" text by the register loop and by LeaveCell.
                    .Columns(0).CellType = cellType체크
                    .Columns(1).CellType = cellType체크
                    .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                    ' Visibility follows the option check boxes; their CheckedChanged handlers
                    ' keep it in sync after load.
                    .Columns(2).Visible = chk상품번호.Checked
                    .Columns(6).Visible = chk상품분류.Checked
                    .Columns(7).Visible = chk제조사.Checked
                    ' Column 8 is the only editable column: text typed here becomes the search
                    ' term for matching in spread상품목록_EditModeOff.
                    .Columns(8).Locked = False
                End With

                cls공통.spread키재정의(spread상품목록, True)
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub initFirst()
        cls공통.set윈도우제목(Me, ScreenId)
        ' Runs before the sheet is set up, so a permission failure throws before any data is
        ' loaded.
        setAuthority()
        setToolTips()

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        lb오픈마켓.Text = cls오픈마켓종류.get종류명(m_str오픈마켓번호)

        '스프레드초기화
        initSpread()

    End Sub


#End Region

#Region "화면초기화 프로시저"
    ''' <summary>
    ''' Resets the sheet layout, the search term and the result count; it does not load data, which
    ''' frm2721_Load does right after by calling process검색.
    ''' </summary>
    Private Sub initDialogItems()
        initSpread()
        init검색조건()
        init검색결과()

    End Sub
#End Region

#Region "화면(Form) 초기화 처리"
    Private Sub initForms()
        initFirst()
        initDialogItems()
    End Sub
#End Region

#Region "검색조건 초기화"
    Private Sub init검색조건()
        ed검색어.Text = ""
    End Sub
#End Region

#Region "검색결과 초기화"
    Private Sub init검색결과()
        ed자료개수.Text = ""
    End Sub
#End Region

#Region "검색결과 설정"
    Private Sub set검색결과()
        ' Shows the count with thousands separators, e.g. 12345 becomes "12,345".
        ed자료개수.Text = Format(m_cls상품.검색결과_n자료개수, "#,##0")

    End Sub
#End Region


#Region "검색조건 설정"
    ''' <summary>
    ''' Copies the on-screen filters into m_cls상품; the search term is trimmed, so blanks alone count
    ''' as an empty term.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls상품
            .검색조건_오픈마켓번호 = m_str오픈마켓번호
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b매칭 = chk매칭.Checked
            .검색조건_검색어 = Trim(ed검색어.Text)
        End With

    End Sub
#End Region


#Region "검색처리"
    ''' <summary>
    ''' Refreshes the grid from the database. Every successful action calls it, so it must not need
    ''' anything from the action beyond m_cls상품 and the controls.
    ''' </summary>
    Private Sub process검색()
        Dim b성공여부 As Boolean = True

        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            ' Events raised while loadSpread refills the sheet, such as LeaveCell, are ignored
            ' until the flag is set back to True at the end.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            Call get검색조건()
            Call init검색결과()

            ' The status bar goes through a local variable because loadSpread takes it by
            ' reference; the possibly replaced object is written back to StatusLine.
            Dim sb As StatusBar = StatusLine
            b성공여부 = m_cls상품.loadSpread(spread상품목록, sb)
            StatusLine = sb

            Call set검색결과()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub
#End Region

#Region "만상상품찾기처리"
    Private Sub process만상상품찾기()
        Dim b성공여부 As Boolean = False
        Try
            m_cls상품.오픈마켓번호 = m_str오픈마켓번호
            Dim sb As StatusBar = StatusLine
            ' Exact-name matching over the rows in the sheet; the grid is reloaded only when it
            ' returns True, so after a failure the sheet may not show what was saved.
            b성공여부 = m_cls상품.assign완전매칭(spread상품목록, sb)
            StatusLine = sb
            If b성공여부 Then
                Call process검색()
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
#End Region


#Region "만상상품으로등록하기처리"
    ''' <summary>
    ''' Registers each unmatched row as a new 만상 product under the category named by 오픈마켓분류명. One
    ''' transaction spans the category creation and every product, so a failure on any row rolls
    ''' back the whole batch, category included.
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim b성공여부, b있음 As Boolean
        b성공여부 = False : b있음 = False
        Dim b트랜 As Boolean = False

        Dim cls상품분류 As New cls상품분류(ScreenId)

        Try

            Call DatabaseManager.beginTrans()
            b트랜 = True

            With cls상품분류
                ' The empty code stands in for the new category's code; when the category is
                ' missing, getMax상품분류코드 supplies the code before it is written.
                .상품분류코드 = ""  '포괄폼 지정(저장시에는 코드는 자동발번됨)
                .상품분류명 = 오픈마켓분류명
                .상품분류상위코드 = ""
                .상품분류단계 = 1
                ' Looks the category up by name at level 1 with no parent, so repeated runs reuse
                ' the same category instead of creating a second one.
                b성공여부 = .exist상품분류(ScreenId, .상품분류명, b있음)
                If Not b성공여부 Then
                    Exit Try
                End If

                If Not b있음 Then
                    .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)
                    b성공여부 = .write상품분류레코드(cls상품분류, DatabaseManager.cls기록종류.추가, False)
                    If Not b성공여부 Then
                        Exit Try
                    End If
                End If
            End With

            Dim row As Integer
            Dim s체크 As String
            Dim cls오픈마켓상품정보 As New cls오픈마켓상품정보(ScreenId)
            Dim cls만상상품 As New cls상품마스터(ScreenId)
            Dim ss As FarPoint.Win.Spread.SheetView = spread상품목록.ActiveSheet

            ' Goes through every row in the sheet, not only the selected ones; the filter applied
            ' by the last search decides which rows are here.
            For row = 0 To ss.RowCount - 1
                s체크 = Trim(cls공통.checknull(ss.GetValue(row, 0), "S"))
                ' Column 0 is the match flag, so only rows reading "false" are registered; an
                ' empty cell reads "" and is skipped too.
                If s체크.ToLower = "false" Then
                    ' Moves the grid selection to the row being registered, so after an error the
                    ' row that failed stays selected.
                    ss.ActiveRowIndex = row

                    With cls오픈마켓상품정보
                        .오픈마켓번호 = m_str오픈마켓번호
                        .상품번호 = cls공통.checknull(ss.GetValue(row, 2), "S")
                        .상품명 = cls공통.checknull(ss.GetValue(row, 3), "S")
                        ' Reloads the full stored record by market, product number and name,
                        ' because the sheet lacks the price and unit fields copied below.
                        b성공여부 = .read레코드()
                        If Not b성공여부 Then
                            Exit Try
                        End If

                        '만상상품추가
                        With cls만상상품
                            .상품분류코드 = cls상품분류.상품분류코드 '(상품분류 포괄폼 생성된 코드)
                            ' A new product code is generated inside the category for each row, so
                            ' codes run in row order.
                            .상품코드 = .get신규상품코드(cls상품분류.상품분류코드)
                            .상품명 = cls오픈마켓상품정보.상품명
                            .상품규격 = cls오픈마켓상품정보.규격
                            .상품단위 = cls오픈마켓상품정보.단위
                            '상품 가격(매입/도매/소매/매입계정/매출계정)을 입력한다.
                            .매입가격 = cls오픈마켓상품정보.매입가격
                            .매입가격세액포함여부 = cls오픈마켓상품정보.매입부가세포함여부
                            .상품도매출가격 = cls오픈마켓상품정보.도매가격
                            .상품소매출가격 = cls오픈마켓상품정보.소매가격
                            .상품매출계정코드 = cls계정코드.상품매출
                            ' Registered as a new record (추가); a False result leaves the loop
                            ' through Exit Try with b성공여부 False, and the check after the Try rolls
                            ' the transaction back.
                            b성공여부 = .write상품마스터레코드(cls만상상품, DatabaseManager.cls기록종류.추가, False, True, True, True)
                            If Not b성공여부 Then
                                Exit Try
                            End If
                        End With

                        ' After the master insert, the open-market record is flagged as registered
                        ' and then matched, and the master's class, code, name, spec, unit and
                        ' maker are copied onto it so later searches show it as matched.
                        .만상등록여부 = "Y"
                        .update만상등록여부()
                        .매칭여부 = "Y"
                        .만상_상품분류 = cls만상상품.상품분류코드
                        .만상_상품코드 = cls만상상품.상품코드
                        .만상_상품명 = cls만상상품.상품명
                        .만상_규격 = cls만상상품.상품규격
                        .만상_단위 = cls만상상품.상품단위
                        .만상_제조사 = cls만상상품.상품제조사
                        b성공여부 = .update만상상품정보()
                        If Not b성공여부 Then
                            Exit Try
                        End If

                    End With
                End If
            Next

            ' b트랜 is not reset after commit here, but b성공여부 is True by then, so the rollback check
            ' below does not fire.
            If b트랜 Then
                Call DatabaseManager.commitTrans()
            End If
            b성공여부 = True
        Catch ex As Exception
            b성공여부 = False
            If b트랜 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached with b트랜 still True only when Exit Try left the transaction open after a False
        ' result.
        If b트랜 And (Not b성공여부) Then
            Call DatabaseManager.rollbackTrans()
        End If

        If b성공여부 Then
            Call process검색()
        End If

    End Sub
#End Region

#Region "품명정리처리"
    ''' <summary>
    ''' Runs without a transaction or error handling in this form; the cursor is reset only if
    ''' process품명정리 and the search return normally.
    ''' </summary>
    Private Sub process품명정리()

        Me.Cursor = Cursors.WaitCursor
        m_cls상품.process품명정리()

        Call process검색()

        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "전체매칭해제처리"
    ''' <summary>
    ''' Run by the 매칭해제 toolbar tool: clears matches only for items whose 만상 product no longer
    ''' exists, for the whole market, then reloads the grid.
    ''' </summary>
    Private Sub process전체매칭해제()
        Dim b성공여부 As Boolean = False
        Dim b트랜 As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor

            Call DatabaseManager.beginTrans()
            b트랜 = True

            m_cls상품.오픈마켓번호 = m_str오픈마켓번호
            b성공여부 = m_cls상품.update삭제된품목_매칭해제()
            If Not b성공여부 Then : Exit Try : End If

            Call DatabaseManager.commitTrans()
            ' Reset after commit so the check after the Try cannot roll back a committed
            ' transaction.
            b트랜 = False
        Catch ex As Exception
            If b트랜 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b트랜 And (Not b성공여부) Then
            Call DatabaseManager.rollbackTrans()
        End If

        If b성공여부 Then
            Call process검색()
        End If

        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "매칭해제처리"
    ''' <summary>
    ''' Clears the match of the one row under the cursor, identified by product number (column 2)
    ''' and name (column 3); it is run from the pm매칭해제 context menu item.
    ''' </summary>
    Private Sub process매칭해제()
        Dim b성공여부 As Boolean = False
        Dim b트랜 As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor

            Call DatabaseManager.beginTrans()
            b트랜 = True

            m_cls상품.오픈마켓번호 = m_str오픈마켓번호
            With spread상품목록.ActiveSheet
                If .RowCount < 0 Then : Exit Try : End If
                m_cls상품.상품번호 = cls공통.checknull(.Cells(.ActiveRowIndex, 2).Text, "S")
                m_cls상품.상품명 = cls공통.checknull(.Cells(.ActiveRowIndex, 3).Text, "S")
            End With

            b성공여부 = m_cls상품.update매칭해제()
            If Not b성공여부 Then : Exit Try : End If

            Call DatabaseManager.commitTrans()
            b트랜 = False
        Catch ex As Exception
            If b트랜 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b트랜 And (Not b성공여부) Then
            Call DatabaseManager.rollbackTrans()
        End If

        If b성공여부 Then
            Call process검색()
        End If

        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "전체상품삭제처리"
    ''' <summary>
    ''' Deletes every imported product of this market after a Yes/No prompt; answering No returns
    ''' before the transaction starts, so nothing is left open.
    ''' </summary>
    Private Sub process전체상품삭제()
        Dim b성공여부 As Boolean = False
        Dim b트랜 As Boolean = False

        Try
            If MsgBox("정말로 삭제하시겠습니까?" & vbNewLine & _
                      "삭제 후에는 매출자료 가져오기를 실행하면 " & _
                      "가져온 상품이 다시 등록됩니다.", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Return
            End If

            Me.Cursor = Cursors.WaitCursor

            Call DatabaseManager.beginTrans()
            b트랜 = True

            m_cls상품.오픈마켓번호 = m_str오픈마켓번호
            b성공여부 = m_cls상품.deleteBY오픈마켓()
            If Not b성공여부 Then : Exit Try : End If

            Call DatabaseManager.commitTrans()
            b트랜 = False
        Catch ex As Exception
            If b트랜 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b트랜 And (Not b성공여부) Then
            Call DatabaseManager.rollbackTrans()
        End If

        If b성공여부 Then
            Call process검색()
        End If

        Me.Cursor = Cursors.Default

    End Sub
#End Region


#Region "비매칭상품삭제처리"
    ''' <summary>
    ''' Same flow as process전체상품삭제, but only products with no match are deleted.
    ''' </summary>
    Private Sub process비매칭상품삭제()
        Dim b성공여부 As Boolean = False
        Dim b트랜 As Boolean = False

        Try
            If MsgBox("정말로 삭제하시겠습니까?" & vbNewLine & _
                      "삭제 후에는 매출자료 가져오기를 실행하면 " & _
                      "가져온 상품이 다시 등록됩니다.", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Return
            End If

            Me.Cursor = Cursors.WaitCursor

            Call DatabaseManager.beginTrans()
            b트랜 = True

            m_cls상품.오픈마켓번호 = m_str오픈마켓번호
            b성공여부 = m_cls상품.delete비매칭상품BY오픈마켓()
            If Not b성공여부 Then : Exit Try : End If

            Call DatabaseManager.commitTrans()
            b트랜 = False
        Catch ex As Exception
            If b트랜 Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b트랜 And (Not b성공여부) Then
            Call DatabaseManager.rollbackTrans()
        End If

        If b성공여부 Then
            Call process검색()
        End If

        Me.Cursor = Cursors.Default

    End Sub
#End Region


#Region "닫기처리"
    Private Sub process닫기()
        Close()
    End Sub
#End Region


#Region "기타 프로시저 정의"
#End Region

#Region "Spread 조작 프로시저 정의"
    ''' <summary>
    ''' Mirrors on one row what was just saved through m_cls상품, so the grid shows the match without
    ''' a full reload; column 0 gets "True", which later makes the register loop skip the row.
    ''' </summary>
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        With spread상품목록.ActiveSheet
            .Cells(row, 0).Formula = "True" '매칭여부
            .Cells(row, 6).Text = m_cls상품.만상_상품분류
            .Cells(row, 7).Text = m_cls상품.만상_제조사
            .Cells(row, 8).Text = m_cls상품.만상_상품명
            .Cells(row, 9).Text = m_cls상품.만상_규격
            .Cells(row, 10).Text = m_cls상품.만상_단위
            .Cells(row, 11).Text = m_cls상품.만상_상품코드
            ' Column 12 is set to "Y" directly instead of being read back from m_cls상품.
            .Cells(row, 12).Text = "Y"
        End With

    End Sub

    ''' <summary>
    ''' Enter in the grid moves down one row and stops on the last row, e.g. with 5 rows and row 4
    ''' active nothing changes.
    ''' </summary>
    Private Sub process다음행으로이동()
        With spread상품목록.ActiveSheet
            Dim row As Integer = .ActiveRowIndex
            If row < .RowCount - 1 Then
                row = row + 1
                .ActiveRowIndex = row
            End If
        End With
    End Sub

#End Region

#Region "Etc오벤트 프로시저"
    ''' <summary>
    ''' Closing and losing focus both clear this screen's work status entry.
    ''' </summary>
    Private Sub frm2721_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm2721_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Resets the idle timer so the screen saver does not start while the mouse moves over the
    ''' form.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub frm2721_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Try
            cls작업상태.update작업상태(ScreenId, "")

            If m_bFirstRun Then
                m_bFirstRun = False

                If g_작업환경.b한글IME Then : ed검색어.ImeMode = ImeMode.Hangul : End If

                ed검색어.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub


    ''' <summary>
    ''' Any exception from initForms, including a permission refusal from setAuthority, sets m_b오류발생
    ''' and closes the form; the event flag is turned on only after a successful load.
    ''' </summary>
    Private Sub frm2721_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bSuccess As Boolean = False
        Try
            m_bDoEvents = False
            Call initForms()
            Call process검색()
            bSuccess = True
        Catch ex As Exception
            bSuccess = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If Not bSuccess Then
            m_b오류발생 = True
            Close()
        Else
            m_bDoEvents = True
        End If

    End Sub

    ''' <summary>
    ''' Each tool key maps to one process routine; keys not listed here do nothing when clicked.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case cls명령어2.만상상품찾기 : process만상상품찾기()
            Case cls명령어2.만상상품으로등록하기 : process만상상품으로등록하기()
            Case cls명령어2.품명정리 : process품명정리()
            ' The 매칭해제 tool runs the market-wide clear for deleted items; the single-row clear is
            ' reached through the context menu.
            Case cls명령어2.매칭해제 : process전체매칭해제()
            Case cls명령어2.비매칭상품삭제 : process비매칭상품삭제()
            Case cls명령어2.전체상품삭제 : process전체상품삭제()
            Case "닫기" : process닫기()
        End Select

    End Sub

    Private Sub rb전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then : Exit Sub : End If
        Call process검색()
    End Sub

    ''' <summary>
    ''' Enables registration only for a user with full rights on a row that is not yet matched,
    ''' judged by column 0 of the row being entered.
    ''' </summary>
    Private Sub spread상품목록_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If Not m_bDoEvents Then : Exit Sub : End If
        g_작업환경.화면보호기_시작시간 = Date.Now

        Dim 체크 As String = cls공통.checknull(spread상품목록.ActiveSheet.GetValue(e.NewRow, 0), "S")
        ToolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = m_사용권한.have모든권한()
        If 체크.ToLower = "true" Then
            ToolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = False
        End If
    End Sub

    Private Sub chk상품번호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품번호.CheckedChanged
        If Not m_bDoEvents Then : Exit Sub : End If
        With spread상품목록.ActiveSheet
            .Columns(2).Visible = chk상품번호.Checked
        End With
    End Sub

    ''' <summary>
    ''' The two filter boxes exclude each other: clearing chk매칭 with the flag off keeps its handler
    ''' from running a second search, so exactly one search runs here.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then : Exit Sub : End If
        m_bDoEvents = False
        chk매칭.Checked = False
        m_bDoEvents = True
        Call process검색()
    End Sub


    Private Sub chk매칭_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매칭.CheckedChanged
        If Not m_bDoEvents Then : Exit Sub : End If
        m_bDoEvents = False
        chk전체.Checked = False
        m_bDoEvents = True
        Call process검색()
    End Sub

    ''' <summary>
    ''' Arrow and page keys move focus between the search controls and the grid in a fixed order;
    ''' Escape closes the form.
    ''' </summary>
    Private Sub chk전체_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk전체.KeyDown
        If Not m_bDoEvents Then : Exit Sub : End If
        Select Case e.KeyValue
            Case Keys.PageUp, Keys.Up
                spread상품목록.Focus()
            Case Keys.PageDown, Keys.Down
                chk매칭.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub


    Private Sub chk매칭_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk매칭.KeyDown
        If Not m_bDoEvents Then : Exit Sub : End If
        Select Case e.KeyValue
            Case Keys.PageUp, Keys.Up
                chk전체.Focus()
            Case Keys.PageDown, Keys.Down
                ed검색어.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then : Exit Sub : End If
        Select Case e.KeyValue
            Case Keys.Enter
                process검색()
            Case Keys.PageUp, Keys.Up
                chk매칭.Focus()
            Case Keys.PageDown, Keys.Down
                spread상품목록.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Not m_bDoEvents Then : Exit Sub : End If
        Select Case e.KeyValue
            Case Keys.Enter
                process검색()
            Case Keys.PageUp, Keys.Up
                ed검색어.Focus()
            Case Keys.PageDown, Keys.Down
                spread상품목록.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    Private Sub spread상품목록_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
        If Not m_bDoEvents Then : Exit Sub : End If
        Select Case e.KeyValue
            Case Keys.Enter
                Call process다음행으로이동()
            Case Keys.PageUp
                ed검색어.Focus()
            Case Keys.PageDown
                ed검색어.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub


    Private Sub chk상품분류_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If Not m_bDoEvents Then : Exit Sub : End If
        With spread상품목록.ActiveSheet
            .Columns(6).Visible = chk상품분류.Checked
        End With
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Not m_bDoEvents Then : Exit Sub : End If
        With spread상품목록.ActiveSheet
            .Columns(7).Visible = chk제조사.Checked
        End With
    End Sub

    ''' <summary>
    ''' Fires after any cell edit; only column 8 acts. An empty term moves to the next row in column
    ''' 8 for fast entry; otherwise ProductSelectForm opens with the term, and a chosen code is
    ''' loaded, saved onto this product and shown on the row.
    ''' </summary>
    Private Sub spread상품목록_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles spread상품목록.EditModeOff
        If Not m_bDoEvents Then : Exit Sub : End If

        Dim row As Integer = spread상품목록.ActiveSheet.ActiveRowIndex
        Dim col As Integer = spread상품목록.ActiveSheet.ActiveColumnIndex

        Dim b성공여부 As Boolean = False

        Try
            Select Case col
                Case 8 '상품명
                    Dim ss As FarPoint.Win.Spread.SheetView = spread상품목록.ActiveSheet
                    m_cls상품.오픈마켓번호 = m_str오픈마켓번호
                    ' Product name and number from columns 3 and 2 are the keys update만상상품정보 uses
                    ' to find the open-market record.
                    m_cls상품.상품명 = Trim(ss.Cells(row, 3).Text)
                    m_cls상품.상품번호 = Trim(ss.Cells(row, 2).Text)
                    Dim s검색어 As String = Trim(ss.Cells(row, col).Text)
                    If s검색어 = "" Then
                        If row < ss.RowCount - 1 Then
                            row = row + 1
                            ss.ActiveRowIndex = row
                            ss.ActiveColumnIndex = 8
                        End If
                        Exit Sub
                    End If

                    Dim frmProductSelect As New ProductSelectForm
                    With frmProductSelect
                        .m_strCallerID = cls공통.getScrId(ScreenId)
                        .m_str검색어 = s검색어

                        .ShowDialog()

                        ' An empty selected code means the dialog closed without a choice, so
                        ' nothing is saved.
                        If Not (.m_선택된상품코드 = "") Then
                            m_cls만상상품.상품코드 = .m_선택된상품코드
                            b성공여부 = m_cls만상상품.get레코드(True)
                            ' A failed load or update leaves the sub without an error message, and
                            ' the row keeps its old values.
                            If Not b성공여부 Then : Exit Sub : End If

                            m_cls상품.assign만상상품정보(m_cls만상상품)
                            b성공여부 = m_cls상품.update만상상품정보()
                            If Not b성공여부 Then : Exit Sub : End If

                            Call updateSpread만상상품정보(row)
                        End If
                    End With

            End Select

            b성공여부 = True
        Catch ex As Exception
            b성공여부 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


    End Sub

    Private Sub spread상품목록_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품목록.Click

    End Sub

    ''' <summary>
    ''' Ignored while m_bDoEvents is False, so the context menu cannot clear a match while a search
    ''' is filling the grid.
    ''' </summary>
    Private Sub pm매칭해제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm매칭해제.Click
        If Not m_bDoEvents Then : Exit Sub : End If
        Call process매칭해제()
    End Sub

#End Region

End Class
