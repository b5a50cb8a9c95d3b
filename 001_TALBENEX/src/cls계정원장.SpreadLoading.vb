' Builds an account-ledger listing in a FarPoint spread grid from an ODBC query, placing
' opening-balance, daily, monthly and cumulative total rows among the transaction rows. The
' function first reads the balance before the period through get계정원장잔액. It then builds a
' parameterized WHERE clause from the search conditions, joins the ledger with the slip, account
' and customer tables, and fills a DataTable ordered by date and slip number. One pass over those
' rows compares each record's day and month with the previous record's to decide where subtotal
' rows go, while three running accumulators (day, month, grand) take in each record. The grid is
' hidden and disabled while loading and is restored at INT_EXIT after success, after a failed
' balance read and after a caught exception.
Partial Public Class cls계정원장
    '----------------------------------------------------------
    ' [함수명] : loadSpread계정별원장 
    ' [기  능] : spread에 계정원장 리스트 
    ' [인  수] :  
    ' [리턴값] : bolen
    ' [특이사항]
    '----------------------------------------------------------
    Public Function loadSpread계정별원장(ByVal scrid As String, _
                                    ByRef sb1 As StatusBar, _
                                    ByRef spread계정별원장 As FarPoint.Win.Spread.FpSpread, _
                                    ByVal strFieldsArray() As String, _
                                    ByVal COL_COUNT As Integer, _
                                    ByVal 검색조건 As cls계정원장검색조건, _
                                    ByRef n건수 As Integer, _
                                    ByRef d현잔액 As Double, _
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' Command and reader are obtained from DatabaseManager.setodbcCmd and handed back to
        ' resetodbcCmd at INT_EXIT; they start as Nothing so the Catch block can tell whether a
        ' command was ever obtained.
        Dim odbcCmd As Odbc.OdbcCommand = Nothing
        Dim pb As ProgressBar = Nothing
        Dim odbcReader As Odbc.OdbcDataReader = Nothing
        ' Return value; set False when the opening balance cannot be read or an exception is
        ' caught, otherwise left True.
        Dim b정상처리 As Boolean = True

        Dim oda_mysql As New Odbc.OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As New DataTable

        Dim d차변금액 As Double
        Dim d대변금액 As Double
        Dim strtemp As String
        Dim strtemp1 As String
        Dim strSection As String
        Dim strDC_Flag As String
        Dim strWhere As String
        Dim strWhere2 As String
        ' Values for the ? placeholders, in the order their text is appended to the WHERE clause;
        ' ODBC binds parameters by position, so each Add must stay paired with the text that
        ' introduces its placeholder.
        Dim lstParam As New List(Of String)
        Dim oCls계정과목 As cls계정과목
        Dim oCls계정일계 As New cls계정일계("")
        oCls계정과목 = New cls계정과목("cls계정과목")
        ' 계정별 holds the pre-period totals, 일계 and 월계 are reset at each day and month change, and
        ' 합계 starts as a copy of 계정별 and takes in every record, so its 잔액 is the running balance
        ' shown in the grid.
        Dim cls누계금액_계정별 As New cls누계금액
        Dim cls누계금액_일계 As New cls누계금액
        Dim cls누계금액_월계 As New cls누계금액
        Dim cls누계금액_합계 As New cls누계금액
        Dim i As Integer
        Dim strssql As String
        Dim strCDATE As Date
        ' dD and dM hold the day and month of the previous record and are compared with each new
        ' record to detect day and month breaks.
        Dim dD As Integer
        Dim dM As Integer
        Dim cd As Integer
        Dim nDay As Integer
        Dim nMonth As Integer
        ' cm is the next grid row index; it grows faster than cd because subtotal and
        ' carry-forward rows are inserted between records.
        Dim cm As Integer
        Dim n_record As Integer
        Dim strValue As String
        Dim obj As String
        Dim j As Integer
        '----------------
        ' Error Handle
        '---------------
        Try
            ' The progress bar is hosted in the status bar and hidden again at INT_EXIT.
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1

            ' Rows are cleared and the grid hidden while rows are inserted one by one; DoEvents
            ' lets the form repaint before the query runs.
            spread계정별원장.ActiveSheet.RowCount = 0
            spread계정별원장.Enabled = False
            spread계정별원장.Visible = False
            Application.DoEvents()

            '-------------------------------------------------
            ' 기초금액을 고려한다.
            '-------------------------------------------------
            cls누계금액_계정별.init()

            strDC_Flag = 검색조건.차대변구분
            d현잔액 = 0
            ' Fills the opening debit, credit and balance into the account accumulator; on failure
            ' the grid stays empty and the function returns False after the exit cleanup.
            b정상처리 = get계정원장잔액(검색조건, cls누계금액_계정별.차변금액, cls누계금액_계정별.대변금액, cls누계금액_계정별.잔액, False)
            If b정상처리 = False Then GoTo INT_EXIT

            ' 계정과목별 잔액고려..전기이월 잔액
            cls누계금액_합계.copyFrom(cls누계금액_계정별)

            ' d현잔액 starts at the opening balance, so it keeps that value if a later step throws;
            ' on success it is overwritten with the final running balance.
            d현잔액 = cls누계금액_합계.잔액

            ' The discard flag is written into the SQL as a literal rather than a parameter;
            ' strSection is reused later as the field name inside the column loop.
            strSection = "N"
            If b폐기여부 = True Then strSection = "Y"

            strWhere = ""
            '-------------------------------------------------
            ' 거래일자
            '-------------------------------------------------
            If 검색조건.시작일자 = 검색조건.종료일자 Then
                ' Dates are embedded as text in the current culture's short date format, wrapped
                ' in DatabaseManager.DATE_QT; a single day uses equality, otherwise an inclusive
                ' range.
                strWhere = strWhere & " 원장.거래일자 =" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                strWhere = strWhere & " 원장.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strWhere = strWhere & " and 원장.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            '-------------------------------------------------
            ' 자료종류
            '-------------------------------------------------
            If strWhere <> "" Then strWhere = strWhere & " and "
            ' Only rows with 자료종류 '0' are listed; this condition makes the clause non-empty, so
            ' each following condition is joined with 'and'.
            strWhere = strWhere & " 원장.자료종류='0'"

            '-------------------------------------------------
            ' 계정분류
            '-------------------------------------------------
            If 검색조건.계정분류 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                strWhere = strWhere & " 계정.계정대분류=?"
                lstParam.Add(검색조건.계정분류)
            End If
            '-------------------------------------------------
            ' 그룹식별자
            '-------------------------------------------------
            If 검색조건.계정그룹 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                strWhere = strWhere & " 계정.그룹식별자=?"
                lstParam.Add(검색조건.계정그룹)
            End If
            '-------------------------------------------------
            ' 계정코드
            '-------------------------------------------------
            strWhere2 = ""
            ' Blank entries in the account-code array are skipped, and the rest are ORed inside
            ' parentheses so the OR stays separate from the surrounding ANDs; for codes "101", "",
            ' "205" this gives two placeholders and two parameters.
            For i = 0 To UBound(검색조건.계정코드)
                If 검색조건.계정코드(i) <> "" Then
                    If strWhere2 <> "" Then strWhere2 = strWhere2 & " or "
                    strWhere2 = strWhere2 & " 원장.계정코드=?"
                    lstParam.Add(검색조건.계정코드(i))
                End If
            Next
            If strWhere2 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                strWhere = strWhere & "(" & strWhere2 & ")"
            End If
            '-------------------------------------------------
            ' 거래처
            '-------------------------------------------------
            If 검색조건.거래처코드 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                strWhere = strWhere & " 원장.거래처코드=?"
                lstParam.Add(검색조건.거래처코드)
            End If
            '-------------------------------------------------
            ' 검색어
            '   계정원장: 적요, 비고 / 거래처 : 거래처코드, 거래처명
            '-------------------------------------------------
            If 검색조건.검색어 <> "" Then
                ' The keyword is wrapped in % for a contains match and added once per LIKE
                ' placeholder, so it appears two to four times in the parameter list.
                strWhere2 = " 원장.적요 like ?"
                lstParam.Add("%" & 검색조건.검색어 & "%")
                strWhere2 = strWhere2 & " or 원장.비고 like ?"
                lstParam.Add("%" & 검색조건.검색어 & "%")
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    ' Customer columns are searched only when no customer code is fixed; their
                    ' names come from the customer-master field settings, and each is skipped when
                    ' its setting is blank.
                    If 검색조건.거래처코드 = "" Then
                        If .거래처코드 <> "" Then
                            If strWhere2 <> "" Then strWhere2 = strWhere2 & " or "
                            strWhere2 = strWhere2 & " 거래처." & .거래처코드 & " like ?"
                            lstParam.Add("%" & 검색조건.검색어 & "%")
                        End If
                        If .거래처명 <> "" Then
                            If strWhere2 <> "" Then strWhere2 = strWhere2 & " or "
                            strWhere2 = strWhere2 & " 거래처." & .거래처명 & " like ?"
                            lstParam.Add("%" & 검색조건.검색어 & "%")
                        End If
                    End If
                End With
                If strWhere2 <> "" Then
                    If strWhere <> "" Then strWhere = strWhere & " and "
                    strWhere = strWhere & "(" & strWhere2 & ")"
                End If
            End If
            '-------------------------------------------------
            ' 폐기여부 
            '-------------------------------------------------
            If strWhere <> "" Then strWhere = strWhere & " and "
            strWhere = strWhere & " 원장.폐기여부='" & strSection & "'"

            ' The date, data-type and discard conditions are always present, so the where prefix
            ' is always added.
            If strWhere <> "" Then strWhere = " where " & strWhere
            '---------------------------------------------
            ' 거래처명을 연결해오기
            '---------------------------------------------	
            strtemp = ""
            strtemp1 = ""
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' The customer-code column name from the same settings is the join key below; the
                ' customer name is selected from the configured column or as an empty string, so a
                ' 거래처명 field exists in the result either way.
                strValue = .거래처코드
                If .거래처명 <> "" Then
                    strtemp = strtemp & ", 거래처." & .거래처명 & " as 거래처명"
                Else
                    strtemp = strtemp & ", '' as 거래처명"
                End If
            End With
            '-------------------------------------------------
            ' 거래처를 조인 더 해온다.
            '-------------------------------------------------
            strssql = "select 원장.*, 전표.비고 as 전표비고, 계정.차대변구분, 계정.계정명" & strtemp
            ' Left joins keep ledger rows with no matching slip, account or customer; those
            ' columns then come back null and are passed through cls공통.checknull before use.
            strssql = strssql & " from " & cls계정원장.TBLNAME_계정원장 & " 원장"
            strssql = strssql & " left join " & cls전표.TBLNAME_전표 & " 전표 on 원장.거래일자=전표.거래일자 and 원장.전표번호=전표.전표번호"
            strssql = strssql & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드"
            strssql = strssql & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 on 원장.거래처코드=거래처." & strValue

            strssql = strssql & strWhere
            ' The row loop detects day and month changes only by comparing each record with the
            ' previous one, so this ordering is what keeps each day's records together under one
            ' subtotal.
            strssql = strssql & " order by 원장.거래일자, 원장.전표번호"

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            odbcCmd.CommandText = strssql
            odbcCmd.Parameters.Clear()
            ' Every parameter gets the same ? name because only its position matters.
            For Each strParam As String In lstParam
                odbcCmd.Parameters.AddWithValue("?", strParam)
            Next
            oda_mysql.SelectCommand = odbcCmd
            ' The whole result is buffered in a DataTable, so the record count is known for the
            ' progress bar before any grid row is built.
            oda_mysql.Fill(dt)
            odbcCmd.Parameters.Clear()
            n_record = dt.Rows.Count
            '----------------
            ' row 추가
            '----------------
            cm = 0
            ' n건수 counts only transaction records, not the subtotal or carry-forward rows.
            n건수 = 0
            For cd = 0 To n_record - 1

                '  진도율 표시
                If CInt((cd / n_record) * 100) Mod 10 <> 0 Then
                    ' Progress is the percentage of records processed; pb.Value is only set when
                    ' that percentage is not a multiple of 10.
                    pb.Value = CInt((cd / n_record) * 100)
                    Application.DoEvents()
                End If
                '-------------------------------------------
                ' 레코드 가져오기
                '-------------------------------------------
                dr = dt.Rows.Item(cd)
                n건수 = n건수 + 1
                With spread계정별원장.ActiveSheet
                    ' A row is inserted at cm for this record; when the first-record header or a
                    ' day or month break applies, this row is used for that summary row and
                    ' another row is inserted for the record.
                    .AddRows(cm, 1)
                    '----------------------------
                    ' 거래일자
                    '----------------------------
                    strCDATE = Date.Parse(cls공통.checknull(dr.Item("거래일자"), "S"))
                    ' The debit/credit side comes from this record's joined account and decides
                    ' how calc잔액 derives the balance in all three accumulators below.
                    strDC_Flag = Trim(cls공통.checknull(dr.Item("차대변구분"), "S"))

                    ' For the first record, row 0 becomes the opening carry-forward row with the
                    ' pre-period totals, and dD and dM take this record's date, so no break fires
                    ' for it.
                    If cm = 0 Then
                        .Rows(cm).ForeColor = myCOLOR.FCOLOR_이월
                        obj = cls공통.getScrId(scrid)
                        ' Screen 3010 puts the label in column 4 and amounts in 5 to 7; the
                        ' subsidiary-ledger screens shift both one column right. Other screen ids
                        ' get the inserted row with only its colour set. Column 1 is set to "0" so
                        ' summary rows sort with the dates.
                        If obj = "3010" Then
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 4, "이월")
                            .Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_계정별.차변금액)
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_계정별.대변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_계정별.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 5, "이월")
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_계정별.차변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_계정별.대변금액)
                            .Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_계정별.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        End If
                        cm = cm + 1
                        .AddRows(cm, 1)
                        ' Day and month accumulators start from zero at the first record, while
                        ' the grand accumulator already holds the opening balance.
                        cls누계금액_월계.init()
                        cls누계금액_일계.init()
                        dD = strCDATE.Day
                        dM = strCDATE.Month
                    End If
                    ' Amounts are read as numbers through checknull with "D".
                    d차변금액 = cls공통.checknull(dr.Item("차변금액"), "D")
                    d대변금액 = cls공통.checknull(dr.Item("대변금액"), "D")
                    '-------------------------------------
                    ' 일계가 틀려지면 일계..다음 이월
                    '-------------------------------------
                    nDay = strCDATE.Day
                    ' A change of day or month closes the previous day: row cm becomes the daily
                    ' subtotal, a carry-forward row with the grand totals follows, and a new row
                    ' is inserted for the record. The month is part of the test because 5 March
                    ' followed by 5 April has the same day number.
                    If dD <> nDay Or dM <> strCDATE.Month Then
                        .Rows(cm).BackColor = myCOLOR.COLOR_일계
                        obj = cls공통.getScrId(scrid)
                        If obj = "3010" Then
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 4, "일계")
                            .Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_일계.차변금액)
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_일계.대변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_일계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 5, "일계")
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_일계.차변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_일계.대변금액)
                            .Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_일계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        End If
                        cm = cm + 1
                        '------------------
                        ' 이월
                        '------------------
                        .AddRows(cm, 1)
                        .Rows(cm).ForeColor = myCOLOR.FCOLOR_이월
                        obj = cls공통.getScrId(scrid)
                        If obj = "3010" Then
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 4, "이월")
                            ' The carry-forward shows 합계 before the current record is added, i.e.
                            ' the opening balance plus all earlier records.
                            .Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 5, "이월")
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                            .Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        End If
                        cm = cm + 1
                        .AddRows(cm, 1)
                        ' Only dD is updated here; dM still holds the previous month for the month
                        ' check below.
                        dD = nDay
                        cls누계금액_일계.init()
                    End If
                    '-------------------------------------
                    ' 월계가 틀려지면 월계..다음 이월
                    '-------------------------------------
                    nMonth = strCDATE.Month
                    ' This runs after the day-break block, so a month change produces 일계, 이월, 월계,
                    ' 이월 and then the record; for example records on 30 Jan then 2 Feb get all
                    ' four rows before the 2 Feb row.
                    If dM <> nMonth Then
                        ' Row cm is the new row just inserted at the end of the day-break block.
                        .Rows(cm).BackColor = myCOLOR.COLOR_월계
                        obj = cls공통.getScrId(scrid)
                        If obj = "3010" Then
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 4, "월계")
                            .Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_월계.차변금액)
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_월계.대변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_월계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 5, "월계")
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_월계.차변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_월계.대변금액)
                            .Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_월계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        End If
                        cm = cm + 1
                        '------------------
                        ' 이월
                        '------------------
                        .AddRows(cm, 1)
                        .Rows(cm).ForeColor = myCOLOR.FCOLOR_이월
                        obj = cls공통.getScrId(scrid)
                        If obj = "3010" Then
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 4, "이월")
                            .Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                            .SetValue(cm, 0, "")
                            .SetValue(cm, 5, "이월")
                            .Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                            .Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                            .Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                            .SetValue(cm, 1, "0") '거래일자 정렬위해
                        End If
                        cm = cm + 1
                        .AddRows(cm, 1)
                        dM = nMonth
                        cls누계금액_월계.init()
                    End If
                    '--------------------------
                    ' 일계/월계/합계 +
                    '--------------------------
                    cls누계금액_일계.add(d차변금액, d대변금액)
                    cls누계금액_일계.calc잔액(strDC_Flag)
                    cls누계금액_월계.add(d차변금액, d대변금액)
                    cls누계금액_월계.calc잔액(strDC_Flag)
                    cls누계금액_합계.add(d차변금액, d대변금액)
                    cls누계금액_합계.calc잔액(strDC_Flag)
                    '--------------------------
                    ' SPREAD LOAD
                    '--------------------------
                    For j = 0 To COL_COUNT - 1
                        strSection = strFieldsArray(j)
                        If strSection = "전표종류" Then
                            strtemp = cls공통.checknull(dr.Item("전표종류"), "S")
                            Select Case strtemp
                                Case cls전표종류.입금 : .Cells(cm, j).ForeColor = Color.Red
                                Case cls전표종류.출금 : .Cells(cm, j).ForeColor = Color.Blue
                            End Select
                            ' Slip type, account and customer cells hold "name=code" text: the
                            ' name from the lookup or join, then the code after the equals sign.
                            strtemp = cls전표.get전표종류명(strtemp) & "=" & strtemp
                        ElseIf strSection = "계정명" Then
                            strtemp = cls공통.checknull(dr.Item("계정명"), "S") & "=" & cls공통.checknull(dr.Item("계정코드"), "S")
                        ElseIf strSection = "거래처" Then
                            strtemp = cls공통.checknull(dr.Item("거래처명"), "S") & "=" & cls공통.checknull(dr.Item("거래처코드"), "S")
                        ElseIf strSection = "적요" Then
                            strtemp = cls공통.checknull(dr.Item(strFieldsArray(j)), "S")
                        ElseIf strSection = "차변금액" Then
                            strtemp = cls작업환경.format_internal(cls공통.checknull(dr.Item(strFieldsArray(j)), "D"))
                            strtemp1 = cls공통.checknull(dr.Item("전표종류"), "S")
                            ' Only deposit and withdrawal slips get amount colours: a positive
                            ' debit is red and a negative one blue, and the credit column below
                            ' uses the opposite colours.
                            If strtemp1 = cls전표종류.입금 Or strtemp1 = cls전표종류.출금 Then
                                If strtemp > 0 Then
                                    .Cells(cm, j).ForeColor = Color.Red
                                ElseIf strtemp < 0 Then
                                    .Cells(cm, j).ForeColor = Color.Blue
                                End If
                            End If
                        ElseIf strSection = "대변금액" Then
                            strtemp = cls작업환경.format_internal(cls공통.checknull(dr.Item(strFieldsArray(j)), "D"))
                            strtemp1 = cls공통.checknull(dr.Item("전표종류"), "S")
                            If strtemp1 = cls전표종류.입금 Or strtemp1 = cls전표종류.출금 Then
                                If strtemp > 0 Then
                                    .Cells(cm, j).ForeColor = Color.Blue
                                ElseIf strtemp < 0 Then
                                    .Cells(cm, j).ForeColor = Color.Red
                                End If
                            End If
                        ElseIf strSection = "잔액" Then
                            ' Shows the grand running balance after this record has been added.
                            strtemp = cls작업환경.format_internal(cls누계금액_합계.잔액)
                        ElseIf strSection = "상대계정" Then
                            strtemp = cls공통.checknull(dr.Item("상대계정코드"), "S")
                        ElseIf strSection = "비고" Then   ' 원장의 비고를 먼저 조회하고 없으면 전표의 비고를 조회
                            strtemp = cls공통.checknull(dr.Item("비고"), "S")
                            If strtemp = "" Then
                                strtemp = cls공통.checknull(dr.Item("전표비고"), "S")
                            End If
                        ElseIf strFieldsArray(j) = "" Then
                            strtemp = ""
                        Else
                            strtemp = cls공통.checknull(dr.Item(strFieldsArray(j)), "S")
                        End If
                        .Cells(cm, j).Text = strtemp
                    Next
                    ' Moves past the record row; the next record inserts at this index.
                    cm = cm + 1
                End With
            Next
            '---------------
            ' 마지막이면 일계/월계
            '---------------
            If n건수 > 0 Then
                ' After the last record, the day and month still open are closed with a final
                ' daily and monthly subtotal; with no records these rows are omitted.
                spread계정별원장.ActiveSheet.AddRows(cm, 1)
                spread계정별원장.ActiveSheet.Rows(cm).BackColor = myCOLOR.COLOR_일계
                obj = cls공통.getScrId(scrid)
                If obj = "3010" Then
                    spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                    spread계정별원장.ActiveSheet.SetValue(cm, 4, "일계")
                    spread계정별원장.ActiveSheet.Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_일계.차변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_일계.대변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_일계.잔액)
                    spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
                ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                    spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                    spread계정별원장.ActiveSheet.SetValue(cm, 5, "일계")
                    spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_일계.차변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_일계.대변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_일계.잔액)
                    spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
                End If
                cm = cm + 1
                ' This final monthly row gets no background colour, unlike the monthly rows inside
                ' the loop.
                spread계정별원장.ActiveSheet.AddRows(cm, 1)
                obj = cls공통.getScrId(scrid)
                If obj = "3010" Then
                    spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                    spread계정별원장.ActiveSheet.SetValue(cm, 4, "월계")
                    spread계정별원장.ActiveSheet.Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_월계.차변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_월계.대변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_월계.잔액)
                    spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
                ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                    spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                    spread계정별원장.ActiveSheet.SetValue(cm, 5, "월계")
                    spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_월계.차변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_월계.대변금액)
                    spread계정별원장.ActiveSheet.Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_월계.잔액)
                    spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
                End If
                cm = cm + 1
            End If
            '---------------
            ' 마지막 일 경우 합계, 데이터가 없을 경우 이월
            '---------------
            If n건수 > 0 Then
                ' The closing row is labelled 누계 when records were listed and 이월 otherwise; with
                ' no records 합계 still equals the opening balance and this is the grid's only row.
                strtemp = "누계"
            Else
                strtemp = "이월"
            End If
            ' Uses the same column layout per screen id as the rows in the loop, with the grand
            ' totals.
            spread계정별원장.ActiveSheet.AddRows(cm, 1)
            spread계정별원장.ActiveSheet.Rows(cm).BackColor = myCOLOR.COLOR_누계
            obj = cls공통.getScrId(scrid)
            If obj = "3010" Then
                spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                spread계정별원장.ActiveSheet.SetValue(cm, 4, strtemp)
                spread계정별원장.ActiveSheet.Cells(cm, 5).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
            ElseIf obj = "3160" Or obj = "3170" Or obj = "3180" Or obj = "3070" Then   '보조부
                spread계정별원장.ActiveSheet.SetValue(cm, 0, "")
                spread계정별원장.ActiveSheet.SetValue(cm, 5, strtemp)
                spread계정별원장.ActiveSheet.Cells(cm, 6).Text = cls작업환경.format_internal(cls누계금액_합계.차변금액)
                spread계정별원장.ActiveSheet.Cells(cm, 7).Text = cls작업환경.format_internal(cls누계금액_합계.대변금액)
                spread계정별원장.ActiveSheet.Cells(cm, 8).Text = cls작업환경.format_internal(cls누계금액_합계.잔액)
                spread계정별원장.ActiveSheet.SetValue(cm, 1, "0") '거래일자 정렬위해
            End If
            ' Passes the balance after the last record back to the caller.
            d현잔액 = cls누계금액_합계.잔액

        Catch ex As Exception
            ' Parameters are cleared and the command released, then the error is shown under
            ' scrid; control continues to INT_EXIT.
            b정상처리 = False
            If odbcCmd IsNot Nothing Then odbcCmd.Parameters.Clear()
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

INT_EXIT:

        ' Reached after success, after the early GoTo and after a caught exception; after an
        ' exception resetodbcCmd is called here a second time.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

        pb.Visible = False
        If sb1 IsNot Nothing Then sb1.Update()
        ' The grid is shown and enabled again on every path that reaches here, so rows built
        ' before a failure stay visible.
        spread계정별원장.Enabled = True
        spread계정별원장.Visible = True
        Return b정상처리
    End Function

End Class
