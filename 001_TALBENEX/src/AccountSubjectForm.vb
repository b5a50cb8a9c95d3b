' Runs a window for maintaining account records (계정과목). It sets up a read-only FarPoint grid of 18
' columns, enables toolbar tools according to the user's stored permissions, fills the input
' combos, and copies a cls계정과목 object into the detail controls or clears them. initForm fixes the
' order: permissions first, then print handlers, grid layout, combo lists and cleared inputs.
' Hidden grid columns carry the ID and level that getValueRowSpread계정과목 reads back into the shared
' m_cls계정과목 before a record is shown or edited.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.ComponentModel

Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents spread계정과목 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread계정과목_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents pnlInputItem As System.Windows.Forms.Panel
    Friend WithEvents cb계정대분류 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed계정코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed계정명 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed내부계정코드 As System.Windows.Forms.TextBox
    Friend WithEvents btn계정대분류 As System.Windows.Forms.Button
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cb차대변구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed차변기초금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed대변기초금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk분개과목 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ed계정표기명 As System.Windows.Forms.TextBox
    Friend WithEvents cb그룹식별자 As System.Windows.Forms.ComboBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents chk보조장출력 As System.Windows.Forms.CheckBox
    Friend WithEvents ed재무제표라벨 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ed최종수정일자 As System.Windows.Forms.TextBox
    Friend WithEvents chk수정가능여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed최종수정자 As System.Windows.Forms.TextBox
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed기초잔액 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed등록일자 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MainToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' Sets the window caption in initForm and initFirst, and setAuthority passes it to
    ''' cls공통.getScrId to get the screen number for the permission lookup, so changing this text
    ''' also changes which permission record is read.
    ''' </summary>
    Public Const ScreenId As String = "6400-계정과목 관리"
    Private m_n자료개수 As Integer

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private font자료 As System.Drawing.Font

    Private Const 행자료_개수 As Integer = 20

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Returns False after showing the exception text in a critical message box if any step of the
    ''' grid setup throws. initForm then stops before filling the combos or clearing the inputs.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Dim returnValue As Boolean = True

        Dim c1CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim n As Integer
        Dim numberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim textCellType1 As FarPoint.Win.Spread.CellType.TextCellType

        Try
            textCellType1 = New FarPoint.Win.Spread.CellType.TextCellType()
            ' A single TextCellType instance is shared by the row header and by every column the
            ' loop below sets up.
            Me.spread계정과목.ActiveSheet.RowHeader.DefaultStyle.CellType = textCellType1

            With Me.spread계정과목.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With

            ' Every column from 0 through 17 is first locked, sortable and text-typed, so the grid
            ' only displays data and is never edited in place. The assignments after the loop then
            ' override the cell type for particular columns, so they must stay after it.
            For n = 0 To 17
                Me.spread계정과목.ActiveSheet.Columns(n).Locked = True
                Me.spread계정과목.ActiveSheet.Columns(n).AllowAutoSort = True
                Me.spread계정과목.ActiveSheet.Columns(n).Resizable = True
                Me.spread계정과목.ActiveSheet.Columns(n).ShowSortIndicator = False
                Me.spread계정과목.ActiveSheet.Columns(n).CellType = textCellType1
                Me.spread계정과목.ActiveSheet.Columns(n).VerticalAlignment = CellVerticalAlignment.Center
            Next n

            ' Columns 7 through 12 share this number cell type. It is configured by
            ' cls공통.setNumCellValue with an argument of 0 before it is assigned.
            numberCellType9 = New FarPoint.Win.Spread.CellType.NumberCellType()
            Call cls공통.setNumCellValue(numberCellType9, 0)

            ' Used only by columns 16 and 17. Those columns are hidden below, and
            ' getValueRowSpread계정과목 reads the level from column 16 and the ID from column 17.
            numberCellType10 = New FarPoint.Win.Spread.CellType.NumberCellType()

            Me.spread계정과목.ActiveSheet.Columns(7).CellType = numberCellType9
            Me.spread계정과목.ActiveSheet.Columns(8).CellType = numberCellType9
            Me.spread계정과목.ActiveSheet.Columns(9).CellType = numberCellType9
            Me.spread계정과목.ActiveSheet.Columns(10).CellType = numberCellType9
            Me.spread계정과목.ActiveSheet.Columns(11).CellType = numberCellType9
            Me.spread계정과목.ActiveSheet.Columns(12).CellType = numberCellType9

            ' Setting ThreeState to False gives column 13 a two-state checkbox, so its cells are
            ' either checked or unchecked and never indeterminate.
            c1CheckBoxCellType1 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
            c1CheckBoxCellType1.ThreeState = False

            Me.spread계정과목.ActiveSheet.Columns(13).CellType = c1CheckBoxCellType1
            Me.spread계정과목.ActiveSheet.Columns(13).HorizontalAlignment = CellHorizontalAlignment.Center

            Me.spread계정과목.ActiveSheet.Columns(16).CellType = numberCellType10
            Me.spread계정과목.ActiveSheet.Columns(17).CellType = numberCellType10

            ' Hiding columns 14, 16 and 17 keeps their values in the sheet for code to read while
            ' they stay out of view.
            Me.spread계정과목.ActiveSheet.Columns(14).Visible = False
            Me.spread계정과목.ActiveSheet.Columns(17).Visible = False
            Me.spread계정과목.ActiveSheet.Columns(16).Visible = False

            ' Runs after the cell types are set so that the visibility of columns 7 through 9
            ' starts out matching the chk기초잔액 checkbox.
            Call setVisibleColumn()

            Call cls공통.spread키재정의(Me.spread계정과목, False)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            returnValue = False
        End Try

        initSpreadTitle = returnValue
    End Function


    ''' <summary>
    ''' Shows columns 7, 8 and 9 only while chk기초잔액 is checked. Columns 10 through 12 keep the same
    ''' number format, but their visibility is not touched here.
    ''' </summary>
    Private Sub setVisibleColumn()
        With Me.spread계정과목.ActiveSheet
            .Columns(7).Visible = Me.chk기초잔액.Checked
            .Columns(8).Visible = Me.chk기초잔액.Checked
            .Columns(9).Visible = Me.chk기초잔액.Checked
        End With
    End Sub


    ''' <summary>
    ''' Fills the lookup lists and applies the colours from the shared work environment.
    ''' cls계정대분류.load계정대분류 receives the combo and an empty string.
    ''' </summary>
    Private Sub initFirst()
        Dim n As Integer

        Call cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상

        Me.ed검색어.Text = ""

        Call cls계정대분류.load계정대분류(Me.cb계정대분류, "")

        ' The level combo holds the strings "1" through "9". setDialogItems writes CStr(.분류레벨)
        ' into this combo, so a level of 4 becomes "4" and matches an existing item.
        Me.cb분류레벨.Items.Clear()
        For n = 1 To 9
            Me.cb분류레벨.Items.Add(CStr(n))
        Next n

        ' The only two choices are "차" and "대". setDialogItems writes the record's 차대변구분 straight
        ' into this combo's text.
        Me.cb차대변구분.Items.Clear()
        Me.cb차대변구분.Items.Add("차")
        Me.cb차대변구분.Items.Add("대")
    End Sub


    ''' <summary>
    ''' Resets the detail controls to empty text and unchecked boxes. setDialogItems calls it when
    ''' the record it receives has a blank account code.
    ''' </summary>
    Private Sub initDialogItems()
        Me.cb계정대분류.Text = ""
        Me.ed계정코드.Text = ""
        Me.ed계정명.Text = ""
        Me.ed계정표기명.Text = ""
        Me.ed비고.Text = ""
        Me.cb계정대분류.Text = ""
        Me.ed내부계정코드.Text = ""
        Me.cb차대변구분.Text = ""
        Me.cb그룹식별자.Text = ""
        Me.chk분개과목.Checked = False
        Me.chk보조장출력.Checked = False
        Me.chk재무제표항목.Checked = False
        Me.ed재무제표라벨.Text = ""
        Me.ed차변기초금액.Text = ""
        Me.ed대변기초금액.Text = ""
        Me.ed기초잔액.Text = ""
        Me.chk수정가능여부.Checked = False
        Me.chk폐기여부.Checked = False
        Me.ed등록일자.Text = ""
        Me.ed등록자.Text = ""
        Me.ed최종수정일자.Text = ""
        Me.ed최종수정자.Text = ""
    End Sub


    ''' <summary>
    ''' Switches seven tools on or off together. The "닫기" tool is not in the list, so closing the
    ''' window is never disabled here.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.MainToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        Me.MainToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub


    ''' <summary>
    ''' Sets the tooltip text for the toolbar tools, including "닫기", and for the search controls.
    ''' </summary>
    Private Sub setToolTips()
        Me.MainToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 계정과목를 추가합니다."
        Me.MainToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 계정과목를 수정합니다."
        Me.MainToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 계정과목를 조회합니다."
        Me.MainToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 계정과목를 폐기합니다."
        Me.MainToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        Me.MainToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        Me.MainToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        Me.MainToolbarsManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        Me.ToolTip1.SetToolTip(Me.schk수정가능, "수정가능한 계정과목을 검색 대상에 포함할것인지 여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.schk수정불가, "수정불가한 계정과목을 검색 대상에 포함할것인지 여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.schk폐기여부, "폐기된 계정과목를 검색합니다.")
        Me.ToolTip1.SetToolTip(Me.ed검색어, clsToolTip.MSG_검색어)
        Me.ToolTip1.SetToolTip(Me.btn검색, clsToolTip.MSG_검색)
    End Sub


    ''' <summary>
    ''' Disables every tool first so that only the permissions found for this user and screen switch
    ''' tools back on. It throws when no permission record can be read or when the record carries
    ''' the deny flag. initForm does not catch this, so the exception leaves initForm and the
    ''' window's setup stops.
    ''' </summary>
    Private Sub setAuthority()
        Call setToolTips()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have추가권한 = True Then
                        Me.MainToolbarsManager.Tools("추가").SharedProps.Enabled = True
                    End If

                    If .have수정권한 = True Then
                        Me.MainToolbarsManager.Tools("수정").SharedProps.Enabled = True
                    End If

                    If .have조회권한 = True Then
                        Me.MainToolbarsManager.Tools("조회").SharedProps.Enabled = True
                    End If

                    If .have폐기권한 = True Then
                        Me.MainToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                    End If

                    ' A single print permission enables three tools: saving to Excel, preview and
                    ' print.
                    If .have인쇄권한 = True Then
                        Me.MainToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                        Me.MainToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                        Me.MainToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    End If

                    ' Checked last, so the all-permissions flag enables all seven tools whatever
                    ' the separate flags above set.
                    If .have모든권한 = True Then Call enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub


    ''' <summary>
    ''' Connects the print document's four print events to the pd1_ handlers. Each AddHandler call
    ''' adds another subscription, so running this twice would fire every handler twice per event.
    ''' </summary>
    Private Sub initFirst1()
        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf Me.pd1_BeginPrint)
            AddHandler .EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf Me.pd1_EndPrint)
            AddHandler .PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Me.pd1_PrintPage)
            AddHandler .QueryPageSettings, New System.Drawing.Printing.QueryPageSettingsEventHandler(AddressOf Me.pd1_QueryPageSettings)
        End With
    End Sub


    ''' <summary>
    ''' Runs the setup steps in a fixed order. A permission failure throws out of this function
    ''' before the grid is built. A grid setup failure returns False and leaves the combos unfilled.
    ''' </summary>
    Private Function initForm() As Boolean
        Dim returnValue As Boolean = True

        Me.Text = ScreenId

        Call setAuthority()
        Call initFirst1()

        returnValue = initSpreadTitle()

        If returnValue = False Then
            Return False
        End If

        Call initFirst()
        Call initDialogItems()

        ' Sets a fixed window size of 1022 by 767 pixels after all the controls have been set up.
        Dim formSize As System.Drawing.Size
        formSize.Width = 1022
        formSize.Height = 767
        Me.Size = formSize

        initForm = returnValue
    End Function


    ''' <summary>
    ''' Copies one record into the detail controls. A code that is empty or only spaces clears the
    ''' controls instead, because Trim reduces it to "".
    ''' </summary>
    Private Sub setDialogItems(ByVal 계정과목 As cls계정과목)
        If Trim(계정과목.계정코드) = "" Then
            Call initDialogItems()
        Else
            With 계정과목
                ' The combo text is "name=code", for example a category name A with code 10 gives
                ' "A=10". An empty category code shows only "=".
                If .계정대분류 <> "" Then
                    Me.cb계정대분류.Text = .계정대분류명 & "=" & .계정대분류
                Else
                    Me.cb계정대분류.Text = "="
                End If

                Me.ed계정코드.Text = .계정코드
                Me.ed계정명.Text = .계정명
                Me.ed계정표기명.Text = .계정표기명
                Me.ed비고.Text = .비고
                Me.cb분류레벨.Text = CStr(.분류레벨)
                Me.ed내부계정코드.Text = .내부계정코드
                Me.cb차대변구분.Text = .차대변구분
                ' Uses the same "left=right" pattern, with the group identifier on the left of "="
                ' and its code on the right.
                Me.cb그룹식별자.Text = .그룹식별자 & "=" & .그룹식별자코드

                ' These three flags are unchecked only for exactly "N", so an empty or unexpected
                ' value shows as checked. The two flags further down are checked only for exactly
                ' "Y". For example, "" checks chk분개과목 but leaves chk수정가능여부 unchecked.
                If .분개과목여부 = "N" Then
                    Me.chk분개과목.Checked = False
                Else
                    Me.chk분개과목.Checked = True
                End If

                If .보조장출력 = "N" Then
                    Me.chk보조장출력.Checked = False
                Else
                    Me.chk보조장출력.Checked = True
                End If

                If .재무제표항목 = "N" Then
                    Me.chk재무제표항목.Checked = False
                Else
                    Me.chk재무제표항목.Checked = True
                End If

                Me.ed재무제표라벨.Text = .재무제표라벨
                ' The debit, credit and balance amounts come from the record's 계정일계 and are
                ' formatted with cls작업환경.format_internal before display.
                Me.ed차변기초금액.Text = cls작업환경.format_internal(.계정일계.차변금액)
                Me.ed대변기초금액.Text = cls작업환경.format_internal(.계정일계.대변금액)
                Me.ed기초잔액.Text = cls작업환경.format_internal(.계정일계.잔액)

                If .수정가능여부 = "Y" Then
                    Me.chk수정가능여부.Checked = True
                Else
                    Me.chk수정가능여부.Checked = False
                End If

                If .폐기여부 = "Y" Then
                    Me.chk폐기여부.Checked = True
                Else
                    Me.chk폐기여부.Checked = False
                End If

                Me.ed등록일자.Text = cls공통.getStrDateFull(.등록일자, True)
                Me.ed등록자.Text = .등록자

                ' Year 1 is the year of the default DateTime value, which marks a record that was
                ' never modified. In that case the modified-date and modifier fields are left
                ' blank.
                If .최종수정일자.Year <> 1 Then
                    Me.ed최종수정일자.Text = cls공통.getStrDateFull(.최종수정일자, True)
                    Me.ed최종수정자.Text = .최종수정자
                Else
                    Me.ed최종수정일자.Text = ""
                    Me.ed최종수정자.Text = ""
                End If

                ' The "폐기" tool toggles with the record. For a record whose 폐기여부 is "Y" it shows
                ' the caption "복원(F4)" and the restore tooltip, and otherwise it shows "폐기(F4)"
                ' again. Each call rewrites both the caption and the tooltip, so the tool always
                ' matches the record shown last.
                Dim toolTipText As String = "선택한 계정과목를 폐기합니다."
                Dim caption As String = "폐기(F4)"

                If .폐기여부 = "Y" Then
                    caption = "복원(F4)"
                    toolTipText = "선택한 게정과목을 복원합니다."
                End If

                With Me.MainToolbarsManager.Tools("폐기")
                    ' SharedProps is cast to ToolPropsBase to set Caption, while ToolTipText is
                    ' set on SharedProps directly.
                    CType(.SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = caption
                    .SharedProps.ToolTipText = toolTipText
                End With
            End With
        End If
    End Sub


    ''' <summary>
    ''' Loads the record for a grid row into m_cls계정과목. It returns False on an empty sheet or when
    ''' the lookup by code fails. The ID comes from hidden column 17 and the code from column 4, and
    ''' each cell's text passes through cls공통.checknull before use.
    ''' </summary>
    Private Function getValueRowSpread계정과목(ByVal row As Integer) As Boolean
        Dim returnValue As Boolean = True

        If Me.spread계정과목.ActiveSheet.RowCount <= 0 Then
            Return False
        End If

        m_cls계정과목.ID = CInt(cls공통.checknull(Me.spread계정과목.ActiveSheet.Cells(row, 17).Text, "N"))
        m_cls계정과목.계정코드 = cls공통.checknull(Me.spread계정과목.ActiveSheet.Cells(row, 4).Text, "S")
        ' m_cls계정과목 is both the object that performs the lookup and the target it fills, so the ID
        ' assigned above may be replaced by what the lookup loads.
        If Not m_cls계정과목.get계정과목레코드(m_cls계정과목.계정코드, m_cls계정과목) Then
            Return False
        End If
        ' Assigned after the lookup, so the level from hidden column 16 is the value that remains,
        ' whatever get계정과목레코드 filled in.
        m_cls계정과목.분류레벨 = CInt(cls공통.checknull(Me.spread계정과목.ActiveSheet.Cells(row, 16).Text, "N"))

        getValueRowSpread계정과목 = returnValue
    End Function

End Class
