''' <summary>
''' Lets the user purge old records from a fixed set of database tables, removing rows dated before
''' the date chosen in dt기준일자. Three parallel arrays (table name, initial check state, date column)
''' fill one grid row per table when the form loads. The delete button runs process삭제, which asks
''' twice for confirmation and deletes the data for every checked row inside one transaction,
''' writing a status into each row as it goes. Any exception rolls the whole transaction back, so a
''' run removes data from all checked tables or from none.
''' </summary>
Public Class PastDataDeleteForm
    Public Const SCR_ID As String = "8005-지난자료 삭제"

    ''' <summary>
    ''' m_b오류발생 is set only when loading fails, just before the form closes itself.
    ''' </summary>
    Public m_strCallerID As String = "", m_b오류발생 As Boolean = False

    '열 상수 
    Public Const COL_번호 As Integer = 0
    Public Const COL_처리여부 As Integer = 1
    Public Const COL_테이블명 As Integer = 2
    Public Const COL_검색조건 As Integer = 3
    Public Const COL_상태 As Integer = 4
    Public Const COL_COUNT As Integer = 5

    ''' <summary>
    ''' Stays False until initForms finishes without error, so the delete button does nothing during
    ''' or after a failed load.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Index i in this array, str처리여부List and str검색조건List describes the same grid row. initSpread
    ''' walks this array's bounds and reads the other two by the same index, so an entry added or
    ''' removed here must be matched at the same position in both.
    ''' </summary>
    Public str테이블명List() As String = {cls작업상태.TBLNAME_작업상태, _
        cls작업이벤트.TBLNAME_작업이벤트, _
        cls전표.TBLNAME_전표, _
        cls전표.TBLNAME_전표번호, _
        clsAS관리대장.TBLNAME_AS관리대장, _
        DatabaseManager.TBLNAME_주문서_개별, _
        DatabaseManager.TBLNAME_주문서_집계, _
        DatabaseManager.TBLNAME_주문서_관계, _
        cls거래처원장.TBLNAME_거래처원장, _
        cls계산서발행대장.TBLNAME_계산서발행대장, _
        cls계산서품목리스트.TBLNAME_계산서품목리스트, _
        cls견적서.TBLNAME_견적서, _
        cls매입매출장.TBLNAME_매입매출장, _
        cls상품실사재고.TBLNAME_상품실사재고, _
        cls상품일자별매입가격.TBLNAME_상품일자별매입가격, _
        cls상품월마감.TBLNAME_상품월마감, _
        cls계정원장.TBLNAME_계정원장, _
        cls계정일계.TBLNAME_계정일계, _
        cls은행계좌내역.TBLNAME_계좌내역, _
        cls카드내역.TBLNAME_카드내역, _
        DatabaseManager.TBLNAME_어음대장, _
        cls다나와매출주문상품.TBLNAME_다나와매출주문상품, _
        cls다나와매출주문서.TBLNAME_다나와매출주문서, _
        cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품, _
        cls디어몰매출주문서.TBLNAME_디어몰매출주문서, _
        clsBuy.TBLNAME_buy, _
        clsBuyItem.TBLNAME_buy_item, _
        clsSale.TBLNAME_sale, _
        clsSaleItem.TBLNAME_sale_item, _
        cls대체전표.TBLNAME_대체전표, _
        cls허브메카주문상품.TBLNAME_허브메카주문상품, _
        cls허브메카주문서.TBLNAME_허브메카주문서}

    ''' <summary>
    ''' Written into each row's checkbox cell through Formula; every entry is "True", so every table
    ''' starts out selected for deletion.
    ''' </summary>
    Public str처리여부List() As String = {"True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True", _
        "True"}

    ''' <summary>
    ''' Holds the date column compared against the cutoff for the table at the same index. The three
    ''' empty entries line up with the 다나와, 디어몰 and 허브메카 order-item tables, which process삭제 deletes
    ''' through their own classes without reading this text.
    ''' </summary>
    Public str검색조건List() As String = {"작업일자", _
        "작업날짜", _
        "거래일자", _
        "거래일자", _
        "접수일자", _
        "작업일자", _
        "작업일자", _
        "작업일자", _
        "거래일자", _
        "등록일자", _
        "등록일자", _
        "견적일자", _
        "거래일자", _
        "조사일자", _
        "거래일자", _
        "거래일자", _
        "거래일자", _
        "거래일자", _
        "거래일자", _
        "거래일자", _
        "거래일자", _
        "", _
        "입금일자", _
        "", _
        "입금일자", _
        "buy_date", _
        "buy_date", _
        "sale_date", _
        "sale_date", _
        "거래일자", _
        "", _
        "접수일"}

