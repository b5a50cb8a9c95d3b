' Prints a trade statement on pre-printed form paper and carries the layout state that drawing
' relies on. process인쇄_양식지 points UltraPrintDocument1 at the configured printer, picks the page
' orientation from the global work-environment form type, and then either prints at once or opens
' the preview dialog. The drawing code reads the millimetre fonts, paging counters and base
' offsets held here. get상품리스트 copies one grid row into m_cls거래명세서 so drawing code reads item
' values from that object. The designer code builds a read-only customer header panel, a visible
' grid and a hidden print grid.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports myCOMMON

Imports Common = Common.Common

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web.UI


Imports Infragistics.Win.UltraWinSchedule

Partial Public Class TradeStatementPrintForm

    Inherits System.Windows.Forms.Form

#Region "1. Define Area"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Public m_b출력여부 As Boolean = True
    Private m_cls거래명세서 As cls거래명세서 = New cls거래명세서
    Private m_cls상품마스터 As cls상품마스터 = New cls상품마스터(SCR_ID)
    Private m_cls전표 As cls전표 = New cls전표(SCR_ID)
    ''' <summary>
    ''' Starts empty; it is applied to the printer settings only after cls인쇄.valid프린터명 accepts it,
    ''' otherwise the document keeps its default printer.
    ''' </summary>
    Private m_str거래명세서_프린터명 As String = ""
    Dim m_bDoEvents As Boolean = False
    Private m_bValidPrint As Boolean = False
    Private m_bValidPrint2 As Boolean = False
    Private m_strDemoPrint As String = ""
    Dim base_x As Single = 0.0
    Dim base_y As Single = 0.0
    Dim FSIZE_품명 As Double = 3.0
    Dim FSIZE_수량 As Double = 2.5
    Dim FSIZE_단가 As Double = 3.0
    Dim FSIZE_금액 As Double = 3.0
    ''' <summary>
    ''' Every font here uses GraphicsUnit.Millimeter, so each size is a height in millimetres, not
    ''' points: the title is 7 mm tall and the 2.5 mm fonts are the smallest.
    ''' </summary>
    Dim font제목 As New Font("돋움", 7, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font출력일시 As New Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font상단주석 As New Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font전표종류 As New Font("굴림", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font거래일자 As New Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font결제방법 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font거래처명 As New Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font거래처전화 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font거래처주소 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font등록번호 As New Font("굴림", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font상호 As New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font주소 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font대표자 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font전화팩스 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font합계금액 As New Font("돋움", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font상품제목 As New Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font공급가액 As New Font("굴림", 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font영수청구 As New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font외상잔액 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font하단전달사항 As New Font("바탕", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font하단주석 As New Font("굴림", 3, FontStyle.Italic, GraphicsUnit.Millimeter)
    Dim font하단내부전달 As New Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Dim font고객담당자 As New Font("굴림", 3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font작업자 As New Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font만상 As New Font("굴림", 60, FontStyle.Bold, GraphicsUnit.Millimeter)

    Dim m_nPaperKind As Integer = 1
    Dim m_nCurrentRow As Integer = 0
    Dim page_no As Integer = 1
    Dim m_인쇄종류 As String = "P"
    Dim m_nPage As Integer = 1

    Dim m_nRow As Integer = 0
    Dim m_nRows As Integer = 0

    Dim m_str제목 As String = "거래명세서"



    ''' <summary>
    ''' 거래명세서 인쇄_양식지
    ''' </summary>
    Private Sub process인쇄_양식지()
        Try

            With UltraPrintDocument1

                .DocumentName = m_str제목
                With .PrinterSettings
                    ' An unaccepted name is ignored without a message, and printing goes to
                    ' whatever printer the document already had.
                    If cls인쇄.valid프린터명(m_str거래명세서_프린터명) = True Then
                        .PrinterName = m_str거래명세서_프린터명
                    End If
                    ' Colour output follows the printer's own capability, so a monochrome printer
                    ' gets Color = False.
                    .DefaultPageSettings.Color = .SupportsColor()
                End With

                With .DefaultPageSettings

                    ' Only "양식지_가로형" and "양식지_2012" print portrait; any other value, including an
                    ' empty or unknown form type, falls to Case Else and prints landscape.
                    Select Case Common.g_작업환경.거래명세서_출력양식종류
                        Case "양식지_가로형"
                            .Landscape = False
                        Case "양식지_2012"
                            .Landscape = False
                        Case Else
                            .Landscape = True
                    End Select

                End With

                ' Exactly one of direct print or preview happens, because both branches test the
                ' same flag.
                If Common.g_작업환경.거래명세서_b미리보기여부 = False Then
                    .Print()
                End If

            End With

            ' The preview shows the same document configured above, so its printer and orientation
            ' settings carry over.
            With PrintPreviewDialog1
                If Common.g_작업환경.거래명세서_b미리보기여부 = True Then
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1  'PrintDocument
                    .ShowDialog()
                End If
            End With

        Catch ex As Exception
            ' Any failure in setup, printing or preview is reported here and swallowed, so the
            ' caller gets no sign that nothing was printed.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Columns 0–7 are read as text and columns 8–9 as numbers; the amount comes from the column
    ''' index ROW_상품. There is no exception handling here, so a failed CDbl conversion propagates to
    ''' the caller.
    ''' </summary>
    Private Sub get상품리스트(ByVal row As Integer)

        With Me.spread거래명세서.ActiveSheet
            Me.m_cls거래명세서.상품분류코드 = cls공통.checknull(.Cells(row, 0).Text, "S")
            Me.m_cls거래명세서.상품분류명 = cls공통.checknull(.Cells(row, 1).Text, "S")
            Me.m_cls거래명세서.상품제조사 = cls공통.checknull(.Cells(row, 2).Text, "S")
            Me.m_cls거래명세서.상품모델명 = cls공통.checknull(.Cells(row, 3).Text, "S")
            Me.m_cls거래명세서.상품코드 = cls공통.checknull(.Cells(row, 4).Text, "S")
            Me.m_cls거래명세서.상품명 = cls공통.checknull(.Cells(row, 5).Text, "S")
            Me.m_cls거래명세서.상품규격 = cls공통.checknull(.Cells(row, 6).Text, "S")
            Me.m_cls거래명세서.상품단위 = cls공통.checknull(.Cells(row, 7).Text, "S")
            Me.m_cls거래명세서.수량 = CDbl(cls공통.checknull(.Cells(row, 8).Text, "D"))
            Me.m_cls거래명세서.단가 = CDbl(cls공통.checknull(.Cells(row, 9).Text, "D"))
            Me.m_cls거래명세서.금액 = CDbl(cls공통.checknull(.Cells(row, ROW_상품).Text, "D"))
        End With
    End Sub

    ''' <summary>
    ''' Delegates to cls작업환경.mm2punit, so drawing code can place items in millimetres while the
    ''' printer works in its own units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Single) As Single
        'mm->1/100inch(pixel)

        Return cls작업환경.mm2punit(mm)
    End Function

    ''' <summary>
    ''' Inverse of mm2unit: despite its name, the parameter holds printer units and the result is
    ''' millimetres.
    ''' </summary>
    Private Function unit2mm(ByVal mm As Single) As Single

        Return cls작업환경.punit2mm(mm)
    End Function

    Private Sub process닫기()
        ' Closing the form leads to Dispose, which releases the components container and with it
        ' the print document.
        Me.Close()
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first so that every control and component exists before any
    ''' other member touches it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_bDoEvents = False
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on explicit disposal, never from finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.btn미리보기 = New System.Windows.Forms.Button
        Me.btn인쇄 = New System.Windows.Forms.Button
        Me.btn닫기 = New System.Windows.Forms.Button
        Me.spread거래명세서 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래명세서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread거래명세서인쇄 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래명세서인쇄_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.Text = "거래처코드"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(84, 8)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(200, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.Text = "거래처명"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(84, 32)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.ReadOnly = True
        Me.ed거래처명.Size = New System.Drawing.Size(200, 21)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.Text = "전화"
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(84, 56)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.ReadOnly = True
        Me.ed전화.Size = New System.Drawing.Size(200, 21)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.Text = "긴급전화"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.Location = New System.Drawing.Point(84, 80)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.ReadOnly = True
        Me.ed긴급전화.Size = New System.Drawing.Size(200, 21)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.Text = "주소"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(84, 104)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.ReadOnly = True
        Me.ed주소.Size = New System.Drawing.Size(420, 21)
        '
        'btn미리보기
        '
        Me.btn미리보기.Location = New System.Drawing.Point(520, 8)
        Me.btn미리보기.Name = "btn미리보기"
        Me.btn미리보기.Size = New System.Drawing.Size(80, 26)
        Me.btn미리보기.Text = "미리보기"
        '
        'btn인쇄
        '
        Me.btn인쇄.Location = New System.Drawing.Point(604, 8)
        Me.btn인쇄.Name = "btn인쇄"
        Me.btn인쇄.Size = New System.Drawing.Size(80, 26)
        Me.btn인쇄.Text = "인쇄"
        '
        'btn닫기
        '
        Me.btn닫기.Location = New System.Drawing.Point(688, 8)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(80, 26)
        Me.btn닫기.Text = "닫기"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ed거래처코드)
        Me.Panel1.Controls.Add(Me.ed거래처명)
        Me.Panel1.Controls.Add(Me.ed전화)
        Me.Panel1.Controls.Add(Me.ed긴급전화)
        Me.Panel1.Controls.Add(Me.ed주소)
        Me.Panel1.Controls.Add(Me.btn미리보기)
        Me.Panel1.Controls.Add(Me.btn인쇄)
        Me.Panel1.Controls.Add(Me.btn닫기)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 132)
        '
        'spread거래명세서
        '
        Me.spread거래명세서.Name = "spread거래명세서"
        Me.spread거래명세서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래명세서_Sheet1})
        Me.spread거래명세서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래명세서_Sheet1.SheetName = "Sheet1"
        '
        'spread거래명세서인쇄
        '
        Me.spread거래명세서인쇄.Name = "spread거래명세서인쇄"
        Me.spread거래명세서인쇄.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래명세서인쇄_Sheet1})
        Me.spread거래명세서인쇄.Visible = False
        Me.spread거래명세서인쇄_Sheet1.SheetName = "Sheet1"
        '
        'TradeStatementPrintForm
        '
        Me.ClientSize = New System.Drawing.Size(792, 473)
        Me.Controls.Add(Me.spread거래명세서)
        Me.Controls.Add(Me.spread거래명세서인쇄)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "TradeStatementPrintForm"
        Me.Text = "2105-거래명세서 인쇄"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

#End Region

End Class
