' Fills two grids with statement figures, runs the login loop, and opens plugin forms and dialogs
' for this partial piece of frmMain. set작업통계 loads m_결산보고서 for g_작업환경.작업일자 and m_결산보고서_전일 for the
' day before. It then writes both sets of figures and their differences into spread작업통계 and
' spread시재. Permission checks through m_사용권한 decide which balance-sheet rows are written. The
' launch methods check a plugin key through g_작업환경.환경설정 and then open a form, while launch1100 and
' launch1200 reuse one dialog instance each.
Imports System.Data.SqlClient
Imports merchant._3
Imports 상품R2 = 상품관리R2.상품R2.클래스
Imports 결산보고서
Imports 환경설정
Imports 캘린더
Imports JRO
Imports MySql.Data.MySqlClient
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Runtime.Serialization.Formatters.Soap

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Layout: in spread작업통계, column 1 holds counts and column 2 amounts from m_결산보고서.전표. Columns 3
    ''' and 4 hold the same figures from m_결산보고서_전일, and column 5 holds the amount difference. In
    ''' spread시재, column 1 holds current balances, column 2 prior-day balances and column 3 their
    ''' difference.
    ''' </summary>
    Private Sub set작업통계()

        Try
            '' 현황 탭 먼저 처리
            If MainTabs.Tabs("작업통계").Visible = False Then Exit Sub

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Only row 0 of amount columns 2, 4 and 5 is blanked here, before the permission
            ' check. So when canRun2510 fails, those three cells are left empty instead of keeping
            ' earlier figures.
            With spread작업통계.ActiveSheet
                .Cells(0, 2).Text = ""
                .Cells(0, 4).Text = ""
                .Cells(0, 5).Text = ""
            End With

            ' A refusal jumps to exit_sub. That restores the cursor and skips all loading and grid
            ' writes.
            If canRun2510() = False Then GoTo exit_sub

            ' 보고서종류 is set to "1" just above, so the Select below always takes Case "1", with the
            ' start and end dates both equal to 작업일자.
            m_결산보고서.보고서종류 = "1"
            m_결산보고서_전일.보고서종류 = "1"

            m_결산보고서.시작일자 = Common.g_작업환경.작업일자
            m_결산보고서.종료일자 = Common.g_작업환경.작업일자

            Select Case m_결산보고서.보고서종류
                Case "1"
                    '' 기본값

                Case "2"
                    ' The "2" branch would widen the range to the whole month of 작업일자.
                    Dim 선택년 As Integer = g_작업환경.작업일자.Year
                    Dim 선택월 As Integer = g_작업환경.작업일자.Month

                    m_결산보고서.시작일자 = DateTime.Parse(Format(선택년, "0000") & "-" & Format(선택월, "00") & "-01")
                    ' The last day comes from Date.DaysInMonth. For example, month 4 gives
                    ' "-04-30", and month 2 of a leap year gives "-02-29". The yyyy-MM-dd string
                    ' built this way is then parsed back into a DateTime.
                    m_결산보고서.종료일자 = DateTime.Parse(Format(선택년, "0000") & "-" & Format(선택월, "00") & "-" & Format(Date.DaysInMonth(선택년, 선택월), "00"))

                Case Else
                    GoTo exit_sub
            End Select

            With m_결산보고서
                ' get시재 takes only the end date, so it reads balances as of that day, while get집계
                ' totals slips over the start-to-end range. If either returns False, the method
                ' leaves the grids unfilled.
                If .시재.get시재(ScreenId, .종료일자) = False Then GoTo exit_sub
                If .전표.get집계(ScreenId, .시작일자, .종료일자) = False Then GoTo exit_sub
            End With

            With m_결산보고서_전일
                ' The previous day comes from DateTime arithmetic, so month and year boundaries
                ' roll back correctly. Both start and end are set to that single day, so the
                ' prior-day totals cover one day only.
                Dim dt오늘 As DateTime = g_작업환경.작업일자
                dt오늘 = dt오늘.Subtract(TimeSpan.FromDays(1))

                .시작일자 = dt오늘
                .종료일자 = dt오늘
                If .시재.get시재(ScreenId, .종료일자) = False Then GoTo exit_sub
                If .전표.get집계(ScreenId, .시작일자, .종료일자) = False Then GoTo exit_sub
            End With


            Dim numbig As New FarPoint.Win.Spread.CellType.NumberCellType
            ' numbig is set up through cls공통.setNumCellValue with 0 and is used for every amount
            ' column. num건수 has zero decimal places, so counts display as whole numbers.
            cls공통.setNumCellValue(numbig, 0)

            Dim num건수 As New FarPoint.Win.Spread.CellType.NumberCellType
            num건수.DecimalPlaces = 0


            ' Every row of both sheets is locked, so the figures written below are display-only.
            For ii As Integer = 0 To Me.spread작업통계.ActiveSheet.RowCount - 1
                spread작업통계.ActiveSheet.Rows(ii).Locked = True
            Next ii

            For ii As Integer = 0 To Me.spread시재.ActiveSheet.RowCount - 1
                spread시재.ActiveSheet.Rows(ii).Locked = True
            Next ii


            With spread작업통계.ActiveSheet

                ' Cell types are assigned before any text is written, so each Text assignment
                ' below lands in a number cell of the matching type.
                .Columns(2).CellType = numbig
                .Columns(4).CellType = numbig
                .Columns(5).CellType = numbig

                .Columns(1).CellType = num건수
                .Columns(3).CellType = num건수


                ' Rows 0 to 11 get counts, but only rows 0 to 4 get amounts in columns 2, 4 and 5.
                .Cells(0, 1).Text = Me.m_결산보고서.전표.입금전표개수
                .Cells(1, 1).Text = Me.m_결산보고서.전표.출금전표개수
                .Cells(2, 1).Text = Me.m_결산보고서.전표.매입전표개수
                .Cells(3, 1).Text = Me.m_결산보고서.전표.매출전표개수

                .Cells(4, 1).Text = Me.m_결산보고서.전표.AS선출고개수
                .Cells(5, 1).Text = Me.m_결산보고서.전표.데모위탁전표개수
                .Cells(6, 1).Text = Me.m_결산보고서.전표.판매위탁전표개수
                .Cells(7, 1).Text = Me.m_결산보고서.전표.데모수탁전표개수
                .Cells(8, 1).Text = Me.m_결산보고서.전표.판매수탁전표개수
                .Cells(9, 1).Text = Me.m_결산보고서.전표.전표입력개수
                .Cells(10, 1).Text = Me.m_결산보고서.전표.전표수정개수
                .Cells(11, 1).Text = Me.m_결산보고서.전표.전표폐기개수

                .Cells(0, 2).Text = format_internal(Me.m_결산보고서.전표.입금금액합계)
                .Cells(1, 2).Text = format_internal(Me.m_결산보고서.전표.출금금액합계)
                .Cells(2, 2).Text = format_internal(Me.m_결산보고서.전표.매입금액합계)
                .Cells(3, 2).Text = format_internal(Me.m_결산보고서.전표.매출금액합계)
                .Cells(4, 2).Text = format_internal(Me.m_결산보고서.전표.AS선출고합계)


                .Cells(0, 3).Text = Me.m_결산보고서_전일.전표.입금전표개수
                .Cells(1, 3).Text = Me.m_결산보고서_전일.전표.출금전표개수
                .Cells(2, 3).Text = Me.m_결산보고서_전일.전표.매입전표개수
                .Cells(3, 3).Text = Me.m_결산보고서_전일.전표.매출전표개수
                .Cells(4, 3).Text = Me.m_결산보고서_전일.전표.AS선출고개수
                .Cells(5, 3).Text = Me.m_결산보고서_전일.전표.데모위탁전표개수
                .Cells(6, 3).Text = Me.m_결산보고서_전일.전표.판매위탁전표개수
                .Cells(7, 3).Text = Me.m_결산보고서_전일.전표.데모수탁전표개수
                .Cells(8, 3).Text = Me.m_결산보고서_전일.전표.판매수탁전표개수
                .Cells(9, 3).Text = Me.m_결산보고서_전일.전표.전표입력개수
                .Cells(10, 3).Text = Me.m_결산보고서_전일.전표.전표수정개수
                .Cells(11, 3).Text = Me.m_결산보고서_전일.전표.전표폐기개수

                .Cells(0, 4).Text = format_internal(Me.m_결산보고서_전일.전표.입금금액합계)
                .Cells(1, 4).Text = format_internal(Me.m_결산보고서_전일.전표.출금금액합계)
                .Cells(2, 4).Text = format_internal(Me.m_결산보고서_전일.전표.매입금액합계)
                .Cells(3, 4).Text = format_internal(Me.m_결산보고서_전일.전표.매출금액합계)
                .Cells(4, 4).Text = format_internal(Me.m_결산보고서_전일.전표.AS선출고합계)

                ' Column 5 is the current total minus the prior-day total. For example, 입금금액합계 of
                ' 1,000,000 today against 750,000 the day before shows 250,000, and a drop gives a
                ' negative number.
                .Cells(0, 5).Text = format_internal(Me.m_결산보고서.전표.입금금액합계 - Me.m_결산보고서_전일.전표.입금금액합계)
                .Cells(1, 5).Text = format_internal(Me.m_결산보고서.전표.출금금액합계 - Me.m_결산보고서_전일.전표.출금금액합계)
                .Cells(2, 5).Text = format_internal(Me.m_결산보고서.전표.매입금액합계 - Me.m_결산보고서_전일.전표.매입금액합계)
                .Cells(3, 5).Text = format_internal(Me.m_결산보고서.전표.매출금액합계 - Me.m_결산보고서_전일.전표.매출금액합계)
                .Cells(4, 5).Text = format_internal(Me.m_결산보고서.전표.AS선출고합계 - Me.m_결산보고서_전일.전표.AS선출고합계)
            End With

            ' spread시재 uses the same numbig type for balances and differences.
            With spread시재.ActiveSheet

                .Columns(1).CellType = numbig
                .Columns(2).CellType = numbig
                .Columns(3).CellType = numbig

                .Cells(0, 1).Text = format_internal(Me.m_결산보고서.시재.자산.현금잔액)
                .Cells(1, 1).Text = format_internal(Me.m_결산보고서.시재.자산.은행잔액)
                .Cells(2, 1).Text = format_internal(Me.m_결산보고서.시재.자산.외상매출금)
                .Cells(3, 1).Text = format_internal(Me.m_결산보고서.시재.자산.카드잔액)
                .Cells(4, 1).Text = format_internal(Me.m_결산보고서.시재.자산.받을어음)

                ' Rows 5 to 7, rows 9 to 11 and every ROW_시재_ row are written only when have모든권한
                ' is true. This method does not clear those rows, so without that permission they
                ' keep whatever text the sheet already had.
                If Me.m_사용권한.have모든권한 Then
                    .Cells(5, 1).Text = format_internal(Me.m_결산보고서.시재.자산.대여금)
                    .Cells(6, 1).Text = format_internal(Me.m_결산보고서.시재.자산.기타당좌자산)
                    .Cells(7, 1).Text = format_internal(Me.m_결산보고서.시재.자산.당좌자산합계)
                End If

                .Cells(8, 1).Text = format_internal(Me.m_결산보고서.시재.자산.재고자산)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(9, 1).Text = format_internal(Me.m_결산보고서.시재.자산.비유동자산)
                    .Cells(10, 1).Text = format_internal(Me.m_결산보고서.시재.자산.기타비유동자산)
                    .Cells(11, 1).Text = format_internal(Me.m_결산보고서.시재.자산.자산총계)
                End If

                ' Rows 12 to 14 are always written. The liability and equity rows below are
                ' addressed by ROW_시재_ constants rather than literal indexes.
                .Cells(12, 1).Text = format_internal(Me.m_결산보고서.시재.부채.외상매입금)
                .Cells(13, 1).Text = format_internal(Me.m_결산보고서.시재.부채.지급어음)
                .Cells(14, 1).Text = format_internal(Me.m_결산보고서.시재.부채.미지급금)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(ROW_시재_단기차입금, 1).Text = format_internal(Me.m_결산보고서.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 1).Text = format_internal(Me.m_결산보고서.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 1).Text = format_internal(Me.m_결산보고서.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 1).Text = format_internal(Me.m_결산보고서.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 1).Text = format_internal(Me.m_결산보고서.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 1).Text = format_internal(Me.m_결산보고서.시재.부채.유동부채합계)
                    .Cells(ROW_시재_비유동부채, 1).Text = format_internal(Me.m_결산보고서.시재.부채.비유동부채)
                    .Cells(ROW_시재_부채총계, 1).Text = format_internal(Me.m_결산보고서.시재.부채.부채총계)

                    .Cells(ROW_시재_자본금, 1).Text = format_internal(Me.m_결산보고서.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 1).Text = format_internal(Me.m_결산보고서.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 1).Text = format_internal(Me.m_결산보고서.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 1).Text = format_internal(Me.m_결산보고서.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 1).Text = format_internal(Me.m_결산보고서.시재.자본.자본총계)
                    ' The liabilities-plus-equity total is not read from the report. It is
                    ' computed here as 부채총계 + 자본총계.
                    .Cells(ROW_시재_부채와자본총계, 1).Text = format_internal(Me.m_결산보고서.시재.부채.부채총계 + Me.m_결산보고서.시재.자본.자본총계)
                End If


                .Cells(0, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.현금잔액)
                .Cells(1, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.은행잔액)
                .Cells(2, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.외상매출금)
                .Cells(3, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.카드잔액)
                .Cells(4, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.받을어음)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(5, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.대여금)
                    .Cells(6, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.기타당좌자산)
                    .Cells(7, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.당좌자산합계)
                End If

                .Cells(8, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.재고자산)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(9, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.비유동자산)
                    .Cells(10, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.기타비유동자산)
                    .Cells(11, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자산.자산총계)
                End If

                .Cells(12, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.외상매입금)
                .Cells(13, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.지급어음)
                .Cells(14, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.미지급금)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(ROW_시재_단기차입금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.유동부채합계)
                    .Cells(ROW_시재_비유동부채, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.비유동부채)
                    .Cells(ROW_시재_부채총계, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.부채총계)

                    .Cells(ROW_시재_자본금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 2).Text = format_internal(Me.m_결산보고서_전일.시재.자본.자본총계)
                    .Cells(ROW_시재_부채와자본총계, 2).Text = format_internal(Me.m_결산보고서_전일.시재.부채.부채총계 + Me.m_결산보고서_전일.시재.자본.자본총계)
                End If

                ' Column 3 follows the same permission gating as columns 1 and 2, so each
                ' difference appears only on rows whose inputs were shown.
                .Cells(0, 3).Text = format_internal(Me.m_결산보고서.시재.자산.현금잔액 - Me.m_결산보고서_전일.시재.자산.현금잔액)
                .Cells(1, 3).Text = format_internal(Me.m_결산보고서.시재.자산.은행잔액 - Me.m_결산보고서_전일.시재.자산.은행잔액)
                .Cells(2, 3).Text = format_internal(Me.m_결산보고서.시재.자산.외상매출금 - Me.m_결산보고서_전일.시재.자산.외상매출금)
                .Cells(3, 3).Text = format_internal(Me.m_결산보고서.시재.자산.카드잔액 - Me.m_결산보고서_전일.시재.자산.카드잔액)
                .Cells(4, 3).Text = format_internal(Me.m_결산보고서.시재.자산.받을어음 - Me.m_결산보고서_전일.시재.자산.받을어음)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(5, 3).Text = format_internal(Me.m_결산보고서.시재.자산.대여금 - Me.m_결산보고서_전일.시재.자산.대여금)
                    .Cells(6, 3).Text = format_internal(Me.m_결산보고서.시재.자산.기타당좌자산 - Me.m_결산보고서_전일.시재.자산.기타당좌자산)
                    .Cells(7, 3).Text = format_internal(Me.m_결산보고서.시재.자산.당좌자산합계 - Me.m_결산보고서_전일.시재.자산.당좌자산합계)
                End If

                .Cells(8, 3).Text = format_internal(Me.m_결산보고서.시재.자산.재고자산 - Me.m_결산보고서_전일.시재.자산.재고자산)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(9, 3).Text = format_internal(Me.m_결산보고서.시재.자산.비유동자산 - Me.m_결산보고서_전일.시재.자산.비유동자산)
                    .Cells(10, 3).Text = format_internal(Me.m_결산보고서.시재.자산.기타비유동자산 - Me.m_결산보고서_전일.시재.자산.기타비유동자산)
                    .Cells(11, 3).Text = format_internal(Me.m_결산보고서.시재.자산.자산총계 - Me.m_결산보고서_전일.시재.자산.자산총계)
                End If

                .Cells(12, 3).Text = format_internal(Me.m_결산보고서.시재.부채.외상매입금 - Me.m_결산보고서_전일.시재.부채.외상매입금)
                .Cells(13, 3).Text = format_internal(Me.m_결산보고서.시재.부채.지급어음 - Me.m_결산보고서_전일.시재.부채.지급어음)
                .Cells(14, 3).Text = format_internal(Me.m_결산보고서.시재.부채.미지급금 - Me.m_결산보고서_전일.시재.부채.미지급금)

                If Me.m_사용권한.have모든권한 Then
                    .Cells(ROW_시재_단기차입금, 3).Text = format_internal(Me.m_결산보고서.시재.부채.차입금 - Me.m_결산보고서_전일.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 3).Text = format_internal(Me.m_결산보고서.시재.부채.선수금 - Me.m_결산보고서_전일.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 3).Text = format_internal(Me.m_결산보고서.시재.부채.예수금 - Me.m_결산보고서_전일.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 3).Text = format_internal(Me.m_결산보고서.시재.부채.가수금 - Me.m_결산보고서_전일.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 3).Text = format_internal(Me.m_결산보고서.시재.부채.기타유동부채 - Me.m_결산보고서_전일.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 3).Text = format_internal(Me.m_결산보고서.시재.부채.유동부채합계 - Me.m_결산보고서_전일.시재.부채.유동부채합계)
                    .Cells(ROW_시재_비유동부채, 3).Text = format_internal(Me.m_결산보고서.시재.부채.비유동부채 - Me.m_결산보고서_전일.시재.부채.비유동부채)
                    .Cells(ROW_시재_부채총계, 3).Text = format_internal(Me.m_결산보고서.시재.부채.부채총계 - Me.m_결산보고서_전일.시재.부채.부채총계)

                    .Cells(ROW_시재_자본금, 3).Text = format_internal(Me.m_결산보고서.시재.자본.자본금 - Me.m_결산보고서_전일.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 3).Text = format_internal(Me.m_결산보고서.시재.자본.자본잉여금 - Me.m_결산보고서_전일.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 3).Text = format_internal(Me.m_결산보고서.시재.자본.이익잉여금 - Me.m_결산보고서_전일.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 3).Text = format_internal(Me.m_결산보고서.시재.자본.자본조정 - Me.m_결산보고서_전일.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 3).Text = format_internal(Me.m_결산보고서.시재.자본.자본총계 - Me.m_결산보고서_전일.시재.자본.자본총계)
                    ' This is the difference of the two sums. For example, if today 400 + 600 =
                    ' 1000 and the prior day's sum is 950, the cell shows 50.
                    .Cells(ROW_시재_부채와자본총계, 3).Text = format_internal((Me.m_결산보고서.시재.부채.부채총계 + Me.m_결산보고서.시재.자본.자본총계) - (Me.m_결산보고서_전일.시재.부채.부채총계 + Me.m_결산보고서_전일.시재.자본.자본총계))
                End If

            End With

