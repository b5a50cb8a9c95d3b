' Holds one product record on a form: permission checks, clearing and locking of the input
' controls, setup of a price grid, and copying of the entered values into the m_상품 record.
' setAuthority first disables the two buttons and the opening-balance inputs through
' enableAllButton, then turns them back on according to the m_사용권한 record. initDialogItems resets
' every input and, when the product master is kept in a separate database, locks each control
' whose field name is empty. getDialogItems reads the controls back into m_상품, trimming text and
' passing numeric text through cls공통.checknull with "D".
Imports System.Data.Odbc
Partial Public Class ProductInfoForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed상품명 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed상품기초재고 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품단위 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cb상품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents ed상품규격 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label

#Region " Windows Form 디자이너에서 생성한 코드 "

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

#End Region

    '----------------------------------------------------------------------------------------------------
    ' 폼 프로그램 설명
    '----------------------------------------------------------------------------------------------------

    'public variable
    '  - 전역변수
    ''' <summary>
    ''' The product master form.
    ''' </summary>
    Public m_frm6100 As TALBENEX.ProductMasterForm

    '  - 지역변수

    Private odbcCmd As OdbcCommand
    Private oleReader As OdbcDataReader

    ''' <summary>
    ''' Shared, so every instance of the form uses one value; setAuthority passes it through
    ''' cls공통.getScrId to get the screen number for the permission lookup.
    ''' </summary>
    Public Shared ScreenId As String = "6140-상품 정보"
    ''' <summary>
    ''' Shared across all instances, so it is not reset when a new form is created.
    ''' </summary>
    Public Shared m_bModified As Boolean = False

#Region "FUNCTION _ SPREAD"

    ''' <summary>
    ''' Sets up the spread매출단가 grid: nine columns get common defaults, and then single columns are
    ''' overridden by the lines after the loop.
    ''' </summary>
    Private Sub initSpread()
        Dim text As New FarPoint.Win.Spread.CellType.TextCellType
        Dim numFloat As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim numInt As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim numBit As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim checkbox As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim i As Integer

        cls공통.setNumCellValue(numFloat, 0)
        cls공통.setNumCellValue_price(numInt, 0)
        ' Zero decimal places so the hidden columns 0 and 1 show whole numbers.
        numBit.DecimalPlaces = 0

        Dim rowTextType As New FarPoint.Win.Spread.CellType.TextCellType
        Me.spread매출단가.ActiveSheet.RowHeader.DefaultStyle.CellType = rowTextType

        cls공통.spread키재정의(spread매출단가, True)
        With spread매출단가.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White

            ' The baseline for columns 0 to 8 must come first; running it after the overrides
            ' below would lock and retype columns 2, 3 and 4 again.
            For i = 0 To 8
                .Columns(i).Locked = True
                .Columns(i).AllowAutoSort = False
                .Columns(i).CellType = text
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next i

            ' Column 2 is the only editable numeric column, using the price number format from
            ' setNumCellValue_price.
            .Columns(2).CellType = numInt
            .Columns(2).Locked = False

            ' Columns 3 and 4 are both editable checkboxes, but column 3 is hidden further down.
            .Columns(3).CellType = checkbox
            .Columns(3).Locked = False
            .Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Columns(4).CellType = checkbox
            .Columns(4).Locked = False
            .Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            ' After these lines only columns 2 and 4 stay visible; 0, 1, 3 and 5 to 8 keep their
            ' data but are hidden.
            .Columns(0).CellType = numBit : .Columns(0).Visible = False
            .Columns(1).CellType = numBit : .Columns(1).Visible = False
            .Columns(3).Visible = False
            .Columns(5).Visible = False : .Columns(6).Visible = False
            .Columns(7).Visible = False : .Columns(8).Visible = False
        End With
    End Sub


#End Region


    '----------------------------------------------------------------------------------------------------
    '   Header 설정
    '   - 사용권한 설정 및 초기화
    '   - 폼 초기화
    '----------------------------------------------------------------------------------------------------