#Region " 초기화 "

    Private Sub initSpread()
        Dim chk처리여부 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        chk처리여부.ThreeState = False

        Dim i As Integer
        Dim tCell As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.spread테이블.ActiveSheet.RowHeader.DefaultStyle.CellType = New FarPoint.Win.Spread.CellType.TextCellType()

        With Me.spread테이블.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            ' Every column is first made a locked, vertically centred text column; only the 처리여부
            ' column is then switched to a two-state checkbox.
            For i = 0 To .ColumnCount - 1
                .Columns(i).CellType = tCell
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(COL_처리여부).CellType = chk처리여부
            .Columns(COL_번호).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(COL_처리여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            ' Clearing RowCount first leaves exactly one row per table name, numbered from 1.
            .RowCount = 0
            For i = 0 To UBound(str테이블명List)
                .AddRows(i, 1)

                .Cells(i, COL_번호).Text = CStr(i + 1)
                .Cells(i, COL_처리여부).Formula = str처리여부List(i)
                .Cells(i, COL_테이블명).Text = str테이블명List(i)
                .Cells(i, COL_검색조건).Text = str검색조건List(i)
                .Cells(i, COL_상태).Text = ""
            Next
        End With
    End Sub

    Private Sub initForms()
        initSpread()
    End Sub

#End Region


    ''' <summary>
    ''' For a row whose 검색조건 is 거래일자, the Case Else branch passes "거래일자 &lt; " followed by the
    ''' cutoff as formatted by getStrDate to delete지정테이블레코드, so only rows strictly before the cutoff
    ''' date are removed.
    ''' </summary>
    Private Sub process삭제()
        Dim tb트랜 As Boolean = False
        Dim f폼 As StatusProgressForm = Nothing
        Dim str검색조건 As String = "", str테이블명 As String = ""

        Try
            ' 52 combines Yes/No buttons with the exclamation icon; any answer other than Yes,
            ' here or at the final check, ends the method before the database is touched.
            If MsgBox("만상DB를 백업했는지 다시한번 확인해 주십시오!" & vbCrLf & vbCrLf & _
                      "기준일자가 맞는지 확인 하십시오. 기준일자를 잘못 지정하면 필요한 자료가 삭제될 수 있습니다." & vbCrLf & vbCrLf & _
                      "삭제된 전표는 복원 할 수 없으며, 삭제된 연도의 자료집계 및 차기이월 등은 수행할 수 없습니다." & vbCrLf & _
                      "만약 당해가 2008년 이고 이전 연도 2007년 전표를 삭제한 경우 2007년도 자료는 다시 집계할 수 없으며," & vbCrLf & _
                      "2008년도로 차기이월을 실행할 수 없습니다." & vbCrLf & vbCrLf & _
                      "기준일자 지정 시 카드매출의 미정산(미입금)자료가 삭제되지 않도록 주의해야 합니다." & vbCrLf & _
                      "만약 카드매출의 미정산 자료를 삭제하면 2030-카드매출일괄입금에서 해당 자료를 입금처리 할 수 없습니다." & vbCrLf & vbCrLf & _
                      " 삭제 하시겠습니까?", 52, "지난자료 삭제") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            If MsgBox("최종 확인!" & vbCrLf & vbCrLf & _
                      "정말로 삭제 하시겠습니까?", 52, "지난자료 삭제") <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            ' When g_canDoQuery refuses this screen id, the user is asked to retry later and no
            ' transaction is started.
            If DatabaseManager.g_canDoQuery(SCR_ID) = False Then
                MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            Dim i As Integer
            f폼 = New StatusProgressForm
            f폼.set제목("지난자료 삭제 작업")
            f폼.lbMsg.Text = cls공통.getStrDate(Me.dt기준일자.Value, True) & "이전의 모든 전표(거래내역)를 삭제 중입니다." & vbCrLf & vbCrLf & "잠시 기다려 주시기 바랍니다."
            Call f폼.Show()

            ' Lets the progress form paint before the long loop below, which does not process
            ' window messages itself.
            Application.DoEvents()
            System.Threading.Thread.Sleep(200)

            Dim str처리여부 As String
            ' tb트랜 records that a transaction is open, so the Catch block rolls back only when one
            ' was actually begun.
            Call DatabaseManager.beginTrans() : tb트랜 = True
            For i = 0 To Me.spread테이블.ActiveSheet.RowCount - 1
                ' Moving the active row makes the grid follow the table currently being processed.
                Me.spread테이블.ActiveSheet.ActiveRowIndex = i
                str처리여부 = cls공통.checknull(spread테이블.ActiveSheet.Cells(i, COL_처리여부).Text, "S")

                ' A checked cell reads back as "True"; unchecked rows are skipped and their status
                ' is cleared.
                If str처리여부 <> "" And str처리여부.ToUpper = "TRUE" Then
                    spread테이블.ActiveSheet.Cells(i, COL_상태).Text = "처리중..."
                    str테이블명 = spread테이블.ActiveSheet.Cells(i, COL_테이블명).Text
                    str검색조건 = spread테이블.ActiveSheet.Cells(i, COL_검색조건).Text

                    Select Case str테이블명
                        ' The buy, buy_item, sale and sale_item tables get the cutoff formatted by
                        ' getStrDate2 rather than getStrDate; all other column-based deletes use
                        ' the Case Else format.
                        Case clsBuy.TBLNAME_buy, clsBuyItem.TBLNAME_buy_item, clsSale.TBLNAME_sale, clsSaleItem.TBLNAME_sale_item
                            str검색조건 = str검색조건 & " < " & cls공통.getStrDate2(Me.dt기준일자.Value, False)
                            DatabaseManager.delete지정테이블레코드(str테이블명, str검색조건)
                        ' These order-item tables are deleted through their own classes by cutoff
                        ' date instead of a column condition, which is why their 검색조건 entry is
                        ' empty.
                        Case cls다나와매출주문상품.TBLNAME_다나와매출주문상품
                            Dim c다나와매출주문상품 As New cls다나와매출주문상품(SCR_ID)
                            c다나와매출주문상품.delete레코드BY주문서(Me.dt기준일자.Value)
                        Case cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
                            Dim c디어몰매출주문상품 As New cls디어몰매출주문상품(SCR_ID)
                            c디어몰매출주문상품.delete레코드BY주문서(Me.dt기준일자.Value)
                        Case cls허브메카주문상품.TBLNAME_허브메카주문상품
                            Dim c허브메카주문상품 As New cls허브메카주문상품(SCR_ID)
                            c허브메카주문상품.delete레코드BY주문서(Me.dt기준일자.Value)
                        Case Else
                            str검색조건 = str검색조건 & " < " & cls공통.getStrDate(Me.dt기준일자.Value, True)
                            DatabaseManager.delete지정테이블레코드(str테이블명, str검색조건)
                    End Select

                    spread테이블.ActiveSheet.Cells(i, COL_상태).Text = "완료"
                Else
                    spread테이블.ActiveSheet.Cells(i, COL_상태).Text = ""
                End If
            Next
            ' Commit happens once, after every row has been handled; a failure in any table leaves
            ' nothing committed.
            If tb트랜 Then Call DatabaseManager.commitTrans()
            tb트랜 = False

            f폼.Visible = False
            Me.Cursor = Windows.Forms.Cursors.Default
            MsgBox("지난자료 삭제 작업이 정상적으로 완료되었습니다.", 64, "지난자료 삭제")
        Catch ex As Exception
            Me.Cursor = Windows.Forms.Cursors.Default
            If Not (f폼 Is Nothing) Then f폼.Visible = False : f폼.Dispose()
            ' Rows already marked "완료" keep that text after the rollback, although their deletions
            ' are undone.
            If tb트랜 Then Call DatabaseManager.rollbackTrans()
            tb트랜 = False
            ' The table name and condition of the row in progress are appended to the error text
            ' to show where the run stopped.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", "지난자료 삭제 작업 중 오류가 발생되었습니다." & vbCrLf & _
                        vbCrLf & "이 작업을 다시 시도해 보시기 바랍니다." & _
                        vbCrLf & vbCrLf & ex.ToString() & _
                        vbCrLf & "테이블명:" & str테이블명 & _
                        vbCrLf & "검색조건:" & str검색조건, 0)
        End Try

        ' Reached after both the success and the error path, hiding the progress form and
        ' restoring the cursor.
        If Not (f폼 Is Nothing) Then f폼.Visible = False : f폼.Dispose()
        Me.Cursor = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' An exception raised while closing is shown in a critical message box instead of propagating.
    ''' </summary>
    Private Sub process닫기()

        Try
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Nothing)
        End Try

    End Sub


#Region " 폼 이벤트 "

    ''' <summary>
    ''' A failure while building the grid sets m_b오류발생, shows the exception and closes the form,
    ''' leaving m_bDoEvents False.
    ''' </summary>
    Private Sub PastDataDeleteForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_bDoEvents = False

        Try
            Call initForms()

        Catch ex As Exception
            m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Nothing)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

#End Region


    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        If m_bDoEvents = False Then Exit Sub

        Call process삭제()
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        Call process닫기()
    End Sub

End Class