' Both normal completion and every GoTo land here, so the wait cursor is always reset on the
' non-exception paths after it was set.
exit_sub:
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception

            ' The cursor is restored before the error message appears, because disErrMsg may
            ' block.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Shows one frmLogin instance up to three times (ii from 0 to 2). It returns True on the first
    ''' successful attempt and False on cancel or after three failures. With bLocked true, a cancel
    ''' also closes this main form.
    ''' </summary>
    Private Function processLogin(Optional ByVal bLocked As Boolean = False) As Boolean

        Dim frm As frmLogin


        frm = New frmLogin


        For ii As Integer = 0 To 2

            ' The flag is reset before each attempt, so a value left over from the previous dialog
            ' cannot count as success.
            frm.m_bSuccessful = False
            frm.m_bLocked = bLocked
            If bLocked Then
                ' The owner is attached only in locked mode, which ties the dialog to this form
                ' while it is locked.
                frm.Owner = Me
            End If

            frm.ShowDialog()
            If frm.m_bCancel Then
                processLogin = False
                ' When not locked, a cancel just ends the loop with a False result. When locked,
                ' the main form is closed as well.
                If bLocked = False Then

                Else
                    Me.Close()
                End If
                Exit For
            End If

            ' Assigning to the function name sets the return value. If all three attempts fail,
            ' the value from the last attempt, False, is returned.
            processLogin = frm.m_bSuccessful
            If processLogin Then Exit For

        Next ii


        ' This runs after every exit from the loop (success, cancel or exhausting the attempts),
        ' so the reused dialog is disposed exactly once.
        frm.Dispose()
        frm = Nothing

    End Function

    ''' <summary>
    ''' The key is checked with valid인증키4 against the company 사업자번호, 상호 and 플러그인_독립몰인증키. A failed
    ''' check only shows an information message. OrderSettlementForm opens modelessly either way.
    ''' </summary>
    Private Sub launch2710()

        Dim frm As OrderSettlementForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키4(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_독립몰인증키) Then
            b = True
        End If

        If b = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & "인증키가 없으면 자료 개수가 5개로 제한되며, 검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        frm = New OrderSettlementForm
        frm.Show()
    End Sub

    ''' <summary>
    ''' The valid인증키1 result is stored in b, but nothing depends on it, so OpenMarketSalesForm opens
    ''' with no message whether or not the key is valid.
    ''' </summary>
    Private Sub launch2720()

        Dim frm As OpenMarketSalesForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키1(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_G마켓인증키) Then
            b = True
        End If

        If b = False Then
        End If

        frm = New OpenMarketSalesForm
        frm.Show()
    End Sub

    ''' <summary>
    ''' This uses valid인증키5 with 플러그인_디어몰인증키. Like launch2710, it warns on failure and still opens
    ''' the form modelessly.
    ''' </summary>
    Private Sub launch2810()
        Dim frm As DearMallSalesForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키5(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_디어몰인증키) Then
            b = True
        End If

        If b = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & "인증키가 없으면 자료 개수가 5개로 제한되며, 검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        frm = New DearMallSalesForm
        frm.Show()

    End Sub
    ''' <summary>
    ''' This runs the same valid인증키5 check and key as launch2810 but opens SalesOrderForm, so one
    ''' key governs both forms.
    ''' </summary>
    Private Sub launch2820()
        Dim frm As SalesOrderForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키5(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_디어몰인증키) Then
            b = True
        End If

        If b = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & "인증키가 없으면 자료 개수가 5개로 제한되며, 검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        frm = New SalesOrderForm
        frm.Show()


    End Sub

    ''' <summary>
    ''' This checks 플러그인_다나와인증키 through valid인증키2. It warns on failure and opens OrderSalesForm
    ''' regardless.
    ''' </summary>
    Private Sub launch2920()

        Dim frm As OrderSalesForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_다나와인증키) Then
            b = True
        End If

        If b = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & "인증키가 없으면 자료 개수가 5개로 제한되며, 검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        frm = New OrderSalesForm
        frm.Show()
    End Sub

    Private Sub launch2929()

    End Sub

    ''' <summary>
    ''' Unlike the other launchers, a failed valid인증키3 check stops here and the form never opens.
    ''' With a valid key, DiscountSalesForm runs modally and is disposed as soon as it closes.
    ''' </summary>
    Private Sub launch2930()

        Dim frm As DiscountSalesForm
        Dim b As Boolean = False

        If g_작업환경.환경설정.valid인증키3(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_에누리인증키) Then
            b = True
        End If

        If b = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다.", MsgBoxStyle.Information)
            Exit Sub
        End If

        frm = New DiscountSalesForm
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub launch2939()

    End Sub


    ''' <summary>
    ''' EnsureDialog1100 is called before any member of Dialog1100 is touched. The caller id is
    ''' refreshed on every call. Show runs only when the dialog is hidden, so repeated calls reuse
    ''' the same instance rather than opening another.
    ''' </summary>
    Private Sub launch1100()
        Try

            EnsureDialog1100()
            Dialog1100.m_strCallerID = getScrId(ScreenId)
            If Dialog1100.Visible = False Then Dialog1100.Show()
            ' m_b오류발생 is read after Show, and focus is given only when that flag is False.
            If Dialog1100.m_b오류발생 = False Then
                Dialog1100.Focus()
            End If

        Catch ex As Exception
            ' On failure the dialog is disposed inside its own Try. An exception from Dispose is
            ' swallowed, so the original error still reaches disErrMsg.
            Try
                If Dialog1100 IsNot Nothing Then Dialog1100.Dispose()
            Catch ex_1 As Exception

            End Try

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as launch1100, applied to Dialog1200 through EnsureDialog1200.
    ''' </summary>
    Private Sub launch1200()
        Try

            EnsureDialog1200()
            Dialog1200.m_strCallerID = getScrId(ScreenId)
            If Dialog1200.Visible = False Then Dialog1200.Show()
            If Dialog1200.m_b오류발생 = False Then
                Dialog1200.Focus()
            End If

        Catch ex As Exception
            Try
                If Dialog1200 IsNot Nothing Then Dialog1200.Dispose()
            Catch ex_1 As Exception

            End Try

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


End Class
