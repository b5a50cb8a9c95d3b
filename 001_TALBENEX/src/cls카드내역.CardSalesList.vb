' Fills a FarPoint spread with card sales records read over ODBC, one sheet row per record, and
' adds up counts and deposit amounts on the search-condition object as it goes. The query is built
' in layers. An inner derived table is filtered by date, card, deposit state, the discard flag and
' the open-market customer code. That table is wrapped with left joins to the card, bank and
' customer tables, and an optional keyword filter is added. Positional parameters are then bound
' in the same order their placeholders appear in the final SQL text. Each record is written cell
' by cell using a fixed column-index layout, with checkbox columns set through Formula and all
' others through Text.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Runtime.InteropServices


Partial Public Class cls카드내역
#Region "자료 조회 "
    ''' <summary>
    ''' The result starts as True. The Catch sets it to False but then throws a new exception that
    ''' carries only the original message, so callers see a failure as an exception.
    ''' </summary>
    Public Function loadSpread카드매출리스트(ByRef spread카드매출리스트 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal 검색조건 As cls카드내역검색조건) As Boolean
        loadSpread카드매출리스트 = True

        Dim odbccmd As Odbc.OdbcCommand = Nothing
        Dim row, i As Integer
        Dim n거래금액, n카드수수료율, n카드수수료, n입출금금액 As Double
        Dim odbcreader As Odbc.OdbcDataReader = Nothing
        Dim sqlstr, sqlstr_cnt, sqlstr_필드명, sqlstr_내역 As String
        Dim str출력값 As String = ""
        Dim sql_거래처 As String
        Dim sql_입금여부 As String
        ' The discard filter is always applied, so a search returns either only discarded rows or
        ' only kept rows.
        Dim sql_폐기여부 As String = "N"
        If 검색조건.b폐기 Then
            sql_폐기여부 = "Y"
        End If
        Dim strTemp거래일자 As Date
        Dim str전체문자열 As String
        Dim d총매입금액 As Decimal
        Dim n관련전표번호 As Int32
        Dim str카드거래종류 As String
        Dim cellGubun As String
        Dim str거래처코드, str거래처명, str상호 As String
        Try
            sqlstr_필드명 = ""
            sqlstr_cnt = ""
            spread카드매출리스트.ActiveSheet.RowCount = 0
            검색조건.initResult()
            ' When the customer master lives in a separate database, its column names come from
            ' the configured field info; otherwise the literal names are used. Both the keyword
            ' filter and the customer join are built from these names.
            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                str거래처코드 = Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                str거래처명 = Common.g_작업환경.m_cls거래처마스터_필드정보.거래처명
                str상호 = Common.g_작업환경.m_cls거래처마스터_필드정보.상호
            Else
                str거래처코드 = "거래처코드"
                str거래처명 = "거래처명"
                str상호 = "상호"
            End If
            DatabaseManager.setodbcCmd(odbccmd, odbcreader) '초기화

            '검색어 조건
            sql_거래처 = ""
            ' The keyword filter has exactly eight placeholders, which must match the eight
            ' parameters added in the loop further down.
            If 검색조건.검색어 <> "" Then
                sql_거래처 += "(내역.카드번호 like ?" & " OR 내역.적요 like ?" & " OR 내역.비고 like ?" & " OR 내역.거래처코드 like ?" & " OR 카드.카드명 like ?" _
                    & " OR 은행.은행명 like ?" _
                    & " OR 거래처." & str거래처명 & " like ?" & " OR 거래처." & str상호 & " like ?" & ")"
            End If

            sql_입금여부 = ""
            ' The deposit filter applies only when neither same-day nor all mode is set. Same-day
            ' mode then forces it to deposited rows only.
            If 검색조건.b당일입금 = False AndAlso 검색조건.b전체 = False Then
                If 검색조건.b입금 Then
                    sql_입금여부 = "내역.입출금여부='Y'"
                Else
                    sql_입금여부 = "내역.입출금여부='N'"
                End If
            End If

            ' In same-day mode, rows match when 관련일자 equals the start date. Otherwise 거래일자 must
            ' lie between the start and end dates, inclusive. Dates are embedded as
            ' ToShortDateString text inside DATE_QT, so their format follows the current culture.
            sqlstr_내역 = "(SELECT * FROM " & TBLNAME_카드내역 & " 내역"
            If 검색조건.b당일입금 Then
                sqlstr_내역 += " WHERE 내역.관련일자=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sql_입금여부 = "내역.입출금여부='Y'"
            Else
                sqlstr_내역 += " WHERE 내역.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT & " AND 내역.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sqlstr_내역 += " AND 내역.자료종류='0'"

            ' An empty 카드구분 falls back to the fixed sales code with no parameter. The card-number
            ' filter is added only when a 카드구분 is given.
            If 검색조건.카드구분 = "" Then
                sqlstr_내역 += " AND 내역.카드구분='" & cls카드구분.판매 & "'"
            Else
                sqlstr_내역 += " AND 내역.카드구분=?"
                If 검색조건.카드번호 <> "" Then
                    sqlstr_내역 += " AND 내역.카드번호=?"
                End If
            End If
            sqlstr_내역 += " AND 내역.카드거래종류='" & cls카드거래종류.거래 & "'"
            If sql_입금여부 <> "" Then
                sqlstr_내역 += " AND " & sql_입금여부
            End If
            sqlstr_내역 += " AND 내역.폐기여부='" & sql_폐기여부 & "'"

            ' Open-market rows are recognised by a 거래처코드 starting with '$$'. A search returns
            ' either only those rows or excludes them.
            If 검색조건.b오픈마켓 Then
                sqlstr_내역 += " AND SUBSTRING(내역.거래처코드,1,2) = '$$'"
            Else
                sqlstr_내역 += " AND SUBSTRING(내역.거래처코드,1,2) <> '$$'"
            End If
            sqlstr_내역 += ")"  ' 내역

            ' sqlstr_필드명 is empty here, so the select list begins with 내역.*. The card master's fee
            ' is aliased 카드수수료율2 so it does not collide with the row's own 카드수수료율.
            sqlstr = "SELECT " & sqlstr_필드명 & " 내역.*"
            sqlstr += " , 카드.카드명, 카드.카드수수료 as 카드수수료율2, 카드.정액수수료, 카드.거래은행코드"
            sqlstr += " , 은행.은행명 as 거래은행명"
            sqlstr += " , 내역.거래처코드, 거래처." & str거래처명 & " as 거래처명"
            sqlstr += " FROM " & sqlstr_내역 & " 내역"
            sqlstr += " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 내역.카드구분=카드.카드구분 and 내역.카드번호=카드.카드번호"
            sqlstr += " LEFT JOIN " & cls은행.TBLNAME_은행 & " as 은행 on 카드.거래은행코드=은행.은행코드"
            sqlstr += " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 내역.거래처코드=거래처." & str거래처코드

            ' The keyword filter is the only condition added to the outer WHERE. All other filters
            ' already sit inside the derived table.
            str전체문자열 = ""
            If sql_거래처 <> "" Then
                If str전체문자열 <> "" Then
                    str전체문자열 += " AND "
                End If
                str전체문자열 += sql_거래처
            End If
            If str전체문자열 <> "" Then
                sqlstr += " WHERE " & str전체문자열
            End If

            ' An unrecognised sort field falls back to card order.
            Select Case 검색조건.정렬필드
                Case "카드번호"
                    sqlstr += " ORDER BY 내역.카드구분, 내역.카드번호, 내역.거래일자"
                Case "거래일자"
                    sqlstr += " ORDER BY 내역.거래일자, 내역.카드구분, 내역.카드번호"
                Case Else
                    sqlstr += " ORDER BY 내역.카드구분, 내역.카드번호, 내역.거래일자"
            End Select
            sqlstr += sqlstr_cnt


            odbccmd.CommandText = sqlstr
            ' ODBC binds '?' placeholders by position. The inner table's card placeholders come
            ' before the outer keyword placeholders in the SQL text, so they must be added first.
            odbccmd.Parameters.Clear()
            If 검색조건.카드구분 <> "" Then
                odbccmd.Parameters.AddWithValue("?", 검색조건.카드구분)
                If 검색조건.카드번호 <> "" Then
                    odbccmd.Parameters.AddWithValue("?", 검색조건.카드번호)
                End If
            End If
            If sql_거래처 <> "" Then
                For i = 1 To 8
                    odbccmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                Next
            End If
            odbcreader = odbccmd.ExecuteReader()

            ' Each record is added at index row, and row is then incremented, so records appear in
            ' query order.
            If odbcreader.HasRows Then
                d총매입금액 = 0
                row = 0
                While (odbcreader.Read())
                    spread카드매출리스트.ActiveSheet.Rows.Add(row, 1)

                    검색조건.n자료개수 += 1
                    ' The gross amount and the net deposit are computed once per record for the
                    ' totals. The fee is subtracted only from a nonzero deposit, for example
                    ' 100000 minus 2500 gives 97500. A zero deposit stays at 0 rather than going
                    ' negative.
                    n거래금액 = CDbl(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("거래금액")), "D"))
                    n입출금금액 = CDbl(cls공통.checknull(odbcreader("입출금액"), "D"))
                    If n입출금금액 <> 0 Then
                        n입출금금액 -= CDbl(cls공통.checknull(odbcreader("카드수수료"), "D"))
                    End If
                    d총매입금액 = d총매입금액 + n거래금액

                    n카드수수료율 = CDbl(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드수수료율")), "D"))

                    n관련전표번호 = CInt(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("관련전표번호")), "N"))

                    str카드거래종류 = Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드거래종류")), "S"))
                    ' col_count controls how many columns are filled. The totals in column 0
                    ' therefore build up only when col_count is at least 1.
                    For i = 0 To col_count - 1
                        str출력값 = ""
                        cellGubun = "C"

                        Select Case i
                            Case 0
                                cellGubun = "B"
                                ' Column 0 is the deposit checkbox. A deposited row adds its gross
                                ' amount to d입금액 and its net amount to d실입금액, and is tinted light
                                ' sky blue. Any other row adds its gross amount to d미입금액.
                                If Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("입출금여부")), "S")) = "Y" Then
                                    str출력값 = "True"
                                    검색조건.d입금액 += n거래금액
                                    검색조건.d실입금액 += n입출금금액
                                    spread카드매출리스트.ActiveSheet.Rows(row).ForeColor = Color.LightSkyBlue
                                Else
                                    str출력값 = "False"
                                    검색조건.d미입금액 += n거래금액
                                End If
                            Case 1
                                cellGubun = "B"
                                If Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("폐기여부")), "S")) = "Y" Then
                                    str출력값 = "True"
                                Else
                                    str출력값 = "False"
                                End If
                            ' Columns 24 and 25 repeat the deposit and discard flags as checkboxes
                            ' without touching any totals.
                            Case 24
                                cellGubun = "B"
                                str출력값 = Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("입출금여부")), "S"))
                                If str출력값 = "Y" Then
                                    str출력값 = "True"
                                Else
                                    str출력값 = "False"
                                End If
                            Case 25
                                cellGubun = "B"
                                str출력값 = Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("폐기여부")), "S"))
                                If str출력값 = "Y" Then
                                    str출력값 = "True"
                                Else
                                    str출력값 = "False"
                                End If
                            ' Composite cells join display text and codes with '=', for example
                            ' card name, 카드구분 and 카드번호 as three parts.
                            Case 2      '카드명=카드구분=카드번호
                                str출력값 = cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드명")), "S") & "=" & cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드구분")), "S") & "=" & cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드번호")), "S")
                            Case 3      '거래은행명=거래은행코드
                                str출력값 = cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("거래은행명")), "S") & "=" & cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("거래은행코드")), "S")
                            Case 5      '거래처명=거래처코드
                                str출력값 = cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("거래처명")), "S") & "=" & cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("거래처코드")), "S")
                            Case 7      '거래금액
                                ' The amount column reads its field by the name in strFieldArray,
                                ' so that entry must name a numeric column.
                                str출력값 = cls작업환경.format_internal(CDbl(cls공통.checknull(odbcreader(strFieldArray(i)), "D")))
                            Case 8      '카드수수료율
                                ' When the row's own fee rate is 0, the card master's rate is
                                ' shown instead. For example, a row rate of 0 with a card rate of
                                ' 2.5 displays 2.5.
                                n카드수수료율 = CDbl(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드수수료율")), "D"))
                                If n카드수수료율 = 0 Then
                                    n카드수수료율 = CDbl(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드수수료율2")), "D"))
                                End If
                                str출력값 = n카드수수료율
                            Case 10     '카드수수료
                                str출력값 = ""
                            Case 12     '정액수수료
                                str출력값 = ""

                            Case 14     '입출금액 - 수수료 제외한

                                ' The net deposit is recomputed with the same rule as above, and
                                ' the cell is left blank when the result is 0.
                                n입출금금액 = CDbl(cls공통.checknull(odbcreader("입출금액"), "D"))
                                If n입출금금액 <> 0 Then
                                    n입출금금액 -= CDbl(cls공통.checknull(odbcreader("카드수수료"), "D"))
                                End If

                                str출력값 = ""
                                If n입출금금액 <> 0 Then str출력값 = cls작업환경.format_internal(n입출금금액)

                            Case 15     '수수료
                                n카드수수료 = CDbl(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("카드수수료")), "D"))
                                str출력값 = ""
                                If n카드수수료 <> 0 Then str출력값 = cls작업환경.format_internal(n카드수수료)
                            Case 16     '관련일자
                                str출력값 = Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("관련일자")), "S"))

                                ' 관련일자 is shown only when the record has a related voucher number.
                                ' It is parsed with DateTime.Parse and reformatted as a short
                                ' date. Text that cannot be parsed raises an exception, which is
                                ' handled by the Catch.
                                If n관련전표번호 <> 0 Then
                                    strTemp거래일자 = DateTime.Parse(str출력값)
                                    str출력값 = strTemp거래일자.ToShortDateString
                                Else
                                    str출력값 = ""
                                End If
                            Case 17     '관련전표번호
                                str출력값 = ""
                                If n관련전표번호 <> 0 Then
                                    str출력값 = n관련전표번호
                                End If
                            Case 18     '전표번호
                                str출력값 = Trim(cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal("전표번호")), "S"))
                            Case Else
                                ' Any other column is read by the field name in strFieldArray, and
                                ' an empty name leaves the cell blank. strFieldArray must
                                ' therefore have at least col_count entries.
                                If strFieldArray(i) <> "" Then
                                    str출력값 = cls공통.checknull(odbcreader.GetValue(odbcreader.GetOrdinal(strFieldArray(i))), "S")
                                End If
                        End Select
                        If cellGubun = "B" Then
                            spread카드매출리스트.ActiveSheet.Cells(row, i).Formula = str출력값
                        Else
                            spread카드매출리스트.ActiveSheet.Cells(row, i).Text = str출력값
                        End If
                    Next
                    row += 1
                End While
            End If
            ' resetodbcCmd runs on both the success path and the failure path, after the reader is
            ' closed here or in the Catch.
            odbcreader.Close()
        Catch ex As Exception
            loadSpread카드매출리스트 = False
            DatabaseManager.resetodbcCmd(odbccmd, odbcreader)
            Throw New Exception(ex.Message)
        End Try
        DatabaseManager.resetodbcCmd(odbccmd, odbcreader)
    End Function
#End Region
End Class
