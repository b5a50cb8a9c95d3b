' Fills a FarPoint spread with purchase slips (전표) whose 합계금액 differs from the summed 합계금액 of
' their 매입매출장 rows for the same 거래일자 and 전표번호. loadSpread합계금액불일치전표리스트 turns 검색조건 into a WHERE
' clause plus positional ODBC parameters. It picks one of two SELECT shapes depending on
' g_작업환경.DB분리여부_거래처마스터, then copies each reader row into a sheet row column by column. The spread
' is disabled while loading and re-enabled after End Try, even when an exception was caught.
' read레코드 simply forwards the current instance to get전표레코드.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class cls전표


    ''' <summary>
    ''' 매입총액과 매입매출장의 총액이 맞지 않는 경우에 대한 전표리스트를 로드한다.
    ''' </summary>
    Public Function loadSpread합계금액불일치전표리스트(ByRef spread전표리스트 As FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByRef 검색조건 As cls전표검색조건, Optional ByVal b폐기여부 As Boolean = False) As Boolean


        ' Start with success; only the Catch block sets the result to False.
        loadSpread합계금액불일치전표리스트 = True

        ' The command and reader are declared outside Try so the cleanup after End Try can still
        ' reach them after an exception.
        Dim nowCommand As OdbcCommand = Nothing
        Dim nowReader As OdbcDataReader = Nothing

        Try

            Dim 폐기여부 As String

            폐기여부 = "N"
            ' The flag becomes the 'Y' or 'N' literal that is compared with 전표.폐기여부 near the end
            ' of the WHERE clause.
            If b폐기여부 Then 폐기여부 = "Y"

            spread전표리스트.Enabled = False

            ' Clearing the sheet first lets the fill loop insert rows from index 0 upward with
            ' row_spread.
            spread전표리스트.ActiveSheet.RowCount = 0
            spread전표리스트.Refresh()

            nowCommand = g_odbcConnection.CreateCommand()

            Dim nowWhere As String
            Dim strOption As String
            Dim strTop As String
            Dim strLimit As String

            nowWhere = ""
            With 검색조건
                ' A date filter on 전표 is applied only when 거래일자 is set (Year 1 is the DateTime
                ' default) and there is no search word. Otherwise the result is capped at 5000
                ' rows, while the ledger subquery below still uses 거래일자 and 종료일자.
                If .거래일자.Year <> 1 And .str검색어 = "" Then
                    '일자조건 있는 경우

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    ' For a single day, such as 거래일자 equal to 종료일자, an equality test is used
                    ' instead of a range.
                    If .거래일자 = .종료일자 Then
                        nowWhere = nowWhere & " 전표.거래일자=" & DATE_QT & .거래일자.ToShortDateString & DATE_QT
                    Else
                        nowWhere = nowWhere & " 전표.거래일자 >=" & DATE_QT & .거래일자.ToShortDateString & DATE_QT & " and 전표.거래일자 <=" & DATE_QT & .종료일자.ToShortDateString & DATE_QT
                    End If

                    strTop = ""
                    strLimit = ""
                Else
                    ' MySQL takes the cap as a trailing LIMIT; other databases take TOP right
                    ' after select.
                    If g_작업환경.DB종류 = "MYSQL" Then
                        strTop = ""
                        strLimit = " LIMIT 5000"
                    Else
                        strTop = " TOP 5000"
                        strLimit = ""
                    End If

                End If

                If nowWhere <> "" Then
                    nowWhere = nowWhere & " and "
                End If
                ' This condition is always added, so only purchase slips can be returned.
                nowWhere = nowWhere & " 전표.전표종류='" & cls전표종류.매입 & "'"

                If .str검색어 <> "" Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    ' A search word such as "ABC" becomes "%ABC%", which matches it anywhere in
                    ' each searched column.
                    Dim str검색패턴 As String = "%" & .str검색어 & "%"

                    Dim strWhere_거래처명 As String
                    If g_작업환경.DB분리여부_거래처마스터 = True Then
                        With g_작업환경.m_cls거래처마스터_필드정보
                            If (.거래처명 <> "") Then
                                strWhere_거래처명 = " or 거래처." & .거래처명 & " like ?"
                            Else
                                strWhere_거래처명 = ""
                            End If
                        End With
                    Else
                        strWhere_거래처명 = " or 거래처.거래처명 like ?"
                    End If

                    nowWhere = nowWhere & " ( 전표.계정코드 like ?" & _
                                         " or 전표.적요 like ?" & _
                                         " or 전표.거래처코드 like ?" & _
                                         " or 전표.비고 like ?" & _
                                         " or 계정.계정명 like ?" & _
                                         strWhere_거래처명 & _
                                         " or 종류.전표종류명 like ?)"

                    ' ODBC placeholders are positional, so parameters must be added in the same
                    ' order as the ? marks and the names are labels only. Five are added for 계정코드
                    ' through 계정명, a sixth only when the 거래처명 clause exists, and then one for
                    ' 전표종류명. Without the name clause that gives six marks and six values.
                    For nParam As Integer = 1 To 5
                        nowCommand.Parameters.AddWithValue("@검색어" & nParam, str검색패턴)
                    Next nParam
                    If strWhere_거래처명 <> "" Then
                        nowCommand.Parameters.AddWithValue("@검색어6", str검색패턴)
                    End If
                    nowCommand.Parameters.AddWithValue("@검색어7", str검색패턴)
                End If

                ' Both "" and "0" mean no type filter; any other value is ANDed with the fixed 매입
                ' condition.
                If .전표종류 <> "" And .전표종류 <> "0" Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.전표종류=?"
                    nowCommand.Parameters.AddWithValue("@전표종류", .전표종류)
                End If


                ' Each payment flag adds a nonzero-amount test, and the tests are ANDed, so
                ' checking 현금 and 카드 keeps only slips with both amounts.
                If .현금 Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.현금금액 <> 0"

                End If

                If .은행 Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.은행금액 <> 0"

                End If

                If .카드 Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.카드금액 <> 0"

                End If

                If .어음 Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.어음금액 <> 0"

                End If


                If .외상 Then

                    If nowWhere <> "" Then
                        nowWhere = nowWhere & " and "
                    End If

                    nowWhere = nowWhere & " 전표.외상금액 <> 0"

                End If


                If nowWhere <> "" Then
                    nowWhere = nowWhere & " and "
                End If
                ' This condition is always appended, so nowWhere is never empty. The "where"
                ' prefix is therefore always added, and the " and 전표.합계금액 <> ..." text in the
                ' queries depends on it.
                nowWhere = nowWhere & " 전표.폐기여부='" & 폐기여부 & "'"


                If nowWhere <> "" Then
                    nowWhere = " where " & nowWhere
                End If

            End With

            Dim strSQL As String

            If g_작업환경.DB분리여부_거래처마스터 Then

                Dim field거래처명 As String
                Dim table거래처마스터 As String
                field거래처명 = ""
                table거래처마스터 = ""

                With g_작업환경.m_cls거래처마스터_필드정보
                    If (.거래처명 <> "") Then
                        field거래처명 = ",거래처." & .거래처명 & " as 거래처명"
                        table거래처마스터 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
                    Else
                        ' When no name field is configured, an empty literal is aliased as 거래처명 so
                        ' that column 10 can still read "거래처명" from the reader.
                        field거래처명 = ",'' as 거래처명"
                    End If
                End With

                ' The subquery totals ledger 합계금액 per 거래일자 and 전표번호 for rows with 자료종류 '0',
                ' purchase type and 폐기여부 'N' within the date range. For example, a slip of 110000
                ' against ledger rows of 60000 and 40000 is listed; at 100000 it is not. Slips
                ' with no ledger rows get NULL from the left join, and the <> test is not true for
                ' NULL.
                nowCommand.CommandText = "select " & strTop & " 전표.*,종류.전표종류명,계정.계정명" & field거래처명 & _
                                            " from " & TBLNAME_전표 & " as 전표" & _
                                            " left join (select A.거래일자, A.전표번호, sum(A.합계금액) as 전체합계금액" & _
                                            "               from " & cls매입매출장.TBLNAME_매입매출장 & " A" & _
                                            "               where " & _
                                            "                   A.자료종류='0'" & _
                                            "               and A.거래일자>=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT & _
                                            "               and A.거래일자<=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT & _
                                            "               and A.전표종류='" & cls전표종류.매입 & "'" & _
                                            "               and A.폐기여부='N'" & _
                                            "               group by A.거래일자,A.전표번호" & _
                                            "           ) 입출합계" & _
                                            "       on 전표.거래일자=입출합계.거래일자 and 전표.전표번호=입출합계.전표번호" & _
                                            "" & _
                                            " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 " & _
                                            " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 " & _
                                             table거래처마스터 & _
                                            "" & _
                                            nowWhere & _
                                            " and 전표.합계금액 <> 입출합계.전체합계금액" & _
                                            " order by 전표.거래일자, 전표.전표번호" & _
                                            strLimit

            Else

                ' Without the separated layout, the master is joined on fixed 거래처코드 and 거래처명
                ' column names.
                nowCommand.CommandText = "select " & strTop & " 전표.*,종류.전표종류명,계정.계정명, 거래처.거래처명 " & _
                                        " from " & TBLNAME_전표 & " as 전표" & _
                                        " left join (select A.거래일자, A.전표번호, sum(A.합계금액) as 전체합계금액" & _
                                        "               from " & cls매입매출장.TBLNAME_매입매출장 & " A" & _
                                        "               where " & _
                                        "                   A.자료종류='0'" & _
                                        "               and A.거래일자>=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT & _
                                        "               and A.거래일자<=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT & _
                                        "               and A.전표종류='" & cls전표종류.매입 & "'" & _
                                        "               and A.폐기여부='N'" & _
                                        "               group by A.거래일자,A.전표번호" & _
                                        "           ) 입출합계" & _
                                        "       on 전표.거래일자=입출합계.거래일자 and 전표.전표번호=입출합계.전표번호" & _
                                        " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 " & _
                                        " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 " & _
                                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처.거래처코드" & _
                                        nowWhere & _
                                        " and 전표.합계금액 <> 입출합계.전체합계금액" & _
                                        " order by 전표.거래일자, 전표.전표번호" & _
                                        strLimit


            End If

            nowReader = nowCommand.ExecuteReader()

            검색조건.n전표개수 = 0
            ' n전표개수 was reset just above, so an empty result reports zero.
            If nowReader.HasRows Then


                Dim row_spread As Integer

                Dim str_spread As String

                row_spread = 0

                Do While (nowReader.Read())

                    spread전표리스트.ActiveSheet.AddRows(row_spread, 1)

                    ' strFieldsArray must hold at least COL_COUNT entries, and the column indexes
                    ' handled in the cases below are fixed positions.
                    For col As Integer = 0 To COL_COUNT - 1

                        str_spread = ""
                        Select Case col
                            Case 11
                                ' Column 11 shows its mapped field and is tinted pink when 이전전표번호
                                ' is nonzero. A NULL there makes CInt throw, which ends up in the
                                ' Catch block.
                                str_spread = cls공통.checknull(nowReader(strFieldsArray(col)), "S")
                                If CInt(nowReader("이전전표번호")) <> 0 Then
                                    spread전표리스트.ActiveSheet.Cells(row_spread, col).BackColor = Color.LightPink
                                End If

                            Case 10
                                ' Column 10 shows "거래처명=value", joining the customer name to the
                                ' mapped field with '='.
                                str_spread = cls공통.checknull(nowReader("거래처명"), "S") & "=" & cls공통.checknull(nowReader(strFieldsArray(col)), "S")

                            Case 13
                                ' Column 13 shows "전표종류명=code", and the trimmed code sets the
                                ' whole row's text color: red for 입금, blue for 출금.
                                str_spread = cls공통.checknull(nowReader("전표종류명"), "S") & "=" & cls공통.checknull(nowReader(strFieldsArray(col)), "S")
                                Dim now상태 As String
                                now상태 = Trim(cls공통.checknull(nowReader(strFieldsArray(col)), "S"))
                                If now상태 = cls전표종류.입금 Then
                                    spread전표리스트.ActiveSheet.Rows(row_spread).ForeColor = Color.Red
                                ElseIf now상태 = cls전표종류.출금 Then
                                    spread전표리스트.ActiveSheet.Rows(row_spread).ForeColor = Color.Blue
                                End If

                            ' Column 14 reads 계정명 and 계정코드 by name and ignores strFieldsArray.
                            Case 14
                                str_spread = cls공통.checknull(nowReader("계정명"), "S") & "=" & cls공통.checknull(nowReader("계정코드"), "S")

                            ' These amount columns are read as "D" and formatted through
                            ' format_internal before display.
                            Case 19, 20, 21, 23, 24, 25, 26, 27
                                str_spread = cls작업환경.format_internal(CDbl(cls공통.checknull(nowReader(strFieldsArray(col)), "D")))
                            Case Else
                                ' An empty field name leaves the cell blank instead of reading a
                                ' column.
                                If strFieldsArray(col) <> "" Then
                                    str_spread = cls공통.checknull(nowReader(strFieldsArray(col)), "S")
                                End If
                        End Select

                        spread전표리스트.ActiveSheet.Cells(row_spread, col).Text = str_spread

                    Next col
                    row_spread = row_spread + 1

                Loop

                검색조건.n전표개수 = row_spread

            End If

            ' The normal path closes the reader here; the check after End Try covers the exception
            ' path.
            nowReader.Close()


        Catch excep As Exception
            ' Every error is shown in a critical message box and not rethrown, so callers see only
            ' the False result.
            MsgBox(excep.ToString, MsgBoxStyle.Critical)
            loadSpread합계금액불일치전표리스트 = False
        End Try


        ' An exception after ExecuteReader can leave the reader open, so it is closed here if
        ' needed.
        If Not nowReader Is Nothing Then
            If nowReader.IsClosed = False Then
                nowReader.Close()
            End If
        End If
        If Not nowCommand Is Nothing Then
            nowCommand.Dispose()
        End If

        ' Re-enabled unconditionally, matching the disable at the start of the Try block.
        spread전표리스트.Enabled = True

    End Function

    ''' <summary>
    ''' Returns whatever get전표레코드 reports for this instance.
    ''' </summary>
    Public Function read레코드() As Boolean
        Return get전표레코드(Me)
    End Function
End Class
