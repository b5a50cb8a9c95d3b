' Lists transaction rows for one 카드구분 and 카드번호 in a spreadsheet grid, and keeps the row count and
' the 입금액 and 미입금액 totals on the search-condition object. It also writes settlement values
' (related date, slip number, fee and 입출금여부) back onto a single row. The loader builds SQL from
' inlined date literals and lookup-table joins, and binds the card keys and optional search text
' by position. It then fills each grid column from a caller-supplied list of field names. ODBC
' failures are retried after a database check, and every pass first clears the grid and the
' totals. Small helper classes supply the 카드구분 codes and names, fill a combo box with "name=code"
' items, and define the 카드거래종류 codes used as filters.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports TALBENEX.cls공통

Partial Public Class cls카드내역

    ''' <summary>
    ''' Returns True on success and False when an error ends the load. Only the first col_count
    ''' entries of strFieldArray are used, and each one names what goes into the grid column with
    ''' the same index. b거래내역 turns on the two-query mode below, and b폐기여부 lists rows whose 폐기여부 is
    ''' "Y" instead of "N".
    ''' </summary>
    Public Function loadspread기초카드미입금리스트(ByVal scrid As String, _
                                        ByRef spread기초카드미입금리스트 As FarPoint.Win.Spread.FpSpread, _
                                     ByRef strFieldArray() As String, _
                                     ByVal col_count As Integer, _
                                     ByVal 검색조건 As cls카드내역검색조건, _
                                     ByVal b거래내역 As Boolean, _
                                     Optional ByVal b폐기여부 As Boolean = False) As Boolean

        loadspread기초카드미입금리스트 = True

        Dim odbcCmd As OdbcCommand
        Dim i_index As Integer
        Dim d_거래금액 As Double
        Dim d_value2 As Double
        Dim s_Sql As String
        Dim d_value As Double
        Dim odbcRd As OdbcDataReader
        Dim i As Integer
        Dim str_field_value As String
        Dim str_value_type As String

        Dim str_거래처마스터명 As String
        Dim str_거래처마스터상호 As String
        Dim str거래처마스터코드 As String
        Dim str종료일자 As String
        Dim str종료일자조건 As String
        Dim str시작일자조건 As String
        Dim str자료종류 As String
        Dim str폐기여부 As String = "N"
        Dim n관련전표번호 As Integer
        Dim str키검색 As String
        Dim odbcException As OdbcException
        Dim n_ErrNo As Integer = 0
        Dim str카드거래종류 As String
        Dim n_param As Integer

        '시작일자minus12이후 검색
        str시작일자조건 = g_작업환경.str날짜구분문자 & cls기준일자종류.전기12월 & DATE_QT
        ' The window runs from the 전기12월 reference date to the 현재 one. Both are inlined into the
        ' SQL as literals wrapped by the configured date delimiter and DATE_QT, not bound as
        ' parameters.
        str종료일자조건 = g_작업환경.str날짜구분문자 & cls기준일자종류.현재 & DATE_QT
        str자료종류 = "1" '1: 기초자료이전 자료를 말함

        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        ' A successful pass leaves through Exit Do. An ODBC error may send control back here
        ' through Continue Do, and every other path reaches the Exit Do after End Try.
        Do While True
            Try
                Call setodbcCmd(odbcCmd, odbcRd)
                spread기초카드미입금리스트.Enabled = False
                ' Clearing the rows and the result totals at the start of each pass keeps a
                ' retried pass from adding duplicate rows or counting amounts twice.
                spread기초카드미입금리스트.ActiveSheet.RowCount = 0
                검색조건.initResult()
                ' Reset on every pass because the branch below changes it to "0", and a retry must
                ' run the end-date query against type "1" again.
                str자료종류 = "1"

                ' The newest 자료종류 "1" transaction date for the card becomes the upper bound, and
                ' the listing then switches to type "0" rows. For example, if the newest type-1
                ' row is dated the 20th, type-0 rows are listed from the 전기12월 date through the
                ' 20th.
                If b거래내역 Then
                    s_Sql = "select max(내역.거래일자) as 종료일자 from " & TBLNAME_카드내역 & " 내역" & _
                                        " where 내역.거래일자 >=" & str시작일자조건 & _
                                               " and 내역.거래일자 <=" & str종료일자조건 & _
                                                   " and 내역.자료종류='" & str자료종류 & "'" & _
                                                     " and 내역.카드구분=?" & _
                                                     " and 내역.카드번호=?" & _
                                                       " and 내역.카드거래종류='" & cls카드거래종류.거래 & "'"
                    odbcCmd.CommandText = s_Sql
                    odbcCmd.Parameters.Clear()
                    ' ODBC binds "?" markers by position, not by name, so these two values must be
                    ' added in marker order. If(...,"") turns Nothing into an empty string.
                    odbcCmd.Parameters.AddWithValue("@카드구분", If(검색조건.카드구분, ""))
                    odbcCmd.Parameters.AddWithValue("@카드번호", If(검색조건.카드번호, ""))
                    odbcRd = odbcCmd.ExecuteReader
                    If odbcRd.HasRows Then
                        odbcRd.Read()
                        str종료일자 = Trim(checknull(odbcRd.Item("종료일자"), "S"))
                        ' If no row falls in the window, MAX returns NULL and the end bound stays
                        ' at the 현재 date. Otherwise the date is parsed and reformatted to short
                        ' form before it is inlined.
                        If str종료일자 <> "" Then str종료일자조건 = g_작업환경.str날짜구분문자 & Date.Parse(str종료일자).ToShortDateString() & DatabaseManager.DATE_QT
                    End If
                    odbcRd.Close()
                    str자료종류 = "0"
                End If

                ' With a separate client-master database, the code, name and 상호 column names come
                ' from its field info. Otherwise fixed default names are used in the join and the
                ' search below.
                If g_작업환경.DB분리여부_거래처마스터 Then
                    str거래처마스터코드 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                    str_거래처마스터명 = g_작업환경.m_cls거래처마스터_필드정보.거래처명
                    str_거래처마스터상호 = g_작업환경.m_cls거래처마스터_필드정보.상호
                Else
                    str거래처마스터코드 = "거래처코드"
                    str_거래처마스터명 = "거래처명"
                    str_거래처마스터상호 = "상호"
                End If

                Dim str검색어 As String = ""
                Dim str검색값 As String = ""
                ' An empty 검색어 adds no filter. Otherwise the word is wrapped in % for substring
                ' matching against eight columns, each with its own "?" marker.
                If 검색조건.검색어 <> "" Then
                    str검색값 = "%" & 검색조건.검색어 & "%"
                    str검색어 = "(내역.카드번호 like ?" & _
                                          " OR 내역.적요 like ?" & _
                                          " OR 내역.비고 like ?" & _
                                          " OR 카드.카드명 like ?" & _
                                          " OR 은행.은행명 like ?" & _
                                          " OR 내역.거래처코드 like ?" & _
                                          " OR 거래처." & str_거래처마스터명 & " like ?" & _
                                          " OR 거래처." & str_거래처마스터상호 & " like ?" & _
                                          ")"
                End If
                Dim str조회조건 As String = ""

                'Select *을 해야 group by에 생략가능함
                s_Sql = "SELECT " & str키검색 & " 내역.*" & _
                                           "   , 카드.카드명, 카드.카드수수료 as 카드수수료율2, 카드.거래은행코드" & _
                                           "   , 은행.은행명 as 거래은행명" & _
                                           "   , 내역.거래처코드, 거래처." & str_거래처마스터명 & " as 거래처명" & _
                        " FROM " & TBLNAME_카드내역 & " as 내역" & _
                                       " left join " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 내역.카드구분=카드.카드구분 and 내역.카드번호=카드.카드번호" & _
                                       " left join " & cls은행.TBLNAME_은행 & " as 은행 on 카드.거래은행코드=은행.은행코드" & _
                                       " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 내역.거래처코드=거래처." & str거래처마스터코드

                ' Uses the same date, 자료종류, card and 카드거래종류 filter as the end-date query, so the
                ' listing stays within the bound found there.
                s_Sql = s_Sql & " where 내역.거래일자 >=" & str시작일자조건 & _
                                                   " and 내역.거래일자 <=" & str종료일자조건 & _
                                                   " and 내역.자료종류='" & str자료종류 & "'" & _
                                                   " and 내역.카드구분=?" & _
                                                   " and 내역.카드번호=?" & _
                                                    " and 내역.카드거래종류='" & cls카드거래종류.거래 & "'"

                If str검색어 <> "" Then
                    s_Sql = s_Sql & " AND " & str검색어
                End If

                If str조회조건 <> "" Then
                    s_Sql = s_Sql & " AND " & str조회조건
                End If

                ' Only one flag value is matched, so a single call never mixes 폐기여부 "Y" and "N"
                ' rows.
                s_Sql = s_Sql & " and 내역.폐기여부='" & str폐기여부 & "'"

                s_Sql = s_Sql & " ORDER BY 내역.거래일자"

                ' The binding order must follow the "?" order in the final SQL: 카드구분, 카드번호, then
                ' the eight search markers appended after the WHERE conditions.
                odbcCmd.CommandText = s_Sql
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@카드구분", If(검색조건.카드구분, ""))
                odbcCmd.Parameters.AddWithValue("@카드번호", If(검색조건.카드번호, ""))
                If str검색어 <> "" Then
                    ' The same %word% value is bound once for each of the eight markers.
                    For n_param = 1 To 8
                        odbcCmd.Parameters.AddWithValue("@검색어" & n_param, str검색값)
                    Next n_param
                End If
                odbcRd = odbcCmd.ExecuteReader
                If odbcRd.HasRows Then

                    i_index = 0
                    ' Each row is inserted at i_index, so the grid keeps the query's 거래일자
                    ' ordering.
                    Do While odbcRd.Read()
                        spread기초카드미입금리스트.ActiveSheet.Rows.Add(i_index, 1)
                        검색조건.n자료개수 = 검색조건.n자료개수 + 1

                        d_거래금액 = CDbl(checknull(odbcRd.Item("거래금액"), "D"))
                        d_value2 = CDbl(checknull(odbcRd.Item("카드수수료율"), "D"))
                        ' When 관련전표번호 is 0, the 입금전표 column stays blank and 입금일자 is shown without
                        ' date parsing.
                        n관련전표번호 = CInt(checknull(odbcRd.Item("관련전표번호"), "N"))
                        str카드거래종류 = Trim(checknull(odbcRd.Item("카드거래종류"), "S"))

                        ' Without an 입금여부 column, every row's amount is added to 미입금액. With it,
                        ' the case below splits amounts by 입출금여부: rows of 10,000 ("Y") and 5,000
                        ' ("N") give 입금액 10,000 and 미입금액 5,000.
                        If Array.IndexOf(strFieldArray, "입금여부", 0, col_count) < 0 Then 검색조건.d미입금액 = 검색조건.d미입금액 + d_거래금액
                        For i = 0 To col_count - 1
                            str_field_value = ""
                            str_value_type = "C"
                            Select Case strFieldArray(i)
                                Case "입금여부"
                                    str_value_type = "B"
                                    If Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입출금여부")), "S")) = "Y" Then
                                        str_field_value = "True"
                                        검색조건.d입금액 = 검색조건.d입금액 + d_거래금액
                                    Else
                                        str_field_value = "False"
                                        검색조건.d미입금액 = 검색조건.d미입금액 + d_거래금액
                                    End If
                                Case "폐기여부"
                                    str_value_type = "B"
                                    If Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")) = "Y" Then
                                        str_field_value = "True"
                                    Else
                                        str_field_value = "False"
                                    End If
                                Case "이전입금여부"
                                    str_value_type = "B"
                                    str_field_value = Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입출금여부")), "S"))
                                    If str_field_value = "Y" Then
                                        str_field_value = "True"
                                    Else
                                        str_field_value = "False"
                                    End If
                                Case "이전폐기여부"
                                    str_value_type = "B"
                                    str_field_value = Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S"))
                                    If str_field_value = "Y" Then
                                        str_field_value = "True"
                                    Else
                                        str_field_value = "False"
                                    End If
                                Case "카드사"
                                    ' The cell holds 카드명, 카드구분 and 카드번호 joined by "=", the same
                                    ' "name=code" style the 거래은행 and 거래처 cells use.
                                    str_field_value = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드명")), "S") & "=" & _
                                                             checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드구분")), "S") & "=" & _
                                                             checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드번호")), "S")
                                Case "거래은행"
                                    str_field_value = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래은행명")), "S") & "=" & _
                                                                 checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래은행코드")), "S")
                                Case "거래처"
                                    str_field_value = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처명")), "S") & "=" & _
                                                        checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처코드")), "S")
                                Case "거래금액"
                                    d_value = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래금액")), "D"))
                                    str_field_value = ""
                                    ' A zero amount leaves the cell blank instead of showing 0,
                                    ' and nonzero amounts go through format_internal.
                                    If d_value <> 0 Then str_field_value = cls작업환경.format_internal(d_value)
                                Case "카드수수료율"
                                    d_value = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드수수료율")), "D"))
                                    ' A zero rate on the transaction falls back to the card
                                    ' table's rate, which the SELECT aliases as 카드수수료율2.
                                    If d_value = 0 Then d_value = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드수수료율2")), "D"))
                                    str_field_value = CStr(d_value)
                                Case "입금예정액"
                                    str_field_value = ""
                                Case "예정수수료"
                                    str_field_value = ""
                                Case "입금액"
                                    ' Stored 입출금액 includes the fee, because update입출금관련 writes
                                    ' 입출금액 + 카드수수료, so the fee is subtracted here: 100,000 stored
                                    ' with a 2,500 fee shows 97,500.
                                    d_value = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입출금액")), "D")) - _
                                        CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드수수료")), "D"))
                                    str_field_value = ""
                                    If d_value <> 0 Then str_field_value = cls작업환경.format_internal(d_value)
                                Case "수수료"
                                    d_value = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드수수료")), "D"))
                                    str_field_value = ""
                                    If d_value <> 0 Then str_field_value = cls작업환경.format_internal(d_value)
                                Case "입금일자"
                                    str_field_value = Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("관련일자")), "S"))
                                    ' Only rows with a related slip number have their date parsed
                                    ' and reformatted. Otherwise the raw text, which may be empty,
                                    ' is shown.
                                    If n관련전표번호 <> 0 Then
                                        str_field_value = Date.Parse(str_field_value).ToShortDateString()
                                    End If
                                Case "입금전표"
                                    str_field_value = ""
                                    If n관련전표번호 <> 0 Then
                                        str_field_value = CStr(n관련전표번호)
                                    End If
                                Case "매출전표"
                                    str_field_value = Trim(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전표번호")), "S"))
                                Case Else
                                    ' Any other non-empty name is read directly as a result
                                    ' column. A name missing from the result makes GetOrdinal
                                    ' throw, and the load ends through the general catch.
                                    If strFieldArray(i) <> "" Then
                                        str_field_value = checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldArray(i))), "S")
                                    End If
                            End Select

                            ' Columns marked "B" receive "True" or "False" through Formula, and
                            ' all other columns receive plain text.
                            If str_value_type = "B" Then
                                spread기초카드미입금리스트.ActiveSheet.Cells.Item(i_index, i).Formula = str_field_value
                            Else
                                spread기초카드미입금리스트.ActiveSheet.Cells.Item(i_index, i).Text = str_field_value
                            End If

                        Next i

                        i_index = i_index + 1
                    Loop
                End If
                odbcRd.Close()
                Exit Do

            Catch odbcException
                ' Each ODBC failure counts toward the limit. The fourth failure shows the message
                ' and stops, so at most four passes run.
                resetodbcCmd(odbcCmd, odbcRd)
                loadspread기초카드미입금리스트 = False

                n_ErrNo = n_ErrNo + 1

                If n_ErrNo > 3 Then
                    Call disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", odbcException, 0)
                    Exit Do
                End If

                ' A retry happens only when the database check succeeds. The result is set back to
                ' True so that a later successful pass reports success.
                If checkDB도소매관리(scrid) = False Then
                    Exit Do
                End If
                loadspread기초카드미입금리스트 = True
                Continue Do

            Catch ex As Exception
                ' Other errors are not retried: the message is shown and the Exit Do after End Try
                ' ends the loop.
                loadspread기초카드미입금리스트 = False
                resetodbcCmd(odbcCmd, odbcRd)
                Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

            End Try
            Exit Do
        Loop

        resetodbcCmd(odbcCmd, odbcRd)

        ' The grid is re-enabled on every exit path, including failures.
        spread기초카드미입금리스트.Enabled = True
    End Function
    ''' <summary>
    ''' Updates the row whose ID matches this instance's ID and whose 폐기여부 is "N", using the
    ''' instance's amount, fee and rate values. Any error resets the command and is rethrown wrapped
    ''' in a new Exception.
    ''' </summary>
    Public Function update입출금관련(ByVal new_관련일자 As Date, _
                                      ByVal new_관련전표번호 As Integer, _
                                      ByVal new_관련전표종류 As String, _
                                      ByVal new_입출금여부 As String _
                                      ) As Boolean

        update입출금관련 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim str거래일자 As String
        Dim str관련일자 As String

        Try
            str거래일자 = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DATE_QT
            ' A slip number of 0 stamps the current date as 관련일자. Otherwise the given date is
            ' used.
            If new_관련전표번호 = 0 Then
                str관련일자 = g_작업환경.str날짜구분문자 & Now.ToShortDateString() & DATE_QT
            Else
                str관련일자 = g_작업환경.str날짜구분문자 & new_관련일자.ToShortDateString() & DATE_QT
            End If
            setodbcCmd(odbcCmd, odbcRd)
            With odbcCmd
                ' The instance's 입출금액 gets the fee added back: 97,500 plus 2,500 stores 100,000,
                ' which the loader's 입금액 column subtracts again.
                .CommandText = "update " & TBLNAME_카드내역 & " set " & _
                                   " 입출금액=" & CStr(입출금액 + 카드수수료) & _
                                   ",카드수수료율=" & CStr(카드수수료율) & _
                                   ",카드수수료=" & CStr(카드수수료) & _
                                   ",관련일자=" & str관련일자 & _
                                   ",관련전표번호=" & CStr(new_관련전표번호) & _
                                   ",관련전표종류=?" & _
                                   ",입출금여부=?" & _
                                   " where ID = " & CStr(ID) & _
                                   " and 폐기여부='N'"
                .Parameters.Clear()
                ' The two values follow the order of the two "?" markers, and Nothing becomes an
                ' empty string.
                .Parameters.AddWithValue("@관련전표종류", If(new_관련전표종류, ""))
                .Parameters.AddWithValue("@입출금여부", If(new_입출금여부, ""))
                .ExecuteNonQuery()
            End With
        Catch de As Exception
            update입출금관련 = False
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(de.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)
    End Function

End Class
Public Class cls카드구분
    Dim odbcCmd As OdbcCommand
    Dim odbcRd As OdbcDataReader

    ''' <summary>
    ''' Codes matched against the 카드구분 column. get카드구분명 maps them to display names.
    ''' </summary>
    Public Shared 구매 As String = "1"
    Public Shared 판매 As String = "2"
    Public Shared TBLNAME_신용카드구분 As String = "신용카드구분"

    ''' <summary>
    ''' Any code other than 구매 or 판매 returns an empty string.
    ''' </summary>
    Public Function get카드구분명(ByVal str구분 As String) As String
        Select Case str구분
            Case 구매
                Return "구매카드"
            Case 판매
                Return "판매카드"
        End Select
        Return ""
    End Function
    Private Function writeDefault카드구분() As Boolean
        ' The two arrays are paired by index: "1" goes with 구매카드 and "2" with 판매카드.
        Dim str_codes() As String = {"1", "2"}
        Dim str_names() As String = {"구매카드", "판매카드"}

        writeDefault카드구분 = True

        Try

        Catch odbcEx As Exception
            writeDefault카드구분 = False
            MsgBox(odbcEx.ToString, MsgBoxStyle.Critical)

        End Try
    End Function
    ''' <summary>
    ''' Clears the combo box, then adds one "name=code" item per row of the 신용카드구분 table, ordered by
    ''' 카드구분. When the table has no rows, it calls writeDefault카드구분 and runs the query again before
    ''' reading. Any error shows a message box and returns False.
    ''' </summary>
    Public Function load카드구분(ByRef cb As ComboBox) As Boolean

        load카드구분 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim s_Sql As String
        Try
            cb.Items.Clear()

            s_Sql = "select * from " & TBLNAME_신용카드구분 & " order by 카드구분"

            odbcCmd = g_odbcConnection.CreateCommand
            odbcCmd.CommandText = s_Sql
            odbcRd = odbcCmd.ExecuteReader
            If odbcRd.HasRows = False Then
                odbcRd.Close()
                writeDefault카드구분()
                odbcCmd.CommandText = s_Sql
                odbcRd = odbcCmd.ExecuteReader()
            End If

            If odbcRd.HasRows Then
                Do While odbcRd.Read()
                    Dim str_code As String = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드구분")), "S")
                    Dim str_name As String = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드구분명")), "S")
                    cb.Items.Add(str_name & "=" & str_code)
                Loop
            End If
            odbcRd.Close()
            odbcCmd.Dispose()

        Catch ex As Exception
            load카드구분 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' This cleanup covers the error path, where the reader may still be open and the command
        ' not yet disposed.
        If odbcRd Is Nothing Then
        Else
            If odbcRd.IsClosed = False Then
                odbcRd.Close()
            End If
        End If
        If odbcCmd Is Nothing Then
        Else
            Call odbcCmd.Dispose()
        End If

    End Function
End Class
Public Class cls카드구분명
    ''' <summary>
    ''' Short labels for the two card types, separate from the code values held in cls카드구분.
    ''' </summary>
    Public Shared 구매 As String = "구매"
    Public Shared 판매 As String = "판매"
End Class

Public Class cls카드거래종류
    ''' <summary>
    ''' 카드거래종류 codes; the card listing queries filter on 거래 ("1").
    ''' </summary>
    Public Shared 거래 As String = "1"
    Public Shared 입출금 As String = "2"
End Class