#Region "FUNCTION _ HEADER"

    ''' <summary>
    ''' Switches the add and save buttons and the seven opening-balance inputs together;
    ''' setAuthority calls it with False as a reset before granting rights.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        btnAppend.Enabled = bVal
        btnWrite.Enabled = bVal

        ed기초매입가격.Enabled = bVal
        ed상품기초재고.Enabled = bVal
        edAS입고기초재고.Enabled = bVal
        ed수탁입고기초재고.Enabled = bVal
        ed위탁출고기초수량.Enabled = bVal
        ed데모입고기초재고.Enabled = bVal
        ed데모출고기초수량.Enabled = bVal
    End Sub

    Private Sub setAuthority()
        Dim bVal As Boolean = True

        ' Starting from all disabled means only the rights found below enable controls; a control
        ' enabled earlier would otherwise stay on for a user without the right.
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            ' With no permission record, or with a deny right, an exception is thrown, so the
            ' caller must catch it. The deny check runs first, so it wins over any other right.
            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. " & _
                                               "프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have추가권한 Then
                    btnAppend.Enabled = bVal
                End If
                ' btnWrite can be enabled by either the update right or the opening-balance right.
                ' For example, a user with only the update right can save, but the opening-stock
                ' inputs stay disabled.
                If .have수정권한 Then
                    btnWrite.Enabled = bVal
                End If
                If .have조회권한 Then

                End If
                If .have폐기권한 Then

                End If
                If .have인쇄권한 Then

                End If
                ' The opening-balance right is the only one that re-enables the seven
                ' opening-balance inputs.
                If .have기초잔액등록 Then
                    btnWrite.Enabled = bVal

                    ed기초매입가격.Enabled = bVal
                    ed상품기초재고.Enabled = bVal
                    edAS입고기초재고.Enabled = bVal
                    ed수탁입고기초재고.Enabled = bVal
                    ed위탁출고기초수량.Enabled = bVal
                    ed데모입고기초재고.Enabled = bVal
                    ed데모출고기초수량.Enabled = bVal
                End If
            Else
                Throw New System.Exception("이 기능은 사용할 수 없습니다. " & _
                                           "프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Clears every input; the category list is emptied too, so it must be filled again before a
    ''' category can be picked.
    ''' </summary>
    Private Sub initDialogItems()
        cb상품분류.Text = ""
        cb상품분류.Items.Clear()
        ed상품코드.Text = ""
        ed상품제조사.Text = ""
        ed상품모델명.Text = ""
        ed상품명.Text = ""
        ed상품규격.Text = ""
        ed상품단위.Text = ""
        ed상품설명.Text = ""
        ed상품검색키워드.Text = ""

        ed상품매출계정.Text = ""
        ed상품카드부가율.Text = ""
        chk상품단종여부.Checked = False
        ed상품단종일자.Text = ""
        ed상품최대주문허용수량.Text = ""
        ed적정재고수량.Text = ""

        ed기초매입가격.Text = ""
        ed상품기초재고.Text = ""
        edAS입고기초재고.Text = ""
        ed데모입고기초재고.Text = ""
        ed수탁입고기초재고.Text = ""
        ed데모출고기초수량.Text = ""
        ed위탁출고기초수량.Text = ""

        ed상품매입가격.Text = ""
        ' The tax-included checkboxes are not cleared to False but take their defaults from the
        ' work-environment flags.
        chk매입가격세액포함.Checked = Common.g_작업환경.b부가세포함매입단가
        chk매출가격세액포함.Checked = Common.g_작업환경.b부가세포함단가
        ed상품도매출가격.Text = ""
        ed상품소매출가격.Text = ""
        chk상품폐기여부.Checked = False

        ' Applies only when the product master is kept apart. Each control is locked when its
        ' field name in m_cls상품마스터_필드정보 is empty. None of these are unlocked here, so once locked
        ' they stay locked across later calls.
        If Common.g_작업환경.DB분리여부_상품마스터 Then
            If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then
                Me.cb상품분류.Enabled = False
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then
                Me.ed상품코드.ReadOnly = True
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then
                Me.ed상품제조사.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then
                Me.ed상품모델명.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품명 = "" Then
                Me.ed상품명.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then
                Me.ed상품규격.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then
                Me.ed상품단위.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품설명 = "" Then
                Me.ed상품설명.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품검색키워드 = "" Then
                Me.ed상품검색키워드.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품매출계정코드 = "" Then
                Me.ed상품매출계정.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품카드부가율 = "" Then
                Me.ed상품카드부가율.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품단종여부 = "" Then
                Me.chk상품단종여부.Enabled = False
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품단종일자 = "" Then
                Me.ed상품단종일자.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품최대주문허용수량 = "" Then
                Me.ed상품최대주문허용수량.ReadOnly = True
            End If

            ' The purchase price is locked first and unlocked only by b매입단가_변경가능여부, whatever the
            ' field info says.
            Me.ed상품매입가격.ReadOnly = True
            Me.chk매입가격세액포함.Enabled = False
            If g_작업환경.b매입단가_변경가능여부 Then
                Me.ed상품매입가격.ReadOnly = False
                Me.chk매입가격세액포함.Enabled = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품도매출가격 = "" Then
                Me.ed상품도매출가격.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품소매출가격 = "" Then
                Me.ed상품소매출가격.ReadOnly = True
            End If

            If g_작업환경.m_cls상품마스터_필드정보.상품폐기여부 = "" Then
                Me.chk상품폐기여부.Enabled = False
            End If
        End If

    End Sub

#End Region

    '----------------------------------------------------------------------------------------------------
    ' Form Level
    '   - Page 설정
    '      Page D/L & U/L
    '----------------------------------------------------------------------------------------------------

#Region "FUNCTION _ GET DIALOG ITEM"
    ''' <summary>
    ''' Copies the form's inputs into m_상품; text fields are trimmed and the warehouse number comes
    ''' from m_n창고번호, not from the form.
    ''' </summary>
    Private Sub getDialogItems()
        Dim args() As String

        With m_상품
            args = cb상품분류.Text.Split("="c)
            ' The category combo text carries both name and code; cls공통.getSplitValue takes part 1
            ' as the code and part 0 as the name.
            .상품분류코드 = cls공통.getSplitValue(cb상품분류.Text, 1)
            .상품분류명 = cls공통.getSplitValue(cb상품분류.Text, 0)
            .상품코드 = Trim(ed상품코드.Text)
            .창고번호 = m_n창고번호
            .상품제조사 = Trim(ed상품제조사.Text)
            .상품모델명 = Trim(ed상품모델명.Text)
            .상품명 = Trim(ed상품명.Text)
            .상품규격 = Trim(ed상품규격.Text)
            .상품단위 = Trim(ed상품단위.Text)
            .상품설명 = Trim(ed상품설명.Text)
            .상품검색키워드 = Trim(ed상품검색키워드.Text)

            .상품매출계정코드 = Trim(ed상품매출계정.Text)
            .상품카드부가율 = cls공통.checknull(ed상품카드부가율.Text, "D")
            If chk상품단종여부.Checked Then
                .상품단종여부 = "Y"
                ' Date.Parse throws FormatException on empty or unreadable text, so a checked
                ' discontinued box with a bad date stops the copy at this point.
                .상품단종일자 = Date.Parse(Trim(ed상품단종일자.Text))
            Else
                .상품단종여부 = "N"
                ' When the product is not discontinued the date is still filled with the current
                ' time and the discontinuer is cleared, so the "N" flag, not the date, marks the
                ' state.
                .상품단종일자 = Date.Now
                .상품단종자 = ""
            End If

            .상품최대주문허용수량 = cls공통.checknull(ed상품최대주문허용수량.Text, "D")

            .기초매입가격 = cls공통.checknull(ed기초매입가격.Text, "D")
            .상품기초재고 = cls공통.checknull(ed상품기초재고.Text, "D")
            .AS상품기초재고 = cls공통.checknull(edAS입고기초재고.Text, "D")
            .데모상품기초재고 = cls공통.checknull(ed데모입고기초재고.Text, "D")
            .수탁상품기초재고 = cls공통.checknull(ed수탁입고기초재고.Text, "D")
            .데모상품출고기초수량 = cls공통.checknull(ed데모출고기초수량.Text, "D")
            .위탁상품출고기초수량 = cls공통.checknull(ed위탁출고기초수량.Text, "D")

            ' Defaults to "Y" and becomes "N" only when the box is unchecked, giving a strict Y/N
            ' value.
            .매입가격세액포함여부 = "Y"
            If Not chk매입가격세액포함.Checked Then .매입가격세액포함여부 = "N"
            .매입가격 = cls공통.checknull(ed상품매입가격.Text, "D")
            .상품도매출가격 = cls공통.checknull(ed상품도매출가격.Text, "D")
            .상품소매출가격 = cls공통.checknull(ed상품소매출가격.Text, "D")
            ' The disposal flag is stored as "Y" or "N" from the checkbox, in the same way as the
            ' discontinued flag.
            If chk상품폐기여부.Checked Then
                .상품폐기여부 = "Y"
            Else
                .상품폐기여부 = "N"
            End If
        End With
    End Sub
#End Region

    '----------------------------------------------------------------------------------------------------
    ' Application Level
    '   - Submit
    '      insertProcess, updateProcess, deleteProcess, AssignColumn 함수개발
    '      Message Receiver 개발
    ''----------------------------------------------------------------------------------------------------

End Class
