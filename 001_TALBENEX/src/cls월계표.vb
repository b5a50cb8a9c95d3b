' Builds a paged monthly summary of account debits, credits and balances in a spread sheet.
' loadSpread월계표 takes the month from 거래일자, sums the daily account records by account, sizes the
' sheet to whole pages of ROW_COUNT rows, and then walks the results. On each page change it draws
' the previous page's footer and then a new header, and it draws one data row per account. All
' draw methods share the m_row cursor, which they advance, and the amount fields, which drawData
' writes out. drawFooter reuses drawData by loading the running totals into the per-row fields.
' Callers set 거래일자 before loading.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Public Class cls월계표

    Public className As Object = "월계표"

#Region "변수선언부"
    Public 거래일자 As Date
    Public 계정코드 As String
    Public 계정명 As String
    Public 차대변구분 As String
    ''' <summary>
    ''' Amounts for the row about to be drawn. The load loop and drawFooter set them, and drawData
    ''' reads them.
    ''' </summary>
    Public 차변합계, 차변잔액, 대변합계, 대변잔액 As Double
    ''' <summary>
    ''' Running totals over all rows drawn so far. They are cleared only once per load, so each
    ''' page's total row is cumulative up to that page.
    ''' </summary>
    Public 차변총합계, 차변총잔액, 대변총합계, 대변총잔액 As Double
    '--------------------------------------------------------


#End Region


