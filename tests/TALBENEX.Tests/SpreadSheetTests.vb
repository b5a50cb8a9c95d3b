Imports FarPoint.Win.Spread

''' <summary>
''' The grid: the employee list's own load fills a sheet, a cell edited in the grid
''' raises LeaveCell with that cell's row and column and keeps the new text, and SaveExcel writes
''' a real .xls that reads back. Its print puts the cells' text on the printer's page.
''' </summary>
Public Class SpreadSheetTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
    End Sub

    <Fact>
    Public Sub EmployeeListEditsAndSavesToExcel()
        Dim frm As New Form With {.Width = 800, .Height = 400}
        Dim spread As New FpSpread With {.Dock = DockStyle.Fill}
        spread.Sheets.Add(New SheetView)
        spread.ActiveSheet.ColumnCount = cls직원마스터.COL_LIST.COUNT
        frm.Controls.Add(spread)
        frm.Show()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "talbenex_spread_test.xls")
        Try
            Assert.True(New cls직원마스터().loadSpread직원마스터(spread))
            Dim sheet As SheetView = spread.ActiveSheet
            Assert.Equal(2, sheet.RowCount) ' tester and the admin that every new company database holds
            Assert.Equal("tester", sheet.Cells(0, cls직원마스터.COL_LIST.사용자아이디).Text)

            ' The user types into 직원비고 and clicks the next cell.
            Dim col As Integer = cls직원마스터.COL_LIST.직원비고
            Dim left As LeaveCellEventArgs = Nothing
            AddHandler spread.LeaveCell, Sub(s, e) left = e
            sheet.SetActiveCell(0, col)
            spread.StartCellEditing(Nothing, False)
            Dim grid As DataGridView = Nothing
            For Each c As Control In spread.Controls
                If TypeOf c Is TextBox AndAlso c.Visible Then c.Text = "비고 수정"
                If TypeOf c Is DataGridView Then grid = c
            Next
            grid.CurrentCell = grid(col + 1, 0)
            Assert.Equal({0, col, 0, col + 1}, {left.Row, left.Column, left.NewRow, left.NewColumn})
            Assert.Equal("비고 수정", sheet.Cells(0, col).Text)

            Assert.True(spread.SaveExcel(path, Model.IncludeHeaders.ColumnHeadersCustomOnly))
            Using fs As New IO.FileStream(path, IO.FileMode.Open)
                Dim row = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0).GetRow(0)
                Assert.Equal("tester", row.GetCell(cls직원마스터.COL_LIST.사용자아이디).StringCellValue)
                Assert.Equal("비고 수정", row.GetCell(col).StringCellValue)
            End Using
        Finally
            frm.Dispose()
            IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub EmployeeListPrintsItsCellsAsText()
        Dim spread As New FpSpread
        spread.Sheets.Add(New SheetView)
        spread.ActiveSheet.ColumnCount = cls직원마스터.COL_LIST.COUNT
        Assert.True(New cls직원마스터().loadSpread직원마스터(spread))

        ' The document that PrintSheet prints, here into a file: Mono's printer page (PostScript),
        ' which Ghostscript reads back as text.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "talbenex_print_test.ps")
        Dim doc = CType(GetType(FpSpread).GetMethod("CreatePrintDocument", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static) _
                        .Invoke(Nothing, New Object() {spread.ActiveSheet}), Drawing.Printing.PrintDocument)
        doc.PrinterSettings.PrintToFile = True
        doc.PrinterSettings.PrintFileName = path
        doc.PrintController = New Drawing.Printing.StandardPrintController
        Try
            doc.Print()
            Dim gs As Process = Process.Start(New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -dSAFER -sDEVICE=txtwrite -sOutputFile=- """ & path & """") _
                                              With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text As String = gs.StandardOutput.ReadToEnd()
            gs.WaitForExit()
            Assert.Contains("tester", text)
            Assert.Contains("홍길동", text)
        Finally
            doc.Dispose()
            IO.File.Delete(path)
        End Try
    End Sub
End Class
