Partial Public Class EstimatePrintForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_bDoEvents = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not during finalization.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Public m_str작업종류 As String = DatabaseManager.cls작업종류.인쇄

    Private m_견적서출력 As New cls견적서출력(ScreenId)
    Private m_상품마스터 As New cls상품마스터(ScreenId)
    Private m_전표 As New cls전표(ScreenId)
    Private m_매입매출장 As New cls매입매출장(ScreenId)

    Private m_bDoEvents As Boolean = False
    Private m_bValidPrint As Boolean = False
    Private m_bValidPrint2 As Boolean = False
    Private m_strDemoPrint As String = ""

    Private base_x As Single = 0
    Private base_y As Single = 0

    ''' <summary>
    ''' The font sizes are in millimetres, so printed text keeps the same physical size whatever the
    ''' printer's resolution.
    ''' </summary>
    Private font제목 As New System.Drawing.Font("돋움", 7.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font출력일시 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상단주석 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전표종류 As New System.Drawing.Font("굴림", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래일자 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font결제방법 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처명 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font거래처전화 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처주소 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New System.Drawing.Font("굴림", 4.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font주소 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font대표자 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전화팩스 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font합계금액 As New System.Drawing.Font("돋움", 4.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font상품제목 As New System.Drawing.Font("돋움", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font공급가액 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font영수청구 As New System.Drawing.Font("돋움", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font외상잔액 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단전달사항 As New System.Drawing.Font("바탕", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단주석 As New System.Drawing.Font("돋움", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단내부전달 As New System.Drawing.Font("돋움", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font고객담당자 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font작업자 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font만상 As New System.Drawing.Font("굴림", 60.0!, FontStyle.Bold, GraphicsUnit.Millimeter)

    Private 서체명_레이블 As String = "돋움"
    Private 서체명_데이터 As String = "굴림"

    Private m_nPaperKind As Integer = 1
    Private m_nCurrentRow As Integer = 0
    Private page_no As Integer = 1
    Private m_str제목 As String = "견적서"

    Private Sub process인쇄_양식지()
        Try
            With Me.UltraPrintDocument1
                .DocumentName = m_str제목
                With .PrinterSettings
                    ' The quotation printer takes priority and the general report printer is the
                    ' fallback. If neither name is valid, PrinterName is left as it was, so the
                    ' job goes to that printer.
                    If cls인쇄.valid프린터명(Common.g_작업환경.견적서_프린터명) Then
                        .PrinterName = Common.g_작업환경.견적서_프린터명
                    ElseIf cls인쇄.valid프린터명(Common.g_작업환경.일반보고서_프린터명) Then
                        .PrinterName = Common.g_작업환경.일반보고서_프린터명
                    End If

                    ' Colour output is turned on only when the chosen printer reports that it
                    ' supports colour.
                    .DefaultPageSettings.Color = .SupportsColor
                End With
                With .DefaultPageSettings
                    ' The quotation layout is portrait only.
                    .Landscape = False
                    ' PaperSize takes hundredths of an inch. For the height, A4's 297 mm / 25.4 ×
                    ' 100 = 1169.29, kept as the whole number 1169.
                    .PaperSize = New Drawing.Printing.PaperSize("A4", 807, A4_HEIGHT)
                End With
                ' Printing directly and previewing are mutually exclusive. In preview mode nothing
                ' is printed here; output then comes only from the preview window.
                If Not Common.g_작업환경.견적서_b미리보기여부 Then .Print()

            End With

            With Me.PrintPreviewDialog1
                ' The same setting as the print check above, so exactly one of the two paths runs
                ' for each call.
                If Common.g_작업환경.견적서_b미리보기여부 Then
                    ' Maximized gives the full-screen preview. ShowDialog blocks until the preview
                    ' is closed.
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End If
            End With

        Catch ex As System.Exception
            ' Any exception from printer setup, printing or preview is reported here and not
            ' rethrown, so the caller gets no signal that the job failed.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Function mm2unit(ByVal mm As Single) As Single
        mm2unit = cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal mm As Single) As Single
        unit2mm = cls작업환경.mm2punit(mm)
    End Function

    Private Sub process닫기()
        MyBase.Close()
    End Sub

    Private FSIZE_품명 As Double = 3
    ' 수량 - 2.5
    Private FSIZE_수량 As Double = 2.5
    Private FSIZE_단가 As Double = 3
    Private FSIZE_금액 As Double = 3
End Class