#Region "가상변수선언부"
    Public Const MSG_제목 As String = "월 계 표"
    Public COLOR_LINE As Color = Color.Black


    '-- ROW --
    '행
    Public Const ROW_제목 As Integer = 0 '제목행
    Public Const ROW_HEIGHT_제목 As Integer = 33
    ''' <summary>
    ''' A page is ROW_COUNT rows: title at row 0, the period/page line at row 2, column captions at
    ''' rows 3 and 4, data at rows 5 to 50 (5 + 46), the total at row 51 and the company/time footer
    ''' at row 52.
    ''' </summary>
    Public Const ROW_날자 As Integer = 2 '날자표시행
    Public Const ROW_페이지 As Integer = 2 '페이지번호표시
    Public Const ROW_부제목_차대변 As Integer = 3 '차변, 대변 부제목 행
    Public Const ROW_부제목_합계잔액 As Integer = 4 '합계, 잔액 부제목 행
    Public Const ROW_합계금액 As Integer = 51 '합계금액행
    Public Const ROW_회사명 As Integer = 52
    Public Const ROW_FOOTER As Integer = 52 '바닥글표시행
    Public Const ROW_DATA_START As Integer = 5
    Public Const ROW_DATA_COUNT As Integer = 46
    Public Const ROW_COUNT As Integer = 53

    '-- COL --
    '열
    Public Const COL_제목 As Integer = 2 '제목열
    Public Const COL_날짜 As Integer = 0
    Public Const COL_회사명 As Integer = 0
    Public Const COL_페이지 As Integer = 4 '페이지열
    ''' <summary>
    ''' Column layout from left to right: debit balance, debit sum, account name, credit sum, credit
    ''' balance.
    ''' </summary>
    Public Const COL_차변잔액 As Integer = 0
    Public Const COL_차변합계 As Integer = 1
    Public Const COL_계정과목 As Integer = 2
    Public Const COL_대변합계 As Integer = 3
    Public Const COL_대변잔액 As Integer = 4
    Public Const COL_COUNT As Integer = 5

#End Region


#Region "윈도우변수선언부"
    ''' <summary>
    ''' Absolute sheet row cursor, counted from the top of the whole sheet rather than from the top
    ''' of the page.
    ''' </summary>
    Private m_row As Integer '행수
    Private m_pageNo As Integer '페이지번호
    Private m_pageCount As Integer '페이지갯수
    '---------------------------------------------
    Private m_spread월계표 As FarPoint.Win.Spread.FpSpread
    Private m_scrid As String
    '-----------------------------------------------
    Private lbd As New FarPoint.Win.LineBorderFactory
    Private tcell As New FarPoint.Win.Spread.CellType.TextCellType
    Private ncell As New FarPoint.Win.Spread.CellType.NumberCellType
    Private m_font As System.Drawing.Font
    '-----------------------------------------------
    Private str시작일자 As String
    Private str종료일자 As String

#End Region


#Region "메소드선언부"
    ''' <summary>
    ''' Resets the counters and empties the sheet. It needs m_spread월계표 to be assigned first.
    ''' </summary>
    Private Sub initFirst()

        Call cls공통.setNumCellValue(ncell, 0)

        m_row = 0
        m_pageNo = 0
        m_pageCount = 0
        m_spread월계표.ActiveSheet.RowCount = 0 '스프레드 초기화


    End Sub
    ''' <summary>
    ''' Cleared once per load, before the first row, so the totals accumulate over every page.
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
    ''' Draws the five header rows starting at m_row, and leaves m_row on the page's first data row:
    ''' 0 + 2 + 1 + 1 + 1 = 5.
    ''' </summary>
    Private Function drawHeader() As Boolean
        drawHeader = True

        Try


            '페이지번호
            m_pageNo = CInt((m_row + 1) / ROW_COUNT) + 1


            '-----------------------------'
            '-- 한페이지 첫부분 헤더 바닥글 --'
            '-----------------------------'


            '----------------------------------------------------------------
            '제목
            '----------------------------------------------------------------


            '제목 행셋업
            m_spread월계표.ActiveSheet.Rows(m_row).CellType = tcell '셀형태
            m_spread월계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            m_spread월계표.ActiveSheet.Rows(m_row).Height = 33
            m_spread월계표.ActiveSheet.Cells(m_row, COL_제목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            m_font = New Font("굴림체", 18, FontStyle.Regular) '폰트
            m_spread월계표.ActiveSheet.Cells(m_row, COL_제목).Font = m_font
            '텍스트
            m_spread월계표.ActiveSheet.Cells(m_row, COL_제목).Text = MSG_제목

            '-----------------------------------------------------------------
            '기간 & 페이지표시
            '-----------------------------------------------------------------

            m_row = m_row + 2


            '텍스트 행셋업
            m_spread월계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            m_spread월계표.ActiveSheet.Rows(m_row).CellType = tcell '셀형태

            '기간

            m_spread월계표.ActiveSheet.Cells(m_row, COL_날짜).ColumnSpan = 3 ' COL_날짜=0
            '텍스트
            m_spread월계표.ActiveSheet.Cells(m_row, COL_날짜).Text = "기간: " & str시작일자 & _
                                                                    " 부터 " & str종료일자 & _
                                                                    " 까지"

            '페이지
            m_spread월계표.ActiveSheet.Cells(m_row, COL_페이지).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            m_spread월계표.ActiveSheet.Cells(m_row, COL_페이지).Text = "페이지: " & CStr(m_pageNo) & "/" & CStr(m_pageCount)


            'Set border
            m_spread월계표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, False, False, True)
            '--
            '부제목
            '--

            m_row = m_row + 1 '다음 행으로 행번호 증가
            '행 서식지정
            m_spread월계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            m_spread월계표.ActiveSheet.Rows(m_row).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            m_spread월계표.ActiveSheet.Rows(m_row).CellType = tcell '셀형태

            '차변
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).ColumnSpan = 2 ' COL_차변잔액=0
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, True)
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "차 변"

            '계정과목
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).RowSpan = 2
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).CellType = tcell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).Text = "계 정 과 목"


            '대변
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).ColumnSpan = 2 ' COL_대변합계=3
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, True)
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "대 변"


            m_row = m_row + 1 '다음 행으로 행번호 증가

            '행 서식지정
            m_spread월계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            m_spread월계표.ActiveSheet.Rows(m_row).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            m_spread월계표.ActiveSheet.Rows(m_row).CellType = tcell '셀형태

            '차변
            'ㄴ잔액
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = "잔 액"
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)

            'ㄴ합계
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변합계).Text = "합 계"
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, False, False, True, False)

            '대변
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = "합 계"
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)

            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변잔액).Text = "잔 액"
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변잔액).Border = lbd.CreateLineBorder(COLOR_LINE, 1, True, False, False, False)

            m_row = m_row + 1


            'Set border
            m_spread월계표.ActiveSheet.Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, False)
            Dim cpx_border As New FarPoint.Win.ComplexBorderFactory
            '--------------------------------------------------------------


        Catch ex As Exception
            drawHeader = False
            ' Errors are reported here and False is returned, so the load loop stops.
            Call Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Writes the total row and the footer of page pageNo at fixed positions, whatever number of
    ''' data rows that page actually holds.
    ''' </summary>
    Private Function drawFooter(ByVal pageNo As Integer) As Boolean
        drawFooter = True
        Try


            차변잔액 = 차변총잔액
            차변합계 = 차변총합계
            계정명 = "합 계"
            대변잔액 = 대변총잔액
            대변합계 = 대변총합계

            '-----------------------------'
            '-- 한페이지 첫부분 헤더 바닥글 --'
            '-----------------------------'

            '행 증가
            m_row = (pageNo - 1) * ROW_COUNT + ROW_합계금액
            With m_spread월계표.ActiveSheet
                '행 서식지정
                .Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, 2, False, True, False, True)

                'Draw 행
                drawFooter = drawData()

                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell

                'Draw내용
                If Not Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then

                    .Cells(m_row, 0).Text = cls환경설정.GetDecodedManSangTable()

                    ' Under Option Strict Off the fractional row index is rounded to an Integer,
                    ' rounding halves to even: on page 1, 52 - 26.5 = 25.5 becomes row 26.
                    .Cells(m_row - 26.5, COL_제목).RowSpan = 5
                    .Cells(m_row - 26.5, COL_제목).Font = New Font("굴림체", 20, FontStyle.Bold, GraphicsUnit.Millimeter)

                    .Cells(m_row - 26.5, COL_제목).Text = cls환경설정.GetDecodedManSangTable()

                Else
                    .Cells(m_row, COL_회사명).Font = New Font("굴림", 11)
                    .Cells(m_row, COL_회사명).Text = Common.g_작업환경.회사정보.상호  '회사명
                End If
                ' The "u" format prints a sortable year-month-day, hour-minute-second stamp ending
                ' in Z without converting to UTC; the Z is removed.
                .Cells(m_row, COL_페이지).Text = Now.ToString("u").Replace("Z", "")

            End With '<- WITHEND

            '행증가
            m_row = m_row + 1

        Catch ex As Exception
            drawFooter = False
            Call Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Writes the current row fields to row m_row and advances m_row by one. The amount columns use
    ''' the number cell type, and the account name uses text centred in its column.
    ''' </summary>
    Private Function drawData() As Boolean
        drawData = True

        Try
            '행 서식지정
            m_spread월계표.ActiveSheet.Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center


            '(1)차변잔액
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).CellType = ncell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변잔액).Text = cls작업환경.format_internal(차변잔액)

            '(2)차변합계
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변합계).CellType = ncell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_차변합계).Text = cls작업환경.format_internal(차변합계)

            '(3)계정과목
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).CellType = tcell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            m_spread월계표.ActiveSheet.Cells(m_row, COL_계정과목).Text = 계정명

            '(4)대변합계
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).CellType = ncell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변합계).Text = cls작업환경.format_internal(대변합계)

            '(5)대변잔액
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변잔액).CellType = ncell
            m_spread월계표.ActiveSheet.Cells(m_row, COL_대변잔액).Text = cls작업환경.format_internal(대변잔액)

            '행증가
            m_row = m_row + 1

        Catch ex As Exception
            drawData = False
            Call Common.disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    '------------------------------------------------------------------------
    '  Spread Load
    '------------------------------------------------------------------------
    Public Function loadSpread월계표(ByVal scrid As String, ByRef spread월계표 As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread월계표 = True

        'DECL./////////////////////////////////////////////////////////////////////////

        '   DB.
        Dim sql As String 'SQL
        Dim cmd As Odbc.OdbcCommand '커맨드
        Dim rd As Odbc.OdbcDataReader '커맨드에 의해 리턴될 rowdata
        Dim da As New Odbc.OdbcDataAdapter()
        Dim ds As New DataSet

        '   loop
        Dim rcnt As Integer

        Dim dr As DataRow

        'ETC
        Dim dtemp1 As Date

        '체크
        Dim i As Integer


        '-1 이면 이전 페이지 없음
        Dim pre_pageNo As Integer = -1
        '------------------


        '------------
        Dim buf As String
        '------------


        '------------------------------
        '   기간은 매월 1일 부터 말일까지
        '------------------------------
        Dim dtemp1_year As Integer = 거래일자.Year
        Dim dtemp1_month As Integer = 거래일자.Month

        ' The period always runs from the first to the last day of 거래일자's month. DaysInMonth
        ' supplies the last day, for example 29 for February in a leap year.
        dtemp1 = Date.Parse(Format(dtemp1_year, "0000") & "-" & Format(dtemp1_month, "00") & "-01")

        Dim dtemp2 As Date




        dtemp2 = Date.Parse(Format(dtemp1_year, "0000") & _
                            "-" & Format(dtemp1_month, "00") & _
                            "-" & Format(DateTime.DaysInMonth(dtemp1_year, dtemp1_month), "00"))

        ' Dates are inserted into the SQL as literals, as year-month-day text whatever the current
        ' culture's short date pattern.
        str시작일자 = Common.g_작업환경.str날짜구분문자 & Format(dtemp1, "yyyy-MM-dd") & DatabaseManager.DATE_QT
        ' The period strings include the date delimiters. The same strings are used in the SQL and
        ' shown as-is in the header's period text.
        str종료일자 = Common.g_작업환경.str날짜구분문자 & Format(dtemp2, "yyyy-MM-dd") & DatabaseManager.DATE_QT


        m_scrid = scrid
        m_spread월계표 = spread월계표
        ' Must come after m_spread월계표 is assigned, because it clears that sheet.
        initFirst()

        Try

            ' On a connection failure, the message is shown and False is returned, leaving the
            ' sheet already emptied.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Call Common.disErrMsg(scrid, "오류: DB 서버에 연결하는데 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", New Exception("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."), 0)
                loadSpread월계표 = False
                Exit Try
            End If

            ' Sums debit, credit and balance per account over the month, counting only daily
            ' records of type '2' that are not marked discarded, ordered by the internal account
            ' code. With the LEFT JOIN, an account missing from the chart of accounts still
            ' appears, with empty name and side fields.
            sql = "" & _
                    "SELECT 계정.내부계정코드, 일계.계정코드, 계정.계정명, 계정.차대변구분, sum(일계.차변금액) as 차변합계, sum(일계.대변금액) as 대변합계, sum(일계.잔액) as 잔액합계" & _
                    " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계" & _
                    " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 일계.계정코드=계정.계정코드" & _
                    " WHERE 일계.거래일자>=" & str시작일자 & " AND 일계.거래일자<=" & str종료일자 & _
                          " AND 일계.자료종류='2'" & _
                          " AND 일계.폐기여부='N'" & _
                    " GROUP BY 계정.내부계정코드, 일계.계정코드, 계정.계정명, 계정.차대변구분" & _
                    " ORDER BY 계정.내부계정코드"

            Call DatabaseManager.setodbcCmd(cmd, rd)
            cmd.CommandText = sql

            ds.Clear()

            da.SelectCommand = cmd
            ' All rows are loaded before drawing so that the row count, and with it the page
            ' count, is known in advance.
            da.Fill(ds, "1")

            rcnt = ds.Tables("1").Rows.Count
            ' For example, 46 rows give Fix(45/46) + 1 = 1 page, and 47 rows give 2 pages. With 0
            ' rows, Fix(-1/46) is 0, so one blank page is still allocated.
            m_pageCount = VB.Fix((rcnt - 1) / ROW_DATA_COUNT) + 1


            '스프레드의 전체 페이지를 미리 만들어 놓는다.
            m_spread월계표.ActiveSheet.RowCount = m_pageCount * ROW_COUNT

            '초기화
            m_row = 0

            pre_pageNo = -1

            Call initData()

            '실제 스프레드에 뿌린다.
            For i = 0 To rcnt - 1

                'row데이타에 접근
                dr = ds.Tables("1").Rows(i)

                ' Each page holds 46 data rows: i = 45 is still on page 1, and i = 46 starts page
                ' 2.
                m_pageNo = VB.Fix(i / ROW_DATA_COUNT) + 1

                ' On a page change, the previous page's footer is drawn before the new header. The
                ' -1 marker skips the footer before the first page.
                If m_pageNo <> pre_pageNo Then

                    If pre_pageNo <> -1 Then
                        loadSpread월계표 = drawFooter(pre_pageNo)
                        If loadSpread월계표 = False Then
                            Exit Try '작업중단.
                        End If
                    End If
                    '머리글.
                    loadSpread월계표 = drawHeader()
                    If loadSpread월계표 = False Then
                        Exit Try '작업중단.
                    End If
                End If

                계정코드 = cls공통.checknull(dr.Item("계정코드"), "S")
                계정명 = cls공통.checknull(dr.Item("계정명"), "S")

                '행단위 작업
                차변합계 = CDbl(cls공통.checknull(dr.Item("차변합계"), "D"))
                대변합계 = CDbl(cls공통.checknull(dr.Item("대변합계"), "D"))
                차변잔액 = 0
                대변잔액 = 0

                ' The balance goes into the debit or credit column according to the account's
                ' side. Any other side value leaves both balances at 0, so that balance is also
                ' left out of the totals.
                buf = Trim(cls공통.checknull(dr.Item("차대변구분"), "S"))
                If buf = "차" Then
                    차변잔액 = CDbl(cls공통.checknull(dr.Item("잔액합계"), "D"))
                ElseIf buf = "대" Then
                    대변잔액 = CDbl(cls공통.checknull(dr.Item("잔액합계"), "D"))
                Else
                End If

                차변총합계 = 차변총합계 + 차변합계
                차변총잔액 = 차변총잔액 + 차변잔액
                대변총합계 = 대변총합계 + 대변합계
                대변총잔액 = 대변총잔액 + 대변잔액

                loadSpread월계표 = drawData()
                If loadSpread월계표 = False Then
                    Exit Try '작업중단.
                End If

                pre_pageNo = m_pageNo
            Next i '루프

            ' Only the last page's footer is drawn here. With no rows, nothing is drawn, the blank
            ' pre-sized sheet stays and True is returned.
            If rcnt > 0 Then
                loadSpread월계표 = drawFooter(m_pageNo)
                If loadSpread월계표 = False Then
                    Exit Try
                End If
            End If

        Catch ex As Exception
            loadSpread월계표 = False
            ' After a failure the reset also runs again below the Try block.
            Call DatabaseManager.resetodbcCmd(cmd, rd)
            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        ' Runs on every path, including the early exits through Exit Try.
        Call DatabaseManager.resetodbcCmd(cmd, rd)

    End Function
#End Region
End Class
