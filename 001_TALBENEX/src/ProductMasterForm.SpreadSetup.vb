' Sets up the product master screen: it saves and restores the per-screen display and search
' checkbox choices, formats the product master, sales price and barcode spreads, clears the detail
' input controls, and fills the category combo boxes. Column visibility in the product master
' spread is settled in layers. First the split-table field mapping hides columns, then the display
' checkboxes are forced off where a field is unmapped, then setColumnVisible applies the checkbox
' states, and last the database type hides stock columns. Because initSpreadTitle reads the
' display checkboxes through setColumnVisible, the checkbox states at the time it runs decide
' which columns are shown.
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

#Region " 기 타 처 리    "
    ''' <summary>
    ''' Writes each checkbox state under its own key, scoped to the folder for this screen's id. The
    ''' key names must match those read in load설정값. The display group uses keys such as "품번표시", and
    ''' the search group uses separate keys such as "품번", so the two groups never overwrite each
    ''' other.
    ''' </summary>
    Private Sub save설정값()
        setConfigString폴더별("분류표시", chk분류.Checked, getScrId(ScreenId))
        setConfigString폴더별("품번표시", chk상품코드.Checked, getScrId(ScreenId))
        setConfigString폴더별("규격표시", chk상품규격.Checked, getScrId(ScreenId))
        setConfigString폴더별("단위", chk단위.Checked, getScrId(ScreenId))
        setConfigString폴더별("상세설명", chk상품설명.Checked, getScrId(ScreenId))

        setConfigString폴더별("품명", schk상품명.Checked, getScrId(ScreenId))
        setConfigString폴더별("품번", schk상품코드.Checked, getScrId(ScreenId))
        setConfigString폴더별("제조사", schk제조사.Checked, getScrId(ScreenId))
        setConfigString폴더별("모델명", schk모델명.Checked, getScrId(ScreenId))
        setConfigString폴더별("규격", schk규격.Checked, getScrId(ScreenId))
        setConfigString폴더별("분류명", schk분류명.Checked, getScrId(ScreenId))
        setConfigString폴더별("키워드", schk키워드.Checked, getScrId(ScreenId))
        setConfigString폴더별("설명", schk설명.Checked, getScrId(ScreenId))
    End Sub
    ''' <summary>
    ''' Restores the checkbox states saved by save설정값. A missing key comes back as an empty string
    ''' and is replaced by a default. All display options default to True. Among the search options
    ''' only 품명 and 품번 default to True, and the rest default to False. CBool raises
    ''' InvalidCastException for stored text that is neither a boolean nor a number, and nothing
    ''' here catches it.
    ''' </summary>
    Private Sub load설정값()
        Dim Str As String
        Str = getConfigString폴더별("분류표시", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        chk분류.Checked = CBool(Str)
        Str = getConfigString폴더별("품번표시", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        chk상품코드.Checked = CBool(Str)
        Str = getConfigString폴더별("규격표시", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        chk상품규격.Checked = CBool(Str)
        Str = getConfigString폴더별("단위", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        chk단위.Checked = CBool(Str)
        Str = getConfigString폴더별("상세설명", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        chk상품설명.Checked = CBool(Str)

        Str = getConfigString폴더별("품명", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        schk상품명.Checked = CBool(Str)
        Str = getConfigString폴더별("품번", getScrId(ScreenId))
        If Str = "" Then Str = "True"
        schk상품코드.Checked = CBool(Str)
        Str = getConfigString폴더별("제조사", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk제조사.Checked = CBool(Str)
        Str = getConfigString폴더별("모델명", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk모델명.Checked = CBool(Str)
        Str = getConfigString폴더별("규격", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk규격.Checked = CBool(Str)
        Str = getConfigString폴더별("분류명", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk분류명.Checked = CBool(Str)
        Str = getConfigString폴더별("키워드", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk키워드.Checked = CBool(Str)
        Str = getConfigString폴더별("설명", getScrId(ScreenId))
        If Str = "" Then Str = "False"
        schk설명.Checked = CBool(Str)
    End Sub
    ''' <summary>
    ''' Maps display checkboxes to fixed spread columns: 0 for category, 1 for code, 3 for model, 5
    ''' for spec, 6 for unit and 7 for description. Columns 2 and 4 are not touched here, so only
    ''' initSpreadTitle decides their visibility.
    ''' </summary>
    Private Sub setColumnVisible()
        With spread상품마스터.ActiveSheet
            .Columns(0).Visible = chk분류.Checked
            .Columns(1).Visible = chk상품코드.Checked
            .Columns(3).Visible = chk모델명.Checked
            .Columns(5).Visible = chk상품규격.Checked
            .Columns(6).Visible = chk단위.Checked
            .Columns(7).Visible = chk상품설명.Checked
        End With
    End Sub
    '스프레드 제목줄 설정
    Private Function initSpreadTitle() As Boolean
        Try
            Dim i As Integer


            ' Field information must load first. Every later step compares mapped field names
            ' against an empty string, and setup stops with False if the load fails.
            If getFieldsArray() = False Then
                Return False
            End If

            ' One TextCellType instance is shared by all three row headers and by every master
            ' column before some of them are given number or checkbox types below.
            Dim text As New FarPoint.Win.Spread.CellType.TextCellType


            spread상품마스터.ActiveSheet.RowHeader.DefaultStyle.CellType = text
            spread바코드.ActiveSheet.RowHeader.DefaultStyle.CellType = text
            spread매출단가.ActiveSheet.RowHeader.DefaultStyle.CellType = text

            With spread상품마스터.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With

            ' The loop bound is inclusive, so it also formats the column at index 행자료_개수. That
            ' column is hidden unconditionally after setColumnVisible runs.
            For i = 0 To 행자료_개수
                spread상품마스터.ActiveSheet.Columns(i).Locked = True
                spread상품마스터.ActiveSheet.Columns(i).AllowAutoSort = True
                spread상품마스터.ActiveSheet.Columns(i).Resizable = True
                spread상품마스터.ActiveSheet.Columns(i).ShowSortIndicator = False
                spread상품마스터.ActiveSheet.Columns(i).CellType = text
                spread상품마스터.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center

                ' Only when the product master table is split does an empty mapped field name hide
                ' its column. Column 19 depends on the same category field as column 0. Column 20
                ' is always hidden in this mode.
                If g_작업환경.DB분리여부_상품마스터 Then '상품마스터 테이블 분리라면
                    Select Case i
                        Case 0
                            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 1
                            If g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 2
                            If g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 3
                            If g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 4
                            If g_작업환경.m_cls상품마스터_필드정보.상품명 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 5
                            If g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 6
                            If g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 7
                            If g_작업환경.m_cls상품마스터_필드정보.상품설명 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 11
                            If g_작업환경.m_cls상품마스터_필드정보.상품도매출가격 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 12
                            If g_작업환경.m_cls상품마스터_필드정보.상품소매출가격 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If

                        Case 19
                            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then '컬럼없으면
                                spread상품마스터.ActiveSheet.Columns(i).Visible = False
                            End If
                        Case 20
                            spread상품마스터.ActiveSheet.Columns(i).Visible = False
                    End Select
                End If
            Next i

            With spread상품마스터.ActiveSheet
                ' Only the category check depends on the split flag. The other checks apply
                ' whenever the mapped name is empty. Each one clears and disables its display
                ' checkbox, so the setColumnVisible call that follows keeps those columns hidden.
                ' Manufacturer has no display checkbox, so its column is hidden directly.
                If g_작업환경.DB분리여부_상품마스터 AndAlso g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then
                    chk분류.Checked = False
                    chk분류.Enabled = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then
                    chk상품코드.Checked = False
                    chk상품코드.Enabled = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then
                    .Columns(2).Visible = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then
                    chk모델명.Checked = False
                    chk모델명.Enabled = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then
                    chk상품규격.Checked = False
                    chk상품규격.Enabled = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then
                    chk단위.Checked = False
                    chk단위.Enabled = False
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품설명 = "" Then
                    chk상품설명.Checked = False
                    chk상품설명.Enabled = False
                End If
            End With

            ' Runs after the checkboxes are forced off so that a hidden, unmapped column cannot be
            ' shown again from a saved True setting.
            setColumnVisible()
            spread상품마스터.ActiveSheet.Columns(행자료_개수).Visible = False

            Dim num As New FarPoint.Win.Spread.CellType.NumberCellType
            ' Each number cell type is set up by its own helper with 0 as the second argument. The
            ' price type is reused for every price column and for the sales price spread.
            setNumCellValue(num, 0)
            Dim qty0 As New FarPoint.Win.Spread.CellType.NumberCellType
            setNumCellValue_qty(qty0, 0)
            Dim price As New FarPoint.Win.Spread.CellType.NumberCellType
            setNumCellValue_price(price, 0)

            Dim chkCell As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            ' Limits the checkbox cells to checked and unchecked, with no indeterminate state.
            chkCell.ThreeState = False

            With spread상품마스터.ActiveSheet
                .Columns(8).CellType = chkCell
                .Columns(8).HorizontalAlignment = CellHorizontalAlignment.Center

                .Columns(9).CellType = price
                .Columns(10).CellType = chkCell
                .Columns(10).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(11).CellType = price
                .Columns(12).CellType = price
                .Columns(13).CellType = price
                .Columns(14).CellType = price
                .Columns(15).CellType = price
                .Columns(16).CellType = price
                .Columns(17).CellType = qty0
                .Columns(18).CellType = qty0

                ' Unlocking only happens when the edit toolbar tool is enabled. Linen marks the
                ' columns a user may type into. Columns 8 and 9 also need the purchase price
                ' permission, and columns 16 and 17 need the initial stock permission. Column 10
                ' stays locked even in edit mode, while columns 11 and 12 are always opened.
                If ToolbarsManager.Tools("수정").SharedProps.Enabled Then
                    If g_작업환경.b매입단가_변경가능여부 Then
                        .Columns(8).Locked = False
                        .Columns(8).BackColor = Color.Linen
                        .Columns(9).Locked = False
                        .Columns(9).BackColor = Color.Linen
                    End If

                    If m_b기초재고수정권한 Then
                        .Columns(16).Locked = False
                        .Columns(16).BackColor = Color.Linen
                        .Columns(17).Locked = False
                        .Columns(17).BackColor = Color.Linen
                    End If
                    .Columns(10).Locked = True
                    .Columns(11).Locked = False
                    .Columns(12).Locked = False
                    .Columns(11).BackColor = Color.Linen
                    .Columns(12).BackColor = Color.Linen
                End If

            End With


            '수정 단계
            If ToolbarsManager.Tools("수정").SharedProps.Enabled Or m_b기초재고수정권한 Then
                ' True is passed when either editing is enabled or the initial stock permission is
                ' held. Stock columns can therefore be edited by a user who lacks the general edit
                ' right.
                spread키재정의(spread상품마스터, True)
                spread키재정의(spread바코드, True)
            Else
                spread키재정의(spread상품마스터, False)
                spread키재정의(spread바코드, False)
            End If


            ' For MYSQL, columns 16 to 18 are hidden. This holds even if columns 16 and 17 were
            ' unlocked for editing above, because visibility is set after locking.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    spread상품마스터.ActiveSheet.Columns(16).Visible = False
                    spread상품마스터.ActiveSheet.Columns(17).Visible = False
                    spread상품마스터.ActiveSheet.Columns(18).Visible = False
            End Select


            With spread매출단가.ActiveSheet
                ' Only the first two columns of the sales price spread are locked and made
                ' sortable. Column 0 gets the shared price formatting.
                For i = 0 To 1
                    .Columns(i).Locked = True : .Columns(i).AllowAutoSort = True : .Columns(i).Resizable = True
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next i

                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                .Columns(0).CellType = price
            End With


            With spread바코드.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                ' Columns 0 to 8 of the barcode spread are read-only. Only columns 0, 2, 5 and 7
                ' are explicitly given the text type, and column 0 is shaded gray.
                For i = 0 To 8
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).Resizable = True
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next i
                .Columns(0).CellType = text
                .Columns(2).CellType = text
                .Columns(5).CellType = text
                .Columns(7).CellType = text
                .Columns(0).BackColor = Color.LightGray
            End With
            Return True

        Catch ex As Exception
            ' Any failure during setup is reported with the screen id and turned into a False
            ' result, so callers need to check the return value.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ' 화면정리 [초기화]
    Private Function initDialogItems() As Boolean
        Try
            ' Setting the row count to zero removes all rows from the grid before the detail
            ' fields are cleared.
            spread상품마스터.ActiveSheet.RowCount = 0
            spread상품마스터.Refresh()

            cb상품분류.Text = ""
            ed상품코드.Text = ""
            ed상품제조사.Text = ""
            ed상품모델명.Text = ""
            ed상품명.Text = ""
            ed상품규격.Text = ""
            ed상품단위.Text = ""
            ed상품설명.Text = ""
            ed상품검색키워드.Text = ""
            ed상품참고링크.Text = ""
            ed상품제조사상품링크.Text = ""
            ed상품제조사링크.Text = ""

            ed상품매출계정코드.Text = ""

            ed상품카드부가율.Text = ""
            ed상품등록자.Text = ""
            ed상품등록일자.Text = ""
            ed상품최종수정자.Text = ""
            ed상품최종수정일자.Text = ""
            ' Both flags are reset to unchecked here, while every text field is reset to an empty
            ' string.
            chk상품단종여부.Checked = False
            ed상품단종일자.Text = ""
            ed상품최대주문허용수량.Text = ""
            ed기초매입가격.Text = ""
            ed상품기초재고.Text = ""
            edAS기초재고.Text = ""
            ed데모입고기초재고.Text = ""
            ed수탁입고기초재고.Text = ""
            ed데모출고기초수량.Text = ""
            ed위탁출고기초수량.Text = ""
            ed상품현재고.Text = ""
            ed상품매입가격.Text = ""
            ed상품도매출가격.Text = ""
            ed상품소매출가격.Text = ""
            chk상품폐기여부.Checked = False


            ' Under the split table, a control whose field has no mapped name is disabled. Nothing
            ' here enables controls again, so a control stays disabled on later calls. Not every
            ' control cleared above has a check, for example the initial stock and current stock
            ' fields.
            If g_작업환경.DB분리여부_상품마스터 Then
                With g_작업환경.m_cls상품마스터_필드정보
                    If .상품분류코드 = "" Then cb상품분류.Enabled = False
                    If .상품코드 = "" Then ed상품코드.Enabled = False
                    If .상품제조사 = "" Then ed상품제조사.Enabled = False
                    If .상품모델명 = "" Then ed상품모델명.Enabled = False
                    If .상품명 = "" Then ed상품명.Enabled = False
                    If .상품규격 = "" Then ed상품규격.Enabled = False
                    If .상품단위 = "" Then ed상품단위.Enabled = False
                    If .상품설명 = "" Then ed상품설명.Enabled = False
                    If .상품검색키워드 = "" Then ed상품검색키워드.Enabled = False
                    If .상품참고링크 = "" Then ed상품참고링크.Enabled = False
                    If .상품제조사상품링크 = "" Then ed상품제조사상품링크.Enabled = False
                    If .상품제조사링크 = "" Then ed상품제조사링크.Enabled = False

                    If .상품매출계정코드 = "" Then ed상품매출계정코드.Enabled = False
                    If .상품카드부가율 = "" Then ed상품카드부가율.Enabled = False
                    If .상품등록자 = "" Then ed상품등록자.Enabled = False
                    If .상품등록일자 = "" Then ed상품등록일자.Enabled = False
                    If .상품최종수정자 = "" Then ed상품최종수정자.Enabled = False
                    If .상품최종수정일자 = "" Then ed상품최종수정일자.Enabled = False
                    If .상품단종여부 = "" Then chk상품단종여부.Enabled = False
                    If .상품단종일자 = "" Then ed상품단종일자.Enabled = False
                    If .상품최대주문허용수량 = "" Then ed상품최대주문허용수량.Enabled = False

                    If .상품도매출가격 = "" Then ed상품도매출가격.Enabled = False
                    If .상품소매출가격 = "" Then ed상품소매출가격.Enabled = False
                    If .상품폐기여부 = "" Then chk상품폐기여부.Enabled = False
                End With
            End If
            Return True


        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

    End Function

    ' 상품분류 로드
    Private Function load상품분류() As Boolean
        load상품분류 = True
        Try
            cb상품분류.Items.Clear()
            ' The success flag comes straight from the category helper. On failure, a critical
            ' message is shown and the function exits with False, skipping the search combo.
            load상품분류 = cls상품분류.makeComboItems상품분류(cb상품분류, False)
            If load상품분류 = False Then
                load상품분류 = False
                MsgBox("load상품분류(): 상품분류를 로드하는 중 오류가 발생되어 더이상 작업을 진행할 수 없습니다.", MsgBoxStyle.Critical)
                Exit Function
            End If

            ' An empty category list is only reported to the user. The function still returns
            ' True, so the screen keeps loading without any categories.
            If cb상품분류.Items.Count <= 0 Then
                MsgBox("등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & Chr(13) & Chr(10) & "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오.", MsgBoxStyle.Information)
            End If

            cb상품분류.Text = ""

            scb상품분류.Items.Clear()
            ' "전체" is added first, so search combo index n+1 corresponds to detail combo index n.
            ' Code that maps between the two combos must allow for this offset.
            scb상품분류.Items.Add("전체")
            Dim i As Integer
            For i = 0 To cb상품분류.Items.Count - 1
                scb상품분류.Items.Add(cb상품분류.Items.Item(i))
            Next

        Catch ex As System.Exception
            ' Unlike the other setup functions, errors here are shown as the full exception text
            ' in a message box and not through disErrMsg.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            load상품분류 = False
        End Try
    End Function


#End Region


End Class
