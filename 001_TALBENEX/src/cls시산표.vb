' Builds a paged 합계잔액시산표 report into a FarPoint Spread sheet from a grouped ODBC query over the
' daily account table. loadSpread시산표 is the public entry point. It stores the target sheet and
' screen id in fields, runs the query and sizes the sheet to whole pages. It then walks the result
' rows, calling drawHeader when a page begins, drawData for each account and drawFooter when a
' page ends. The three drawing methods share m_row as a write cursor and read the public amount
' fields as the values of the row being drawn, so those fields must be set before each call. The
' running totals are not reset between pages, so each footer shows the totals accumulated up to
' that page.
Imports System.Data.Odbc
Imports FarPoint.Win

Public Class cls시산표
  Public className As Object = "합계잔액시산표"
  Public 시작일자 As Date
  Public 종료일자 As Date
  Public 계정코드 As String
  Public 계정명 As String
  Public 차대변구분 As String
  Public 차변합계 As Double
  Public 차변잔액 As Double
  Public 대변합계 As Double
  Public 대변잔액 As Double
  Public 차변총합계 As Double
  Public 차변총잔액 As Double
  Public 대변총합계 As Double
  Public 대변총잔액 As Double

  Public Const MSG_제목 As String = "합계잔액시산표"

  Public COLOR_LINE As System.Drawing.Color = System.Drawing.Color.Black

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
  Public Const COL_차변잔액 As Integer = 0
  Public Const COL_차변합계 As Integer = 1
  Public Const COL_계정과목 As Integer = 2
  Public Const COL_대변합계 As Integer = 3
  Public Const COL_대변잔액 As Integer = 4
  Public Const COL_COUNT As Integer = 5

  Private m_row, m_pageNo, m_pageCount As Integer
  Private m_spread시산표 As FarPoint.Win.Spread.FpSpread
  Private m_scrid As String
  Private lbd As New FarPoint.Win.LineBorderFactory
  Private tcell As New FarPoint.Win.Spread.CellType.TextCellType
  Private ncell As New FarPoint.Win.Spread.CellType.NumberCellType
  Private font As System.Drawing.Font
  Private str시작일자, str종료일자 As String
  ''' <summary>
  ''' Resets the paging state and empties the sheet for each load. It runs before the connection
  ''' check, so a failed load still leaves an empty sheet. It also prepares the shared ncell through
  ''' cls공통.setNumCellValue before any data cell uses it.
  ''' </summary>
  Private Sub initFirst()
    cls공통.setNumCellValue(ncell, 0)
    m_row = 0
    m_pageNo = 0
    m_pageCount = 0
    m_spread시산표.ActiveSheet.RowCount = 0
  End Sub

  ''' <summary>
  ''' Clears the current-row fields and the running totals once per load, so the totals only grow
  ''' across the whole loop.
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
  ''' Draws the header rows of page m_pageNo starting at (m_pageNo - 1) * ROW_COUNT. For page 2 that
  ''' is row 53 for the title, 55 for the period and page line, and 56 and 57 for the captions,
  ''' leaving m_row at 58, the page's first data row. m_pageNo and m_pageCount must already be set.
  ''' </summary>
  Private Function drawHeader() As Boolean
    Dim retValue As Boolean = True
    Try
      m_row = (m_pageNo - 1) * ROW_COUNT
      'Draw 제목
      m_spread시산표.ActiveSheet.Rows(m_row).CellType = tcell
      m_spread시산표.ActiveSheet.Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).Height = ROW_HEIGHT_제목
      m_spread시산표.ActiveSheet.Cells(m_row, COL_제목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
      font = New System.Drawing.Font("굴림체", 18, FontStyle.Underline)
      m_spread시산표.ActiveSheet.Cells(m_row, COL_제목).Font = font
      m_spread시산표.ActiveSheet.Cells(m_row, COL_제목).Text = MSG_제목
      '날짜,페이지 표시줄
      m_row = m_row + 2
      m_spread시산표.ActiveSheet.Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).CellType = tcell
      m_spread시산표.ActiveSheet.Cells(m_row, COL_날짜).ColumnSpan = 3
      ' str시작일자 and str종료일자 already carry the DATE_QT quoting added for the SQL, so that same text
      ' appears in the header.
      m_spread시산표.ActiveSheet.Cells(m_row, COL_날짜).Text = "기간: " & str시작일자 & " 부터 " & str종료일자 & " 까지"
      m_spread시산표.ActiveSheet.Cells(m_row, COL_페이지).HorizontalAlignment = Spread.CellHorizontalAlignment.Right
      m_spread시산표.ActiveSheet.Cells(m_row, COL_페이지).Text = "페이지: " & CStr(m_pageNo) & "/" & CStr(m_pageCount)
      m_spread시산표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, False, False, True)
      '차대변,과목 제목줄
      m_row = m_row + 1
      m_spread시산표.ActiveSheet.Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).HorizontalAlignment = Spread.CellHorizontalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).CellType = tcell
      '차변
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변잔액).ColumnSpan = 2
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, True)
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "차 변"
      '계정과목
      m_spread시산표.ActiveSheet.Cells(m_row, COL_계정과목).RowSpan = 2
      m_spread시산표.ActiveSheet.Cells(m_row, COL_계정과목).CellType = tcell
      m_spread시산표.ActiveSheet.Cells(m_row, COL_계정과목).Text = "계 정 과 목"
      '대변
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변합계).ColumnSpan = 2
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, True)
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "대 변"
      '잔액 합계 줄
      m_row = m_row + 1
      m_spread시산표.ActiveSheet.Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).HorizontalAlignment = Spread.CellHorizontalAlignment.Center
      m_spread시산표.ActiveSheet.Rows(m_row).CellType = tcell
      'Column 0
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "잔 액"
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)
      'Column 1
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변합계).Text = "합 계"
      m_spread시산표.ActiveSheet.Cells(m_row, COL_차변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)
      'Column 3
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "합 계"
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)
      'Column 4
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변잔액).Text = "잔 액"
      m_spread시산표.ActiveSheet.Cells(m_row, COL_대변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)
      '테이블 헤더의 아래 테두리
      m_row = m_row + 1
      m_spread시산표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, False)
      Dim cBorder As FarPoint.Win.ComplexBorderFactory = New FarPoint.Win.ComplexBorderFactory()
    Catch ex As Exception
      retValue = False
      Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
    End Try
    Return retValue
  End Function

  ''' <summary>
  ''' Copies the running totals into the row fields, points m_row at that page's ROW_합계금액 row and
  ''' reuses drawData to print them. For page 1 the totals go to row 51 and the footer text to row
  ''' 52.
  ''' </summary>
  Private Function drawFooter(ByVal pageNo As Integer) As Boolean
    Dim retValue As Boolean = True
    Try
      차변잔액 = 차변총잔액
      차변합계 = 차변총합계
      계정명 = "합 계"
      대변잔액 = 대변총잔액
      대변합계 = 대변총합계
      m_row = (pageNo - 1) * ROW_COUNT + ROW_합계금액
      With m_spread시산표.ActiveSheet
        .Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, True)
        ' drawData advances m_row by one, so the styling and text below land on the ROW_회사명 row,
        ' not on the totals row.
        retValue = drawData()
        .Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
        .Rows(m_row).CellType = tcell
        ' When valid인증키 returns False, or when 사업자번호 starts with the getZero3() value, the company
        ' cell and a large merged cell in the page body both show the GetDecodedManSangTable text
        ' instead of 상호.
        If (Not Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경)) Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
          'Draw 회사명 및 DCN번호
          .Cells(m_row, COL_회사명).Text = cls환경설정.GetDecodedManSangTable()
          ' m_row is the footer row here. On page 1 that is 52, and 52 - 26.5 = 25.5, which CInt
          ' rounds half to even, giving row 26. On page 2 it is 105, and 105 - 26.5 = 78.5, which
          ' becomes row 78.
          .Cells(CInt(m_row - 26.5), COL_제목).RowSpan = 5
          .Cells(CInt(m_row - 26.5), COL_제목).Font = New System.Drawing.Font("굴림체", 20, FontStyle.Bold, GraphicsUnit.Millimeter)
          .Cells(CInt(m_row - 26.5), COL_제목).Text = cls환경설정.GetDecodedManSangTable()
        Else
          .Cells(m_row, COL_회사명).Font = New System.Drawing.Font("굴림", 11)
          .Cells(m_row, COL_회사명).Text = Common.g_작업환경.회사정보.상호
        End If
        'Draw 출력일시
        .Cells(m_row, COL_페이지).Text = Date.Now.ToString("u").Replace("Z", "")
      End With
      m_row = m_row + 1
    Catch ex As Exception
      retValue = False
      Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
    End Try
    Return retValue
  End Function

  ''' <summary>
  ''' Writes one account row at m_row from the current field values, formatting amounts through
  ''' cls작업환경.format_internal into number cells, then advances m_row. It does no page-bound check.
  ''' The caller keeps it in range by drawing at most ROW_DATA_COUNT rows per page.
  ''' </summary>
  Private Function drawData() As Boolean
    Dim retValue As Boolean = True
    Try
      With m_spread시산표.ActiveSheet
        .Rows(m_row).VerticalAlignment = Spread.CellVerticalAlignment.Center
        .Cells(m_row, COL_차변잔액).CellType = ncell
        .Cells(m_row, COL_차변잔액).Text = cls작업환경.format_internal(차변잔액)
        .Cells(m_row, COL_차변합계).CellType = ncell
        .Cells(m_row, COL_차변합계).Text = cls작업환경.format_internal(차변합계)
        .Cells(m_row, COL_계정과목).CellType = tcell
        .Cells(m_row, COL_계정과목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        .Cells(m_row, COL_계정과목).Text = 계정명
        .Cells(m_row, COL_대변합계).CellType = ncell
        .Cells(m_row, COL_대변합계).Text = cls작업환경.format_internal(대변합계)
        .Cells(m_row, COL_대변잔액).CellType = ncell
        .Cells(m_row, COL_대변잔액).Text = cls작업환경.format_internal(대변잔액)
      End With
      m_row = m_row + 1
    Catch ex As Exception
      retValue = False
      Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
    End Try
    Return retValue
  End Function

  ''' <summary>
  ''' Returns False when the connection check, the query or any draw step fails. Errors are reported
  ''' through Common.disErrMsg rather than thrown. The passed sheet is kept in m_spread시산표 and drawn
  ''' into directly.
  ''' </summary>
  Public Function loadSpread시산표(ByVal scrid As String, ByRef spread시산표 As FarPoint.Win.Spread.FpSpread, Optional ByVal b기초잔액포함 As Boolean = False) As Boolean
    Dim retValue As Boolean = True
    Dim odbcCmd As OdbcCommand = Nothing
    Dim odbcReader As OdbcDataReader = Nothing
    Dim row As DataRow
    Dim da As OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
    Dim ds As DataSet = New DataSet
    Dim rowCount As Integer
    ' These culture-dependent short date strings feed both the SQL comparisons and the header
    ' text.
    str시작일자 = DatabaseManager.DATE_QT & 시작일자.ToShortDateString & DatabaseManager.DATE_QT
    str종료일자 = DatabaseManager.DATE_QT & 종료일자.ToShortDateString & DatabaseManager.DATE_QT
    m_scrid = scrid
    m_spread시산표 = spread시산표
    initFirst()
    Try
      ' On connection failure the jump to exit_Sub skips the query but still passes through
      ' resetodbcCmd.
      If Not DatabaseManager.g_canDoQuery(scrid) Then
        Common.disErrMsg(scrid, "오류: DB 서버에 연결하는데 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", New Exception("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."), 0)
        retValue = False
        GoTo exit_Sub
      End If
      Dim strSQL As String = "SELECT 계정.내부계정코드, 일계.계정코드, 계정.계정명, 계정.차대변구분"
      strSQL = strSQL & ", sum(일계.차변금액) as 차변합계"
      strSQL = strSQL & ", sum(일계.대변금액) as 대변합계"
      strSQL = strSQL & ", sum(일계.잔액) as 잔액합계"
      strSQL = strSQL & " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계"
      strSQL = strSQL & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 일계.계정코드=계정.계정코드"
      strSQL = strSQL & " WHERE 일계.거래일자>=" & str시작일자
      strSQL = strSQL & " AND 일계.거래일자<=" & str종료일자
      ' Rows with 자료종류 '2' are always included. b기초잔액포함 adds '1' rows inside the same parentheses,
      ' so the OR stays bound by the date and 폐기여부 conditions.
      strSQL = strSQL & " AND (일계.자료종류='2'"
      If b기초잔액포함 Then strSQL = strSQL & " OR 일계.자료종류='1'"
      strSQL = strSQL & ")"
      strSQL = strSQL & " AND 일계.폐기여부='N'"
      ' Gives one result row per account, ordered by 내부계정코드. Because of the LEFT JOIN, a 일계
      ' account without a 계정 row still appears, with null 계정 columns.
      strSQL = strSQL & " GROUP BY 계정.내부계정코드, 일계.계정코드, 계정.계정명, 계정.차대변구분"
      strSQL = strSQL & " ORDER BY 계정.내부계정코드"
      DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
      odbcCmd.CommandText = strSQL
      ds.Clear()
      da.SelectCommand = odbcCmd
      da.Fill(ds, "1")
      rowCount = ds.Tables("1").Rows.Count
      ' Each page holds ROW_DATA_COUNT rows. 46 results give Fix(45/46)+1 = 1 page and 47 give
      ' Fix(46/46)+1 = 2. With no results the formula still gives 1, so one blank page of rows is
      ' allocated but nothing is drawn.
      m_pageCount = CInt(Fix((rowCount - 1) / ROW_DATA_COUNT) + 1)
      m_spread시산표.ActiveSheet.RowCount = m_pageCount * ROW_COUNT
      Dim i As Integer
      Dim col, strTB계정명 As String
      Dim nValue, nPrevPage As Integer
      m_row = 0
      ' -1 marks that no page has started, so the first row draws a header without a preceding
      ' footer.
      nPrevPage = -1

      initData()
      For i = 0 To rowCount - 1
        row = ds.Tables("1").Rows(i)
        ' Result index i maps to page Fix(i/46)+1. For example, i = 45 is the last row of page 1,
        ' and i = 46 opens page 2.
        m_pageNo = CInt(Fix(i / ROW_DATA_COUNT) + 1)
        ' A page change closes the previous page with its footer before the new header. drawHeader
        ' then moves m_row to the new page's start.
        If Not m_pageNo = nPrevPage Then
          If Not nPrevPage = -1 Then
            retValue = drawFooter(nPrevPage)
            If Not retValue Then GoTo exit_Sub
          End If
          retValue = drawHeader()
          If Not retValue Then GoTo exit_Sub
        End If
        계정코드 = cls공통.checknull(row("계정코드"), "S")
        계정명 = cls공통.checknull(row("계정명"), "S")
        차변합계 = CDbl(cls공통.checknull(row("차변합계"), "D"))
        대변합계 = CDbl(cls공통.checknull(row("대변합계"), "D"))
        차변잔액 = 0
        대변잔액 = 0
        ' Both balances were cleared just above, so only the side named by 차대변구분 receives 잔액합계.
        ' Any value other than "차" or "대" leaves both balances at 0, while the sums still count
        ' toward the totals.
        strTB계정명 = Trim(cls공통.checknull(row("차대변구분"), "S"))
        If strTB계정명 = "차" Then
          차변잔액 = CDbl(cls공통.checknull(row("잔액합계"), "D"))
        Else
          If strTB계정명 = "대" Then
            대변잔액 = CDbl(cls공통.checknull(row("잔액합계"), "D"))
          End If
        End If
        차변총합계 = 차변총합계 + 차변합계
        차변총잔액 = 차변총잔액 + 차변잔액
        대변총합계 = 대변총합계 + 대변합계
        대변총잔액 = 대변총잔액 + 대변잔액
        retValue = drawData()
        If Not retValue Then GoTo exit_Sub
        nPrevPage = m_pageNo
      Next
      ' Closes the last page and is skipped when no rows were read. m_pageNo still holds the last
      ' row's page here.
      If Not nPrevPage = -1 Then
        retValue = drawFooter(m_pageNo)
        If Not retValue Then GoTo exit_Sub
      End If
    Catch ex As Exception
      retValue = False
      DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
      Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
    End Try
exit_Sub:
    DatabaseManager.resetodbcCmd(odbcCmd, odbcReader) '반드시 먼저 Close시킬 것
    Return retValue
  End Function
End Class
