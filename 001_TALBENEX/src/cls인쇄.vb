''' <summary>
''' A4 용지의 pixel 수
''' </summary>
Public Class cls인쇄
    ''' <summary>
    ''' A4 용지의 경우 807pixels
    ''' </summary>
    Public Const A4_WIDTH As Integer = 807

    ''' <summary>
    ''' A4 용지의 경우 1169pixels
    ''' </summary>
    Public Const A4_HEIGHT As Integer = 1169

    Public Shared FSIZE_DEMO As Double = cls작업환경.mm2punit(5.0F)

    ''' <summary>
    ''' True only when the name exactly equals an installed printer name. Any error is shown in a
    ''' message box and the result is False.
    ''' </summary>
    Public Shared Function valid프린터명(ByVal str프린터명 As String) As Boolean
        Dim result As Boolean = False
        Dim i As Integer
        Try
            Dim PS As New Printing.PrinterSettings
            For i = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
                If Printing.PrinterSettings.InstalledPrinters(i) = str프린터명 Then
                    result = True
                    Exit For
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return result
    End Function


    Public Shared Function load프린터리스트(ByVal cb프린터리스트 As ComboBox, Optional ByVal str프린터명 As String = "") As Boolean
        Dim i As Integer
        Dim PS As New Printing.PrinterSettings

        cb프린터리스트.Items.Clear()

        Dim sc As Printing.PrinterSettings.StringCollection
        sc = Printing.PrinterSettings.InstalledPrinters
        Dim Selected_idx As Integer
        Selected_idx = -1

        For i = 0 To sc.Count - 1
            cb프린터리스트.Items.Add(sc(i))
            ' i also indexes the combo item, because items are added in the same order as the
            ' collection.
            If Trim(str프린터명) <> "" And sc(i) = str프린터명 Then
                Selected_idx = i
            End If
        Next

        ' A blank name, or one not installed, falls back to the first printer. With no printers
        ' there is no selection.
        If Trim(str프린터명) <> "" And Selected_idx <> -1 Then
            cb프린터리스트.SelectedIndex = Selected_idx
            cb프린터리스트.Text = str프린터명
        ElseIf cb프린터리스트.Items.Count > 0 Then
            cb프린터리스트.SelectedIndex = 0
        End If

        sc = Nothing

        Return True
    End Function


    Public Shared Function load프린터리스트(ByRef str프린터목록() As String) As Boolean
        Dim i As Integer
        Dim PS As New Printing.PrinterSettings
        Dim sc As Printing.PrinterSettings.StringCollection
        sc = Printing.PrinterSettings.InstalledPrinters
        Dim Selected_idx As Integer
        Selected_idx = -1

        ' With no printers this gives Count - 1 = -1, an empty array rather than Nothing.
        ReDim str프린터목록(sc.Count - 1)

        For i = 0 To sc.Count - 1
            str프린터목록(i) = sc(i)
        Next

        sc = Nothing
        Return True
    End Function

    ''' <summary>
    ''' 목록 화면의 인쇄: spread의 보이는 열을 current_row행부터 한 쪽에 그린다. 제목, 출력일시, 열 제목,
    ''' 자료, 상호와 쪽 번호를 그리며, 인증키가 유효하지 않으면 다른 보고서처럼 데모 문구를 찍는다.
    ''' 그린 행만큼 current_row가 늘고, 남은 행이 있으면 True를 돌려준다.
    ''' </summary>
    Public Shared Function printSpreadPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                           ByVal spread As FarPoint.Win.Spread.FpSpread, _
                                           ByVal str제목 As String, _
                                           ByRef current_row As Integer, _
                                           ByVal page_no As Integer) As Boolean
        Dim g As Graphics = e.Graphics
        ' Mono의 프린터 쪽(PostScript)은 포인트 단위이고, 글자는 페이지 단위의 위치를 그대로 포인트로 읽어
        ' 찍는다(선은 바꾼다). 프린터 해상도로 그리는 쪽이면 포인트 단위에서 1/100인치로 축척해 그리고,
        ' 축척이 줄이는 만큼 글꼴을 키운다. 미리보기(화면 해상도의 그림)는 그대로 그린다. Mono는 프린터
        ' 쪽의 글꼴 크기도 화면 해상도로 재어 dpi/72배 크게 찍는다. 계단 없이(AntiAlias) 그려야 Mono가
        ' 칸의 글자를 자르는 상자를 온 포인트로 반올림하지 않아, 칸의 첫 글자 왼쪽이 깎이지 않는다.
        Dim state As Drawing2D.GraphicsState = g.Save()
        Dim d글꼴배율 As Single = 1
        If g.DpiX = e.PageSettings.PrinterResolution.X Then
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72F, 0.72F)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            d글꼴배율 = 1 / 0.72F
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                Using bmp As New Bitmap(1, 1), 화면 As Graphics = Graphics.FromImage(bmp)
                    d글꼴배율 *= 72 / 화면.DpiX
                End Using
            End If
        End If
        Dim str글꼴 As String = g_작업환경.일반보고서_자료글꼴_이름
        Dim font제목 As New Font(str글꼴, 5 * d글꼴배율, FontStyle.Bold, GraphicsUnit.Millimeter)
        Dim font자료 As New Font(str글꼴, CSng(g_작업환경.일반보고서_자료글꼴_크기) * d글꼴배율, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim font칸 As Font = font자료
        Dim fontDemo As New Font("굴림", 50 * d글꼴배율, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim demoBrush As New SolidBrush(Color.LightPink)
        ' 칸은 한 행 높이의 상자이므로 다 들어가는 줄만 그린다(반쯤 들어가는 줄은 다음 행을 덮는다).
        Dim fmt칸 As New StringFormat(StringFormatFlags.LineLimit)
        Dim base_x As Single = cls작업환경.mm2punit(CSng(g_작업환경.일반보고서_여백_왼쪽)) + e.MarginBounds.Left
        Dim base_y As Single = cls작업환경.mm2punit(CSng(g_작업환경.일반보고서_여백_위쪽))
        Dim d폭 As Single = e.MarginBounds.Width
        Dim end_y As Single = e.PageBounds.Height - cls작업환경.mm2punit(15)
        Dim data_step As Single = cls작업환경.mm2punit(CSng(g_작업환경.일반보고서_자료글꼴_크기 + 1))
        Dim cols As New List(Of Integer)
        Dim d합계폭 As Single = 0
        Dim d열폭, d칸폭 As Single
        Dim n덮인끝 As Integer
        Dim x, y As Single
        Dim s As String

        If e.PageSettings.Color = False Then demoBrush = New SolidBrush(Color.LightGray)

        With spread.ActiveSheet
            For c As Integer = 0 To .ColumnCount - 1
                If .Columns(c).Visible Then
                    cols.Add(c)
                    d합계폭 += Math.Max(.Columns(c).Width, 1)
                End If
            Next
            ' 열은 화면 폭(1/96인치)의 비율로 쪽 폭(1/100인치)에 맞춘다. 열이 화면보다 좁아지면 칸의 글꼴도
            ' 화면 글꼴에서 그만큼 줄여, 화면의 칸에 보이는 글자가 쪽의 칸에도 다 들어가게 한다.
            Dim d칸글꼴 As Single = spread.Font.SizeInPoints * 25.4F / 72 * d폭 * 0.96F / d합계폭
            If d칸글꼴 < CSng(g_작업환경.일반보고서_자료글꼴_크기) Then font칸 = New Font(str글꼴, d칸글꼴 * d글꼴배율, FontStyle.Regular, GraphicsUnit.Millimeter)

            ' 제목과 출력일시
            y = base_y
            g.DrawString(str제목, font제목, Brushes.Black, base_x + (d폭 - g.MeasureString(str제목, font제목).Width) / 2, y)
            y += cls작업환경.mm2punit(8)
            g.DrawString("출력일시: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm") & ", 자료개수: " & .RowCount, font자료, Brushes.Black, base_x, y)
            y += data_step

            ' 열 제목
            g.DrawLine(Pens.Black, base_x, y, base_x + d폭, y)
            x = base_x
            For Each c As Integer In cols
                d열폭 = d폭 * Math.Max(.Columns(c).Width, 1) / d합계폭
                g.DrawString(.Columns(c).Label, font칸, Brushes.Black, New RectangleF(x, y, d열폭, data_step), fmt칸)
                x += d열폭
            Next
            y += data_step
            g.DrawLine(Pens.Black, base_x, y, base_x + d폭, y)

            ' 자료
            Do While current_row < .RowCount AndAlso y + data_step <= end_y
                x = base_x
                n덮인끝 = 0
                For Each c As Integer In cols
                    d열폭 = d폭 * Math.Max(.Columns(c).Width, 1) / d합계폭
                    ' 여러 열에 걸친 칸은 걸친 보이는 열들의 폭에 찍고, 그 칸이 덮은 칸은 찍지 않는다.
                    If c < n덮인끝 Then x += d열폭 : Continue For
                    n덮인끝 = c + .Cells(current_row, c).ColumnSpan
                    d칸폭 = 0
                    For Each c2 As Integer In cols
                        If c2 >= c AndAlso c2 < n덮인끝 Then d칸폭 += d폭 * Math.Max(.Columns(c2).Width, 1) / d합계폭
                    Next
                    ' 이름표(Caption)가 있는 확인란 칸은 화면처럼 그 이름표를 찍는다.
                    Dim ct확인란 As FarPoint.Win.Spread.CellType.CheckBoxCellType = TryCast(.Cells(current_row, c).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType)
                    s = .Cells(current_row, c).Text
                    If ct확인란 IsNot Nothing AndAlso ct확인란.Caption <> "" Then s = ct확인란.Caption
                    g.DrawString(s, font칸, Brushes.Black, New RectangleF(x, y, d칸폭, data_step), fmt칸)
                    x += d열폭
                Next
                y += data_step
                current_row += 1
            Loop
            g.DrawLine(Pens.Black, base_x, end_y, base_x + d폭, end_y)

            ' 바닥글: 상호(인증키가 유효하지 않으면 데모 문구)와 쪽 번호
            s = g_작업환경.회사정보.상호
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False _
            Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                s = cls환경설정.GetDecodedManSangTable
                g.DrawString(s, fontDemo, demoBrush, base_x, base_y + 292.25F)
                g.DrawString(s, fontDemo, demoBrush, base_x, base_y + 876.75F)
            End If
            g.DrawString(s, font자료, Brushes.Black, base_x, end_y + cls작업환경.mm2punit(1))
            s = "Page: " & Format(page_no, "#,##0")
            g.DrawString(s, font자료, Brushes.Black, base_x + d폭 - g.MeasureString(s, font자료).Width, end_y + cls작업환경.mm2punit(1))

            g.Restore(state)
            Return current_row < .RowCount
        End With
    End Function
    ''' <summary>
    ''' 보고서 인쇄 설정의 프린터로 doc를 인쇄하거나 미리보기를 보여준다. 인쇄는 인쇄 대화상자에서
    ''' 확인했을 때만 한다. 쪽은 doc에 연결된 PrintPage 처리기가 그린다.
    ''' </summary>
    Public Shared Sub print문서(ByVal doc As Printing.PrintDocument, ByVal dlg As PrintDialog, _
                                ByVal preview As PrintPreviewDialog, ByVal str제목 As String, _
                                ByVal b미리보기 As Boolean)
        doc.DocumentName = str제목
        If valid프린터명(g_작업환경.일반보고서_프린터명) Then doc.PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
        doc.DefaultPageSettings.Color = doc.PrinterSettings.SupportsColor

        If b미리보기 Then
            preview.Document = doc
            preview.WindowState = FormWindowState.Maximized
            preview.ShowDialog()
        Else
            dlg.Document = doc
            If dlg.ShowDialog() = DialogResult.OK Then doc.Print()
        End If
    End Sub

    ''' <summary>
    ''' spread의 목록을 printSpreadPage로 인쇄하거나 미리보기를 보여준다.
    ''' </summary>
    Public Shared Sub printSpread(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal str제목 As String, _
                                  ByVal doc As Printing.PrintDocument, ByVal dlg As PrintDialog, _
                                  ByVal preview As PrintPreviewDialog, ByVal b미리보기 As Boolean)
        Dim current_row As Integer = 0
        Dim page_no As Integer = 1
        Dim hBegin As Printing.PrintEventHandler = Sub(sender As Object, e As Printing.PrintEventArgs)
                                                       current_row = 0
                                                       page_no = 1
                                                   End Sub
        Dim hPage As Printing.PrintPageEventHandler = Sub(sender As Object, e As Printing.PrintPageEventArgs)
                                                          e.HasMorePages = printSpreadPage(e, spread, str제목, current_row, page_no)
                                                          page_no += 1
                                                      End Sub
        AddHandler doc.BeginPrint, hBegin
        AddHandler doc.PrintPage, hPage
        Try
            print문서(doc, dlg, preview, str제목, b미리보기)
        Finally
            RemoveHandler doc.BeginPrint, hBegin
            RemoveHandler doc.PrintPage, hPage
        End Try
    End Sub

    ''' <summary>
    ''' spread를 출력문서폴더에 엑셀파일로 저장한다. 다른 화면의 엑셀 저장처럼 인증키가 유효하지 않으면
    ''' 저장하지 않고 그 까닭을 예외로 알린다.
    ''' </summary>
    Public Shared Function save엑셀파일(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal scrid As String) As String
        Dim str파일명 As String

        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." & vbCrLf & _
                                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If

        str파일명 = cls작업환경.출력문서폴더 & "\" & scrid & "_" & cls공통.getStr현재시각() & ".xls"
        For i As Integer = 0 To spread.Sheets.Count - 1
            spread.Sheets(i).Protect = False
        Next
        spread.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Return str파일명
    End Function
End Class
