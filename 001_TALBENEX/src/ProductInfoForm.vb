' Shows hub product records from cls허브메카상품정보 in a spread grid and links each one to a product
' master record in cls상품마스터. Load runs initForms and then process검색. After that the user can
' auto-map rows, bulk-register unmapped rows as master products inside one database transaction,
' or type a search word in column 11 to pick a master product by hand. m_bDoEvents is shared by
' every event handler: while it is False the handlers return at once, so grid and checkbox changes
' made by code do not trigger searches. When m_b자동등록 is set, Load registers the rows and closes
' the form without user input.
Option Strict Off
Option Explicit On

Imports TALBENEX.DatabaseManager

Public Class ProductInfoForm

    Public Const SCR_ID As String = "2711-selvitia 상품정보"

#Region " 외부와 상호작용 할경우 필요한 속성 "

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True when Load fails or when bulk registration does not succeed, so a caller can
    ''' check the outcome after the form has closed.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' When True, ProductInfoForm_Load runs process만상상품으로등록하기 right after the first search and then
    ''' closes the form.
    ''' </summary>
    Public m_b자동등록 As Boolean = False

#End Region

#Region " 사용권한 설정 객체 "

    ''' <summary>
    ''' Filled in setAuthority. LeaveCell reads it again to decide whether the register tool may be
    ''' enabled for the current row.
    ''' </summary>
    Dim m_사용권한 As New cls사용권한("")

#End Region

#Region " 정보개체 "

    ''' <summary>
    ''' Stays False during initialisation and while the grid reloads, so the handlers below ignore
    ''' events raised by those changes. process검색 always sets it back to True when it finishes, even
    ''' after an error.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Holds the search filters, the result count and the hub fields of the row being mapped by
    ''' hand. EditModeOff copies master data into it before saving the mapping.
    ''' </summary>
    Dim m_cls상품 As New cls허브메카상품정보(SCR_ID)
    ''' <summary>
    ''' Receives the master record picked in ProductSelectForm so that its fields can be copied into
    ''' m_cls상품.
    ''' </summary>
    Dim m_cls만상상품 As New cls상품마스터(SCR_ID)

#End Region

#Region " 내부 상수 "

    Public Const 허브메카분류명 As String = "허브메카분류"

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " 일반 메소드 "

    Private Sub setToolTips()
        Dim bar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

        bar = toolbarsManager
        bar.Tools.Item("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
        bar.Tools.Item("만상상품으로등록하기").SharedProps.ToolTipText = "매핑되지 않은 selvitia 상품을 만상의 상품으로 일괄등록합니다." & vbCrLf & _
            "상품분류는 [" & 허브메카분류명 & "]로 지정됩니다."
        bar.Tools.Item("품명정리").SharedProps.ToolTipText = "selvitia 상품정보의 품명에 포함된 연속된 공백을 제거하여" & vbCrLf & _
            "중복된 상품을 정리합니다." & vbCrLf & _
            "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." & vbCrLf & _
            "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" & vbCrLf & _
            "실행한 후에 다시 승인처리하여 주십시오."
        bar.Tools.Item("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        bar = Nothing
    End Sub

    ''' <summary>
    ''' Only the three action tools are switched. The 닫기 tool stays enabled whatever the permissions
    ''' are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Dim bar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

        bar = toolbarsManager
        bar.Tools.Item("만상상품찾기").SharedProps.Enabled = bVal
        bar.Tools.Item("만상상품으로등록하기").SharedProps.Enabled = bVal
        bar.Tools.Item("품명정리").SharedProps.Enabled = bVal
        bar = Nothing
    End Sub

    ''' <summary>
    ''' The tools start disabled, and only a full permission turns them on, so a partial permission
    ''' leaves the screen read-only without an error. A missing permission record or a deny
    ''' permission throws. The exception passes out of initFirst into Load's catch, which closes the
    ''' form and sets m_b오류발생.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다." & _
                        " 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have모든권한 = True Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다." & _
                    " 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub



    ''' <summary>
    ''' Columns 4 and 14 hold the hub and master product codes. Columns 2, 3 and 9 hold category
    ''' data, and column 9 is the master category that updateSpread만상상품정보 writes.
    ''' </summary>
    Private Sub setInvisibleColumn()
        Dim sht As FarPoint.Win.Spread.SheetView

        sht = spread상품목록.ActiveSheet
        sht.Columns(4).Visible = chk상품코드.Checked
        sht.Columns(14).Visible = chk상품코드.Checked
        sht.Columns(2).Visible = chk상품분류.Checked
        sht.Columns(3).Visible = chk상품분류.Checked
        sht.Columns(9).Visible = chk상품분류.Checked
        sht = Nothing
    End Sub

    ''' <summary>
    ''' Every one of the 16 columns becomes a locked, sortable text column. Columns 0 and 1 are then
    ''' switched to checkboxes, and only column 11 is unlocked for typing.
    ''' </summary>
    Private Sub initSpread()
        Try
            '------------------------------------------------------------------------------------------
            '일단 타입을 지정한다.
            '------------------------------------------------------------------------------------------
            Dim txt셀타입 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim num셀타입 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim chk셀타입 As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            setNumCellValue(num셀타입, 0)
            spread상품목록.ActiveSheet.RowHeader.DefaultStyle.CellType = txt셀타입
            Dim i As Integer
            For i = 0 To 16 - 1
                With spread상품목록.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = txt셀타입
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            '------------------------------------------------------------------------------------------
            'default값 설정
            '------------------------------------------------------------------------------------------
            Dim sht As FarPoint.Win.Spread.SheetView = spread상품목록.ActiveSheet
            sht.GrayAreaBackColor = System.Drawing.Color.White
            sht.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            sht.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            sht.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            sht.Columns(0).CellType = chk셀타입
            sht.Columns(1).CellType = chk셀타입
            sht.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            sht.Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            ' Applying the checkbox state here makes the column visibility match the options
            ' before the first search fills the grid.
            setInvisibleColumn()
            ' Column 11 is the only editable cell. Leaving edit mode there is what starts the
            ' manual master-product lookup in spread상품목록_EditModeOff.
            sht.Columns(11).Locked = False
            sht = Nothing
            '------------------------------------------------------------------------------------------
            'spread의 key처리
            '------------------------------------------------------------------------------------------
            spread키재정의(spread상품목록, True)
            '------------------------------------------------------------------------------------------
        Catch excpt As Exception
            ' Errors are reported here and not rethrown, so a spread setup failure does not stop
            ' the form from loading.
            MsgBox(excpt.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' setAuthority runs before the tooltips and colours, so a permission exception stops
    ''' initialisation before the grid is set up.
    ''' </summary>
    Private Sub initFirst()
        set윈도우제목(Me, SCR_ID)
        setAuthority()
        setToolTips()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initSpread()
    End Sub

    ''' <summary>
    ''' This runs initSpread a second time after initFirst, then clears the search word and the
    ''' count box.
    ''' </summary>
    Private Sub initDialogItems()
        initSpread()
        init검색조건()
        init검색결과()
    End Sub

    Private Sub initForms()
        initFirst()
        initDialogItems()
    End Sub

    Private Sub init검색조건()
        ed검색어.Text = ""
    End Sub

    Private Sub init검색결과()
        ed자료개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' The count is shown with thousands separators; for example, 1234 rows appear as "1,234".
        ed자료개수.Text = Format(m_cls상품.검색결과_n자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' The filters must be copied into m_cls상품 before loadSpread, because loadSpread reads them
    ''' from there.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls상품
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b매핑 = chk매핑.Checked
            .검색조건_검색어 = Trim(ed검색어.Text)
        End With
    End Sub

    ''' <summary>
    ''' The grid is refilled from m_cls상품 using the current filters. The wait cursor is reset both
    ''' in the catch and after the Try, so it is restored on either path.
    ''' </summary>
    Private Sub process검색()
        Dim b As Boolean = True

        Try
            m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            get검색조건()
            init검색결과()
            b = m_cls상품.loadSpread(spread상품목록, StatusBar2)
            set검색결과()
        Catch excpt As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excpt)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process상품정보가져오기()
        MsgBox("지원되지 않는 기능입니다.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' assign완전매핑 works on the rows in the grid. The search is rerun only when it reports success,
    ''' so the mapped columns are redrawn from stored data.
    ''' </summary>
    Private Sub process만상상품찾기()
        Dim b As Boolean = False

        b = m_cls상품.assign완전매핑(spread상품목록, StatusBar2)
        If b = True Then
            process검색()
        End If
    End Sub

    ''' <summary>
    ''' Makes sure the category named in 상품분류 exists. It returns True when the category already
    ''' exists or was just added. A blank or whitespace-only name returns False without touching the
    ''' database. Any exception is rethrown as a new exception carrying the original text.
    ''' </summary>
    Private Function do만상상품분류에등록(ByRef 상품분류 As cls상품분류) As Boolean
        Dim b_exist As Boolean
        Dim b_success As Boolean = False

        b_exist = False
        Try
            With 상품분류
                If Trim(.상품분류명) = "" Then
                    ' 분류명이 없으면 등록 or 업데이트하지 않음
                    Exit Try
                End If
                b_success = .exist상품분류(SCR_ID, .상품분류명, b_exist)
                If b_success = False Then
                    Exit Try
                End If
                If b_exist = False Then
                    '새로운 상품분류이면 상품분류테이블에 추가한다.
                    .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)
                    b_success = .write상품분류레코드(상품분류, DatabaseManager.cls기록종류.추가, False)
                    If b_success = False Then
                        Exit Try
                    End If
                End If
            End With

        Catch excpt As Exception
            b_success = False
            Throw New Exception(excpt.ToString)
        End Try
        Return b_success
    End Function

    ''' <summary>
    ''' Registers every grid row whose column 0 reads "false" as a new master product inside one
    ''' transaction. A False result from any step leaves the loop through Exit Try with b_success
    ''' still False. The check after the Try then rolls back, so rows already written in this pass
    ''' are not kept.
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim b As Boolean
        Dim b_success As Boolean = False
        Dim b_exist As Boolean = False
        Dim b_trans As Boolean = False
        Dim n단계 As Integer
        Dim s대분류코드, s중분류코드, s소분류코드 As String
        Dim cls상품분류 As New cls상품분류(SCR_ID)
        Dim i As Integer
        Dim s As String


        Try
            beginTrans()
            b_trans = True

            Dim cls허브상품 As New cls허브메카상품정보(SCR_ID)
            Dim cls만상상품 As New cls상품마스터(SCR_ID)

            '허브상품 정보는 이미 자동매핑된 상태라고 간주한다.
            '매핑되지 않은 허브상품만 만상에 등록한다.
            With spread상품목록.ActiveSheet
                For i = 0 To .RowCount - 1
                    ' The comparison ignores case. A row is registered only when its column 0 text
                    ' equals "false".
                    s = Trim(checknull(.GetValue(i, 0), "S"))
                    If s.ToLower = "false" Then
                        '비매칭 상품 등록
                        .ActiveRowIndex = i
                        ' Columns 4 to 8 supply the key fields, and read레코드 loads the full hub
                        ' record, including prices and category, from them.
                        cls허브상품.상품코드 = checknull(.GetValue(i, 4), "S")
                        cls허브상품.상품제조사 = checknull(.GetValue(i, 5), "S")
                        cls허브상품.상품명 = checknull(.GetValue(i, 6), "S")
                        cls허브상품.상품약정 = checknull(.GetValue(i, 7), "S")
                        cls허브상품.상품옵션 = checknull(.GetValue(i, 8), "S")
                        b = cls허브상품.read레코드("", "", "", "", "")
                        If b = False Then
                            Exit Try
                        End If

                        With cls상품분류
                            '먼저 분류정보를 구성한다.
                            .상품분류코드 = cls허브상품.분류코드
                            .상품분류명 = cls허브상품.분류명
                            .상품분류상위코드 = ""
                            .상품분류단계 = 1
                            ' The code is split into three 5-character segments, and a segment of
                            ' "00000" counts as empty. For example, "00012" & "00003" & "00000"
                            ' gives a major and a middle code with an empty minor code, so the
                            ' level is 2. A non-empty minor code always gives level 3, and an
                            ' empty category code keeps level 1.
                            If .상품분류코드 <> "" Then
                                s소분류코드 = Mid(.상품분류코드, 11, 5)
                                s중분류코드 = Mid(.상품분류코드, 6, 5)
                                s대분류코드 = Mid(.상품분류코드, 1, 5)
                                If s대분류코드 = "00000" Then s대분류코드 = ""
                                If s중분류코드 = "00000" Then s중분류코드 = ""
                                If s소분류코드 = "00000" Then s소분류코드 = ""
                                If s소분류코드 = "" Then
                                    If s중분류코드 = "" Then
                                        n단계 = 1
                                    Else
                                        n단계 = 2
                                    End If
                                Else
                                    n단계 = 3
                                End If
                                .상품분류단계 = n단계
                            End If
                            ' A category is registered only when the hub record carries a name. If
                            ' there is no name, the hub category code passes through to the master
                            ' product unchanged.
                            If .상품분류명 <> "" Then
                                b = do만상상품분류에등록(cls상품분류)
                                If b = False Then
                                    Exit Try
                                End If
                            End If
                        End With
                        cls만상상품.상품분류코드 = cls상품분류.상품분류코드
                        cls만상상품.상품코드 = cls허브상품.상품코드
                        cls만상상품.상품제조사 = cls허브상품.상품제조사
                        With cls만상상품
                            ' The master name is made from the hub fields. For example, maker "A",
                            ' name "B", contract "24" and option "R" give "[A]B/24/R".
                            .상품명 = "[" & cls허브상품.상품제조사 & "]" & cls허브상품.상품명 & "/" & cls허브상품.상품약정 & "/" & cls허브상품.상품옵션
                            .상품규격 = cls허브상품.상품옵션
                            .상품단위 = cls허브상품.상품약정
                            .매입가격 = cls허브상품.매입가격
                            .매입가격세액포함여부 = cls허브상품.매입부가세포함여부
                            .상품도매출가격 = cls허브상품.도매가격
                            .상품소매출가격 = cls허브상품.소매가격
                            .상품매출계정코드 = cls계정코드.상품매출
                        End With
                        ' The two write calls differ only in the fourth argument, which is True
                        ' only when the hub record has no product code.
                        If Trim(cls만상상품.상품코드) = "" Then
                            b = cls만상상품.write상품마스터레코드(cls만상상품, DatabaseManager.cls기록종류.추가, False, True, True, True)
                        Else
                            b = cls만상상품.write상품마스터레코드(cls만상상품, DatabaseManager.cls기록종류.추가, False, False, True, True)
                        End If
                        If b = False Then
                            Exit Try
                        End If
                        '허브상품 정보에 만상등록 여부를 체크한다.
                        cls허브상품.만상등록여부 = "Y"
                        cls허브상품.update만상등록여부()
                        cls허브상품.매핑여부 = "Y"
                        ' The master code is read back after the write, so whatever write상품마스터레코드
                        ' leaves in 상품코드 is the value that gets linked.
                        cls허브상품.만상_상품코드 = cls만상상품.상품코드
                        cls허브상품.만상_상품명 = cls만상상품.상품명
                        cls허브상품.만상_상품규격 = cls만상상품.상품규격
                        cls허브상품.만상_상품단위 = cls만상상품.상품단위
                        b = cls허브상품.update만상상품정보
                        If b = False Then
                            Exit Try
                        End If
                    End If
                Next
            End With

            ' The commit comes only after every row has been processed, so the bulk registration
            ' is kept or discarded as a whole.
            If b_trans Then commitTrans()
            b_success = True
        Catch excpt As Exception
            b_success = False
            ' b_trans is cleared after this rollback so that the check below does not roll back a
            ' second time.
            If b_trans Then rollbackTrans()
            b_trans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excpt)
        End Try
        ' This handles the Exit Try paths, where no exception was raised but a step returned
        ' False.
        If b_trans And (Not b_success) Then
            rollbackTrans()
        End If
        ' On success the grid is reloaded so that newly registered rows show as mapped.
        If b_success = True Then
            process검색()
        Else
            m_b오류발생 = True
        End If
    End Sub

    ''' <summary>
    ''' Sets a wait cursor and reruns the search.
    ''' </summary>
    Private Sub process품명정리()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        process검색()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the saved mapping in the given row straight away, without a new search. The master
    ''' fields go into columns 9 to 14, the checkbox in column 0 is ticked, and column 15 is set to
    ''' "Y".
    ''' </summary>
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        Dim sht As FarPoint.Win.Spread.SheetView

        sht = spread상품목록.ActiveSheet
        sht.Cells(row, 0).Formula = "True"
        sht.Cells(row, 9).Text = m_cls상품.만상_상품분류
        sht.Cells(row, 10).Text = m_cls상품.만상_상품제조사
        sht.Cells(row, 11).Text = m_cls상품.만상_상품명
        sht.Cells(row, 12).Text = m_cls상품.만상_상품규격
        sht.Cells(row, 13).Text = m_cls상품.만상_상품단위
        sht.Cells(row, 14).Text = m_cls상품.만상_상품코드
        sht.Cells(row, 15).Text = "Y"
        sht = Nothing
    End Sub

    ''' <summary>
    ''' Moves down one row unless the active row is already the last one.
    ''' </summary>
    Private Sub process다음행으로이동()
        Dim sht As FarPoint.Win.Spread.SheetView
        Dim r As Integer

        sht = spread상품목록.ActiveSheet
        r = sht.ActiveRowIndex
        If r < sht.RowCount - 1 Then
            r = r + 1
            sht.ActiveRowIndex = r
        End If
        sht = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Makes Activated set the IME mode and focus only on the first activation.
    ''' </summary>
    Dim m_bFirstRun As Boolean = True

