' Shows a set of values held in public fields as a two-column grid of label and value cells,
' twenty rows long. The caller sets the m_ fields, then the Load handler formats the grid with
' initspread전표속성 and fills the value column with display전표속성. 속성표시 refills the grid if the fields
' change while the dialog is open. A Date whose Year is 1 or an Int32 of zero is shown as an empty
' cell.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Partial Public Class DialogForm2101
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "2101-전표 속성"


    'spread column index
    Public Const COL_항목 As Int32 = 0
    Public Const COL_값 As Int32 = 1
    ''' <summary>
    ''' Two columns, which is why initspread전표속성 loops over indexes 0 To 1 to lock and style every
    ''' column.
    ''' </summary>
    Public Const COL_COUNT As Int32 = 2
    'row index
    Public Const ROW_거래일자 As Int32 = 0
    Public Const ROW_전표번호 As Int32 = 1
    Public Const ROW_전표종류 As Int32 = 2
    Public Const ROW_거래처명 As Int32 = 3
    Public Const ROW_거래처코드 As Int32 = 4
    Public Const ROW_등록일자 As Int32 = 5
    Public Const ROW_등록자 As Int32 = 6
    Public Const ROW_수정일자 As Int32 = 7
    Public Const ROW_수정자 As Int32 = 8
    Public Const ROW_이전거래일자 As Int32 = 9
    Public Const ROW_이전전표번호 As Int32 = 10
    Public Const ROW_이전전표종류 As Int32 = 11
    Public Const ROW_관련일자 As Int32 = 12
    Public Const ROW_관련전표번호 As Int32 = 13
    Public Const ROW_관련전표종류 As Int32 = 14
    Public Const ROW_폐기여부 As Int32 = 15
    Public Const ROW_폐기일자 As Int32 = 16
    Public Const ROW_폐기자 As Int32 = 17
    Public Const ROW_비고 As Int32 = 18
    Public Const ROW_적요 As Int32 = 19
    'rowcount
    Public Const ROW_COUNT As Int32 = 20

    ''' <summary>
    ''' A Date field the caller never sets holds the default 0001-01-01, and an unset Int32 holds 0;
    ''' display전표속성 uses these values to mean no value.
    ''' </summary>
    Public m_거래일자 As Date
    Public m_전표번호 As Int32
    Public m_전표종류 As String
    Public m_거래처명 As String
    Public m_거래처코드 As String
    Public m_등록일자 As Date
    Public m_등록자 As String
    Public m_수정일자 As Date
    Public m_수정자 As String
    Public m_이전거래일자 As Date
    Public m_이전전표번호 As Int32
    Public m_이전전표종류 As String
    Public m_관련일자 As Date
    Public m_관련전표번호 As Int32
    Public m_관련전표종류 As String
    Public m_폐기여부 As String
    Public m_폐기일자 As Date
    Public m_폐기자 As String
    Public m_비고 As String
    Public m_적요 As String
    ''' <summary>
    ''' Hides the row-header column and gives both columns a locked, word-wrapping text cell, so the
    ''' grid is read-only. Any exception is shown in a message box instead of being thrown, so Load
    ''' goes on to display전표속성.
    ''' </summary>
    Private Sub initspread전표속성()
        Try

            spread전표속성.AllowEditOverflow = True
            spread전표속성.ActiveSheet.RowHeaderColumnCount = 0
            Dim celltype As New FarPoint.Win.Spread.CellType.TextCellType
            celltype.WordWrap = True
            spread전표속성.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype

            With spread전표속성.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With

            For index As Int32 = 0 To 1
                spread전표속성.ActiveSheet.Columns(index).Locked = True
                spread전표속성.ActiveSheet.Columns(index).CellType = celltype
                spread전표속성.ActiveSheet.Columns(index).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            cls공통.spread키재정의(Me.spread전표속성, False)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    
    ''' <summary>
    ''' Writes only cell Text, so it relies on initspread전표속성 having set up the sheet first. Each
    ''' row is written on every call, including blanks, so a refill clears values left by an earlier
    ''' call.
    ''' </summary>
    Private Sub display전표속성()

        Dim str As String
        With spread전표속성.ActiveSheet
            'm_거래일자
            str = ""
            ' For example, an unset m_거래일자 has Year 1, so str stays "" and the cell is empty.
            If Me.m_거래일자.Year <> 1 Then str = Me.m_거래일자.ToShortDateString
            .Cells(ROW_거래일자, COL_값).Text = str
            'm_전표번호
            str = ""
            If Me.m_전표번호 <> 0 Then str = cls공통.checknull(m_전표번호, "N")
            .Cells(ROW_전표번호, COL_값).Text = str
            'm_전표종류
            .Cells(ROW_전표종류, COL_값).Text = cls전표.get전표종류명(cls공통.checknull(m_전표종류, "S"))
            '거래처명
            .Cells(ROW_거래처명, COL_값).Text = cls공통.checknull(m_거래처명, "S")
            '거래처코드
            .Cells(ROW_거래처코드, COL_값).Text = cls공통.checknull(m_거래처코드, "S")
            '등록자
            .Cells(ROW_등록자, COL_값).Text = cls공통.checknull(m_등록자, "S")
            '등록일자
            str = ""
            ' The "u" format gives the form yyyy-MM-dd HH:mm:ss followed by a Z, and Replace drops
            ' that Z. The format does not convert the value to another time zone.
            If Me.m_등록일자.Year <> 1 Then str = Me.m_등록일자.ToString("u").Replace("Z", "")
            .Cells(ROW_등록일자, COL_값).Text = str
            '수정자
            .Cells(ROW_수정자, COL_값).Text = cls공통.checknull(m_수정자, "S")
            '수정일자
            str = ""
            If Me.m_수정일자.Year <> 1 Then str = Me.m_수정일자.ToString("u").Replace("Z", "")
            .Cells(ROW_수정일자, COL_값).Text = str
            '이전거래일자,이전전표번호,이전전표종류
            If Me.m_이전전표번호 <> 0 Then
                .Cells(ROW_이전거래일자, COL_값).Text = Me.m_이전거래일자.ToShortDateString
                .Cells(ROW_이전전표번호, COL_값).Text = cls공통.checknull(m_이전전표번호, "N")
                .Cells(ROW_이전전표종류, COL_값).Text = cls전표.get전표종류명(cls공통.checknull(m_이전전표종류, "S"))
            Else
                .Cells(ROW_이전거래일자, COL_값).Text = ""
                .Cells(ROW_이전전표번호, COL_값).Text = ""
                .Cells(ROW_이전전표종류, COL_값).Text = ""
            End If
            '관련전표번호,관련전표종류
            If Me.m_관련전표번호 <> 0 Then
                .Cells(ROW_관련일자, COL_값).Text = Me.m_관련일자.ToShortDateString
                .Cells(ROW_관련전표번호, COL_값).Text = cls공통.checknull(Me.m_관련전표번호, "N")
                .Cells(ROW_관련전표종류, COL_값).Text = cls전표.get전표종류명(cls공통.checknull(Me.m_관련전표종류, "S"))
            Else
                .Cells(ROW_관련일자, COL_값).Text = ""
                .Cells(ROW_관련전표번호, COL_값).Text = ""
                .Cells(ROW_관련전표종류, COL_값).Text = ""
            End If

            ' The comparison is exact, so only "Y" fills the three rows, and any other value,
            ' including Nothing, blanks all three. The date here has no Year 1 check.
            If Me.m_폐기여부 = "Y" Then
                .Cells(ROW_폐기여부, COL_값).Text = cls공통.checknull(m_폐기여부, "S")
                .Cells(ROW_폐기일자, COL_값).Text = m_폐기일자.ToString("u").Replace("Z", "")
                .Cells(ROW_폐기자, COL_값).Text = cls공통.checknull(m_폐기자, "S")
            Else
                '폐기여부
                .Cells(ROW_폐기여부, COL_값).Text = ""
                '폐기일자
                .Cells(ROW_폐기일자, COL_값).Text = ""
                '폐기자
                .Cells(ROW_폐기자, COL_값).Text = ""
            End If
            '비고
            .Cells(ROW_비고, COL_값).Text = cls공통.checknull(m_비고, "S")
            '적요
            .Cells(ROW_적요, COL_값).Text = cls공통.checknull(m_적요, "S")

        End With

    End Sub

    ''' <summary>
    ''' The public way to refresh the grid after changing the m_ fields on an open dialog.
    ''' </summary>
    Public Sub 속성표시()
        Me.display전표속성()
    End Sub

#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드를 InitializeComponent() 호출 뒤에 추가하십시오.

    End Sub

#End Region

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' False while Load sets up the grid. It is set to True after the Try block, so it becomes True
    ''' even when setup threw.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Private Sub DialogForm2101_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            m_bDoEvents = False
            Me.initspread전표속성()
            Me.display전표속성()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        m_bDoEvents = True
    End Sub
End Class
