Imports System.Data.Odbc

Imports FarPoint.Win.Spread

Partial Public Class cls거래처원장

#Region " Sub Routines: 화면조작 "

#Region	" Sub Routine :	거래처외상잔액-통합 "

	''' <summary>
	''' Fills the partner credit balance grid for one site or for all sites combined. It also fills
	''' 현재잔액 from the shown rows and 기초잔액 from the opening rows. Errors come back as a thrown
	''' Exception.
	''' </summary>
	Public Function loadspread거래처외상잔액_통합(ByRef spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread, _
												ByRef 기초잔액 As cls누계금액, ByRef 현재잔액 As cls누계금액, _
												Optional ByVal b폐기여부 As Boolean = False, _
												Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing) As Boolean

        ' The one command and reader pair is reused for every query in this function: the site
        ' list, the largest credit-day count, the combined UNION query and each site's
        ' opening-balance query. The reader is closed after each read so the command can run its
        ' next query, and resetodbcCmd releases both on every exit path.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        ' The progress bar exists only when a status bar is passed in. Every later use first
        ' checks IsNothing(pb), and the bar is disposed on both the normal exit and the error
        ' exit.
        Dim pb As ProgressBar


        ' Starts True and is set to False only in the Catch block, which then throws. So whenever
        ' the function returns a value, that value is True, including after the early exit that
        ' leaves the grid empty.
        Dim bResut As Boolean = True

        ' The adapter and this table are used twice. First they hold the site list. Then, after
        ' the rows are cleared, they hold the combined result that fills the grid.
        Dim da As New OdbcDataAdapter
        Dim dt_사업장정보 As New DataTable
        Dim dr_사업장정보 As DataRow

        ' Upper bound of the three parallel site arrays, so a list of three sites gives 2. Both
        ' site loops run only while the index is at most this value.
        Dim i사업장건수 As Integer

        Dim strRes() As String
        ' strRes_Sub holds site names and strRes_Sub2 site codes, at the same index as the table
        ' prefix in strRes.
        Dim strRes_Sub(), strRes_Sub2() As String
        Dim strSQL As String

        ' Holds the partner-table column that the current site maps to 고객담당자, or an empty string.
        ' When it is empty, the staff column, the staff filter and the staff grouping all use
        ' 여신.고객담당자 instead.
        Dim strDebtFields As String = ""
        ' rowCnt is the next grid row to write, grid2nd_rowCnt is the number of result rows, and
        ' iCol is the grid column being filled.
        Dim rowCnt, grid2nd_rowCnt, iCol As Integer

        Dim str날짜구분문자 As String = Common.g_작업환경.str날짜구분문자

        ' Rebuilt for each site from clsH, so each site's joins use that site's own partner key
        ' column name.
        Dim str거래처코드0 As String = ""
        Dim str거래처코드 As String
        Dim strSangho, strCond거래처 As String

        Dim str폐기여부 As String

        ' Stays 0 unless 검색조건_b수금예정액표시 is set. It is then taken from the credit-limit table, or
        ' from 검색조건_여신한도일수 as a fallback.
        Dim i여신잔여일수 As Integer = 0
        ' Created with an empty code and loaded by read레코드 only when a site code is chosen. Its
        ' DB명 and DB소유자명 then give the prefix of that site's tables.
        Dim cls거래처 As New cls사업장정보("")

        ' Holds a prefix shaped like db.owner. and is compared, ignoring case, with the prefixes
        ' in strRes to find which site to start from.
        Dim str사업장DB As String = "" '사업장DB

        Dim strFields_new() As String
        ' strFields_new maps each grid column index to the result column that the column shows. A
        ' column whose entry is empty stays blank unless a case in the fill loop builds its text
        ' from fixed column names.
        strFields_new = strFieldsArray_외상잔액_통합

        ' These dates, and their replacements from 검색조건_기준일자, are inserted into the SQL text as
        ' they are, without DATE_QT. Dates taken straight from 검색조건_기준일자 are wrapped in DATE_QT
        ' wherever they are used.
        Dim str기초일자 As String = DatabaseManager.cls기준일자종류.get기초일자()
        Dim str현재일자 As String = DatabaseManager.cls기준일자종류.get현재일자()
        ' A 기준일자 replaces the default opening and current dates with ones derived from it.
        If 검색조건_b기준일자 = True Then
            str기초일자 = cls공통.getStr기초일자(검색조건_기준일자)
            str현재일자 = cls공통.getStr기말일자(검색조건_기준일자)
        End If


        ' i사업장index is shared by the site search and the build loop. The search leaves it on the
        ' chosen site, and the build loop starts from that index. i123 is a plain row counter.
        Dim i사업장index, i123 As Integer           '사업장
        ' These doubles are reused for different amounts by the grid cases. In the balance
        ' columns, dbl매입 holds the debit total and dbl매출 the credit total of whichever side the
        ' column shows.
        Dim dbl외상잔액, dbl기초외상잔액, dbl기초매입금액, dbl기초매출금액 As Double
        Dim dbl매출, dbl매입 As Double
        Dim dbl기초외상매출잔액, dbl매입금액 As Double
        Dim str값 As String
        Dim clsH As cls거래처마스터_필드정보
        ' str거래처조건 first holds the search terms. In 기준일자 mode, the partner-type test for the outer
        ' WHERE is also added to it.
        Dim str거래처조건, str거래처서브쿼리 As String
        Dim dateSub As DateTime
        Dim str기준일자_후방이동 As String
        Dim date전월말일자 As DateTime
        Dim str검색어, str고객담당자 As String

        ' Any failure inside is caught once. The grid is then shown again, the progress bar is
        ' disposed, and a new Exception carrying the original's text is thrown to the caller.
        Try
            기초잔액.init()
            현재잔액.init()

            str폐기여부 = "N"
            If b폐기여부 Then
                str폐기여부 = "Y"
            End If

            str거래처코드 = ""
            ' The grid stays hidden while rows are added. Both the normal path and the error path
            ' show it again.
            spread거래처외상잔액.Visible = False
            ' Setting RowCount to 0 drops the rows of any earlier load, so rows from two calls
            ' never mix. New rows are inserted one at a time as the results are read.
            With spread거래처외상잔액.ActiveSheet
                .RowCount = 0
            End With
            If IsNothing(sb1) = False Then
                ' The bar is parented to the status bar so that it shows inside it. Its Value is
                ' later set as a whole percentage of the rows filled.
                pb = cls공통.newProgressBar(Nothing)
                pb.Parent = sb1
                pb.Visible = True
            End If

            ' A chosen site code reads that site's database name and owner. Without one, the
            ' working database is used, with the dbo owner on MSSQL.
            If 조건_사업장코드 <> "" Then
                If cls거래처.read레코드(조건_사업장코드) = False Then
                    ' When the site record cannot be read, all queries are skipped and the
                    ' function ends with an empty grid.
                    GoTo EXIT_FUNC
                End If
                ' A chosen site uses its own database name, followed by the owner when one is
                ' stored. For example, a database db with owner o gives db.o before the trailing
                ' dot is added.
                str사업장DB = cls거래처.DB명
                If cls거래처.DB소유자명 <> "" Then
                    str사업장DB = str사업장DB & "." & cls거래처.DB소유자명
                End If
            Else
                str사업장DB = Common.g_작업환경.DB명
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    str사업장DB = str사업장DB & ".dbo"
                End If
            End If

            ' The trailing dot lets table names be appended directly, as db.owner.table.
            str사업장DB = str사업장DB & "."

            ' setodbcCmd prepares cmd and dr. Both are handed to resetodbcCmd when the function
            ' ends, whether it ends normally or through the Catch block.
            Call DatabaseManager.setodbcCmd(cmd, dr)
            ' Allows up to 900 seconds, because the combined query can span several site
            ' databases.
            cmd.CommandTimeout = 900

            ' strRes, strRes_Sub and strRes_Sub2 share indexes, ordered by site code: table
            ' prefix, site name and site code.
            strSQL = "SELECT 사업장코드, 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL += " ORDER BY 사업장코드"
            ' The adapter runs the site query on the shared command and fills dt_사업장정보 with one
            ' row per site, ordered by site code.
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt_사업장정보)
            ' With no site rows, the arrays are never allocated, so the IsArray check below
            ' reports False and the site count stays at -1.
            If dt_사업장정보.Rows.Count > 0 Then
                ReDim strRes(dt_사업장정보.Rows.Count - 1)
                ReDim strRes_Sub(dt_사업장정보.Rows.Count - 1)
                ReDim strRes_Sub2(dt_사업장정보.Rows.Count - 1)
                For i123 = 0 To dt_사업장정보.Rows.Count - 1
                    dr_사업장정보 = dt_사업장정보.Rows(i123)
                    ' An owner gives the prefix db.owner. and a blank owner gives db. This is the
                    ' same shape as str사업장DB, so the two can be compared directly.
                    If cls공통.checknull(dr_사업장정보.Item("DB소유자명"), "S") <> "" Then
                        strRes(i123) = cls공통.checknull(dr_사업장정보.Item("DB명"), "S") & "." & cls공통.checknull(dr_사업장정보.Item("DB소유자명"), "S")
                    Else
                        strRes(i123) = cls공통.checknull(dr_사업장정보.Item("DB명"), "S")
                    End If
                    strRes(i123) = strRes(i123) & "."
                    ' Site name and site code are stored at the same index as the prefix, so each
                    ' SELECT branch can tag its rows with the right site.
                    strRes_Sub(i123) = cls공통.checknull(dr_사업장정보.Item("사업장명"), "S")
                    strRes_Sub2(i123) = cls공통.checknull(dr_사업장정보.Item("사업장코드"), "S")
                Next
            End If
            ' Only the rows are removed here. The same table is filled again with the combined
            ' result.
            dt_사업장정보.Clear()

            i사업장index = 0
            ' With no sites, the count stays -1, so the site loops run no pass.
            i사업장건수 = -1
            If IsArray(strRes) = True Then
                i사업장건수 = UBound(strRes)
            End If

            ' A chosen site, or a single-site run without combining, moves the index to the site
            ' whose prefix matches str사업장DB. A combined run with no site code keeps the index at
            ' 0, so the build loop starts with the first site by code and adds every site.
            If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                For i사업장index = 0 To i사업장건수  '사업장 for문 start
                    ' If no prefix matches, the index ends one past the last site and the loop
                    ' below builds no SELECT.
                    If strRes(i사업장index).ToLower = str사업장DB.ToLower Then
                        Exit For
                    End If
                Next
            End If


            If 검색조건_b수금예정액표시 = True Then
                strSQL = "SELECT MAX(여신일수) AS 최대여신한도일수"
                strSQL = strSQL & " FROM " & cls거래처여신한도.TBLNAME_거래처여신한도
                cmd.CommandText = strSQL
                ' A MAX query without GROUP BY returns one row even when the table is empty. That
                ' row then holds a null value.
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    ' The largest credit-day count among all partners. When there is none, or it
                    ' is not positive, 검색조건_여신한도일수 is used instead.
                    i여신잔여일수 = CInt(CDbl(cls공통.checknull(dr.Item("최대여신한도일수"), "N")))
                End If
                dr.Close()
                If i여신잔여일수 <= 0 Then
                    i여신잔여일수 = CInt(검색조건_여신한도일수)
                End If
            End If

            str기준일자_후방이동 = ""
            dateSub = 검색조건_기준일자.Subtract(New TimeSpan(i여신잔여일수, 0, 0, 0)) ' - i여신잔여일수
            str기준일자_후방이동 = DatabaseManager.DATE_QT & dateSub.ToShortDateString & DatabaseManager.DATE_QT

            ' Quotes are doubled for SQL string literals. MySQL also treats a backslash as an
            ' escape, so backslashes are doubled there.
            str검색어 = Replace(검색조건_검색어, "'", "''")
            str고객담당자 = Replace(검색조건_고객담당자, "'", "''")
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str검색어 = Replace(str검색어, "\", "\\")
                str고객담당자 = Replace(str고객담당자, "\", "\\")
            End If

            ' One field-information object serves every site. get사용레코드 is called with each site's
            ' prefix before that site's mapped column names and str테이블명 are read, so the names
            ' always belong to the site being built.
            clsH = New cls거래처마스터_필드정보
            ' An empty strSQL marks the first branch, which gets no UNION in front of it.
            strSQL = ""
            Do While i사업장index <= i사업장건수 '사업장 for문
                ' After the loop, str사업장DB still holds the prefix of the last site built. The
                ' opening-balance pass relies on this in single-site runs.
                str사업장DB = strRes(i사업장index)
                ' Each site adds one SELECT joined by UNION, so every branch must produce the same
                ' columns in the same order. UNION also drops rows that are identical in every
                ' column. The site name and site code literals keep rows from different sites
                ' apart.
                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.CrLf & " UNION " & ControlChars.CrLf
                End If

                ' Both conditions are rebuilt for each site, because each site can map different
                ' column names.
                str거래처조건 = ""
                strCond거래처 = ""

                ' Loads this site's mapping of partner columns, including str테이블명 and the key
                ' column used in the joins.
                clsH.get사용레코드(str사업장DB)
                With clsH
                    '거래처
                    strSangho = "거래처."
                    ' An empty field name means this site's partner table has no such column. The
                    ' '' literal keeps the column list identical across the UNION branches.
                    If .거래처명 <> "" Then
                        ' Each entry starts with a comma because the whole list is appended right
                        ' after 원장집계.거래처코드 in the SELECT list. This gives a column list such as
                        ' 거래처코드, 거래처명, 상호 and so on.
                        strCond거래처 = strCond거래처 & "," & strSangho & .거래처명 & " as 거래처명"
                    Else
                        strCond거래처 = strCond거래처 & ",'' as 거래처명"
                    End If
                    '상호
                    If .상호 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .상호 & " as 상호"
                    Else
                        strCond거래처 = strCond거래처 & ",'' as 상호"
                    End If
                    '사업자번호
                    If .사업자번호 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .사업자번호 & " as 사업자번호"
                    Else
                        strCond거래처 = strCond거래처 & ",'' as 사업자번호"
                    End If
                    '대표자명
                    If .대표자명 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .대표자명 & " as 대표자명"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 대표자명"
                    End If
                    '대표자긴급전화
                    If .대표자긴급전화 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .대표자긴급전화 & " as 대표자긴급전화"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 대표자긴급전화"
                    End If
                    '전화
                    If .전화 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .전화 & " as 전화"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 전화"
                    End If
                    '긴급전화
                    If .긴급전화 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .긴급전화 & " as 긴급전화"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 긴급전화"
                    End If
                    '담당자명
                    If .담당자명 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .담당자명 & " as 담당자명"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as  담당자명"
                    End If
                    '담당자긴급전화
                    If .담당자긴급전화 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .담당자긴급전화 & " as 담당자긴급전화"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 담당자긴급전화"
                    End If
                    '주소
                    If .주소 <> "" Then
                        strCond거래처 = strCond거래처 & "," & strSangho & .주소 & " as 주소"
                    Else
                        strCond거래처 = strCond거래처 & ", '' as 주소"
                    End If

                    ' A LIKE term is added only for the column named by 검색조건_검색항목, and only when
                    ' this site maps that column. The test `.X = "" = False` reads as (.X = "") =
                    ' False, which means the column is mapped. Since 검색항목 equals at most one of
                    ' these names, at most one term is built per site. An item not listed here
                    ' builds none.
                    If 검색조건_검색어 <> "" Then
                        If 검색조건_검색항목 = "거래처코드" And _
                            (.거래처코드 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            ' The word is wrapped in % on both sides, so it matches anywhere in
                            ' the value. The search word ab matches both abc and xab.
                            str거래처조건 = str거래처조건 & " " & strSangho & .거래처코드 & " like '%" & str검색어 & "%'"
                        End If
                        If 검색조건_검색항목 = "거래처명" And _
                            (.거래처명 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            str거래처조건 = str거래처조건 & " " & strSangho & .거래처명 & " like '%" & str검색어 & "%'"
                        End If
                        If 검색조건_검색항목 = "상호" And _
                            (.상호 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            str거래처조건 = str거래처조건 & " " & strSangho & .상호 & " like '%" & str검색어 & "%'"
                        End If
                        If 검색조건_검색항목 = "대표자명" And _
                            (.대표자명 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            str거래처조건 = str거래처조건 & " " & strSangho & .대표자명 & " like '%" & str검색어 & "%'"
                        End If
                        If 검색조건_검색항목 = "주소" And _
                            (.주소 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            str거래처조건 = str거래처조건 & " " & strSangho & .주소 & " like '%" & str검색어 & "%'"
                        End If
                        If 검색조건_검색항목 = "전화" And _
                            (.전화 = "" = False) Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " or "
                            End If
                            str거래처조건 = str거래처조건 & " " & strSangho & .전화 & " like '%" & str검색어 & "%'"
                        End If
                    End If


                    ' The staff column comes from the partner table when it maps one, otherwise
                    ' from the credit-limit table. The alias is added only when the mapped column
                    ' has a different name.
                    strDebtFields = .고객담당자

                    ' Every branch starts with the staff column, so 고객담당자 is always the first
                    ' result column and can be used in the final ORDER BY.
                    strSQL = strSQL & "SELECT "
                    If strDebtFields <> "" Then
                        '거래처.고객담당자
                        strSQL = strSQL & " 거래처." & strDebtFields
                        ' A mapped name of 고객담당자 already carries that name, and any other name is
                        ' renamed. The result column is therefore 고객담당자 in every case, just as it
                        ' is for 여신.고객담당자.
                        If strDebtFields <> "고객담당자" Then
                            strSQL = strSQL & " AS 고객담당자"
                        End If
                    Else
                        strSQL = strSQL & " 여신.고객담당자"
                    End If
                    ' Each branch tags its rows with its own site as string literals from the
                    ' parallel arrays. A site named A with code 01 gives 'A' as 사업장명 and '01' as
                    ' 사업장코드 on every row.
                    strSQL = strSQL & ", '" & strRes_Sub(i사업장index) & "' as 사업장명"
                    strSQL = strSQL & ", '" & strRes_Sub2(i사업장index) & "' as 사업장코드"
                    ' Per-staff totals blank out all partner columns, so the only non-literal,
                    ' non-aggregate column is the staff column in the GROUP BY.
                    If 검색조건_b담당자별합계 = False Then
                        ' Per-partner rows take the code from 원장집계, the ledger side of the join,
                        ' followed by the partner columns built above.
                        strSQL = strSQL & ", 원장집계.거래처코드" & strCond거래처
                    Else
                        ' Blank literals stand in for every partner column, so the result still
                        ' has every column that the grid reads by name.
                        strSQL = strSQL & ", '' as 거래처코드, '' as 거래처명, '' as 상호, '' as 대표자명, '' as 대표자긴급전화"
                        strSQL = strSQL & ", '' as 전화, '' as 긴급전화, '' as 담당자명, '' as 담당자긴급전화, '' as 주소"
                    End If

                    ' This is the partner table's key column name, used in every join to the
                    ' ledger.
                    str거래처코드0 = .거래처코드
                    If .거래처명 <> "" Then
                        str거래처코드 = strSangho & .거래처명
                    End If
                End With

                ' The parentheses keep any OR terms together when more conditions are added with
                ' AND, in the partner subquery or in the outer WHERE.
                If str거래처조건 <> "" Then
                    str거래처조건 = "(" & str거래처조건 & ")"
                End If

                If 검색조건_검색어 <> "" Then '거래처서브쿼리
                    With clsH
                        str거래처서브쿼리 = "(SELECT " & strSangho & .거래처코드 & _
                                    " FROM " & .str테이블명 & " 거래처" & _
                                    " WHERE " & str거래처조건 & ")"
                    End With
                End If


                ' Without a 기준일자, totals come from the 자료종류 '4' rows stored on 현재일자. With one,
                ' they are summed from opening rows ('1'), 자료종류 '3' rows up to 기준일자, and
                ' month-to-date '0' rows.
                If (검색조건_b기준일자 = False) Then
                    ' Per-staff totals add up the stored '4' row amounts and the joined '1'
                    ' opening amounts of every partner under one staff value.
                    If (검색조건_b담당자별합계) Then
                        strSQL = strSQL & ", sum(원장집계.외상매출차변) AS 외상매출차변누계" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(원장집계.외상매출대변) AS 외상매출대변누계" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(원장집계.외상매입차변) AS 외상매입차변누계" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(원장집계.외상매입대변) AS 외상매입대변누계" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(원장집계.카드외상매출차변) AS 카드외상매출차변누계" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(원장집계.카드외상매출대변) AS 카드외상매출대변누계" & ControlChars.CrLf
                        ' Opening balances keep each side's sign: sales as debit minus credit, and
                        ' purchases as credit minus debit. Opening purchases with a credit of 500
                        ' and a debit of 200 give 300.
                        strSQL = strSQL & ", sum(기초.외상매출차변 - 기초.외상매출대변) as 기초외상매출잔액" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(기초.외상매입대변 - 기초.외상매입차변) as 기초외상매입잔액" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(기초.카드외상매출차변 - 기초.카드외상매출대변) as 기초카드외상매출잔액" & ControlChars.CrLf
                        strSQL = strSQL & ", sum(여신.여신한도액) as 여신한도액" & ControlChars.CrLf
                        ' Per-staff credit limits are added up, while credit days are averaged
                        ' over the staff member's partners.
                        strSQL = strSQL & ", avg(여신.여신일수) as 여신일수" & ControlChars.CrLf
                        If 검색조건_b수금예정액표시 = True Then
                            ' The collection sums come from subquery e, which is joined further
                            ' down only when this flag is set. The column list and the join are
                            ' both controlled by the same flag.
                            strSQL = strSQL & ", sum(e.여신기준일외상잔액) as 여신기준일외상잔액" & ControlChars.CrLf
                            strSQL = strSQL & ", sum(e.여신기준일입금액) as 여신기준일입금액" & ControlChars.CrLf
                        End If
                        ' Per-staff rows carry no confirmation, so these literals keep the UNION
                        ' column list the same as in per-partner mode.
                        strSQL = strSQL & ", null as 확인일자, 0 as 확인전표, '' as 적요, '' as 비고" & ControlChars.CrLf
                    Else
                        ' Per-partner rows take the stored '4' amounts as they are, renamed to the
                        ' 누계 names that the 기준일자 mode also uses. The grid therefore reads one set
                        ' of names in both modes.
                        strSQL = strSQL & ", 원장집계.외상매출차변 AS 외상매출차변누계"
                        strSQL = strSQL & ", 원장집계.외상매출대변 AS 외상매출대변누계"
                        strSQL = strSQL & ", 원장집계.외상매입차변 AS 외상매입차변누계"
                        strSQL = strSQL & ", 원장집계.외상매입대변 AS 외상매입대변누계"
                        strSQL = strSQL & ", 원장집계.카드외상매출차변 AS 카드외상매출차변누계"
                        strSQL = strSQL & ", 원장집계.카드외상매출대변 AS 카드외상매출대변누계"
                        strSQL = strSQL & ", (기초.외상매출차변 - 기초.외상매출대변) as 기초외상매출잔액"
                        strSQL = strSQL & ", (기초.외상매입대변 - 기초.외상매입차변) as 기초외상매입잔액"
                        strSQL = strSQL & ", (기초.카드외상매출차변 - 기초.카드외상매출대변) as 기초카드외상매출잔액"
                        strSQL = strSQL & ", 여신.여신한도액, 여신.여신일수"
                        If 검색조건_b수금예정액표시 = True Then
                            strSQL = strSQL & ", e.여신기준일외상잔액, e.여신기준일입금액"
                        End If
                        ' The confirmation columns come from the 확인 and 전표 joins, which are added
                        ' only in per-partner mode.
                        strSQL = strSQL & ", 확인.확인일자, 확인.확인전표, 전표.적요, 전표.비고"
                    End If

                    If 검색조건_검색어 = "" Then
                        ' Without a search word, the ledger drives the query: the '4' rows dated
                        ' 현재일자 that have some nonzero amount, narrowed below by partner type and
                        ' by the $BP rule.
                        strSQL = strSQL & " FROM (SELECT 거래처코드, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변" & _
                                                "                , 카드외상매출차변, 카드외상매출대변 FROM " & str사업장DB & TBLNAME_거래처원장 & _
                                                "       WHERE " & _
                                                "            자료종류='4'" & _
                                                "        and 거래일자=" & str현재일자 & _
                                           "        and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"
                        ' Partner-type filter. With 잔액기준, the net balance (sales debit - sales
                        ' credit) - (purchase credit - purchase debit) decides the type. Sales
                        ' 500/200 and purchases 400/0 give 300 - 400 = -100, which counts as 매입처.
                        ' Without 잔액기준, any nonzero balance on that side qualifies.
                        Select Case Trim(검색조건_거래처구분)
                            Case cls거래처구분.매입처
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) < 0"
                                Else
                                    ' Without 잔액기준, a 매입처 needs only a nonzero purchase balance,
                                    ' whatever the sales side holds. Purchases with a credit of
                                    ' 400 and a debit of 400 net to 0 and are left out.
                                    strSQL = strSQL & " AND (외상매입대변 - 외상매입차변) <> 0"
                                End If
                            Case cls거래처구분.매출처
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) > 0"
                                Else
                                    strSQL = strSQL & " AND (외상매출차변 - 외상매출대변) <> 0"
                                End If
                            Case Else
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ( (외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변) ) <> 0"
                                Else
                                    ' Without a partner type or 잔액기준, a nonzero card credit sales
                                    ' balance alone is enough to list the partner.
                                    strSQL = strSQL & " AND ( (외상매출차변 - 외상매출대변) <> 0"
                                    strSQL = strSQL & "        OR (외상매입대변 - 외상매입차변) <> 0"
                                    strSQL = strSQL & "        OR (카드외상매출차변 - 카드외상매출대변) <> 0 )"
                                End If
                        End Select

                        ' Codes starting with '$BP' are left out unless 검색조건_b사업장포함 is set. The
                        ' same rule is repeated in every branch and in the opening-balance query.
                        If 검색조건_b사업장포함 = False Then
                            ' SQL SUBSTRING counts from 1, so this compares the first three
                            ' characters of the code.
                            strSQL = strSQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                        End If

                        strSQL = strSQL & ") AS 원장집계"
                        ' A left join keeps ledger totals whose code has no partner record. Their
                        ' name columns come back null.
                        strSQL = strSQL & " LEFT JOIN " & clsH.str테이블명 & " as 거래처 "
                        strSQL = strSQL & "    ON 원장집계.거래처코드 = 거래처." & str거래처코드0
                        ' Credit limits and credit days come from the site's own credit-limit
                        ' table. It is left-joined, so partners without a limit keep their row,
                        ' with null values.
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                        ' This join brings the opening '1' row dated str기초일자 for each code. That
                        ' row feeds the 기초 columns in the SELECT list.
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & TBLNAME_거래처원장 & " 기초"
                        strSQL = strSQL & "    ON 원장집계.거래처코드 = 기초.거래처코드"
                        strSQL = strSQL & "        AND 기초.자료종류='1'"
                        strSQL = strSQL & "        AND 기초.거래일자=" & str기초일자

                        If 검색조건_b담당자별합계 = False Then
                            ' The balance confirmation is the latest date and the highest slip
                            ' number of the confirmation rows. The range always uses the default
                            ' opening and current dates, even when a 기준일자 is set.
                            strSQL = strSQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                            strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                            ' The confirmation row kind comes from cls자료종류.get잔액확인여부 and is
                            ' inserted into the SQL as it is.
                            strSQL = strSQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                            strSQL = strSQL & "        AND 거래일자 >= " & DatabaseManager.cls기준일자종류.get기초일자()
                            strSQL = strSQL & "        AND 거래일자 <= " & DatabaseManager.cls기준일자종류.get현재일자()
                            strSQL = strSQL & "        GROUP BY 거래처코드) AS 확인"
                            strSQL = strSQL & "    ON 원장집계.거래처코드=확인.거래처코드"
                            ' The slip is matched on both the confirmation date and the highest
                            ' slip number. So 적요 and 비고 are filled only when one slip has exactly
                            ' that date and that number. Otherwise they come back null.
                            strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls전표.TBLNAME_전표 & " AS 전표"
                            strSQL = strSQL & "    ON 확인.확인일자=전표.거래일자"
                            strSQL = strSQL & "        AND 확인.확인전표=전표.전표번호"
                        End If

                        ' The cutoff expression is rebuilt for each branch, because it now depends
                        ' on the joined b.여신일수 of each ledger row.
                        str기준일자_후방이동 = ""
                        '-----------------------------------------------------------<수금예정액>
                        If 검색조건_b수금예정액표시 = True Then
                            ' The credit cutoff is 기준일자 minus each partner's own credit days, or
                            ' minus 검색조건_여신한도일수 when those are 0 or null. MySQL needs subdate with
                            ' a positive count, the other engines dateadd with a negative count.
                            ' With 30 credit days, the cutoff is 30 days before 기준일자.
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    str기준일자_후방이동 = "subdate(" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                                    str기준일자_후방이동 = str기준일자_후방이동 & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & CStr(검색조건_여신한도일수) & " else b.여신일수 end )"
                                Case Else
                                    str기준일자_후방이동 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -" & CStr(검색조건_여신한도일수) & " else -b.여신일수 end"
                                    str기준일자_후방이동 = str기준일자_후방이동 & ", " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT & ")"
                            End Select

                            ' Subquery e holds one row of sums per partner. It is left-joined, so
                            ' partners without qualifying rows get null collection columns.
                            strSQL = strSQL & " left join "
                            strSQL = strSQL & "(select a.거래처코드"
                            ' Net balance of every row up to the cutoff, as sales minus purchases.
                            strSQL = strSQL & ", sum(case when a.거래일자 <= " & str기준일자_후방이동 & " then (a.외상매출차변-a.외상매출대변)-(a.외상매입대변-a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                            ' Only slip rows of the 입금 or 출금 kind after the cutoff count as
                            ' collections. Their sign is reversed so that money received comes out
                            ' positive.
                            strSQL = strSQL & ", sum(case when a.자료종류='0' and a.거래일자 > " & str기준일자_후방이동
                            ' The 입금 and 출금 slip kinds come from cls전표종류 and are inserted between
                            ' quotes.
                            strSQL = strSQL & "            and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                            strSQL = strSQL & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                            strSQL = strSQL & " from " & str사업장DB & TBLNAME_거래처원장 & " a"
                            ' Joining each ledger row to its partner's limit row gives the cutoff
                            ' expression its b.여신일수, so each partner gets its own cutoff date.
                            strSQL = strSQL & " left join " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                            strSQL = strSQL & " where "
                            ' This is a string comparison, so both '0' slip rows and '1' opening
                            ' rows fall inside it.
                            strSQL = strSQL & "     a.자료종류 <= '1'"
                            ' Rows from str기초일자 through 기준일자 that are not discarded make up both
                            ' the balance before the cutoff and the collections after it.
                            strSQL = strSQL & " and a.거래일자 >= " & str기초일자
                            strSQL = strSQL & " and a.거래일자 <= " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & " and a.폐기여부 = 'N'"
                            strSQL = strSQL & " and (a.외상매출차변 <> 0 or a.외상매출대변 <> 0 or a.외상매입차변 <> 0 or a.외상매입대변 <> 0 or a.카드외상매출차변 <> 0 or a.카드외상매출대변 <> 0)"
                            strSQL = strSQL & " group by a.거래처코드) e"
                            ' e is joined on the ledger code here, because 원장집계 is the driving
                            ' table in this branch.
                            strSQL = strSQL & "    on 원장집계.거래처코드=e.거래처코드"
                        End If
                    Else
                        ' In search mode, the FROM starts from the matching partners instead of
                        ' from the ledger.
                        strSQL = strSQL & " FROM "
                        ' A search item with no mapped column for this site matches no partner.
                        If str거래처조건 = "" Then
                            str거래처조건 = "1=0"
                        End If
                        If 검색조건_b사업장포함 = False Then
                            ' In this branch, the $BP test is applied to 거래처코드 inside the partner
                            ' subquery, before the join.
                            str거래처조건 = str거래처조건 & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                        End If
                        ' In search mode, the partner rows matching the search drive the query.
                        ' The inner join drops matching partners that have no nonzero '4' row on
                        ' 현재일자.
                        strSQL = strSQL & " (select * from " & clsH.str테이블명 & " 거래처 where " & str거래처조건 & ") as 거래처"
                        ' The '4' rows are joined through the partner table's key column, named by
                        ' str거래처코드0.
                        strSQL = strSQL & " inner join " & str사업장DB & TBLNAME_거래처원장 & " as 원장집계"
                        strSQL = strSQL & "    on 거래처." & str거래처코드0 & "=원장집계.거래처코드"
                        strSQL = strSQL & "        and 원장집계.자료종류='4'"
                        strSQL = strSQL & "        and 원장집계.거래일자=" & str현재일자
                        strSQL = strSQL & "        and (원장집계.외상매출차변 <> 0 or 원장집계.외상매출대변 <> 0 or 원장집계.외상매입차변 <> 0"
                        strSQL = strSQL & "                or 원장집계.외상매입대변 <> 0 or 원장집계.카드외상매출차변 <> 0 or 원장집계.카드외상매출대변 <> 0)"

                        ' The partner-type test is appended to the ON clause of the inner join. It
                        ' therefore removes partners just as a WHERE would.
                        Select Case Trim(검색조건_거래처구분)
                            Case cls거래처구분.매입처
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) < 0"
                                Else
                                    strSQL = strSQL & " AND (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                                End If
                            Case cls거래처구분.매출처
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) > 0"
                                Else
                                    strSQL = strSQL & " AND (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                                End If
                            Case Else
                                If 검색조건_b잔액기준 Then
                                    strSQL = strSQL & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변) ) <> 0"
                                Else
                                    strSQL = strSQL & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                                    strSQL = strSQL & "        OR (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                                    strSQL = strSQL & "        OR (원장집계.카드외상매출차변 - 원장집계.카드외상매출대변) <> 0 )"
                                End If
                        End Select
                        ' The credit-limit and opening joins here use the partner key, which the
                        ' inner join has made equal to 원장집계.거래처코드.
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & str거래처코드0 & "=여신.거래처코드"
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & TBLNAME_거래처원장 & " 기초"
                        strSQL = strSQL & "        ON 거래처." & str거래처코드0 & "=기초.거래처코드"
                        strSQL = strSQL & "        AND 기초.자료종류='1'"
                        strSQL = strSQL & "        AND 기초.거래일자=" & str기초일자

                        If 검색조건_b담당자별합계 = False Then
                            strSQL = strSQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                            strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                            strSQL = strSQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                            strSQL = strSQL & "        AND 거래일자 >= " & DatabaseManager.cls기준일자종류.get기초일자()
                            strSQL = strSQL & "        AND 거래일자 <= " & DatabaseManager.cls기준일자종류.get현재일자()
                            strSQL = strSQL & "        GROUP BY 거래처코드) 확인"
                            ' Joining on 원장집계.거래처코드 gives the same match as the partner key,
                            ' because the inner join has already paired the two.
                            strSQL = strSQL & "    ON 원장집계.거래처코드=확인.거래처코드"
                            strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls전표.TBLNAME_전표 & " 전표"
                            strSQL = strSQL & "    ON 확인.확인일자=전표.거래일자"
                            strSQL = strSQL & "        AND 확인.확인전표=전표.전표번호"
                        End If

                        str기준일자_후방이동 = ""

                        '-----------------------------------------------------------<수금예정액>
                        If 검색조건_b수금예정액표시 = True Then
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    str기준일자_후방이동 = "subdate(" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                                    str기준일자_후방이동 = str기준일자_후방이동 & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & CStr(검색조건_여신한도일수) & " else b.여신일수 end )"
                                Case Else
                                    str기준일자_후방이동 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -" & CStr(검색조건_여신한도일수) & " else -b.여신일수 end"
                                    str기준일자_후방이동 = str기준일자_후방이동 & ", " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT & ")"
                            End Select

                            ' This subquery builds the same two sums as in the ledger-driven
                            ' branch. Here it is joined on the partner key instead.
                            strSQL = strSQL & " left join "
                            strSQL = strSQL & " (select a.거래처코드"
                            strSQL = strSQL & " , sum(case when a.거래일자 <= " & str기준일자_후방이동
                            strSQL = strSQL & "        then (a.외상매출차변-a.외상매출대변)-(a.외상매입대변-a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                            ' Here too, only '0' rows of the 입금 or 출금 kind that fall after the
                            ' cutoff count as collections.
                            strSQL = strSQL & " , sum(case when a.거래일자 > " & str기준일자_후방이동 & " and a.자료종류='" & "0" & "'"
                            strSQL = strSQL & "            and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                            strSQL = strSQL & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                            strSQL = strSQL & " from " & str사업장DB & TBLNAME_거래처원장 & " a"
                            strSQL = strSQL & " left join " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                            strSQL = strSQL & " where "
                            strSQL = strSQL & "        a.자료종류 <= '1'"
                            strSQL = strSQL & "    and a.거래일자 >= " & str기초일자
                            strSQL = strSQL & "    and a.거래일자 <= " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & "    and a.폐기여부 = 'N'"
                            strSQL = strSQL & "    and (a.외상매출차변 <> 0 or a.외상매출대변 <> 0 or a.외상매입차변 <> 0 or a.외상매입대변 <> 0 or a.카드외상매출차변 <> 0 or a.카드외상매출대변 <> 0)"
                            strSQL = strSQL & " group by a.거래처코드) e"
                            strSQL = strSQL & "    on 거래처." & str거래처코드0 & "=e.거래처코드"
                        End If
                    End If

                    ' In 현재일자 mode, the staff filter is the only WHERE clause, because the partner
                    ' and search conditions already sit in subqueries and ON clauses. A staff
                    ' value of S1 gives 거래처.<column>='S1', or 여신.고객담당자='S1' when no column is
                    ' mapped.
                    If 검색조건_고객담당자 <> "" Then
                        strSQL = strSQL & " WHERE "
                        If strDebtFields <> "" Then
                            '거래처.고객담당자
                            strSQL = strSQL & " 거래처." & strDebtFields & "='" & str고객담당자 & "'"
                        Else
                            strSQL = strSQL & " 여신.고객담당자='" & str고객담당자 & "'"
                        End If
                    End If

                    ' Per-staff rows group on the staff column alone. Every other column is a
                    ' literal or an aggregate, so one row results for each staff value, with all
                    ' null staff values forming one group.
                    If 검색조건_b담당자별합계 = True Then
                        strSQL = strSQL & " GROUP BY "
                        If strDebtFields <> "" Then
                            strSQL = strSQL & " 거래처." & strDebtFields
                        Else
                            strSQL = strSQL & " 여신.고객담당자"
                        End If
                    End If

                Else '검색조건_b기준일자=true
                    ' Per-staff rows in 기준일자 mode add up the per-partner running totals that the
                    ' subquery produced.
                    If (검색조건_b담당자별합계) Then
                        strSQL = strSQL & ", sum(원장집계.외상매입차변누계) as 외상매입차변누계"
                        strSQL = strSQL & ", sum(원장집계.외상매입대변누계) as 외상매입대변누계"
                        strSQL = strSQL & ", sum(원장집계.외상매출차변누계) as 외상매출차변누계"
                        strSQL = strSQL & ", sum(원장집계.외상매출대변누계) as 외상매출대변누계"
                        strSQL = strSQL & ", sum(원장집계.카드외상매출차변누계) as 카드외상매출차변누계"
                        strSQL = strSQL & ", sum(원장집계.카드외상매출대변누계) as 카드외상매출대변누계"
                        strSQL = strSQL & ", sum(기초.외상매입대변-기초.외상매입차변) as 기초외상매입잔액"
                        strSQL = strSQL & ", sum(기초.외상매출차변-기초.외상매출대변) as 기초외상매출잔액"
                        strSQL = strSQL & ", sum(기초.카드외상매출차변-기초.카드외상매출대변) as 기초카드외상매출잔액"
                        strSQL = strSQL & ", sum(여신.여신한도액) as 여신한도액"
                        strSQL = strSQL & ", avg(여신.여신일수) as 여신일수"
                        If 검색조건_b수금예정액표시 = True Then
                            strSQL = strSQL & ", sum(e.여신기준일외상잔액) as 여신기준일외상잔액"
                            strSQL = strSQL & ", sum(e.여신기준일입금액) as 여신기준일입금액"
                        End If
                        ' Per-staff rows carry the same blank confirmation literals as in the 현재일자
                        ' mode.
                        strSQL = strSQL & ", null as 확인일자, 0 as 확인전표, '' as 적요, '' as 비고" & ControlChars.CrLf
                    Else
                        ' The column order here differs from the 현재일자 mode. Every branch of one
                        ' call uses the same mode, and the grid reads results by column name, so
                        ' the order has no effect.
                        strSQL = strSQL & ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                        strSQL = strSQL & ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                        strSQL = strSQL & ", 원장집계.카드외상매출차변누계, 원장집계.카드외상매출대변누계"
                        strSQL = strSQL & ", (기초.외상매입대변-기초.외상매입차변) as 기초외상매입잔액"
                        strSQL = strSQL & ", (기초.외상매출차변-기초.외상매출대변) as 기초외상매출잔액"
                        strSQL = strSQL & ", (기초.카드외상매출차변-기초.카드외상매출대변) as 기초카드외상매출잔액"
                        strSQL = strSQL & ", 여신.여신한도액, 여신.여신일수"
                        If 검색조건_b수금예정액표시 = True Then
                            strSQL = strSQL & ", e.여신기준일외상잔액, e.여신기준일입금액"
                        End If
                        strSQL = strSQL & ", 확인.확인일자, 확인.확인전표, 전표.적요, 전표.비고"
                    End If


                    ' Without a search word, the summed ledger rows drive the query. The partner,
                    ' credit-limit and opening rows are joined to them.
                    If 검색조건_검색어 = "" Then
                        ' Opening rows plus '3' rows up to 기준일자 form the period totals.
                        strSQL = strSQL & " FROM (SELECT 거래처코드"
                        strSQL = strSQL & "    , SUM(매입금액) AS 매입금액누계" & _
                                            "   , SUM(매출금액) AS 매출금액누계"
                        strSQL = strSQL & "    , SUM(외상매입차변) AS 외상매입차변누계" & _
                                            "   , SUM(외상매입대변) AS 외상매입대변누계" & _
                                            "   , SUM(외상매출차변) AS 외상매출차변누계" & _
                                            "   , SUM(외상매출대변) AS 외상매출대변누계"
                        ' Card credit sales skip rows whose 전표종류 is 대체 and whose 계정코드 is '미수' at
                        ' the same time. A row failing either test still counts.
                        strSQL = strSQL & ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변누계"
                        strSQL = strSQL & ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변누계"
                        strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                        strSQL = strSQL & "       WHERE "
                        strSQL = strSQL & "        ("
                        ' Opening '1' rows dated str기초일자 that have some nonzero amount are the
                        ' starting point of each partner's running totals.
                        strSQL = strSQL & "            (자료종류 ='1' AND 거래일자=" & str기초일자
                        strSQL = strSQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        strSQL = strSQL & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        strSQL = strSQL & "            )"
                        ' '3' rows dated from the opening date through 기준일자 that are not discarded
                        ' are added to the opening rows.
                        strSQL = strSQL & "            OR  (자료종류='3'"
                        strSQL = strSQL & "                AND 거래일자 >=" & str기초일자
                        strSQL = strSQL & "                AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                        strSQL = strSQL & "                AND 폐기여부='N'"
                        strSQL = strSQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        strSQL = strSQL & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        strSQL = strSQL & "            )"

                        ' Month-to-date '0' rows are added only when 기준일자 is not the last day of
                        ' its month. On the 15th of a 31-day month, rows from the 1st to the 15th
                        ' are included; on the 31st, none are.
                        If 검색조건_기준일자.Day < DateTime.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then
                            ' This holds the first day of 기준일자's month, built from a yyyy-MM-dd
                            ' string.
                            date전월말일자 = Date.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                            strSQL = strSQL & "        OR  (자료종류='0'"
                            ' The range runs from the first day of 기준일자's month through 기준일자, both
                            ' days included.
                            strSQL = strSQL & "            AND 거래일자 >=" & DatabaseManager.DATE_QT & date전월말일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & "            AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & "            AND 폐기여부='N'"
                            strSQL = strSQL & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                            strSQL = strSQL & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                            strSQL = strSQL & "        )"
                        End If

                        ' This closes the OR group of row kinds, so the $BP test that follows
                        ' applies to every kind.
                        strSQL = strSQL & "        )"

                        If 검색조건_b사업장포함 = False Then
                            strSQL = strSQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                        End If

                        ' One row results for each partner code, summing every kind of row chosen
                        ' above.
                        strSQL = strSQL & "       GROUP BY 거래처코드"
                        ' Partners whose purchase, sales and card balances all net to zero over
                        ' the period are dropped.
                        strSQL = strSQL & "       HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                        strSQL = strSQL & "            OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                        strSQL = strSQL & "            OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                        strSQL = strSQL & "    ) AS 원장집계"
                        ' The partner table is left-joined to the running totals, so codes without
                        ' a partner record still appear, with null partner columns.
                        strSQL = strSQL & " LEFT JOIN " & clsH.str테이블명 & " as 거래처 ON 원장집계.거래처코드=거래처." & str거래처코드0
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & TBLNAME_거래처원장 & " AS 기초"
                        strSQL = strSQL & "    ON 원장집계.거래처코드=기초.거래처코드"
                        strSQL = strSQL & "       AND 기초.자료종류='1'"
                        ' Unlike the 현재일자 mode, the opening join here also requires a nonzero
                        ' amount. A '1' row whose amounts are all zero therefore gives null
                        ' opening columns.
                        strSQL = strSQL & "       AND 기초.거래일자=" & str기초일자
                        strSQL = strSQL & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                        strSQL = strSQL & "                OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"
                        If 검색조건_b담당자별합계 = False Then
                            strSQL = strSQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                            strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                            strSQL = strSQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                            strSQL = strSQL & "        AND 거래일자 >= " & DatabaseManager.cls기준일자종류.get기초일자()
                            strSQL = strSQL & "        AND 거래일자 <= " & DatabaseManager.cls기준일자종류.get현재일자()
                            strSQL = strSQL & "        GROUP BY 거래처코드) AS 확인"
                            strSQL = strSQL & "    ON 원장집계.거래처코드=확인.거래처코드"
                            strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls전표.TBLNAME_전표 & " AS 전표"
                            strSQL = strSQL & "    ON 확인.확인일자=전표.거래일자"
                            strSQL = strSQL & "        AND 확인.확인전표=전표.전표번호"
                        End If
                        '-----------------------------------------------------------<수금예정액>
                        str기준일자_후방이동 = ""
                        ' The collection subquery is built as in the 현재일자 mode and is joined on
                        ' 원장집계.거래처코드.
                        If 검색조건_b수금예정액표시 = True Then
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    str기준일자_후방이동 = "subdate(" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                                    str기준일자_후방이동 = str기준일자_후방이동 & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & CStr(검색조건_여신한도일수) & " else b.여신일수 end )"
                                Case Else
                                    str기준일자_후방이동 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -" & CStr(검색조건_여신한도일수) & " else -b.여신일수 end"
                                    str기준일자_후방이동 = str기준일자_후방이동 & ", " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT & ")"
                            End Select
                            strSQL = strSQL & " left join "
                            strSQL = strSQL & "(select a.거래처코드"
                            strSQL = strSQL & ", sum(case when a.거래일자 <= " & str기준일자_후방이동
                            strSQL = strSQL & "        then (a.외상매출차변 - a.외상매출대변) - (a.외상매입대변 - a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                            ' Unlike the 현재일자 mode, this sum has no 자료종류 '0' test. Any row kind
                            ' that the WHERE allows counts when its 전표종류 is 입금 or 출금 and its date
                            ' falls after the cutoff.
                            strSQL = strSQL & ", sum(case when a.거래일자 > " & str기준일자_후방이동
                            strSQL = strSQL & "        and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                            strSQL = strSQL & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                            strSQL = strSQL & " from " & str사업장DB & TBLNAME_거래처원장 & " a"
                            strSQL = strSQL & " left join " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                            strSQL = strSQL & " where "
                            strSQL = strSQL & "     a.자료종류 <= '1'"
                            strSQL = strSQL & " and a.거래일자 >= " & str기초일자
                            strSQL = strSQL & " and a.거래일자 <= " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & " and a.폐기여부 = 'N'"
                            strSQL = strSQL & " AND (a.외상매출차변 <> 0 OR a.외상매출대변 <> 0 OR a.외상매입차변 <> 0 OR a.외상매입대변 <> 0"
                            strSQL = strSQL & "       OR a.카드외상매출차변 <> 0 OR a.카드외상매출대변 <> 0)"
                            strSQL = strSQL & " group by a.거래처코드) e on 원장집계.거래처코드=e.거래처코드"
                        End If
                    Else
                        ' In search mode, the matching partners drive the query, and every partner
                        ' column stays available through select *.
                        strSQL = strSQL & " FROM "
                        '--------------------------------------------------------------------------------------------------------------------------<
                        If str거래처조건 = "" Then
                            str거래처조건 = "1=0"
                        End If

                        ' Only partners that match the search enter the query. When the condition
                        ' is 1=0, no partner enters.
                        strSQL = strSQL & " (select * from " & clsH.str테이블명 & " 거래처 where " & str거래처조건 & ") as 거래처"
                        ' A left join from the partner table lets partners that match the search
                        ' appear with null totals, unless the partner-type condition below removes
                        ' them.
                        strSQL = strSQL & " LEFT JOIN (SELECT 거래처코드"
                        strSQL = strSQL & "        , SUM( 매입금액 ) AS 매입금액누계"
                        strSQL = strSQL & "        , SUM( 매출금액 ) AS 매출금액누계"
                        strSQL = strSQL & "        , SUM( 외상매입차변 ) AS 외상매입차변누계"
                        strSQL = strSQL & "        , SUM( 외상매입대변 ) AS 외상매입대변누계"
                        strSQL = strSQL & "        , SUM( 외상매출차변 ) AS 외상매출차변누계"
                        strSQL = strSQL & "        , SUM( 외상매출대변 ) AS 외상매출대변누계"
                        strSQL = strSQL & "        , SUM( 카드외상매출차변 ) AS 카드외상매출차변누계"
                        strSQL = strSQL & "        , SUM( 카드외상매출대변 ) AS 카드외상매출대변누계"
                        ' The ledger rows chosen here are the same as in the ledger-driven branch:
                        ' opening rows, '3' rows and month-to-date '0' rows.
                        strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                        strSQL = strSQL & "        WHERE "
                        strSQL = strSQL & "        ("
                        strSQL = strSQL & "            (자료종류 ='1' AND 거래일자=" & str기초일자
                        strSQL = strSQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        strSQL = strSQL & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        strSQL = strSQL & "            )"
                        strSQL = strSQL & "            OR  (자료종류='3'"
                        strSQL = strSQL & "                AND 거래일자 >=" & str기초일자
                        strSQL = strSQL & "                AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                        strSQL = strSQL & "                AND 폐기여부='N'"
                        strSQL = strSQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        strSQL = strSQL & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        strSQL = strSQL & "            )"

                        If 검색조건_기준일자.Day < DateTime.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then
                            date전월말일자 = Date.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                            strSQL = strSQL & "        OR  (자료종류='0'"
                            strSQL = strSQL & "            AND 거래일자 >=" & DatabaseManager.DATE_QT & date전월말일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & "            AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & "            AND 폐기여부='N'"
                            strSQL = strSQL & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                            strSQL = strSQL & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                            strSQL = strSQL & "        )"
                        End If

                        strSQL = strSQL & "        )"

                        If 검색조건_b사업장포함 = False Then
                            strSQL = strSQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                        End If

                        strSQL = strSQL & "        GROUP BY 거래처코드"
                        strSQL = strSQL & "        HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                        strSQL = strSQL & "                OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                        strSQL = strSQL & "                OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                        strSQL = strSQL & "    ) AS 원장집계"
                        strSQL = strSQL & "    ON 거래처." & str거래처코드0 & "=원장집계.거래처코드"
                        ' Credit-limit and opening rows are joined on the partner key, so they
                        ' appear even for partners that have no running totals.
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & str거래처코드0 & "=여신.거래처코드"
                        strSQL = strSQL & " LEFT JOIN " & str사업장DB & TBLNAME_거래처원장 & " AS 기초"
                        strSQL = strSQL & "    ON 거래처." & str거래처코드0 & "=기초.거래처코드"
                        strSQL = strSQL & "        AND 기초.자료종류='1'"
                        strSQL = strSQL & "        AND 기초.거래일자=" & str기초일자
                        strSQL = strSQL & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                        strSQL = strSQL & "            OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"
                        If 검색조건_b담당자별합계 = False Then
                            strSQL = strSQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                            strSQL = strSQL & "        FROM " & str사업장DB & TBLNAME_거래처원장
                            strSQL = strSQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                            strSQL = strSQL & "        AND 거래일자 >= " & DatabaseManager.cls기준일자종류.get기초일자()
                            strSQL = strSQL & "        AND 거래일자 <= " & DatabaseManager.cls기준일자종류.get현재일자()
                            strSQL = strSQL & "        GROUP BY 거래처코드) AS 확인"
                            ' The confirmation join uses 원장집계.거래처코드, which is null for partners
                            ' without running totals. Those partners therefore get no confirmation
                            ' date.
                            strSQL = strSQL & "    ON 원장집계.거래처코드=확인.거래처코드"
                            strSQL = strSQL & " LEFT JOIN " & str사업장DB & cls전표.TBLNAME_전표 & " AS 전표"
                            strSQL = strSQL & "    ON 확인.확인일자=전표.거래일자"
                            strSQL = strSQL & "        AND 확인.확인전표=전표.전표번호"
                        End If

                        str기준일자_후방이동 = ""
                        '-----------------------------------------------------------<수금예정액>
                        If 검색조건_b수금예정액표시 = True Then
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    str기준일자_후방이동 = "subdate(" & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                                    str기준일자_후방이동 = str기준일자_후방이동 & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & CStr(검색조건_여신한도일수) & " else b.여신일수 end )"
                                Case Else
                                    str기준일자_후방이동 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -" & CStr(검색조건_여신한도일수) & " else -b.여신일수 end"
                                    str기준일자_후방이동 = str기준일자_후방이동 & ", " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT & ")"
                            End Select

                            strSQL = strSQL & " left join "
                            strSQL = strSQL & "(select a.거래처코드"
                            strSQL = strSQL & ", sum(case when a.거래일자 <= " & str기준일자_후방이동
                            strSQL = strSQL & "        then (a.외상매출차변 - a.외상매출대변) - (a.외상매입대변 - a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                            strSQL = strSQL & ", sum(case when a.거래일자 > " & str기준일자_후방이동 & " and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                            strSQL = strSQL & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                            strSQL = strSQL & " from " & str사업장DB & TBLNAME_거래처원장 & " a"
                            strSQL = strSQL & " left join " & str사업장DB & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                            strSQL = strSQL & " where "
                            strSQL = strSQL & "     a.자료종류 <= '1'"
                            strSQL = strSQL & " and a.거래일자 >= " & str기초일자
                            strSQL = strSQL & " and a.거래일자 <= " & DatabaseManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                            strSQL = strSQL & " and a.폐기여부 = 'N'"
                            strSQL = strSQL & " AND (a.외상매출차변 <> 0 OR a.외상매출대변 <> 0 OR a.외상매입차변 <> 0 OR a.외상매입대변 <> 0"
                            strSQL = strSQL & "          OR a.카드외상매출차변 <> 0 OR a.카드외상매출대변 <> 0)"
                            ' e is joined on 원장집계.거래처코드, so partners without running totals get
                            ' null collection columns.
                            strSQL = strSQL & " group by a.거래처코드) e on 원장집계.거래처코드=e.거래처코드"
                        End If
                    End If


                    '거래처구분
                    Select Case Trim(검색조건_거래처구분)
                        ' In 기준일자 mode, the partner-type test goes into the outer WHERE, on the
                        ' subquery's running totals, joined by AND after any search condition. In
                        ' search mode, that search condition was already applied in the partner
                        ' subquery, so repeating it here removes nothing more.
                        Case cls거래처구분.매입처
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " and "
                            End If
                            If 검색조건_b잔액기준 = True Then
                                str거래처조건 = str거래처조건 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                                str거래처조건 = str거래처조건 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) < 0"
                            Else
                                str거래처조건 = str거래처조건 & " (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계) <> 0"
                            End If
                        ' For 매출처 with 잔액기준, sales with a debit of 1,000 and a credit of 400
                        ' against purchases with a credit of 100 and a debit of 0 give 600 - 100 =
                        ' 500. That is above 0, so the partner is kept.
                        Case cls거래처구분.매출처
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " and "
                            End If
                            If 검색조건_b잔액기준 = True Then
                                str거래처조건 = str거래처조건 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                                str거래처조건 = str거래처조건 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) > 0"
                            Else
                                str거래처조건 = str거래처조건 & " (원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) <> 0"
                            End If
                        Case Else
                            ' Without a partner type or 잔액기준, no condition is needed, since HAVING
                            ' already removed all-zero partners.
                            If 검색조건_b잔액기준 = True Then
                                If str거래처조건 <> "" Then
                                    str거래처조건 = str거래처조건 & " and "
                                End If
                                str거래처조건 = str거래처조건 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                                str거래처조건 = str거래처조건 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) <> 0"
                            End If
                    End Select

                    ' The WHERE is added only when there is a condition. The staff filter below
                    ' checks the same variable to choose between WHERE and AND.
                    If str거래처조건 <> "" Then
                        strSQL = strSQL & " where " & str거래처조건
                    End If

                    ' The staff filter joins the WHERE built above, or starts one when there is
                    ' none.
                    If 검색조건_고객담당자 <> "" Then
                        If str거래처조건 = "" Then
                            strSQL = strSQL & " where "
                        Else
                            strSQL = strSQL & " and "
                        End If
                        ' The staff value is compared exactly, with its quotes already doubled.
                        If strDebtFields <> "" Then
                            '거래처.고객담당자
                            strSQL = strSQL & " 거래처." & strDebtFields & "='" & str고객담당자 & "'"
                        Else
                            strSQL = strSQL & " 여신.고객담당자='" & str고객담당자 & "'"
                        End If
                    End If

                    ' In 기준일자 mode, per-staff rows also group on the staff column only.
                    If 검색조건_b담당자별합계 = True Then
                        strSQL = strSQL & " GROUP BY "
                        If strDebtFields <> "" Then
                            strSQL = strSQL & " 거래처." & strDebtFields
                        Else
                            strSQL = strSQL & " 여신.고객담당자"
                        End If
                    End If

                End If


                ' The index moves on after each branch, so a combined run adds the sites in
                ' site-code order.
                i사업장index = i사업장index + 1

                ' A single site or a chosen site code builds one SELECT only. Otherwise every site
                ' from the first onward is added.
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop  '사업장 for문 end

            ' Wrapping the UNION lets one ORDER BY sort the combined rows by their aliases.
            strSQL = "select * from (" & strSQL & ") as a"
            ' This condition holds for every combination of 조건_b통합집계 and 조건_사업장코드, so an ORDER BY
            ' is always added.
            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" _
                    Or (조건_b통합집계 = True And 조건_사업장코드 = "") _
                    Then
                ' Per-staff results sort by staff and per-partner results by partner name, across
                ' all sites together.
                If 검색조건_b담당자별합계 = True Then
                    strSQL = strSQL & " order by a.고객담당자"
                Else
                    strSQL = strSQL & " order by a.거래처명"
                End If
            End If

            ' The whole UNION runs as one command, under the 900-second timeout set earlier.
            cmd.CommandText = strSQL

            da.SelectCommand = cmd
            ' Clearing again ensures that only the combined result's rows are in the table before
            ' the grid is filled.
            dt_사업장정보.Clear()
            da.Fill(dt_사업장정보)

            grid2nd_rowCnt = dt_사업장정보.Rows.Count
            rowCnt = 0

            ' Every result row becomes one grid row, so rowCnt stays equal to i123 throughout the
            ' loop.
            For i123 = 0 To grid2nd_rowCnt - 1
                dr_사업장정보 = dt_사업장정보.Rows(i123)
                If IsNothing(pb) = False Then
                    ' The bar moves only when the truncated percentage is a multiple of 10.
                    ' DoEvents lets the form repaint during long fills.
                    If (Fix(i123 / grid2nd_rowCnt * 100) Mod 10) = 0 Then
                        ' For 250 rows, rows 0 to 2 set the bar to 0 and rows 25 to 27 set it to
                        ' 10. Row 30 gives 12 and leaves the bar alone. The loop body runs only
                        ' when there are rows, so the division never divides by zero.
                        pb.Value = CInt(Fix(i123 / grid2nd_rowCnt * 100))
                        Application.DoEvents()
                    End If
                End If


                ' Each result row is inserted at the end of the rows already written.
                spread거래처외상잔액.ActiveSheet.AddRows(rowCnt, 1)
                ' Columns 0 to 25 follow strFieldsArray_외상잔액_통합 by index. Some cases below read
                ' fixed column names instead.
                For iCol = 0 To 25

                    str값 = ""
                    Select Case iCol
                        Case 4
                            ' The business number is read as text. A value that already contains a
                            ' hyphen, or that has another length, is shown as stored.
                            str값 = cls공통.checknull(dr_사업장정보.Item(strFields_new(iCol)), "S")
                            ' A 10-character business number without hyphens is split 3-2-5, for
                            ' example 1234567890 becomes 123-45-67890.
                            If InStr(str값, "-") <= 0 And str값.Length = 10 Then
                                str값 = str값.Substring(0, 3) & "-" & str값.Substring(3, 2) & "-" & str값.Substring(5)
                            End If
                            '사업자등록번호
                        Case 8
                            '대표자긴급전화
                            str값 = cls공통.checknull(dr_사업장정보.Item(strFields_new(iCol)), "S")
                            ' An empty emergency phone falls back to the ordinary phone.
                            If str값 = "" Then
                                str값 = cls공통.checknull(dr_사업장정보.Item("전화"), "S")
                            End If
                        Case 11 To 13
                            ' Columns 11 to 13 are read through checknull with the D option,
                            ' converted with CDbl and formatted by format_internal.
                            str값 = cls작업환경.format_internal(CDbl(cls공통.checknull(dr_사업장정보.Item(strFields_new(iCol)), "D")))
                        Case 17
                            ' Purchase balance is credit minus debit. Only nonzero rows count as
                            ' purchase partners and add to 현재잔액.
                            dbl매입 = CDbl(cls공통.checknull(dr_사업장정보.Item("외상매입차변누계"), "D"))
                            dbl매출 = CDbl(cls공통.checknull(dr_사업장정보.Item("외상매입대변누계"), "D"))
                            ' A purchase debit of 100 and a credit of 600 give a balance of 500,
                            ' which is shown and added to 현재잔액.
                            dbl외상잔액 = dbl매출 - dbl매입
                            If dbl외상잔액 <> 0 Then
                                ' 현재잔액 sums only the rows shown, so per-staff mode counts staff
                                ' rows, not partners.
                                With 현재잔액
                                    .외상매입처수 = .외상매입처수 + 1
                                    .외상매입차변 = .외상매입차변 + dbl매입
                                    .외상매입대변 = .외상매입대변 + dbl매출
                                    .외상매입잔액 = .외상매입잔액 + dbl외상잔액
                                End With
                            End If
                            ' The balance is formatted and shown even when it is zero. Only the
                            ' counting and summing are skipped.
                            str값 = cls작업환경.format_internal(dbl외상잔액)
                        Case 15
                            ' Sales balance is debit minus credit. Only nonzero rows are counted
                            ' and summed.
                            dbl매입 = CDbl(cls공통.checknull(dr_사업장정보.Item("외상매출차변누계"), "D"))
                            dbl매출 = CDbl(cls공통.checknull(dr_사업장정보.Item("외상매출대변누계"), "D"))
                            ' A sales debit of 800 and a credit of 300 give 500. A sales credit
                            ' larger than the debit gives a negative balance, which is also
                            ' counted.
                            dbl외상잔액 = dbl매입 - dbl매출
                            If dbl외상잔액 <> 0 Then
                                With 현재잔액
                                    .외상매출처수 = .외상매출처수 + 1
                                    .외상매출차변 = .외상매출차변 + dbl매입
                                    .외상매출대변 = .외상매출대변 + dbl매출
                                    .외상매출잔액 = .외상매출잔액 + dbl외상잔액
                                End With
                            End If
                            str값 = cls작업환경.format_internal(dbl외상잔액)
                        Case 16
                            ' Card credit sales balance is debit minus credit, counted and summed
                            ' only when nonzero.
                            dbl매입 = CDbl(cls공통.checknull(dr_사업장정보.Item("카드외상매출차변누계"), "D"))
                            dbl매출 = CDbl(cls공통.checknull(dr_사업장정보.Item("카드외상매출대변누계"), "D"))
                            ' A card debit of 200 and a credit of 200 give 0. That value is still
                            ' shown through format_internal but is neither counted nor summed.
                            dbl외상잔액 = dbl매입 - dbl매출
                            If dbl외상잔액 <> 0 Then
                                With 현재잔액
                                    .카드외상매출처수 = .카드외상매출처수 + 1
                                    .카드외상매출차변 = .카드외상매출차변 + dbl매입
                                    .카드외상매출대변 = .카드외상매출대변 + dbl매출
                                    .카드외상매출잔액 = .카드외상매출잔액 + dbl외상잔액
                                End With
                            End If
                            str값 = cls작업환경.format_internal(dbl외상잔액)
                        Case 14
                            ' The opening net shown is opening sales balance minus opening
                            ' purchase balance, and the cell stays blank when it is zero.
                            dbl기초외상매출잔액 = CDbl(cls공통.checknull(dr_사업장정보.Item("기초외상매출잔액"), "D"))
                            dbl기초매입금액 = CDbl(cls공통.checknull(dr_사업장정보.Item("기초외상매입잔액"), "D"))
                            dbl기초매출금액 = CDbl(cls공통.checknull(dr_사업장정보.Item("기초카드외상매출잔액"), "D"))
                            ' Opening sales of 700 and opening purchases of 200 give 500.
                            dbl외상잔액 = dbl기초외상매출잔액 - dbl기초매입금액
                            If dbl외상잔액 <> 0 Then
                                str값 = cls작업환경.format_internal(dbl외상잔액)
                            End If
                        ' Card credit sales are not part of this net, just as they are left out of
                        ' the opening net in 기초잔액.
                        Case 18
                            '외상잔액=외상매출차변누계-외상매출대변누계-(외상매입대변누계-외상매입차변누계)
                            dbl외상잔액 = CDbl(cls공통.checknull(dr_사업장정보.Item("외상매출차변누계"), "D")) - CDbl(cls공통.checknull(dr_사업장정보.Item("외상매출대변누계"), "D")) - _
                                            (CDbl(cls공통.checknull(dr_사업장정보.Item("외상매입대변누계"), "D")) - CDbl(cls공통.checknull(dr_사업장정보.Item("외상매입차변누계"), "D")))
                            ' A zero net balance leaves the cell blank and is not added to
                            ' 현재잔액.외상잔액. A negative net, such as -100 from sales 300 and purchases
                            ' 400, is shown in blue.
                            If dbl외상잔액 <> 0 Then
                                With 현재잔액
                                    .외상잔액 = .외상잔액 + dbl외상잔액
                                End With
                                With spread거래처외상잔액.ActiveSheet
                                    If dbl외상잔액 < 0 Then
                                        ' Only a negative net gets a colour here. A positive net
                                        ' keeps the cell's default colour.
                                        .Cells(rowCnt, iCol).ForeColor = System.Drawing.Color.Blue
                                    End If
                                End With
                                str값 = cls작업환경.format_internal(dbl외상잔액)
                            End If
                        Case 19
                            '여신기준일외상잔액, 여신기준일입금액
                            '수금예정액
                            If 검색조건_b수금예정액표시 = True Then
                                ' Both amounts come from subquery e. A partner without qualifying
                                ' rows gets nulls, which are read through checknull with the D
                                ' option.
                                dbl기초외상잔액 = CDbl(cls공통.checknull(dr_사업장정보.Item("여신기준일외상잔액"), "D"))
                                dbl매입금액 = CDbl(cls공통.checknull(dr_사업장정보.Item("여신기준일입금액"), "D"))

                                ' Collection due is the balance as of the credit cutoff minus what
                                ' was collected after it, held between zero and that balance. For
                                ' a cutoff balance of 1,000: a collection of 300 gives 700, shown
                                ' red. A collection of 1,200 gives -200, which is clamped to 0. A
                                ' collection of -100 gives 1,100, which exceeds 1,000 and is also
                                ' set to 0.
                                dbl외상잔액 = dbl기초외상잔액 - dbl매입금액
                                If dbl기초외상잔액 < 0 And dbl외상잔액 > 0 Then
                                    dbl외상잔액 = 0
                                End If
                                If dbl기초외상잔액 > 0 And dbl외상잔액 < 0 Then
                                    dbl외상잔액 = 0
                                End If
                                If dbl기초외상잔액 = 0 Then
                                    dbl외상잔액 = 0
                                End If
                                If dbl기초외상잔액 > 0 And dbl기초외상잔액 < dbl외상잔액 Then
                                    dbl외상잔액 = 0
                                End If
                                ' A negative cutoff balance works the same way, mirrored. A
                                ' balance of -500 with a collection of -200 gives -300, which
                                ' stays and is shown blue.
                                If dbl기초외상잔액 < 0 And dbl기초외상잔액 > dbl외상잔액 Then
                                    dbl외상잔액 = 0
                                End If

                                ' When 검색조건_b수금예정액표시 is off, this column stays blank.
                                str값 = cls작업환경.format_internal(dbl외상잔액)

                                ' A positive amount due to collect is shown red, and a negative
                                ' one blue.
                                If dbl외상잔액 > 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(rowCnt, iCol).ForeColor = System.Drawing.Color.Red
                                End If
                                If dbl외상잔액 < 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(rowCnt, iCol).ForeColor = System.Drawing.Color.Blue
                                End If
                            End If
                            '----------------------------------------------------<수금예정액>
                        Case 22
                            ' The confirmation date arrives as text and is parsed with Date.Parse,
                            ' which follows the current culture's date format.
                            str값 = cls공통.checknull(dr_사업장정보.Item(strFields_new(iCol)), "S")
                            If (str값 <> "") Then
                                dateSub = Date.Parse(str값)
                                ' The confirmation date is highlighted when it falls on today's
                                ' date.
                                If dateSub.ToShortDateString = Date.Now.ToShortDateString Then
                                    ' Today's foreground and background colours are taken from
                                    ' Common.clsCOLOR.
                                    spread거래처외상잔액.ActiveSheet.Cells(rowCnt, iCol).ForeColor = Common.clsCOLOR.전경_오늘
                                    spread거래처외상잔액.ActiveSheet.Cells(rowCnt, iCol).BackColor = Common.clsCOLOR.배경_오늘
                                End If
                            End If
                        Case 23
                            str값 = cls공통.checknull(dr_사업장정보.Item("비고"), "S")
                            If str값 = "" Then
                                str값 = cls공통.checknull(dr_사업장정보.Item("적요"), "S")
                            Else
                                ' Both values are shown as 적요(비고). With no 비고, 적요 alone is shown.
                                str값 = cls공통.checknull(dr_사업장정보.Item("적요"), "S") & "(" & str값 & ")"
                            End If
                        Case Else
                            ' Any column without a field name and without its own case stays
                            ' blank.
                            If strFields_new(iCol) <> "" Then
                                str값 = cls공통.checknull(dr_사업장정보.Item(strFields_new(iCol)), "S")
                            End If
                    End Select

                    ' Every cell is written as text, including the amounts already formatted by
                    ' format_internal. The colours set above stay on the cell.
                    spread거래처외상잔액.ActiveSheet.Cells(rowCnt, iCol).Text = str값

                Next
                rowCnt = rowCnt + 1
            Next

            '----------------------------------------------------------------------------[기초잔액-시작]
            기초잔액.init()
            ' The index is reset to 0, so a combined run without a site code sums the opening rows
            ' of every site.
            i사업장index = 0
            If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                For i사업장index = 0 To i사업장건수  '사업장 for문 start
                    ' After the single-site pass above, str사업장DB still holds that site's prefix,
                    ' so this finds the same index again.
                    If strRes(i사업장index).ToLower = str사업장DB.ToLower Then
                        Exit For
                    End If
                Next
            End If
            ' This pass mirrors the build loop. It covers one site when a site is chosen or
            ' combining is off, and every site from the first onward otherwise.
            Do While i사업장index <= i사업장건수 '사업장 for문
                str사업장DB = strRes(i사업장index)


                ' Opening totals are summed from every '1' row dated str기초일자, not from the grid
                ' rows. The search word, staff, partner type and per-staff settings therefore do
                ' not change 기초잔액; only the $BP rule and the opening date apply.
                strSQL = "select sum( 외상매출차변 ) as 외상매출차변누계"
                strSQL = strSQL & ", sum( 외상매출대변 ) as 외상매출대변누계"
                strSQL = strSQL & ", sum( 카드외상매출차변 ) as 카드외상매출차변누계"
                strSQL = strSQL & ", sum( 카드외상매출대변 ) as 카드외상매출대변누계"
                strSQL = strSQL & ", sum( 외상매입차변 ) as 외상매입차변누계"
                strSQL = strSQL & ", sum( 외상매입대변 ) as 외상매입대변누계"
                ' Partner counts are the number of opening rows with a nonzero amount on that
                ' side.
                strSQL = strSQL & ", sum(case when 외상매출차변 <> 0 or 외상매출대변 <> 0 then 1 else 0 end) as 외상매출처수"
                strSQL = strSQL & ", sum(case when 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 then 1 else 0 end) as 카드외상매출처수"
                strSQL = strSQL & ", sum(case when 외상매입차변 <> 0 or 외상매입대변 <> 0 then 1 else 0 end) as 외상매입처수"
                strSQL = strSQL & " from " & str사업장DB & TBLNAME_거래처원장
                strSQL = strSQL & " where "
                strSQL = strSQL & "     자료종류='1'"
                strSQL = strSQL & " and 거래일자=" & str기초일자
                strSQL = strSQL & " AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                strSQL = strSQL & "         OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"

                If 검색조건_b사업장포함 = False Then
                    strSQL = strSQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                End If

                cmd.CommandText = strSQL
                ' An aggregate query without GROUP BY returns one row even when no row matches,
                ' with null sums and counts.
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    With 기초잔액
                        ' Counts and sums are added to what earlier sites left, so a combined run
                        ' gives totals over all the sites it covers.
                        .외상매출처수 = .외상매출처수 + CInt(cls공통.checknull(dr.Item("외상매출처수"), "N"))
                        .외상매출차변 = .외상매출차변 + CDbl(cls공통.checknull(dr.Item("외상매출차변누계"), "D"))
                        .외상매출대변 = .외상매출대변 + CDbl(cls공통.checknull(dr.Item("외상매출대변누계"), "D"))
                        ' Balances are recomputed from the running debit and credit sums, so they
                        ' stay cumulative across sites.
                        .외상매출잔액 = .외상매출차변 - .외상매출대변
                        .카드외상매출처수 = .카드외상매출처수 + CInt(cls공통.checknull(dr.Item("카드외상매출처수"), "N"))
                        .카드외상매출차변 = .카드외상매출차변 + CDbl(cls공통.checknull(dr.Item("카드외상매출차변누계"), "D"))
                        .카드외상매출대변 = .카드외상매출대변 + CDbl(cls공통.checknull(dr.Item("카드외상매출대변누계"), "D"))
                        .카드외상매출잔액 = .카드외상매출차변 - .카드외상매출대변
                        .외상매입처수 = .외상매입처수 + CInt(cls공통.checknull(dr.Item("외상매입처수"), "N"))
                        .외상매입차변 = .외상매입차변 + CDbl(cls공통.checknull(dr.Item("외상매입차변누계"), "D"))
                        .외상매입대변 = .외상매입대변 + CDbl(cls공통.checknull(dr.Item("외상매입대변누계"), "D"))
                        .외상매입잔액 = .외상매입대변 - .외상매입차변

                        ' The opening net balance is sales minus purchases, and card credit sales
                        ' are not part of it.
                        .외상잔액 = .외상매출잔액 - .외상매입잔액
                    End With
                End If

                ' The reader is closed before the next site's query reuses the command.
                dr.Close()

                i사업장index = i사업장index + 1

                ' This is the same exit rule as in the build loop, so the opening pass covers the
                ' same sites as the grid query.
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop  '사업장 for문 end
            '----------------------------------------------------------------------------[기초잔액-끝]

EXIT_FUNC:
        Catch ex As Exception
            bResut = False
            ' Cleanup runs here before the throw, because the code after End Try is not reached on
            ' this path.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            spread거래처외상잔액.Visible = True
            If IsNothing(pb) = False Then pb.Dispose()
            ' Wrapping ex.ToString in a new Exception gives the caller a plain Exception whose
            ' message holds the original type, message and stack trace.
            Throw New Exception(ex.ToString)
        End Try
        ' Both the normal path and the early exit through EXIT_FUNC reach this cleanup.
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        ' The grid is shown again whether or not any rows were added, including after the early
        ' exit.
        spread거래처외상잔액.Visible = True
        If IsNothing(pb) = False Then pb.Dispose()
        Return bResut
    End Function


#End Region

#End Region

End Class
