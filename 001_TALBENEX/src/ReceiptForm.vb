Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' 2204: prints the receipt of one A/S case (AS관리대장) for 2200 and 2210: on one landscape page the
''' work order for the workshop, the receipt for the customer and the request kept by the supplier,
''' titled and footed as the settings (AS접수증_*) say. The case is then marked as printed
''' (접수증출력여부). The form itself is not shown; initMe prints, or previews when the setting asks.
''' </summary>
Partial Public Class ReceiptForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "2204-A/S 접수증"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Private m_대장 As clsAS관리대장
    Private m_pen As New Pen(Color.Black)
    Private m_font제목 As New Font("굴림", 5.0F, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private m_font항목 As New Font("굴림", 3.0F, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private m_font주석 As New Font("굴림", 2.5F, FontStyle.Regular, GraphicsUnit.Millimeter)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub setAS대장(ByVal 대장 As clsAS관리대장)
        m_대장 = 대장
    End Sub

    Public Sub initMe()
        Dim bRet As Boolean = False
        Try
            bRet = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bRet = False Then
            m_b오류발생 = True
            Me.Close()
        End If
    End Sub

    Private Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        If m_대장 Is Nothing OrElse m_대장.ID = 0 Then
            MsgBox("접수증을 출력할 A/S 접수자료가 없습니다.", MsgBoxStyle.Information)
            Return False
        End If
        If process인쇄() = False Then Return False
        Return m_대장.update접수증출력여부("Y")
    End Function

    Private Function process인쇄() As Boolean
        With PrintDocument1
            .DocumentName = SCR_ID & " " & m_대장.접수번호
            If cls인쇄.valid프린터명(g_작업환경.AS접수증_프린터명) Then .PrinterSettings.PrinterName = g_작업환경.AS접수증_프린터명
            .DefaultPageSettings.Landscape = True
            If g_작업환경.AS접수증_b미리보기여부 Then
                PrintPreviewDialog1.WindowState = FormWindowState.Maximized
                PrintPreviewDialog1.ShowDialog()
            Else
                .Print()
            End If
        End With
        Return True
    End Function

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim x As Single = CSng(g_작업환경.AS접수증_여백_왼쪽) + 10
        Dim y As Single = CSng(g_작업환경.AS접수증_여백_위쪽) + 10
        With g_작업환경
            draw양식(e.Graphics, x, y, 132, 190, .AS접수증_제목_왼쪽, .AS접수증_용도_왼쪽, True)
            draw양식(e.Graphics, x + 142, y, 133, 92, .AS접수증_제목_오른쪽위, .AS접수증_용도_오른쪽위, False)
            draw양식(e.Graphics, x + 142, y + 98, 133, 92, .AS접수증_제목_오른쪽아래, .AS접수증_용도_오른쪽아래, False)
        End With
        e.HasMorePages = False
    End Sub

    ''' <summary>A rectangle given in millimetres, in the page's units (1/100 inch).</summary>
    Private Shared Function mm(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As RectangleF
        Return New RectangleF(cls작업환경.mm2punit(x), cls작업환경.mm2punit(y), cls작업환경.mm2punit(w), cls작업환경.mm2punit(h))
    End Function

    ''' <summary>Text at (x, y) millimetres; with w, centred in that width (0 leaves it left aligned, below 0 right aligned).</summary>
    Private Shared Sub 글(ByVal g As Graphics, ByVal str As String, ByVal f As Font, ByVal x As Single, ByVal y As Single, Optional ByVal w As Single = 0)
        Dim px As Single = cls작업환경.mm2punit(x)
        If w > 0 Then px += (cls작업환경.mm2punit(w) - g.MeasureString(str, f).Width) / 2
        If w < 0 Then px += cls작업환경.mm2punit(-w) - g.MeasureString(str, f).Width
        g.DrawString(str, f, Brushes.Black, px, cls작업환경.mm2punit(y))
    End Sub

    ''' <summary>
    ''' One copy at (x, y), w by h millimetres: title and use, the case's items in boxes, then the work
    ''' boxes (work order) or the notes.
    ''' </summary>
    Private Sub draw양식(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, _
                       ByVal str제목 As String, ByVal str용도 As String, ByVal b작업용 As Boolean)
        Dim top As Single = y + 2
        Dim r As RectangleF = mm(x, y, w, h)
        g.DrawRectangle(m_pen, r.X, r.Y, r.Width, r.Height)
        글(g, str제목, m_font제목, x, top, w)
        top += 7
        글(g, str용도, m_font주석, x, top, w)
        top += 5

        With m_대장
            Dim str연락처 As String = .전화
            If .긴급전화 <> "" Then str연락처 &= IIf(str연락처 = "", "", ", ") & .긴급전화
            Dim str출고예정 As String = IIf(.출고예정일시.Year > 1, .출고예정일시.ToString("yyyy-MM-dd HH:mm"), "")
            Dim 항목 As New List(Of Object())
            항목.Add(New Object() {"접수번호", .접수번호, 6})
            항목.Add(New Object() {"접수일시", .접수일자.ToShortDateString & " " & .접수시간.ToString("HH:mm"), 6})
            항목.Add(New Object() {"고객명", .거래처명, 6})
            항목.Add(New Object() {"연락처", str연락처, 6})
            항목.Add(New Object() {"주소", .주소, 6})
            항목.Add(New Object() {"접수내용", .접수내용, IIf(b작업용, 24, 14)})
            항목.Add(New Object() {"처리장소", clsAS처리장소.get명칭(.처리장소), 6})
            항목.Add(New Object() {"출고예정", str출고예정, 6})
            항목.Add(New Object() {"접수담당", .접수담당자, 6})
            If b작업용 Then
                항목.Add(New Object() {"고장원인", .고장원인, 24})
                항목.Add(New Object() {"처리내용", .처리내용, 36})
                항목.Add(New Object() {"처리담당", .처리담당자, 6})
            End If
            For Each 행 As Object() In 항목
                Dim rh As Single = CSng(행(2))
                Dim r항목 As RectangleF = mm(x + 2, top, 22, rh), r값 As RectangleF = mm(x + 24, top, w - 26, rh)
                g.DrawRectangle(m_pen, r항목.X, r항목.Y, r항목.Width, r항목.Height)
                g.DrawRectangle(m_pen, r값.X, r값.Y, r값.Width, r값.Height)
                글(g, CStr(행(0)), m_font항목, x + 3, top + 1)
                글(g, CStr(행(1)), m_font항목, x + 25, top + 1)
                top += rh
            Next
        End With

        If Not b작업용 Then
            글(g, g_작업환경.AS접수증_하단_주석1, m_font주석, x + 2, top + 1)
            글(g, g_작업환경.AS접수증_하단_주석2, m_font주석, x + 2, top + 4.5F)
        End If
        글(g, g_작업환경.회사정보.상호 & "  " & g_작업환경.회사정보.전화, m_font항목, x, y + h - 5, -(w - 2))
    End Sub
End Class
