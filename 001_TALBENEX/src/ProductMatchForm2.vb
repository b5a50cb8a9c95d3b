' A Windows Forms screen that lists shopping-mall product records in a spreadsheet grid and links
' them to 만상 product master records. Searching copies the filter checkboxes and keyword into the
' shared m_cls상품 object, which then fills the grid. The import routines pull a store's partner,
' category and product data through the hidden spreadPreload grid. Exact matching, bulk
' registration and name cleanup each change data and then rerun the search to refresh the grid. At
' startup the toolbar tools are disabled and are re-enabled only by a full-permission check; a
' missing or denied permission throws instead.
Partial Public Class ProductMatchForm2
    Inherits System.Windows.Forms.Form

#Region "  Consts  "
    ''' <summary>
    ''' Passed to every data class and error message, and resolved to the screen number used for the
    ''' permission lookup in setAuthority.
    ''' </summary>
    Public Const SCR_ID As String = "2821-샵킬러 상품정보"

    ''' <summary>
    ''' Category name quoted in the registration tooltip.
    ''' </summary>
    Public Const 종합쇼핑몰분류명 As String = "종합쇼핑몰분류"

#End Region

#Region "  Variables  "
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Cleared while process검색 runs and set back to True afterwards, whether or not the load
    ''' failed.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Shared state for this screen: it holds the search conditions, the result count and the 만상_
    ''' fields that updateSpread만상상품정보 copies into a row.
    ''' </summary>
    Private m_cls상품 As New cls종합쇼핑몰상품정보(SCR_ID)
    Private m_cls만상상품 As New cls상품마스터(SCR_ID)
    Private m_bFirstRun As Boolean = True