#Region " 폼 이벤트 처리부분 "

    Private Sub ProductInfoForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clears the work-status entry for this screen when the form closes, as Deactivate also
        ' does.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub ProductInfoForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form restarts the screen-saver timer, as activation and
        ' leaving a grid cell also do.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub ProductInfoForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        g_작업환경.화면보호기_시작시간 = Now

        Try
            cls작업상태.update작업상태(SCR_ID, "")
            If m_bFirstRun = True Then
                m_bFirstRun = False
                If g_작업환경.b한글IME = True Then
                    Me.ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If
                ed검색어.Focus()
            End If
        Catch excpt As Exception
            MsgBox(excpt.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from initForms or the first search closes the form and sets m_b오류발생.
    ''' process만상상품으로등록하기 handles its own errors, so after an automatic registration the outcome is
    ''' reported through m_b오류발생 and not through b.
    ''' </summary>
    Private Sub ProductInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean = False

        Try
            m_bDoEvents = False
            initForms()
            process검색()
            If m_b자동등록 Then
                process만상상품으로등록하기()
                Me.Close()
            End If
            b = True
        Catch excpt As Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excpt)
        End Try
        If b = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Runs the action for the clicked tool key. The 상품정보가져오기 key only shows a "not supported"
    ''' message.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "상품정보가져오기"
                process상품정보가져오기()
            Case "만상상품찾기"
                process만상상품찾기()
            Case "만상상품으로등록하기"
                process만상상품으로등록하기()
            Case "품명정리"
                process품명정리()
            Case "닫기"
                process닫기()
        End Select
    End Sub

    Private Sub rb전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' The register tool is re-enabled from the permission on each cell move and then disabled when
    ''' the new row's column 0 reads "true". This overrides, row by row, what enableAllButton set.
    ''' </summary>
    Private Sub spread상품목록_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        Dim s As String

        g_작업환경.화면보호기_시작시간 = Now
        s = checknull(spread상품목록.ActiveSheet.GetValue(e.NewRow, 0), "S")
        toolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = m_사용권한.have모든권한()
        If s.ToLower = "true" Then
            toolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = False
        End If
    End Sub

    Private Sub chk상품코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        setInvisibleColumn()
    End Sub

    ''' <summary>
    ''' chk전체 and chk매핑 cannot both be checked. m_bDoEvents is lowered while the other box is
    ''' cleared so that its handler does not start a second search, and both boxes can end up
    ''' unchecked.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        m_bDoEvents = False
        chk매핑.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub

    Private Sub chk매핑_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매핑.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        m_bDoEvents = False
        chk전체.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub

    ''' <summary>
    ''' Up, Down, PageUp and PageDown move focus around the search area in a loop: grid, chk전체,
    ''' chk매핑, search box, then back to the grid. Escape closes the form.
    ''' </summary>
    Private Sub chk전체_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk전체.KeyDown
        If m_bDoEvents = False Then Exit Sub


        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Up 'Up 방향키
                spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Down 'Down 방향키
                chk매핑.Focus()
            Case System.Windows.Forms.Keys.PageUp, 33
                spread상품목록.Focus()
            Case System.Windows.Forms.Keys.PageDown, 34
                chk매핑.Focus()
            Case System.Windows.Forms.Keys.Escape, 27
                process닫기()
        End Select

    End Sub

    Private Sub chk매핑_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk매핑.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Up 'Up 방향키
                chk전체.Focus()
            Case System.Windows.Forms.Keys.Down 'Down 방향키
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.PageUp, 33
                chk전체.Focus()
            Case System.Windows.Forms.Keys.PageDown, 34
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.Escape, 27
                process닫기()
        End Select

    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Up 'Up 방향키
                chk매핑.Focus()
            Case System.Windows.Forms.Keys.Down 'Down 방향키
                spread상품목록.Focus()
            ' Enter searches directly from the search box, without needing the button.
            Case System.Windows.Forms.Keys.Enter
                process검색()
            Case System.Windows.Forms.Keys.PageUp, 33
                chk매핑.Focus()
            Case System.Windows.Forms.Keys.PageDown, 34
                spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Escape, 27
                process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Up 'Up 방향키
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.Down 'Down 방향키
                spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Enter
                process검색()
            Case System.Windows.Forms.Keys.PageUp, 33
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.PageDown, 34
                spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Escape, 27
                process닫기()
        End Select

    End Sub

    Private Sub spread상품목록_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            ' Enter in the grid moves to the next row and does not start editing.
            Case System.Windows.Forms.Keys.Enter
                process다음행으로이동()
            Case System.Windows.Forms.Keys.PageUp, 33
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.PageDown, 34
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.Escape, 27
                process닫기()
        End Select
    End Sub

    Private Sub chk상품분류_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        setInvisibleColumn()
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        setInvisibleColumn()
    End Sub

    ''' <summary>
    ''' Only edits to column 11 are handled. A blank entry just moves to column 11 of the next row.
    ''' Any other text opens ProductSelectForm with that text as its search word. If a product is
    ''' chosen, its master record is loaded, the mapping is saved through m_cls상품 and the row is
    ''' redrawn.
    ''' </summary>
    Private Sub spread상품목록_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품목록.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        Dim sht As FarPoint.Win.Spread.SheetView
        Dim rows, cols As Integer
        Dim b As Boolean

        rows = spread상품목록.ActiveSheet.ActiveRowIndex
        cols = spread상품목록.ActiveSheet.ActiveColumnIndex
        b = False

        Try
            With spread상품목록
                sht = .ActiveSheet
                Select Case cols
                    Case 11
                        ' The hub product name from column 6 of the edited row is put into m_cls상품
                        ' before the later mapping update.
                        m_cls상품.상품명 = Trim(sht.Cells(rows, 6).Text)
                        Dim s As String = Trim(sht.Cells(rows, cols).Text)
                        If s = "" Then
                            If rows < sht.RowCount - 1 Then
                                rows = rows + 1
                                sht.ActiveRowIndex = rows
                                sht.ActiveColumnIndex = 11
                            End If
                            Exit Sub
                        End If
                        Dim frm As New ProductSelectForm
                        With frm
                            .m_strCallerID = getScrId(SCR_ID)
                            .m_str검색어 = s
                            .ShowDialog()
                            ' An empty selected code means the dialog closed without a choice, and
                            ' the row is left as it was.
                            If .m_선택된상품코드 <> "" Then
                                m_cls만상상품.상품코드 = .m_선택된상품코드
                                b = m_cls만상상품.get레코드(True)
                                ' A False from get레코드 or update만상상품정보 exits without a message, and
                                ' the grid row is not changed.
                                If b = False Then
                                    Exit Sub
                                End If
                                m_cls상품.assign만상상품정보(m_cls만상상품)
                                b = m_cls상품.update만상상품정보
                                If b = False Then
                                    Exit Sub
                                End If
                                updateSpread만상상품정보(rows)
                            End If
                        End With
                    Case Else
                End Select
            End With
            b = True
        Catch excpt As Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excpt)
        End Try
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        setInvisibleColumn()
    End Sub

#End Region

End Class
