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
    Private m_pen As New Pen(Color.Black, 0.2F)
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
        Dim g As Graphics = e.Graphics
        g.PageUnit = GraphicsUnit.Millimeter
        Dim x As Single = CSng(g_작업환경.AS접수증_여백_왼쪽) + 10
        Dim y As Single = CSng(g_작업환경.AS접수증_여백_위쪽) + 10
        With g_작업환경
            draw양식(g, New RectangleF(x, y, 132, 190), .AS접수증_제목_왼쪽, .AS접수증_용도_왼쪽, True)
            draw양식(g, New RectangleF(x + 142, y, 133, 92), .AS접수증_제목_오른쪽위, .AS접수증_용도_오른쪽위, False)
            draw양식(g, New RectangleF(x + 142, y + 98, 133, 92), .AS접수증_제목_오른쪽아래, .AS접수증_용도_오른쪽아래, False)
        End With
        e.HasMorePages = False
    End Sub

    ''' <summary>One copy: title and use, the case's items in boxes, then the work boxes (work order) or the notes.</summary>
    Private Sub draw양식(ByVal g As Graphics, ByVal r As RectangleF, ByVal str제목 As String, ByVal str용도 As String, ByVal b작업용 As Boolean)
        Dim sfCenter As New StringFormat With {.Alignment = StringAlignment.Center}
        Dim y As Single = r.Top + 2
        g.DrawRectangle(m_pen, r.X, r.Y, r.Width, r.Height)
        g.DrawString(str제목, m_font제목, Brushes.Black, New RectangleF(r.X, y, r.Width, 7), sfCenter)
        y += 7
        g.DrawString(str용도, m_font주석, Brushes.Black, New RectangleF(r.X, y, r.Width, 4), sfCenter)
        y += 5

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
                Dim h As Single = CSng(행(2))
                g.DrawRectangle(m_pen, r.X + 2, y, 22, h)
                g.DrawRectangle(m_pen, r.X + 24, y, r.Width - 26, h)
                g.DrawString(CStr(행(0)), m_font항목, Brushes.Black, r.X + 3, y + 1)
                g.DrawString(CStr(행(1)), m_font항목, Brushes.Black, New RectangleF(r.X + 25, y + 1, r.Width - 28, h - 1))
                y += h
            Next
        End With

        If Not b작업용 Then
            y += 1
            g.DrawString(g_작업환경.AS접수증_하단_주석1, m_font주석, Brushes.Black, r.X + 2, y)
            g.DrawString(g_작업환경.AS접수증_하단_주석2, m_font주석, Brushes.Black, r.X + 2, y + 3.5F)
        End If
        g.DrawString(g_작업환경.회사정보.상호 & "  " & g_작업환경.회사정보.전화, m_font항목, Brushes.Black, _
                     New RectangleF(r.X, r.Bottom - 5, r.Width - 2, 4), New StringFormat With {.Alignment = StringAlignment.Far})
    End Sub
End Class
