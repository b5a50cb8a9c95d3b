''' <summary>
''' Builds a journal view from the ledger table and writes it to a FarPoint spread. Each method
''' concatenates a WHERE clause from 시작일자, 종료일자, data kind '0', the 전표종류 (and in the second method
''' 전표번호) values and an optional 검색어 OR-filter. It left-joins customer and account names, orders
''' rows by date, voucher number and ID, and walks them, inserting a "전표 합계" row whenever the
''' date/voucher key changes. The first method fills a twelve-column layout on the active sheet and
''' can restrict to unbalanced vouchers and add a grand total. The second fills a five-column layout
''' on a chosen sheet. Set the date and search fields before calling; 자료개수 reports detail rows
''' loaded.
''' </summary>
Public Class cls분개장
    Inherits cls계정원장

    ''' <summary>
    ''' Defaults to the minimum date, so callers set both bounds before loading; ToShortDateString
    ''' formats them in the current culture when building SQL.
    ''' </summary>
    Public 시작일자 As Date = Date.Parse("0001-01-01")    ''2015-01-01 형식
    Public 종료일자 As Date = Date.Parse("0001-01-01")    ''2015-12-31 형식
    ''' <summary>
    ''' Empty means no text filter; otherwise the text is LIKE-matched (as %text%) against customer
    ''' code, customer name, account name, 적요 and 비고, any one match being enough.
    ''' </summary>
    Public 검색어 As String = ""
    ''' <summary>
    ''' Reset to 0 at the start of each load and raised once per detail row; subtotal and total rows
    ''' are not counted.
    ''' </summary>
    Public 자료개수 As Integer = 0

    ''' <summary>
    ''' Indexed by COL_LIST; the default branch reads the row column with this name, while the 거래처,
    ''' 차변계정 and 대변계정 entries are not read because those columns use fixed column names instead.
    ''' </summary>
    Public strFieldList() As String = {"거래일자", "전표번호", "전표종류", "표시전표종류", "거래처코드", "적요", "차변계정", _
                                                "차변금액", "대변금액", "대변계정", "비고", "폐기여부"}
    ''' <summary>
    ''' Indexed by COL_LIST2; the 계정과목 entry is not read because that column shows 계정명.
    ''' </summary>
    Public strFieldList2() As String = {"적요", "계정과목", "차변금액", "대변금액", "비고"}

    ''' <summary>
    ''' Spread column indexes for the first layout; COUNT bounds the fill loop, so it must stay last
    ''' and equal the length of strFieldList.
    ''' </summary>
    Enum COL_LIST
        거래일자 = 0
        전표번호 = 1
        전표종류 = 2
        표시전표 = 3
        거래처 = 4
        적요 = 5
        차변계정 = 6
        차변금액 = 7
        대변금액 = 8
        대변계정 = 9
        비고 = 10
        폐기여부 = 11
        COUNT = 12
    End Enum

    ''' <summary>
    ''' Column indexes for the second layout, with COUNT matching the length of strFieldList2.
    ''' </summary>
    Enum COL_LIST2
        적요 = 0
        계정과목 = 1
        차변금액 = 2
        대변금액 = 3
        비고 = 4
        COUNT = 5
    End Enum

    Public Sub New()
        ' Passes an empty string to the base constructor.
        MyBase.New("")
    End Sub

    ''' <summary>
    ''' SQL 문자열 리터럴에 넣을 값의 따옴표와 역슬래시를 이스케이프한다.
    ''' </summary>
    Private Shared Function sql문자열(ByVal s As String) As String
        ' Doubles every backslash and every single quote, so a\b'c becomes a\\b''c, letting the
        ' value sit inside a '...' SQL literal.
        Return Replace(Replace(s, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' 지정한 기간의 분개장을 전표별로 스프레드에 표시한다. 
    ''' </summary>
    ''' <param name="scrid">화면 아이디. 오류 표시에 사용</param>
    ''' <param name="spread분개장">표시할 스프레드</param>
    ''' <returns>성공여부</returns>
    Public Function loadSpread분개장(ByVal scrid As String, ByRef spread분개장 As FarPoint.Win.Spread.FpSpread, _
                                    ByRef pb1 As ProgressBar, _
                                    Optional ByVal b불일치검색 As Boolean = False, _
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' Stays True unless the Try block throws.
        Dim bRtn As Boolean = True
        Dim odbc As New System.Data.Odbc.OdbcDataAdapter
        Dim cmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim rs As Data.DataRow
        Dim i As Integer, nCount As Integer
        Dim rd As System.Data.Odbc.OdbcDataReader = Nothing
        Dim nIndex As Integer
        Dim strsql As String, strsql1 As String, s필드 As String, s필터 As String, s거래처코드 As String

        Dim date1 As Date
        ' d5/d4 hold debit/credit of the current voucher, d6/d2 sum every loaded row, and d3/d1
        ' are the current row's amounts.
        Dim d1 As Double, d2 As Double, d3 As Double, d4 As Double, d5 As Double, d6 As Double
        Dim nNo As Integer
        ' date2 and n전표번호 hold the key of the voucher being accumulated, seeded from the first
        ' row.
        Dim date2 As Date = Nothing
        Dim n전표번호 As Integer = Nothing
        Dim s1 As String
        ' Escaped once and reused in every LIKE pattern.
        Dim s검색어 As String = sql문자열(검색어)

        Try
            자료개수 = 0

            ''스프레드에 출력
            spread분개장.ActiveSheet.RowCount = 0
            Application.DoEvents()

            ' Prepares cmd and rd; they are released by resetodbcCmd after the Try, and also
            ' inside the Catch on failure.
            DatabaseManager.setodbcCmd(cmd, rd)
            s필드 = "원장.*"
            ''쿼리 조건
            strsql = "원장.거래일자 >= " & DatabaseManager.DATE_QT & 시작일자.ToShortDateString & DatabaseManager.DATE_QT
            strsql = strsql & " and 원장.거래일자 <= " & DatabaseManager.DATE_QT & 종료일자.ToShortDateString & DatabaseManager.DATE_QT
            strsql = strsql & " and 원장.자료종류='0'"
            ' An empty 전표종류 leaves all voucher types in.
            If 전표종류 <> "" Then
                strsql = strsql & " and 원장.전표종류='" & sql문자열(전표종류) & "'"
            End If
            s필터 = ""
            If 검색어 <> "" Then
                ' Search pieces are joined with OR and, once complete, wrapped in parentheses and
                ' ANDed onto the date conditions.
                s필터 = " 원장.거래처코드 like '%" & s검색어 & "%'"
            End If
            ' With a separate customer master, its key and name column names come from configured
            ' field info; with no name column, an empty literal is selected so rs("거래처명") still
            ' exists.
            If g_작업환경.DB분리여부_거래처마스터 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    s거래처코드 = .거래처코드
                    If .거래처명 <> "" Then
                        s필드 = s필드 & ", 거래처." & .거래처명 & " as 거래처명"
                        If 검색어 <> "" Then
                            If s필터 <> "" Then
                                s필터 = s필터 & " or "
                            End If
                            s필터 = s필터 & " 거래처." & .거래처명 & " like '%" & s검색어 & "%'"
                        End If
                    Else
                        s필드 = s필드 & ", '' as 거래처명"
                    End If
                End With
            Else
                ' Otherwise the customer table uses fixed column names.
                s거래처코드 = "거래처코드"
                s필드 = s필드 & ", 거래처.거래처명 as 거래처명"
                If 검색어 <> "" Then
                    If s필터 <> "" Then
                        s필터 = s필터 & " or "
                    End If
                    s필터 = s필터 & " 거래처.거래처명 like '%" & s검색어 & "%'"
                End If
            End If

            ' The account table is joined twice: 계정 for the row's account and 계정2 for its counter
            ' account.
            s필드 = s필드 & ", 계정.계정명, 계정2.계정명 as 상대계정명"
            If 검색어 <> "" Then
                If s필터 <> "" Then
                    s필터 = s필터 & " or "
                End If
                s필터 = s필터 & " 계정.계정명 like '%" & s검색어 & "%'"
                s필터 = s필터 & " or 원장.적요 like '%" & s검색어 & "%'"
                s필터 = s필터 & " or 원장.비고 like '%" & s검색어 & "%'"
                strsql = strsql & " and (" & s필터 & ")"
            End If
            strsql1 = "select " & s필드 & " from "
            ' The inner query groups non-discarded kind-0 rows in the range by date and voucher
            ' number, keeps groups whose debit sum differs from credit sum (1000 vs 900 kept, 1000
            ' vs 1000 dropped), then joins back to fetch every row of those vouchers, discarded
            ' ones included.
            If b불일치검색 Then
                strsql1 = strsql1 & "(select a.* from"
                strsql1 = strsql1 & "     (select 거래일자, 전표번호, sum(차변금액), sum(대변금액) from " & TBLNAME_계정원장
                strsql1 = strsql1 & "         where 거래일자>=" & DatabaseManager.DATE_QT & 시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strsql1 = strsql1 & "         and 거래일자 <=" & DatabaseManager.DATE_QT & 종료일자.ToShortDateString & DatabaseManager.DATE_QT
                strsql1 = strsql1 & "         and 자료종류='0'"
                strsql1 = strsql1 & "         and 폐기여부='N'"
                strsql1 = strsql1 & "         group by 거래일자, 전표번호"
                strsql1 = strsql1 & "         having sum(차변금액) <> sum(대변금액)"
                strsql1 = strsql1 & "     ) b"
                strsql1 = strsql1 & " left join " & TBLNAME_계정원장 & " a on b.거래일자=a.거래일자 and b.전표번호=a.전표번호"
                strsql1 = strsql1 & ")"
            Else
                strsql1 = strsql1 & TBLNAME_계정원장
            End If
            strsql1 = strsql1 & " 원장"
            ' Left joins keep ledger rows that have no matching customer or account; their names
            ' come back null.
            strsql1 = strsql1 & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 on 원장.거래처코드=거래처." & s거래처코드 & ""
            strsql1 = strsql1 & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드"
            strsql1 = strsql1 & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정2 on 원장.상대계정코드=계정2.계정코드"
            strsql1 = strsql1 & " where " & strsql
            ' This order is required: a voucher change is detected only against the previous row,
            ' so unordered rows would split one voucher into several subtotals.
            strsql1 = strsql1 & " order by 원장.거래일자, 원장.전표번호, 원장.ID"

            cmd.CommandText = strsql1
            ds.Clear()
            odbc.SelectCommand = cmd
            ' All matching rows are loaded into dt before anything is drawn.
            odbc.Fill(dt)
            nCount = dt.Rows.Count()

            d5 = 0
            d4 = 0
            d6 = 0
            d2 = 0
            nIndex = 0

            ' pb1 may be Nothing, in which case no progress is shown.
            If pb1 IsNot Nothing Then
                pb1.Minimum = 0
                pb1.Maximum = 100
            End If

            For n행 = 0 To nCount - 1
                ' Updates only at multiples of 5 percent, e.g. with 40 rows n행 2 gives 5; nCount
                ' is nonzero inside the loop, and DoEvents keeps the form responsive.
                If (pb1 IsNot Nothing) And (CInt(n행 / nCount * 100) Mod 5 = 0) Then
                    pb1.Value = CInt(n행 / nCount * 100)
                    Application.DoEvents()
                End If
                rs = dt.Rows(n행)

                ' Makes sure a row exists at nIndex before cells are written there.
                If nIndex >= spread분개장.ActiveSheet.RowCount Then
                    spread분개장.ActiveSheet.AddRows(nIndex, 1)
                End If

                date1 = Date.Parse(cls공통.checknull(rs("거래일자"), "S"))
                nNo = cls공통.checknull(rs("전표번호"), "N")
                ' The first row seeds the voucher key, so no subtotal precedes it.
                If nIndex = 0 Then
                    date2 = date1
                    n전표번호 = nNo
                    d5 = 0
                    d4 = 0
                End If

                ' Rows (day 1, #1), (day 1, #1), (day 1, #2) give two detail rows, a subtotal at
                ' index 2, then the #2 row at index 3.
                If date1 <> date2 Or nNo <> n전표번호 Then
                    ''전표마다의 합계 행을 추가하고, 다음 전표로 넘어간다.
                    spread분개장.ActiveSheet.Rows(nIndex).BackColor = myCOLOR.COLOR_일계
                    spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.적요).Text = "전표 합계"
                    spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.차변금액).Text = cls작업환경.format_internal(d5)
                    spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.대변금액).Text = cls작업환경.format_internal(d4)
                    nIndex = nIndex + 1
                    If nIndex >= spread분개장.ActiveSheet.RowCount Then
                        spread분개장.ActiveSheet.AddRows(nIndex, 1)
                    End If
                    d5 = 0
                    d4 = 0

                    date2 = date1
                    n전표번호 = nNo
                End If

                For c = 0 To COL_LIST.COUNT - 1
                    s1 = ""
                    Select Case c
                        ' The stored voucher-type code is shown as its name.
                        Case COL_LIST.전표종류
                            s1 = cls전표.get전표종류명(cls공통.checknull(rs(strFieldList(c)), "S"))
                        Case COL_LIST.거래처
                            ' Shown as "name=code".
                            s1 = cls공통.checknull(rs("거래처명"), "S") & "=" & cls공통.checknull(rs("거래처코드"), "S")
                        ' Both account columns show the row's own account name, but only the one
                        ' whose amount is nonzero keeps it: debit 500, credit 0 fills 차변계정 and
                        ' blanks 대변계정.
                        Case COL_LIST.차변계정
                            s1 = cls공통.checknull(rs("계정명"), "S")
                            If CDbl(cls공통.checknull(rs("차변금액"), "D")) = 0 Then
                                s1 = ""
                            End If
                        Case COL_LIST.대변계정
                            s1 = cls공통.checknull(rs("계정명"), "S")
                            If CDbl(cls공통.checknull(rs("대변금액"), "D")) = 0 Then
                                s1 = ""
                            End If
                        Case COL_LIST.차변금액, COL_LIST.대변금액
                            s1 = cls작업환경.format_internal(CDbl(cls공통.checknull(rs(strFieldList(c)), "D")))
                        Case Else
                            ' An empty field name leaves the cell blank.
                            If strFieldList(c) <> "" Then
                                s1 = cls공통.checknull(rs(strFieldList(c)), "S")
                            End If
                    End Select

                    spread분개장.ActiveSheet.Cells(nIndex, c).Text = s1
                Next

                ' Each row's amounts feed both the voucher subtotal and the overall totals.
                d3 = CDbl(cls공통.checknull(rs("차변금액"), "D"))
                d1 = CDbl(cls공통.checknull(rs("대변금액"), "D"))
                d5 = d5 + d3
                d4 = d4 + d1
                d6 = d6 + d3
                d2 = d2 + d1

                자료개수 = 자료개수 + 1
                ' nIndex counts detail and subtotal rows alike, so it is the next free spread row.
                nIndex = nIndex + 1
            Next
            ''마지막 전표 합계 표시
            If nIndex > 0 Then
                If nIndex >= spread분개장.ActiveSheet.RowCount Then
                    spread분개장.ActiveSheet.AddRows(nIndex, 1)
                End If
                ' Closes the last voucher, which the loop never does because no later row changes
                ' the key.
                spread분개장.ActiveSheet.Rows(nIndex).BackColor = myCOLOR.COLOR_일계
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.적요).Text = "전표 합계"
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.차변금액).Text = cls작업환경.format_internal(d5)
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.대변금액).Text = cls작업환경.format_internal(d4)
                nIndex = nIndex + 1
                If nIndex >= spread분개장.ActiveSheet.RowCount Then
                    spread분개장.ActiveSheet.AddRows(nIndex, 1)
                End If
                ' The "일     계" row shows d6/d2, the sums over every loaded row.
                spread분개장.ActiveSheet.Rows(nIndex).BackColor = myCOLOR.COLOR_누계
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.적요).Text = "일     계"
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.차변금액).Text = cls작업환경.format_internal(d6)
                spread분개장.ActiveSheet.Cells(nIndex, COL_LIST.대변금액).Text = cls작업환경.format_internal(d2)
            End If

        Catch ex As Exception
            ' Returns False after showing the message; rows already written stay on the sheet.
            bRtn = False
            Call DatabaseManager.resetodbcCmd(cmd, rd)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Releases the command and reader on the normal path.
        Call DatabaseManager.resetodbcCmd(cmd, rd)
        Return bRtn
    End Function


    ''' <summary>
    ''' 지정한 기간의 분개장을 전표별로 지정한 시트에 표시한다. 
    ''' </summary>
    ''' <param name="scrid">화면 아이디</param>
    ''' <param name="spread분개장">표시할 스프레드</param>
    ''' <returns>성공여부</returns>
    Public Function loadSpread분개장2(ByVal scrid As String, ByRef spread분개장 As FarPoint.Win.Spread.FpSpread, ByVal nSheetNo As Integer, _
                                    ByRef pb1 As ProgressBar, _
                                    Optional ByVal b불일치검색 As Boolean = False, _
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' bRtn is never returned as False here, because the Catch rethrows.
        Dim bRtn As Boolean = True
        Dim odbc As New System.Data.Odbc.OdbcDataAdapter
        Dim cmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim rs As Data.DataRow
        Dim i As Integer, nCount As Integer
        Dim rd As System.Data.Odbc.OdbcDataReader = Nothing
        Dim nIndex As Integer
        Dim strsql As String, strsql1 As String, s필드 As String, s필터 As String, s거래처코드 As String

        Dim date1 As Date
        ' Only per-voucher totals are kept; this layout has no grand total.
        Dim d2 As Double, d3 As Double
        Dim nNo As Integer
        Dim date2 As Date = Nothing
        Dim n전표번호 As Integer = Nothing
        Dim s1 As String
        Dim s검색어 As String = sql문자열(검색어)

        Try
            자료개수 = 0

            ''스프레드에 출력
            spread분개장.Sheets(nSheetNo).RowCount = 0
            Application.DoEvents()

            DatabaseManager.setodbcCmd(cmd, rd)
            s필드 = "원장.*"
            ''쿼리 조건
            strsql = "원장.거래일자 >= " & DatabaseManager.DATE_QT & 시작일자.ToShortDateString & DatabaseManager.DATE_QT
            strsql = strsql & " and 원장.거래일자 <= " & DatabaseManager.DATE_QT & 종료일자.ToShortDateString & DatabaseManager.DATE_QT
            strsql = strsql & " and 원장.자료종류='0'"
            ' A nonzero 전표번호 limits the load to that voucher number, concatenated as a number.
            If 전표번호 <> 0 Then
                strsql = strsql & " and 원장.전표번호=" & 전표번호
            End If
            If 전표종류 <> "" Then
                strsql = strsql & " and 원장.전표종류='" & sql문자열(전표종류) & "'"
            End If
            s필터 = ""
            If 검색어 <> "" Then
                s필터 = " 원장.거래처코드 like '%" & s검색어 & "%'"
            End If
            If g_작업환경.DB분리여부_거래처마스터 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    s거래처코드 = .거래처코드
                    If .거래처명 <> "" Then
                        s필드 = s필드 & ", 거래처." & .거래처명 & " as 거래처명"
                        If 검색어 <> "" Then
                            If s필터 <> "" Then
                                s필터 = s필터 & " or "
                            End If
                            s필터 = s필터 & " 거래처." & .거래처명 & " like '%" & s검색어 & "%'"
                        End If
                    Else
                        s필드 = s필드 & ", '' as 거래처명"
                    End If
                End With
            Else
                ' Unlike the first method, 거래처명 is not added to the select list, since the
                ' five-column layout shows no customer; the join still lets the search match the
                ' name.
                s거래처코드 = "거래처코드"
                If 검색어 <> "" Then
                    If s필터 <> "" Then
                        s필터 = s필터 & " or "
                    End If
                    s필터 = s필터 & " 거래처.거래처명 like '%" & s검색어 & "%'"
                End If
            End If

            s필드 = s필드 & ", 계정.계정명, 계정2.계정명 as 상대계정명"
            If 검색어 <> "" Then
                If s필터 <> "" Then
                    s필터 = s필터 & " or "
                End If
                s필터 = s필터 & " 계정.계정명 like '%" & s검색어 & "%'"
                s필터 = s필터 & " or 원장.적요 like '%" & s검색어 & "%'"
                s필터 = s필터 & " or 원장.비고 like '%" & s검색어 & "%'"
                strsql = strsql & " and (" & s필터 & ")"
            End If
            ' Always the plain ledger table; there is no unbalanced-voucher option here.
            strsql1 = "select " & s필드 & " from "
            strsql1 = strsql1 & TBLNAME_계정원장
            strsql1 = strsql1 & " 원장"
            strsql1 = strsql1 & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 on 원장.거래처코드=거래처." & s거래처코드 & ""
            strsql1 = strsql1 & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드"
            strsql1 = strsql1 & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정2 on 원장.상대계정코드=계정2.계정코드"
            strsql1 = strsql1 & " where " & strsql
            strsql1 = strsql1 & " order by 원장.거래일자, 원장.전표번호, 원장.ID"
            cmd.CommandText = strsql1
            ds.Clear()
            odbc.SelectCommand = cmd
            odbc.Fill(dt)
            nCount = dt.Rows.Count()

            d3 = 0
            d2 = 0
            nIndex = 0

            If pb1 IsNot Nothing Then
                pb1.Minimum = 0
                pb1.Maximum = 100
            End If

            For n행 = 0 To nCount - 1
                ' Same 5-percent progress stepping as the first method.
                If (pb1 IsNot Nothing) And (CInt(n행 / nCount * 100) Mod 5 = 0) Then
                    pb1.Value = CInt(n행 / nCount * 100)
                    Application.DoEvents()
                End If
                rs = dt.Rows(n행)

                If nIndex >= spread분개장.Sheets(nSheetNo).RowCount Then
                    spread분개장.Sheets(nSheetNo).AddRows(nIndex, 1)
                End If

                date1 = Date.Parse(cls공통.checknull(rs("거래일자"), "S"))
                nNo = cls공통.checknull(rs("전표번호"), "N")
                ' The first row seeds the voucher key and clears the subtotals.
                If nIndex = 0 Then
                    date2 = date1
                    n전표번호 = nNo
                    d3 = 0
                    d2 = 0
                End If

                ' A key change writes the previous voucher's subtotal row and starts a new
                ' voucher.
                If date1 <> date2 Or nNo <> n전표번호 Then
                    ''전표마다의 합계 행을 추가하고, 다음 전표로 넘어간다.
                    spread분개장.Sheets(nSheetNo).Rows(nIndex).BackColor = myCOLOR.COLOR_일계
                    spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.적요).Text = "전표 합계"
                    spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.차변금액).Text = cls작업환경.format_internal(d3)
                    spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.대변금액).Text = cls작업환경.format_internal(d2)
                    nIndex = nIndex + 1
                    If nIndex >= spread분개장.Sheets(nSheetNo).RowCount Then
                        spread분개장.Sheets(nSheetNo).AddRows(nIndex, 1)
                    End If
                    d3 = 0
                    d2 = 0

                    date2 = date1
                    n전표번호 = nNo
                End If

                For c = 0 To COL_LIST2.COUNT - 1
                    s1 = ""
                    Select Case c
                        ' The 계정과목 column shows the joined account name, whatever the debit or
                        ' credit side.
                        Case COL_LIST2.계정과목
                            s1 = cls공통.checknull(rs("계정명"), "S")
                        Case COL_LIST2.차변금액, COL_LIST2.대변금액
                            s1 = cls작업환경.format_internal(CDbl(cls공통.checknull(rs(strFieldList2(c)), "D")))
                        Case Else
                            If strFieldList2(c) <> "" Then
                                s1 = cls공통.checknull(rs(strFieldList2(c)), "S")
                            End If
                    End Select

                    spread분개장.Sheets(nSheetNo).Cells(nIndex, c).Text = s1
                Next

                ' Amounts go only into the current voucher's subtotal.
                d3 = d3 + CDbl(cls공통.checknull(rs("차변금액"), "D"))
                d2 = d2 + CDbl(cls공통.checknull(rs("대변금액"), "D"))

                자료개수 = 자료개수 + 1
                nIndex = nIndex + 1
            Next
            ''마지막 전표 합계 표시
            If nIndex > 0 Then
                If nIndex >= spread분개장.Sheets(nSheetNo).RowCount Then
                    spread분개장.Sheets(nSheetNo).AddRows(nIndex, 1)
                End If
                spread분개장.Sheets(nSheetNo).Rows(nIndex).BackColor = myCOLOR.COLOR_일계
                spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.적요).Text = "전표 합계"
                spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.차변금액).Text = cls작업환경.format_internal(d3)
                spread분개장.Sheets(nSheetNo).Cells(nIndex, COL_LIST2.대변금액).Text = cls작업환경.format_internal(d2)
            End If

        Catch ex As Exception
            bRtn = False
            Call DatabaseManager.resetodbcCmd(cmd, rd)
            ' Wraps ex.ToString, so the caller sees the full exception text, stack trace included,
            ' as the message; the Return below is not reached.
            Throw New Exception(ex.ToString)
        End Try

        ' Releases the command and reader after a successful load.
        Call DatabaseManager.resetodbcCmd(cmd, rd)
        Return bRtn
    End Function


End Class
