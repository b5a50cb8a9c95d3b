' Sets up and checks a voucher entry form whose grid lists item lines and whose fields hold
' customer, warehouse and amount data. initFirst must run first: it builds the helper objects,
' stores the voucher kind on m_전표 through set전표종류, fills the combos, and lays out the grid last.
' 전표종류별_환경설정 then reads that stored kind to set labels, checkboxes and colours. resetDialogItems
' clears the entry fields from the preset variables. do금액검사 throws when the voucher's amounts do
' not add up.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents llb거래처 As System.Windows.Forms.LinkLabel
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnl전표기준내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표내용등록 As System.Windows.Forms.Panel
    Friend WithEvents spread매입매출장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents spread매입매출장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents pm행추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents chk부가세계산 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn저장후닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장후계속 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents llb외상잔액 As System.Windows.Forms.LinkLabel
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Passed to most helper constructors in initFirst and used as the source label in every error
    ''' message shown by the Catch blocks here.
    ''' </summary>
    Public Const ScreenId As String = "1102-매입/매출전표"

    ''' <summary>
    ''' initFirst copies this into dt거래일자, so it must be set before initFirst runs.
    ''' </summary>
    Public m_거래일자 As DateTime   'init 함.

    '견적서용
    '----------------------------

    Private m_전표 As cls전표
    Private m_이전전표 As cls전표
    Private m_계정원장 As cls계정원장
    Private m_계좌내역 As cls은행계좌내역
    Private m_카드내역 As cls카드내역
    Private m_어음대장 As 어음관련.cls어음대장
    Private m_매입매출장 As cls매입매출장
    Private m_거래처원장 As cls거래처원장
    Private m_신용카드 As cls신용카드
    Private m_상품 As cls상품마스터
    Private m_거래처 As cls거래처마스터
    '--------------------------------------

    Private components As System.ComponentModel.IContainer

    '팝업에서 전표를 닫으라는 지시인 경우에 세팅됨.
    '폼의 경우 종료신호가 모바일R2에 날라가지 않으므로

    Private m_old배경 As System.Drawing.Color
    Private m_old전경 As System.Drawing.Color

    ''' <summary>
    ''' True for 매출, AS선출고 and 견적서; for any other kind no Return runs, so the function ends with the
    ''' Boolean default False.
    ''' </summary>
    Private Function Is매출전표() As Boolean
        Select Case m_str전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.견적서
                Return True
        End Select
    End Function
    '---------------------------------------

    '2013.05.23 add------------------------------
    '--------------------------------------------


    Private dlg2105 As TradeStatementPrintForm

    ''' <summary>
    ''' All 22 columns are first made text cells, and then chosen columns are given number formats;
    ''' reversing that order would wipe out the number formats. Visibility of columns 1–4, 6, 7, 13
    ''' and 14 follows checkbox states, so this must run after those boxes are set, which is why
    ''' initFirst calls it last.
    ''' </summary>
    Private Sub initspread매입매출장()
        Try
            Dim text As New TextCellType
            spread매입매출장.ActiveSheet.RowHeader.DefaultStyle.CellType = text

            For i As Integer = 0 To 21
                spread매입매출장.ActiveSheet.Columns.Item(i).CellType = text
                spread매입매출장.ActiveSheet.Columns.Item(i).AllowAutoSort = True
                spread매입매출장.ActiveSheet.Columns.Item(i).SortIndicator = Model.SortIndicator.None
                spread매입매출장.ActiveSheet.Columns.Item(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            Dim dou As New NumberCellType
            cls공통.setNumCellValue(dou, 0)

            Dim intcell_qty As New CellType.NumberCellType
            cls공통.setNumCellValue_qty(intcell_qty, 0)

            Dim intcell_pyo As New CellType.NumberCellType
            cls공통.setNumCellValue_price(intcell_pyo, 0)

            ' add<2018.05.10>
            spread매입매출장.ActiveSheet.Columns(8).CellType = intcell_qty
            spread매입매출장.ActiveSheet.Columns(10).CellType = intcell_qty
            spread매입매출장.ActiveSheet.Columns(11).CellType = intcell_pyo
            '-----------------

            spread매입매출장.ActiveSheet.Columns.Get(12).CellType = dou
            spread매입매출장.ActiveSheet.Columns.Get(13).CellType = dou
            spread매입매출장.ActiveSheet.Columns.Get(14).CellType = dou
            spread매입매출장.ActiveSheet.Columns.Get(15).CellType = dou


            spread매입매출장.ActiveSheet.Columns(9).CellType = intcell_pyo
            spread매입매출장.ActiveSheet.Columns(18).CellType = intcell_pyo

            ' Column 0 shows whole numbers only and is locked below, so it cannot be edited.
            Dim intcell As New NumberCellType
            intcell.DecimalPlaces = 0
            spread매입매출장.ActiveSheet.Columns.Get(0).CellType = intcell


            With spread매입매출장.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                .Columns.Get(0).Locked = True
                .Columns.Get(1).Visible = chk분류명.Checked
                .Columns.Get(2).Visible = chk제조사.Checked
                .Columns.Get(3).Visible = chk모델명.Checked
                .Columns.Get(4).Visible = chk품번.Checked
                .Columns.Get(6).Visible = chk규격.Checked
                .Columns.Get(7).Visible = chk단위.Checked
                ' Columns 0, 8, 9, 12 and 17 end up locked, so users cannot type into them.
                .Columns.Get(9).Locked = True
                .Columns.Get(12).Locked = True
                setVisible손익금액()

                .Columns.Get(13).Visible = chk부가세계산.Checked
                .Columns.Get(14).Visible = chk부가세계산.Checked  '부가세액 
                ' Columns 17, 18, 19 and 21 are always hidden, whatever the checkboxes say.
                .Columns.Get(17).Visible = False
                .Columns.Get(17).Locked = True
                .Columns.Get(18).Visible = False
                .Columns.Get(19).Visible = False
                .Columns.Get(21).Visible = False
            End With

            '----------------------------------------------------------------------

            spread매입매출장.ActiveSheet.Columns.Get(8).Locked = True


            ' Key remapping is applied after the layout, once the columns are configured.
            cls공통.spread키재정의(spread매입매출장, True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub set전표종류별색상()
        Dim c1, c2 As System.Drawing.Color

        ' The two colours come back through c1 and c2: c1 becomes the combo's text colour and c2
        ' the form's background.
        Call cls전표.get전표색상(ucb전표종류.Value, c1, c2)
        ucb전표종류.ForeColor = c1
        BackColor = c2
    End Sub

    Private Sub set전표종류()
        ' The kind is stored on m_전표 before it is validated, so it stays assigned even when the
        ' lookup below fails.
        m_전표.전표종류 = m_str전표종류

        For index As Integer = 0 To ucb전표종류.Items.Count - 1
            ' Item values are compared as strings, and the first match is selected; with no match,
            ' m_b오류발생 is set and the throw reaches the caller's Catch, which in initFirst makes it
            ' return False.
            If CStr(ucb전표종류.Items(index).DataValue) = m_str전표종류 Then
                ucb전표종류.SelectedIndex = index
                Exit Sub
            End If
        Next

        m_b오류발생 = True
        Throw New Exception("전표종류 '" & m_str전표종류 & "'는 잘못된 값입니다.")
    End Sub

    '입력할 수있는 폼의 스프레드를 제외한 모든 값을 사용자가 입력할만한 값으로 다 초기화 한다.
    '초기화에 성공하면 true
    Private Function resetDialogItems() As Boolean
        Try
            ed전표번호.Text = ""


            '변수가 세팅된 것을 우선시 하고,
            If m_str거래처코드 <> "" Then
                cb거래처코드.Text = m_str거래처명 & "=" & m_str거래처코드
                setDialog외상잔액(m_str거래처코드)
            Else
                cb거래처코드.Text = ""
                ed외상잔액.Text = ""
            End If

            If m_n창고번호 <> 0 Then
                ' Each item's text is split, and piece 1 is compared as an integer with m_n창고번호;
                ' both combos get the same index because initFirst fills them identically. If
                ' nothing matches, the selection is left unchanged.
                For i As Integer = 0 To cb창고번호.Items.Count - 1
                    If CInt(cls공통.getSplitValue(CStr(cb창고번호.Items(i)), 1)) = m_n창고번호 Then
                        cb창고번호.SelectedIndex = i
                        cb창고번호2.SelectedIndex = i
                        Exit For
                    End If
                Next
            Else
                cb창고번호.SelectedIndex = 0
                cb창고번호2.SelectedIndex = 0
            End If


            ' Grid rows are cleared only when this flag is set; otherwise the existing lines stay.
            If m_b스프레드초기화 Then
                spread매입매출장.ActiveSheet.RowCount = 0
            End If

            lb품명.Text = ""
            lb상태.Text = ""

            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed합계금액.Text = ""
            ed매출손익.Text = ""
            ed적요.Text = ""
            ed비고.Text = ""
            ed내부전달사항.Text = ""


            ed계좌번호.Text = ""
            ed카드번호.Text = ""
            ed어음번호.Text = ""
            cb계정코드.Text = ""
            cb영업담당자.Text = ""

            ' True only when every step succeeds; any exception shows an error and falls through
            ' to Return False.
            Return True
        Catch e As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
        End Try

        Return False
    End Function

    Private Function initFirst() As Boolean

        Try
            loadConfig()


            m_bModified = False

            setAuthority()

            ' These objects must exist before set전표종류, because it writes the kind onto m_전표.
            m_전표 = New cls전표(ScreenId)
            m_이전전표 = New cls전표(ScreenId)
            m_계정원장 = New cls계정원장(ScreenId)
            m_계좌내역 = New cls은행계좌내역("")
            m_카드내역 = New cls카드내역("")
            m_어음대장 = New 어음관련.cls어음대장()
            m_매입매출장 = New cls매입매출장(ScreenId)
            m_거래처원장 = New cls거래처원장(ScreenId)
            m_신용카드 = New cls신용카드(ScreenId)
            m_상품 = New cls상품마스터(ScreenId)
            m_거래처 = New cls거래처마스터(ScreenId)
            '-----------------------------------------------------------


            '2018.07.12 add -------
            cb영업담당자.Items.Clear()

            cls직원마스터.load직원목록(ScreenId, cb영업담당자)
            ' The staff list is loaded first, so the current worker's name can be placed as the
            ' default text.
            cb영업담당자.Text = Common.g_작업환경.작업자명

            '----------------------------------------------

            Dim b계정과목을읽을수있다 As Boolean = False
            Dim str카드구분 As String = ""

            dt거래일자.Value = m_거래일자

            set전표종류()

            chk상계후잔액.Checked = Common.g_작업환경.거래처외상잔액_b상계후잔액표시여부

            set부가세계산여부()
            chk손익금액.Enabled = False

            ' The flag stays True only for 견적서; every other kind resets it, so only a 견적서 loads
            ' the department list and enables the profit checkbox.
            b계정과목을읽을수있다 = True

            Select Case m_str전표종류
                Case cls전표종류.견적서
                    chk손익금액.Enabled = True

                    str카드구분 = cls카드구분.판매
                Case Else
                    b계정과목을읽을수있다 = False
            End Select

            If b계정과목을읽을수있다 Then
                cls직원마스터.load부서목록(ScreenId, cb계정코드)
            End If

            cls창고정보.load창고리스트(cb창고번호, "", True)
            ' After loading, the first entry is removed from each warehouse list and the new first
            ' entry is selected, so at least one entry must remain.
            cb창고번호.Items.RemoveAt(0)
            cb창고번호.SelectedIndex = 0
            cls창고정보.load창고리스트(cb창고번호2, "", True)
            cb창고번호2.Items.RemoveAt(0)
            cb창고번호2.SelectedIndex = 0

            chk거래처최근단가사용.Checked = Common.g_작업환경.b거래처_최근단가사용


            initspread매입매출장() 'init에서 항상 실행해줌.

            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return False
    End Function

    Private Sub set부가세계산여부()
        ' VAT calculation is off for every kind except 견적서, which takes the configured default.
        chk부가세계산.Checked = False

        Select Case m_str전표종류
            Case cls전표종류.견적서
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부
        End Select
    End Sub

    'frm1100으로 부터의 다이어로그
    Private Function initDialogItems() As Boolean
        ' If resetDialogItems returns False, this returns False; if an exception is caught, the
        ' function ends with no Return and gives the default False.
        Try
            If resetDialogItems() = False Then
                Return False
            End If

            Return True
        Catch e As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
        End Try

    End Function

    Private Sub 전표종류별_환경설정(Optional ByVal b카드목록가져오기 As Boolean = False)
        set제목()
        enableDialogItems2(True)


        '견적서일 경우, 무조건 창고번호 1개만 사용이됨.

        lb창고번호.Text = "창고번호:"
        lb창고번호2.Visible = False
        cb창고번호2.Visible = False

        ' With only Case Else, every kind enables the customer combo and clears it when it holds
        ' the company's own name=code entry.
        Select Case m_전표.전표종류
            Case Else
                cb거래처코드.Enabled = True
                If cb거래처코드.Text = cls작업환경.자사_거래처명 & "=" & cls작업환경.자사_거래처코드 Then
                    cb거래처코드.Text = ""
                End If
        End Select

        ' The profit checkbox is checked only for 견적서; setVisible손익금액 then applies it to the grid,
        ' and the colours are refreshed last.
        If m_전표.전표종류 = cls전표종류.견적서 Then
            chk손익금액.Checked = True
        Else
            chk손익금액.Checked = False
        End If


        setVisible손익금액()

        set전표종류별색상()

    End Sub

    Private Sub do금액검사()
        '//전표.공급가액+전표.부가세=전표.합계금액
        If m_전표.합계금액 <> (m_전표.공급가액 + m_전표.부가세) Then  '//합계금액과 나머지 금액의 총합이 같아야 함.
            ed합계금액.Focus()
            Throw New Exception("공급가액+부가세액이 합계금액과 일치하지 않습니다")
        End If


        Dim d합계금액 As Double = m_전표.합계금액
        ' When 운반비부담 is "1", freight is added to the total: total 1100 with freight 50 gives 1150.
        ' That 1150 must then equal the six payment parts, for example 외상금액 1150 with all the
        ' others at 0; otherwise an exception is thrown.
        If m_전표.운반비부담 = "1" Then    '고객부담
            d합계금액 = d합계금액 + m_전표.운반비
        End If

        With m_전표
            If d합계금액 <> (.외상금액 + .현금금액 + .은행금액 + .카드금액 + .카드수수료 + .어음금액) Then
                Throw New Exception("합계금액+운반비와 나머지 항목을 합산한 금액이 일치하지 않습니다.")
            End If
        End With
    End Sub

End Class
