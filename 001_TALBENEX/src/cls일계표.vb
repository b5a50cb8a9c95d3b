' Renders the daily ledger summary for the date in 거래일자 into a FarPoint spread, one 53-row page
' per 46 account records. loadSpread일계표 queries the day's rows and sizes the sheet for every page
' up front. It then walks the records: when a record starts a new page, it calls drawFooter for
' the finished page and drawHeader for the new one, and every record goes through drawData. All
' three draw routines share the row cursor m_row and read the public amount fields, so each must
' leave m_row where the next one expects to start. 거래일자 has to be set before loadSpread일계표 is
' called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Public Class cls일계표
 Public className As Object = "일계표"
 '------------------------------------------------------------
 '사용자 데이터 변수
 '------------------------------------------------------------
 '-----------------------------------
 Public 거래일자 As DateTime
 ''' <summary>
 ''' Values for the row being drawn; drawData writes 차변잔액, 차변합계, 계정명, 대변합계 and 대변잔액 as they stand
 ''' when it is called.
 ''' </summary>
 Public 계정코드 As String
 Public 계정명 As String
 Public 차대변구분 As String
 Public 차변합계 As Double
 Public 차변잔액 As Double
 Public 대변합계 As Double
 Public 대변잔액 As Double
 ''' <summary>
 ''' Running totals over every record loaded so far. initData clears them once per load, so each
 ''' page footer shows totals from the first record up to that page, not that page alone.
 ''' </summary>
 Public 차변총합계 As Double
 Public 차변총잔액 As Double
 Public 대변총합계 As Double
 Public 대변총잔액 As Double
 '------------------------------------------------------------
 '화면처리용
 '------------------------------------------------------------

 Public Const MSG_제목 As String = "일 계 표"
 Public COLOR_LINE As System.Drawing.Color = Color.Black

 ''' <summary>
 ''' Layout relative to a page's first row: title at 0, date and page number at 2, column headings
 ''' at 3 and 4, data rows 5 through 50, totals at 51 and company line at 52, giving 53 rows per
 ''' page.
 ''' </summary>
 Public Const ROW_제목 As Integer = 0
 Public Const ROW_HEIGHT_제목 As Integer = 33
 Public Const ROW_날자 As Integer = 2
 Public Const ROW_페이지 As Integer = 2
 Public Const ROW_부제목_차대변 As Integer = 3
 Public Const ROW_부제목_합계잔액 As Integer = 4
 Public Const ROW_합계금액 As Integer = 51
 Public Const ROW_회사명 As Integer = 52
 Public Const ROW_FOOTER As Integer = 52
 Public Const ROW_DATA_START As Integer = 5
 Public Const ROW_DATA_COUNT As Integer = 46
 Public Const ROW_COUNT As Integer = 53

 Public Const COL_제목 As Integer = 2
 Public Const COL_날짜 As Integer = 0
 Public Const COL_회사명 As Integer = 0
 Public Const COL_페이지 As Integer = 4

 ''' <summary>
 ''' Columns from left to right are debit balance, debit total, account name, credit total and
 ''' credit balance; the header spans and borders assume this order.
 ''' </summary>
 Public Const COL_차변잔액 As Integer = 0
 Public Const COL_차변합계 As Integer = 1
 Public Const COL_계정과목 As Integer = 2
 Public Const COL_대변합계 As Integer = 3
 Public Const COL_대변잔액 As Integer = 4
 Public Const COL_COUNT As Integer = 5

 ''' <summary>
 ''' m_row is the absolute sheet row the next draw call writes to, and each draw routine moves it
 ''' past the rows it wrote.
 ''' </summary>
 Dim m_row As Integer
 Dim m_pageNo As Integer
 Dim m_pageCount As Integer
 Dim m_spread일계표 As FarPoint.Win.Spread.FpSpread
 Dim m_scrid As String

 ''' <summary>
 ''' A single border factory, text cell type and number cell type are reused for every cell the
 ''' report writes.
 ''' </summary>
 Dim lbd As New FarPoint.Win.LineBorderFactory
 Dim tcell As New FarPoint.Win.Spread.CellType.TextCellType
 Dim ncell As New FarPoint.Win.Spread.CellType.NumberCellType

 Dim font As System.Drawing.Font

 ''' <summary>
 ''' Resets the paging counters and removes all sheet rows before a load.
 ''' </summary>
 Private Sub initFirst()
  setNumCellValue(ncell, 0)
  m_row = 0
  m_pageNo = 0
  m_pageCount = 0
  m_spread일계표.ActiveSheet.RowCount = 0
 End Sub
 ''' <summary>
 ''' Zeroes the current-row values and the running totals; loadSpread일계표 calls it once, before the
 ''' record loop.
 ''' </summary>
 Private Sub initData()
  차변잔액 = 0
  차변합계 = 0
  대변합계 = 0
  대변잔액 = 0
  차변총잔액 = 0
  차변총합계 = 0
  대변총잔액 = 0
  대변총합계 = 0
  계정코드 = ""
  계정명 = ""
 End Sub
 ''' <summary>
 ''' Draws a page's heading rows starting at m_row, which must be that page's first row, and leaves
 ''' m_row on the first data row, start + 5. On error it reports through disErrMsg and returns
 ''' False.
 ''' </summary>
 Private Function drawHeader() As Boolean
  Dim bSuccess As Boolean = True
  Try
   ' Page number from the cursor: m_row 0 gives CInt(1/53)+1 = 1, and m_row 53 gives CInt(54/53)+1
   ' = 2.
   m_pageNo = CInt((m_row + 1) / ROW_COUNT) + 1
   m_spread일계표.ActiveSheet.Rows(m_row).CellType = tcell
   m_spread일계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
   m_spread일계표.ActiveSheet.Rows(m_row).Height = ROW_HEIGHT_제목

   m_spread일계표.ActiveSheet.Cells(m_row, COL_제목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
   font = New System.Drawing.Font("굴림체", 18, System.Drawing.FontStyle.Regular)
   m_spread일계표.ActiveSheet.Cells(m_row, COL_제목).Font = font
   m_spread일계표.ActiveSheet.Cells(m_row, COL_제목).Text = MSG_제목
   '-----------
   m_row = m_row + 2 '한줄건너뜀.
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
   m_spread일계표.ActiveSheet.Rows(m_row).CellType = tcell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_날짜).ColumnSpan = 2
   m_spread일계표.ActiveSheet.Cells(m_row, COL_날짜).Text = "거래일자: " & 거래일자.ToShortDateString
   m_spread일계표.ActiveSheet.Cells(m_row, COL_페이지).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
   ' Reads m_pageCount, so the page total must already be computed when the first header is drawn.
   m_spread일계표.ActiveSheet.Cells(m_row, COL_페이지).Text = "페이지: " & CStr(m_pageNo) & "/" & CStr(m_pageCount)
   m_spread일계표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, False, False, True)
   '-----------
   m_row = m_row + 1 '다음줄로 ROW이동
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
   m_spread일계표.ActiveSheet.Rows(m_row).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).CellType = tcell
   ' The two debit columns share one caption, and the account column spans this row and the next,
   ' so the following row leaves it empty.
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).ColumnSpan = 2
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, True)
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "차 변"
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).RowSpan = 2
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).CellType = tcell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).Text = "계 정 과 목"
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).ColumnSpan = 2
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, True)
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "대 변"
   '-----------
   m_row = m_row + 1
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
   m_spread일계표.ActiveSheet.Rows(m_row).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).CellType = tcell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "잔 액"
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변합계).Text = "합 계"
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "합 계"
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변잔액).Text = "잔 액"
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)
   '-----------
   m_row = m_row + 1 '다음줄로 ROW이동
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, False)
   Dim bd2 As New FarPoint.Win.ComplexBorderFactory
   '-----------
  Catch ex As Exception
   bSuccess = False
   disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
  End Try
  drawHeader = bSuccess
 End Function

 ''' <summary>
 ''' Writes the totals row and the closing line of page pageNo. It copies the running totals into
 ''' the row fields and sets the label "합 계", so drawData draws them like a record. The row is
 ''' placed at (pageNo - 1) * 53 + 51, whatever m_row was. For page 2 that is row 104; drawData
 ''' moves to 105 for the company line, and the final step leaves m_row at 106, the first row of
 ''' page 3, where the next drawHeader must start. The page cell gets the current time in the "u"
 ''' pattern with the trailing Z removed.
 ''' </summary>
 Private Function drawFooter(ByVal pageNo As Integer) As Boolean
  Dim bSuccess As Boolean = True

  Try
   '첫번째 부제목라인으로 이동
   '------------------------------------
   차변잔액 = 차변총잔액
   차변합계 = 차변총합계
   계정명 = "합 계"
   대변잔액 = 대변총잔액
   대변합계 = 대변총합계
   '------------------------------------
   m_row = (pageNo - 1) * ROW_COUNT + ROW_합계금액
   With m_spread일계표.ActiveSheet
    '-----------
    .Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, True)
    bSuccess = drawData()
    '-----------
    .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    .Rows(m_row).CellType = tcell
    '-----------
    If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
     .Cells(m_row, COL_회사명).Text = cls환경설정.GetDecodedManSangTable()
     ' The row index is a Double rounded to an integer: on page 1, 52 - 26.5 = 25.5 becomes 26.
     .Cells(m_row - 26.5, COL_계정과목).RowSpan = 5
     .Cells(m_row - 26.5, COL_계정과목).Font = New System.Drawing.Font("굴림체", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Millimeter)
     .Cells(m_row - 26.5, COL_계정과목).Text = cls환경설정.GetDecodedManSangTable()
    Else
     .Cells(m_row, COL_회사명).Font = New System.Drawing.Font("굴림", 11)
     .Cells(m_row, COL_회사명).Text = g_작업환경.회사정보.상호
    End If
    '-----------
    .Cells(m_row, COL_페이지).Text = Date.Now.ToString("u").Replace("Z", "")
    '-----------
   End With
   m_row = m_row + 1 '다음줄로 ROW이동
   '----------------------------

  Catch ex As Exception
   bSuccess = False
   disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
  End Try

  drawFooter = bSuccess
 End Function
 ''' <summary>
 ''' Writes the current row fields into row m_row, with amounts formatted through format_internal
 ''' into number cells and 계정명 centred, then moves m_row down one row. It is used for both record
 ''' rows and the totals row.
 ''' </summary>
 Private Function drawData() As Boolean
  Dim bSuccess As Boolean = True
  Try
   '-----------
   m_spread일계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).CellType = ncell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = cls작업환경.format_internal(차변잔액)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변합계).CellType = ncell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_차변합계).Text = cls작업환경.format_internal(차변합계)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).CellType = tcell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
   m_spread일계표.ActiveSheet.Cells(m_row, COL_계정과목).Text = 계정명
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).CellType = ncell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = cls작업환경.format_internal(대변합계)
   '-----------
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변잔액).CellType = ncell
   m_spread일계표.ActiveSheet.Cells(m_row, COL_대변잔액).Text = cls작업환경.format_internal(대변잔액)
   '-----------
   m_row = m_row + 1
  Catch ex As Exception
   bSuccess = False
   disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
  End Try

  drawData = bSuccess
 End Function
 ''' <summary>
 ''' Keeps scrid and the spread for the draw routines, clears the sheet, then queries and draws
 ''' every page. Returns False when the connection check, the query or any draw step fails.
 ''' </summary>
 Public Function loadSpread일계표(ByVal scrid As String, ByRef spread일계표 As FarPoint.Win.Spread.FpSpread) As Boolean
  Dim bSuccess As Boolean = True
  Dim Cmd As OdbcCommand = Nothing
  Dim drr As OdbcDataReader = Nothing
  Dim sqlstmt As String
  Dim oda As New OdbcDataAdapter
  Dim ds As New DataSet
  Dim row As DataRow
  Dim i As Integer, n_rec As Integer
  Dim 거래일자str As String = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DATE_QT

  ''-------------------------------------
  m_scrid = scrid
  m_spread일계표 = spread일계표
  initFirst()
  Dim prevPageNo As Integer
  Try

   ' Without a connection it reports the problem and jumps to gotoErr, leaving the sheet empty
   ' after initFirst.
   If g_canDoQuery(scrid) = False Then : disErrMsg(scrid, "오류: DB 서버에 연결하는데 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", New Exception("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & _
                 "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & _
                 "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."), 0) : bSuccess = False : GoTo gotoErr
   End If
   '---------------------------------------------------------------------------------------------------
   ' Set the connection so the DataAdapter uses the same
   ' connection that's used in the rest of the appliction
   '-------------------------------------------------------------------
   sqlstmt = "SELECT 일계.*, 계정.계정명, 계정.차대변구분 FROM " & cls계정일계.TBLNAME_계정일계 & _
                 " 일계" & _
                 " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & _
                 " 계정" & _
                 " ON 일계.계정코드=계정.계정코드" & _
                 " WHERE 일계.거래일자=" & 거래일자str & _
                 " AND 일계.자료종류='" & cls자료종류.일계 & "'" & _
                 " AND 일계.폐기여부='N'" & _
                 " ORDER BY 계정.내부계정코드"
   '-------------------------------------------------------
   setodbcCmd(Cmd, drr)
   '-------------------------------------------------------
   Cmd.CommandText = sqlstmt
   ds.Clear()
   '////////////////////////////////////////////////////////
   oda.SelectCommand = Cmd
   ' Loads entries for the date with 자료종류 일계 and 폐기여부 'N', ordered by 내부계정코드. The LEFT JOIN keeps
   ' rows whose account is missing, with null name and side.
   oda.Fill(ds, "1")
   n_rec = ds.Tables("1").Rows.Count
   '////////////////////////////////////////////////////////
   m_pageCount = Fix((n_rec - 1) / ROW_DATA_COUNT) + 1
   ' The page count computed above is Fix((n_rec - 1) / 46) + 1: 46 records give 1 page and 47
   ' give 2. Zero records still give 1 page, which is sized but left blank. Every row is allocated
   ' now because drawFooter writes at absolute positions.
   m_spread일계표.ActiveSheet.RowCount = m_pageCount * ROW_COUNT
   m_row = 0
   ' A prevPageNo of -1 means no page has been drawn yet, so the first record gets a header with
   ' no footer before it.
   prevPageNo = -1 : initData()
   For i = 0 To n_rec - 1
    row = ds.Tables("1").Rows(i)
    '/////////////////////////////////////////
    m_pageNo = Fix(i / ROW_DATA_COUNT) + 1
    '/////////////////////////////////////////
    If m_pageNo <> prevPageNo Then
     ' Record i belongs to page Fix(i / 46) + 1, so record 46 opens page 2. The finished page is
     ' closed first, and drawFooter leaves m_row on the new page's first row for drawHeader.
     If prevPageNo <> -1 Then
      bSuccess = drawFooter(prevPageNo)
      If bSuccess = False Then : GoTo gotoErr : End If
     End If
     bSuccess = drawHeader()
     If bSuccess = False Then : GoTo gotoErr : End If
    End If
    '//////////////////////////////////////////End Paging
    계정코드 = checknull(row.Item("계정코드"), "S")
    계정명 = checknull(row.Item("계정명"), "S")
    차변합계 = CDbl(checknull(row.Item("차변금액"), "D"))
    대변합계 = CDbl(checknull(row.Item("대변금액"), "D"))
    차변잔액 = 0
    대변잔액 = 0
    ' The balance goes to the debit or credit side according to the account's side. A null or
    ' other side leaves both balances at 0, although the sums still count.
    Select Case Trim(checknull(row.Item("차대변구분"), "S"))
     Case "차"
      차변잔액 = CDbl(checknull(row.Item("잔액"), "D"))
     Case "대"
      대변잔액 = CDbl(checknull(row.Item("잔액"), "D"))
    End Select
    차변총합계 = 차변총합계 + 차변합계
    차변총잔액 = 차변총잔액 + 차변잔액
    대변총합계 = 대변총합계 + 대변합계
    대변총잔액 = 대변총잔액 + 대변잔액
    bSuccess = drawData()
    If bSuccess = False Then : GoTo gotoErr : End If
    prevPageNo = m_pageNo
   Next i
   ' The loop never closes its last page, so that footer is drawn here.
   If n_rec > 0 Then '// 마지막 페이지 footer
    bSuccess = drawFooter(m_pageNo)
    If bSuccess = False Then : GoTo gotoErr : End If
   End If
gotoErr:
  Catch ex As Exception
   bSuccess = False
   resetodbcCmd(Cmd, drr)
   disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
  End Try
  resetodbcCmd(Cmd, drr)
  '---------------------------------------------------------------------------------------------------
  loadSpread일계표 = bSuccess
 End Function


End Class