#End Region

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents chk상품코드 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Tool keys here name the same tools toggled in enableAllButton. 닫기 also gets a tooltip, but
    ''' enableAllButton never touches it, so permissions do not change its enabled state.
    ''' </summary>
    Private Sub setToolTips()
        With ToolbarsManager

            .Tools("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
            .Tools("만상상품으로등록하기").SharedProps.ToolTipText = "매칭되지 않은 종합쇼핑몰 상품을 만상의 상품으로 일괄등록합니다." & vbCrLf & _
                                                  "상품분류는 [" & 종합쇼핑몰분류명 & "]로 지정됩니다."
            .Tools("품명정리").SharedProps.ToolTipText = "종합쇼핑몰 상품정보의 품명에 포함된 연속된 공백을 제거하여" & vbCrLf & _
                                                              "중복된 상품을 정리합니다." & vbCrLf & _
                                                              "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." & vbCrLf & _
                                                              "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" & vbCrLf & _
                                                              "실행한 후에 다시 승인처리하여 주십시오."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."


        End With
    End Sub
    ''' <summary>
    ''' Switches the three data-changing tools together.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("만상상품찾기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기").SharedProps.Enabled = bVal
            .Tools("품명정리").SharedProps.Enabled = bVal

        End With
    End Sub
    ''' <summary>
    ''' Disables first, so a user whose record is readable and not denied but lacks full rights ends
    ''' up with all three tools off. Both a missing record and a denial throw, and nothing here
    ''' catches it, so the exception reaches whoever called initFirst.
    ''' </summary>
    Private Sub setAuthority()
        Me.enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                Else
                    If .have모든권한() = True Then
                        Me.enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

        End With
    End Sub
    ''' <summary>
    ''' Shows each mall-side column together with its 만상-side counterpart filled by
    ''' updateSpread만상상품정보. Column 16 (만상 code) follows the product-code box with 7, column 11 (만상
    ''' category) follows the category box with 3 and 4, and column 12 (만상 maker) follows the maker
    ''' box with 5.
    ''' </summary>
    Private Sub setInvisibleColumn()
        With Me.spread상품목록.ActiveSheet
            .Columns(7).Visible = Me.chk상품코드.Checked
            .Columns(16).Visible = Me.chk상품코드.Checked
            .Columns(3).Visible = Me.chk상품분류.Checked
            .Columns(4).Visible = Me.chk상품분류.Checked
            .Columns(11).Visible = Me.chk상품분류.Checked
            .Columns(5).Visible = Me.chk제조사.Checked
            .Columns(12).Visible = Me.chk제조사.Checked
            .Columns(6).Visible = Me.chk모델명.Checked
        End With
    End Sub
    ''' <summary>
    ''' Makes columns 0–17 locked, sortable read-only text, then turns columns 1 and 2 into
    ''' checkboxes and unlocks column 13 (the 만상 product name), so only that column stays editable.
    ''' Registration treats a column-1 value of "false" as unmatched, and updateSpread만상상품정보 sets it
    ''' to "True". Errors are shown in a message box, not rethrown.
    ''' </summary>
    Private Sub initSpread()
        Try
            Dim celltype_readonly As New FarPoint.Win.Spread.CellType.TextCellType
            Dim celltype_number As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim celltype_check As New FarPoint.Win.Spread.CellType.CheckBoxCellType

            setNumCellValue(celltype_number, 0)

            With Me.spread상품목록
                .ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_readonly

                Dim i As Integer

                For i = 0 To 17
                    With .ActiveSheet
                        .Columns(i).Locked = True
                        .Columns(i).CellType = celltype_readonly
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    End With
                Next

                With .ActiveSheet
                    .GrayAreaBackColor = Color.White

                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                    .Columns(1).CellType = celltype_check
                    .Columns(2).CellType = celltype_check

                    .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                    ' Visibility follows the checkboxes' current state, so a repeated initSpread
                    ' applies whatever the user has chosen.
                    setInvisibleColumn()

                    .Columns(13).Locked = False

                End With

                spread키재정의(Me.spread상품목록, True)
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' setAuthority may throw before the tooltips, colors and grid are set up.
    ''' </summary>
    Private Sub initFirst()
        set윈도우제목(Me, SCR_ID)
        setAuthority()
        setToolTips()

        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Me.initSpread()
    End Sub
    Private Sub initDialogItems()
        Call initSpread()
        Call init검색조건()
        Call init검색결과()
    End Sub
    ''' <summary>
    ''' initFirst already calls initSpread, so initDialogItems runs it a second time on startup. It
    ''' then clears the keyword and the count.
    ''' </summary>
    Private Sub initForms()
        Call initFirst()
        Call initDialogItems()
    End Sub
    Private Sub init검색조건()
        Me.ed검색어.Text = ""
    End Sub
    Private Sub init검색결과()
        Me.ed자료개수.Text = ""
    End Sub
    Private Sub set검색결과()
        Me.ed자료개수.Text = Format(Me.m_cls상품.검색결과_n자료개수, "#,##0")
    End Sub
    ''' <summary>
    ''' These three fields are the only conditions process검색 sets before loadSpread; the keyword is
    ''' trimmed.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls상품
            .검색조건_b전체 = Me.chk전체.Checked
            .검색조건_b매칭 = Me.chk매칭.Checked
            .검색조건_검색어 = Trim(Me.ed검색어.Text)
        End With
    End Sub
    ''' <summary>
    ''' Clears the count before loading. set검색결과 sits after loadSpread inside the Try, so a failed
    ''' load leaves the count empty. The cursor is reset in the Catch and again after the Try, so it
    ''' always ends up as the default.
    ''' </summary>
    Private Sub process검색()
        Dim bSt As Boolean = True
        Try
            Me.m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            Call Me.get검색조건()

            Call Me.init검색결과()

            bSt = Me.m_cls상품.loadSpread(Me.spread상품목록, Me.StatusBar2)
            Call Me.set검색결과()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try
        Me.Cursor = Cursors.Default
        Me.m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Imports partner data only when get사용상점 returns True; login id and password travel as one
    ''' "id,password" string. Results land in spreadPreload, not the product grid, and no search is
    ''' rerun afterwards.
    ''' </summary>
    Private Sub process거래처정보가져오기()
        Dim clsSangju As New cls종합쇼핑몰상점(SCR_ID)
        Dim cls종합쇼핑몰매출 As New cls종합쇼핑몰매출주문서(SCR_ID)
        Dim bst As Boolean = False
        Dim b기존자료리셋 As Boolean = False


        Try
            Me.Cursor = Cursors.WaitCursor
            If clsSangju.get사용상점() = True Then
                bst = cls종합쇼핑몰매출.importHTML_거래처(True, Me.spreadPreload, clsSangju.상점명, clsSangju.아이디 & "," & clsSangju.암호, clsSangju.상점URL, "", "", b기존자료리셋)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same flow as the partner import, but for product categories; the grid is not refreshed
    ''' afterwards.
    ''' </summary>
    Private Sub process상품분류가져오기()
        Dim clsSangju As New cls종합쇼핑몰상점(SCR_ID)
        Dim cls종합쇼핑몰매출 As New cls종합쇼핑몰매출주문서(SCR_ID)
        Dim bst As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            If clsSangju.get사용상점() = True Then
                bst = cls종합쇼핑몰매출.importHTML_상품분류(True, Me.spreadPreload, clsSangju.상점명, clsSangju.아이디 & "," & clsSangju.암호, clsSangju.상점URL, "")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' b전체 is forwarded to the import, and the product grid is reloaded only when the import
    ''' returns True.
    ''' </summary>
    Private Sub process상품정보가져오기(Optional ByVal b전체 As Boolean = False)
        Dim clsSangju As New cls종합쇼핑몰상점(SCR_ID)
        Dim cls종합쇼핑몰매출 As New cls종합쇼핑몰매출주문서(SCR_ID)
        Dim bst As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            If clsSangju.get사용상점() = True Then
                bst = cls종합쇼핑몰매출.importHTML_상품(True, Me.spreadPreload, clsSangju.상점명, clsSangju.아이디 & "," & clsSangju.암호, clsSangju.상점URL, "", b전체)

                If bst = True Then
                    Call Me.process검색()
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' An exception leaves bSt False, so the grid is reloaded only after a successful matching run.
    ''' </summary>
    Private Sub process만상상품찾기()
        Dim bSt As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor

            bSt = Me.m_cls상품.assign완전매칭(Me.spread상품목록, Me.StatusBar2)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

        Me.Cursor = Cursors.Default

        If bSt = True Then
            Me.process검색()
        End If

    End Sub
    ''' <summary>
    ''' Looks up the category by name. When it is absent, it takes a new code from getMax상품분류코드 for
    ''' the given parent code and level, then inserts the category. The new code is set on the
    ''' caller's object, so the master product created next carries it. An existing category keeps
    ''' the code it came in with. Exceptions are rethrown with their full text as the message.
    ''' </summary>
    Private Function do만상상품분류에등록(ByRef 상품분류 As cls상품분류) As Boolean
        Dim bSt As Boolean = False
        Dim bExist As Boolean = False

        Try
            With 상품분류
                bSt = .exist상품분류(SCR_ID, .상품분류명, bExist)

                If bSt = True Then
                    If bExist = False Then
                        .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)

                        bSt = .write상품분류레코드(상품분류, DatabaseManager.cls기록종류.추가, False)
                    End If
                End If
            End With
        Catch ex As Exception
            bSt = False
            Throw New Exception(ex.ToString)
        End Try
        Return bSt
    End Function
    ''' <summary>
    ''' Creates a master product for every grid row whose column-1 check reads "false" and links the
    ''' mall record to it. 상품명 here holds that check value, not a product name.
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim bSt As Boolean = False
        Dim bExist As Boolean = False
        Dim bInTrans As Boolean = False

        Dim i As Integer
        Dim name1 As String
        Dim name2 As String
        Dim name3 As String

        Dim n단계 As Integer
        Dim cls분류 As New cls상품분류(SCR_ID)

        Dim 상품명 As String
        Dim cls종합쇼핑몰상품 As cls종합쇼핑몰상품정보
        Dim cls만상상품 As cls상품마스터


        Try
            Call DatabaseManager.beginTrans()

            bInTrans = True
            cls종합쇼핑몰상품 = New cls종합쇼핑몰상품정보(SCR_ID)
            cls만상상품 = New cls상품마스터(SCR_ID)

            With Me.spread상품목록.ActiveSheet

                ' One transaction covers all rows, so a failure in any row rolls back the rows
                ' already written before it.
                For i = 0 To .RowCount - 1
                    상품명 = Trim(checknull(.GetValue(i, 1), "S"))

                    If 상품명.ToLower = "false" Then
                        ' Moves the grid's active row to the row being registered.
                        .ActiveRowIndex = i

                        ' Store (column 0), mall code (column 7) and mall name (column 8) act as
                        ' the key; read레코드 then fills in the rest of the record.
                        cls종합쇼핑몰상품.상점명 = checknull(.GetValue(i, 0), "S")
                        cls종합쇼핑몰상품.상품코드 = checknull(.GetValue(i, 7), "S")
                        cls종합쇼핑몰상품.상품명 = checknull(.GetValue(i, 8), "S")

                        bSt = cls종합쇼핑몰상품.read레코드("", "", "")
                        If bSt = False Then
                            ' Jumps out with bSt False and bInTrans True, so EndProc rolls back.
                            ' No message is shown on this path.
                            GoTo EndProc
                        End If

                        With cls분류
                            .상품분류코드 = cls종합쇼핑몰상품.분류코드
                            .상품분류명 = cls종합쇼핑몰상품.분류명

                            ' cls분류 is reused across rows, so the parent code and level are reset
                            ' for each row. The parent code stays empty for every level.
                            .상품분류상위코드 = ""
                            .상품분류단계 = 1

                            ' Reads the code as three 5-character segments and treats "00000" as
                            ' empty. A non-empty third segment gives level 3 whatever the second
                            ' holds. An empty third but non-empty second gives level 2. Both empty
                            ' gives level 1.
                            If .상품분류코드 <> "" Then
                                name3 = Mid(.상품분류코드, 11, 5)
                                name2 = Mid(.상품분류코드, 6, 5)
                                name1 = Mid(.상품분류코드, 1, 5)

                                If name1 = "00000" Then
                                    name1 = ""
                                End If
                                If name2 = "00000" Then
                                    name2 = ""
                                End If
                                If name3 = "00000" Then
                                    name3 = ""
                                End If


                                If name3 = "" Then
                                    If name2 = "" Then
                                        n단계 = 1
                                    Else
                                        n단계 = 2
                                    End If
                                Else
                                    n단계 = 3
                                End If

                                .상품분류단계 = n단계
                            End If

                            ' With no category name, the category step is skipped and the product
                            ' uses the mall code as it stands.
                            If .상품분류명 <> "" Then
                                bSt = Me.do만상상품분류에등록(cls분류)

                                If bSt = False Then
                                    GoTo EndProc
                                End If
                            End If
                        End With

                        ' cls만상상품 is reused across rows; each field set here is overwritten for
                        ' every row. The new product code is derived from the category code
                        ' settled above.
                        With cls만상상품
                            .상품분류코드 = cls분류.상품분류코드
                            .상품코드 = .get신규상품코드(cls분류.상품분류코드)

                            .상품제조사 = cls종합쇼핑몰상품.제조사
                            .상품모델명 = cls종합쇼핑몰상품.모델명
                            .상품명 = cls종합쇼핑몰상품.상품명
                            .상품규격 = cls종합쇼핑몰상품.규격

                            .상품단위 = cls종합쇼핑몰상품.단위
                            .매입가격 = cls종합쇼핑몰상품.매입가격
                            .매입가격세액포함여부 = cls종합쇼핑몰상품.매입부가세포함여부
                            .상품도매출가격 = cls종합쇼핑몰상품.도매가격
                            .상품소매출가격 = cls종합쇼핑몰상품.소매가격
                            ' Every product registered here gets the same sales account code.
                            .상품매출계정코드 = cls계정코드.상품매출

                            bSt = .write상품마스터레코드(cls만상상품, DatabaseManager.cls기록종류.추가, False, True, True, True)

                            If bSt = False Then
                                GoTo EndProc
                            End If

                            cls종합쇼핑몰상품.만상등록여부 = "Y"
                            cls종합쇼핑몰상품.update만상등록여부()

                            ' Copies the new master product's fields back, so the mall record
                            ' points at the product just created.
                            cls종합쇼핑몰상품.매칭여부 = "Y"
                            cls종합쇼핑몰상품.만상_상품분류 = .상품분류코드
                            cls종합쇼핑몰상품.만상_상품코드 = .상품코드
                            cls종합쇼핑몰상품.만상_상품명 = .상품명
                            cls종합쇼핑몰상품.만상_규격 = .상품규격
                            cls종합쇼핑몰상품.만상_단위 = .상품단위
                            cls종합쇼핑몰상품.만상_제조사 = .상품제조사
                            bSt = cls종합쇼핑몰상품.update만상상품정보
                            If bSt = False Then
                                GoTo EndProc
                            End If
                        End With
                    End If
                Next i
            End With

            ' Commits only after every qualifying row has succeeded.
            If bInTrans = True Then
                Call DatabaseManager.commitTrans()
            End If

            bSt = True
        Catch ex As Exception
            bSt = False

            If bInTrans = True Then
                ' bInTrans is cleared after rolling back, so EndProc does not roll back a second
                ' time.
                Call DatabaseManager.rollbackTrans()
            End If
            bInTrans = False

            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached both after the Try block and by GoTo. It rolls back only while a transaction is open and
' the run failed, and refreshes the grid only on success.
EndProc:
        If bInTrans = True And bSt = False Then
            Call DatabaseManager.rollbackTrans()
        End If

        If bSt = True Then
            Me.process검색()
        End If

    End Sub
    ''' <summary>
    ''' Runs the cleanup through m_cls상품 and reloads the grid regardless of the outcome.
    ''' </summary>
    Private Sub process품명정리()
        Me.Cursor = Cursors.WaitCursor

        Me.m_cls상품.process품명정리()
        Me.process검색()

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the row's 만상 columns from whatever m_cls상품 currently holds, marks column 1 as "True"
    ''' and puts "Y" in column 17.
    ''' </summary>
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        With Me.spread상품목록.ActiveSheet
            .Cells(row, 1).Formula = "True"
            .Cells(row, 11).Text = m_cls상품.만상_상품분류
            .Cells(row, 12).Text = m_cls상품.만상_제조사
            .Cells(row, 13).Text = m_cls상품.만상_상품명
            .Cells(row, 14).Text = m_cls상품.만상_규격
            .Cells(row, 15).Text = m_cls상품.만상_단위
            .Cells(row, 16).Text = m_cls상품.만상_상품코드
            .Cells(row, 17).Text = "Y"
        End With
    End Sub
    ''' <summary>
    ''' Moves down one row; on the last row it stays put rather than wrapping.
    ''' </summary>
    Private Sub process다음행으로이동()
        With Me.spread상품목록.ActiveSheet
            Dim MyRowIndex As Integer
            MyRowIndex = .ActiveRowIndex

            If MyRowIndex < .RowCount - 1 Then
                MyRowIndex = MyRowIndex + 1
                .ActiveRowIndex = MyRowIndex
            End If
        End With

    End Sub


End Class
