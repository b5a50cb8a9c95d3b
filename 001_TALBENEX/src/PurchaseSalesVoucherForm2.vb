' Sets up and resets the entry screen of a voucher form: a partial Form class that holds the grid,
' text boxes and buttons as WithEvents fields, plus helpers that format the grid, colour the form
' by voucher type and clear the inputs. initspread매입매출장 formats the grid columns and then calls
' setVisible손익금액, which asks Is매출전표, so column visibility depends on both the checkboxes and
' m_str전표종류. set전표종류 copies m_str전표종류 into m_전표 and selects the matching combo item, throwing when
' none matches. resetDialogItems reads fields such as m_str거래처코드, m_n창고번호 and m_d운반비 to refill or
' blank the controls.
Imports System.ComponentModel
Imports Infragistics.Win

Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents btn은행금액대입 As System.Windows.Forms.Button
    Friend WithEvents btn카드금액대입 As System.Windows.Forms.Button
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents pnl전표기준내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표내용등록 As System.Windows.Forms.Panel
    Friend WithEvents spread매입매출장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입매출장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pm행추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents ed어음번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Passed as the first argument to Common.disErrMsg in every catch block shown here.
    ''' </summary>
    Public Const ScreenId As String = "2120-매입/매출전표"

#Region "*** 멤버변수 ***"

    Public m_거래일자 As Date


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

    Private components As System.ComponentModel.IContainer
    Private m_old배경 As Color
    Private m_old전경 As Color

#End Region

    Private _secondaryVoucherDialog As TradeStatementPrintForm

#Region "*** 메서드 ***"


    ''' <summary>
    ''' Returns True only when m_str전표종류 equals cls전표종류.매출; otherwise nothing assigns the result, so
    ''' it keeps its default of False.
    ''' </summary>
    Private Function Is매출전표() As Boolean
        If m_str전표종류 = cls전표종류.매출 Then
            Is매출전표 = True
        End If
    End Function

    ' 품목손익 표시: 이전매입단가 열은 체크박스만, 손익금액 열과 매출손익 표시는 매출전표일 때만 보인다.
    Private Sub setVisible손익금액()
        With spread매입매출장.ActiveSheet
            ' Columns are addressed through the COL_LIST enum of PurchaseSalesVoucherForm, while
            ' initspread매입매출장 uses raw indexes for the rest of the grid.
            .Columns(PurchaseSalesVoucherForm.COL_LIST.이전매입단가).Visible = chk손익금액.Checked
            .Columns(PurchaseSalesVoucherForm.COL_LIST.손익금액).Visible = chk손익금액.Checked And Is매출전표()
            lb매출손익.Visible = chk손익금액.Checked And Is매출전표()
            ed매출손익.Visible = chk손익금액.Checked And Is매출전표()
        End With
    End Sub


    ''' <summary>
    ''' Column order matters here: all columns first get a shared text cell type, and specific
    ''' columns are then overridden with number types, locks and visibility.
    ''' </summary>
    Private Sub initspread매입매출장()
        Dim idx As Integer
        Dim numCellType As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCellType_price As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCellType_qty As FarPoint.Win.Spread.CellType.NumberCellType
        Dim txtCellType As FarPoint.Win.Spread.CellType.TextCellType

        Dim SP As FarPoint.Win.Spread.SheetView

        Try
            txtCellType = New FarPoint.Win.Spread.CellType.TextCellType()

            spread매입매출장.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCellType

            ' Covers columns 0 through 21. Any column the grid has beyond 21 keeps whatever cell
            ' type it already had.
            For idx = 0 To 21
                spread매입매출장.ActiveSheet.Columns(idx).CellType = txtCellType
                spread매입매출장.ActiveSheet.Columns(idx).AllowAutoSort = True
                spread매입매출장.ActiveSheet.Columns(idx).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                spread매입매출장.ActiveSheet.Columns(idx).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Creates three number formats, for general amounts, quantities and prices. Each is
            ' prepared by a cls공통 helper called with 0.
            numCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(numCellType, 0)
            numCellType_qty = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_qty(numCellType_qty, 0)
            numCellType_price = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_price(numCellType_price, 0)
            ' Quantity format goes to columns 8 and 10, price format to 9, 11 and 18, and the
            ' general format to 12 through 15.
            spread매입매출장.ActiveSheet.Columns(8).CellType = numCellType_qty
            spread매입매출장.ActiveSheet.Columns(10).CellType = numCellType_qty
            spread매입매출장.ActiveSheet.Columns(11).CellType = numCellType_price
            spread매입매출장.ActiveSheet.Columns(12).CellType = numCellType
            spread매입매출장.ActiveSheet.Columns(13).CellType = numCellType
            spread매입매출장.ActiveSheet.Columns(14).CellType = numCellType
            spread매입매출장.ActiveSheet.Columns(15).CellType = numCellType
            spread매입매출장.ActiveSheet.Columns(9).CellType = numCellType_price
            spread매입매출장.ActiveSheet.Columns(18).CellType = numCellType_price

            ' A fresh instance is created so that setting zero decimal places for column 0 does
            ' not change the format already shared by columns 12 to 15.
            numCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            numCellType.DecimalPlaces = 0 ' 숫자만 보이게 설정
            spread매입매출장.ActiveSheet.Columns(0).CellType = numCellType

            SP = spread매입매출장.ActiveSheet
            With SP
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                ' Columns 0, 9 and 12 are locked here, and columns 8 and 17 are locked further
                ' down, so users cannot edit any of them in the grid.
                .Columns(0).Locked = True
                .Columns(1).Visible = chk분류명.Checked
                .Columns(2).Visible = chk제조사.Checked
                .Columns(3).Visible = chk모델명.Checked
                .Columns(4).Visible = chk품번.Checked
                .Columns(6).Visible = chk규격.Checked
                .Columns(7).Visible = chk단위.Checked

                .Columns(9).Locked = True
                .Columns(12).Locked = True
                ' Runs after the base cell types are in place. It works on ActiveSheet through its
                ' own With block, so it does not rely on SP.
                Call setVisible손익금액()

                .Columns(13).Visible = chk부가세계산.Checked
                .Columns(14).Visible = chk부가세계산.Checked

                ' Columns 17, 18, 19 and 21 are hidden whatever the checkboxes say.
                .Columns(17).Visible = False ' 폐기여부 체크박스
                .Columns(17).Locked = True
                .Columns(18).Visible = False
                .Columns(19).Visible = False
                .Columns(21).Visible = False
            End With


            spread매입매출장.ActiveSheet.Columns(8).Locked = True

            ' Called last, after every column has been configured.
            cls공통.spread키재정의(spread매입매출장, True)

        Catch ex As Exception
            ' Any exception is only reported, so the grid may be left partly configured.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub set전표종류별색상()
        Dim color_back As System.Drawing.Color
        Dim color_fore As System.Drawing.Color

        ' The two colours are passed in and read back afterwards, so the form relies on
        ' cls전표.get전표색상 to fill them.
        cls전표.get전표색상(CStr(ucb전표종류.Value), color_fore, color_back)

        ucb전표종류.ForeColor = color_fore
        Me.BackColor = color_back
    End Sub

    ''' <summary>
    ''' The form state is updated before the combo is searched, so m_전표.전표종류 already holds the value
    ''' even when the method then throws.
    ''' </summary>
    Private Sub set전표종류()
        Dim i As Integer

        m_전표.전표종류 = m_str전표종류

        ' Linear search comparing each item's DataValue as text. If values are duplicated, the
        ' first match wins.
        For i = 0 To ucb전표종류.Items.Count - 1
            If CStr(ucb전표종류.Items(i).DataValue) = m_str전표종류 Then
                ucb전표종류.SelectedIndex = i
                Exit For
            End If
        Next

        ' The loop only leaves i equal to Items.Count when no Exit For happened; for example,
        ' three items and no match gives i = 3. The error flag is set before throwing, so callers
        ' can check it after catching.
        If i = ucb전표종류.Items.Count Then
            m_b오류발생 = True
            Throw New Exception("전표종류 '" & m_str전표종류 & "'는 잘못된 값입니다.")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every step completes. On an exception it shows a message and returns
    ''' the default False, with the controls only partly cleared.
    ''' </summary>
    Private Function resetDialogItems() As Boolean
        Dim i As Integer
        Dim strValue As String = ""

        Try
            ed전표번호.Text = ""

            '거래처코드 콤보상자 설정
            If Me.m_str거래처코드 <> "" Then
                ' The combo text is built as "name=code", for example "A=001". The same
                ' label=value form is used for 운반비부담 and for the warehouse items that
                ' getSplitValue splits at index 1.
                cb거래처코드.Text = Me.m_str거래처명 & "=" & Me.m_str거래처코드
                Me.setDialog외상잔액(Me.m_str거래처코드)
            Else
                cb거래처코드.Text = ""
                ed외상잔액.Text = ""
            End If

            ' When a warehouse number is preset, the index found in cb창고번호 is applied to cb창고번호2
            ' as well. If nothing matches, both combos keep their current selection.
            If Me.m_n창고번호 <> 0 Then
                For i = 0 To cb창고번호.Items.Count - 1
                    ' The split part is converted with CInt and compared numerically. A
                    ' non-numeric part would raise an exception, which the catch block below
                    ' handles.
                    If CInt(
                        cls공통.getSplitValue(CStr(cb창고번호.Items(i)), 1)) = Me.m_n창고번호 Then _
                        Exit For
                Next

                If i < cb창고번호.Items.Count Then
                    cb창고번호.SelectedIndex = i
                    cb창고번호2.SelectedIndex = i
                End If
            Else
                'cb창고번호에 config값 설정
                strValue = cls환경설정.getConfigString폴더별("창고번호", "")
                ' The configured value is used only when it is non-empty and b거래입력_기본창고_고정여부 is
                ' off; otherwise index 0 is chosen. A configured value that is missing from the
                ' list leaves the selection untouched rather than resetting it to 0.
                If Not (strValue = "") And Not Common.g_작업환경.b거래입력_기본창고_고정여부 Then
                    For i = 0 To cb창고번호.Items.Count - 1
                        ' Unlike the preset branch above, this match compares text with text.
                        If cls공통.getSplitValue(CStr(cb창고번호.Items(i)), 1) = strValue Then Exit For
                    Next
                    If i < cb창고번호.Items.Count Then cb창고번호.SelectedIndex = i
                Else : cb창고번호.SelectedIndex = 0
                End If

                'cb창고번호2에 config값 설정.
                strValue = cls환경설정.getConfigString폴더별("창고번호2", "")
                If Not (strValue = "") And Not Common.g_작업환경.b거래입력_기본창고_고정여부 Then
                    For i = 0 To cb창고번호2.Items.Count - 1
                        If cls공통.getSplitValue(CStr(cb창고번호2.Items(i)), 1) = strValue Then Exit For
                    Next
                    If i < cb창고번호2.Items.Count Then cb창고번호2.SelectedIndex = i
                Else : cb창고번호2.SelectedIndex = 0
                End If
            End If

            '스프레드 초기화
            If m_b스프레드초기화 = True Then
                ' Grid rows are cleared only when m_b스프레드초기화 is True, so a reset can keep the
                ' entered lines.
                spread매입매출장.ActiveSheet.RowCount = 0
            End If

            '버튼, 레이블 초기화
            lb품명.Text = ""
            lb상태.Text = ""

            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed합계금액.Text = ""
            ed매출손익.Text = ""
            ed매출손익2.Text = ""
            ed매출손익3.Text = ""

            ' Sets the default first. It is replaced only when m_d운반비 is nonzero, in which case
            ' the amount box is filled as well.
            cb운반비부담.Text = "고객부담(선불)=1"
            ed운반비.Text = ""
            If Me.m_d운반비 <> 0 Then
                cb운반비부담.Text = cls운반비부담.get명칭(Me.m_str운반비부담) & "=" & Me.m_str운반비부담
                ed운반비.Text = cls작업환경.format_internal(Me.m_d운반비)
            End If

            ed외상금액.Text = ""

            ed현금금액.Text = ""

            ed은행금액.Text = ""
            cb계좌번호.Text = ""
            lb은행명.Text = ""

            ed카드금액.Text = ""
            cb카드번호.Text = ""
            lb카드은행명.Text = ""
            lb카드수수료율.Text = ""
            lb카드수수료.Text = ""

            ed어음금액.Text = ""
            ed어음번호.Text = ""

            ed적요.Text = ""
            ed비고.Text = ""
            ed내부전달사항.Text = ""

            cb영업담당자.Text = ""
            chk미처리.Checked = False

            ' Reached only if every assignment above succeeded.
            resetDialogItems = True

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try
    End Function


#End Region

End Class
