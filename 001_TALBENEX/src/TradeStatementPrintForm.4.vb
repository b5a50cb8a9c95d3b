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
    ''' Sizes are in GraphicsUnit.Millimeter, so text keeps the same physical size on paper whatever
    ''' the printer resolution.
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
                    ' An invalid or empty configured name leaves PrinterName unchanged, so output
                    ' goes to whatever printer the document already targets.
                    If cls인쇄.valid프린터명(m_str거래명세서_프린터명) = True Then
                        .PrinterName = m_str거래명세서_프린터명
                    End If
                    ' The colour setting is read after the printer name is applied, so it reflects
                    ' the chosen printer. Moving this above the name check would test the previous
                    ' printer instead.
                    .DefaultPageSettings.Color = .SupportsColor()
                End With

                With .DefaultPageSettings

                    ' Only these two layout values print in portrait. Any other value, including
                    ' an empty or misspelled one, falls through to landscape.
                    Select Case Common.g_작업환경.거래명세서_출력양식종류
                        Case "양식지_가로형"
                            .Landscape = False
                        Case "양식지_2012"
                            .Landscape = False
                        Case Else
                            .Landscape = True
                    End Select

                End With

                ' Printing and previewing depend on the same flag, so each call does exactly one
                ' of them. Both are set up from the same document settings, so the printer, colour
                ' and orientation chosen above apply in either case.
                If Common.g_작업환경.거래명세서_b미리보기여부 = False Then
                    .Print()
                End If

            End With

            With PrintPreviewDialog1
                If Common.g_작업환경.거래명세서_b미리보기여부 = True Then
                    .WindowState = FormWindowState.Maximized
                    ' The dialog renders the already-configured document. Settings changed after
                    ' ShowDialog would not apply to this preview.
                    .Document = UltraPrintDocument1  'PrintDocument
                    .ShowDialog()
                End If
            End With

        Catch ex As Exception
            ' Every failure while printing or previewing ends here. It is reported and not
            ' rethrown, so the form stays open and the caller is not told.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one grid row into the shared m_cls거래명세서, overwriting the previous row's values.
    ''' Columns are read by fixed position 0 to 10, so reordering grid columns changes which field
    ''' receives which value.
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
            ' CDbl throws if the checked cell text is not numeric, and this method does not catch
            ' it.
            Me.m_cls거래명세서.수량 = CDbl(cls공통.checknull(.Cells(row, 8).Text, "D"))
            Me.m_cls거래명세서.단가 = CDbl(cls공통.checknull(.Cells(row, 9).Text, "D"))
            ' ROW_상품 is used here as a column index. Changing the constant moves which column
            ' supplies the amount.
            Me.m_cls거래명세서.금액 = CDbl(cls공통.checknull(.Cells(row, ROW_상품).Text, "D"))
        End With
    End Sub

    Private Function mm2unit(ByVal mm As Single) As Single
        'mm->1/100inch(pixel)

        Return cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal mm As Single) As Single

        Return cls작업환경.mm2punit(mm)
    End Function

    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_bDoEvents = False
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

End Class
