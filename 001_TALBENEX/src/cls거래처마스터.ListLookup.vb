' Fills a FarPoint spread grid with the rows of TBLNAME_거래처마스터 that match a search text, loads one
' full record into a cls거래처마스터 object by its 거래처코드, and finds a 거래처코드 by exact 거래처명. All three
' build SQL text at run time from the column names held in g_작업환경.m_cls거래처마스터_필드정보, where an empty
' name means that column is left out of the query. Each method opens its command with setodbcCmd
' and releases it with resetodbcCmd on both the normal and the error path. On error each one
' rethrows a new Exception that carries only the original message.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Partial Public Class cls거래처마스터

    '------------------------------------

    '-------------------------------------------------
    '-------------------------------------------------

    Public Overloads Function loadSpread거래처리스트(ByRef spread거래처리스트 As FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal str검색문자 As String, ByRef n결과_자료개수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader

        ' The flag is written straight into the SQL text, so it can only ever be the literal Y or
        ' N.
        Dim strDeleted_YN As String = "N"
        If b폐기여부 = True Then
            strDeleted_YN = "Y"
        End If
        Dim strQuery As String
        Dim strWhere As String
        Dim strFields As String
        Dim strWhereCore As String
        Dim j, i As Integer
        Dim str값 As String

        Try
            spread거래처리스트.ActiveSheet.RowCount = 0
            n결과_자료개수 = 0
            spread거래처리스트.Cursor = Cursors.WaitCursor
            '' 조건절 준비
            setodbcCmd(odbcCmd, odbcDataReader)

            strWhereCore = ""
            With g_작업환경.m_cls거래처마스터_필드정보

                ' ODBC parameters are positional, so each mapped search column adds one " like ?"
                ' and one parameter in the same order. With 거래처코드 and 거래처명 mapped and the search
                ' text "kim", the condition is (거래처.code like ? or 거래처.name like ?), and both
                ' parameters are "%kim%".
                If str검색문자 <> "" Then
                    strWhere = ""
                    If .거래처코드 <> "" Then
                        If strWhere <> "" Then
                            strWhere = strWhere & " or "
                        End If
                        strWhere = strWhere & "거래처." & .거래처코드 & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색문자", "%" & str검색문자 & "%")
                    End If
                    If .거래처명 <> "" Then
                        If strWhere <> "" Then
                            strWhere = strWhere & " or "
                        End If
                        strWhere = strWhere & "거래처." & .거래처명 & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색문자", "%" & str검색문자 & "%")
                    End If
                    If .상호 <> "" Then
                        If strWhere <> "" Then
                            strWhere = strWhere & " or "
                        End If
                        strWhere = strWhere & "거래처." & .상호 & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색문자", "%" & str검색문자 & "%")
                    End If
                    If .사용자아이디 <> "" Then
                        If strWhere <> "" Then
                            strWhere = strWhere & " or "
                        End If
                        strWhere = strWhere & "거래처." & .사용자아이디 & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색문자", "%" & str검색문자 & "%")
                    End If
                    If .대표자명 <> "" Then
                        If strWhere <> "" Then
                            strWhere = strWhere & " or "
                        End If
                        strWhere = strWhere & "거래처." & .대표자명 & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색문자", "%" & str검색문자 & "%")
                    End If

                    ' If none of the five search columns is mapped, the search text is ignored
                    ' rather than producing empty parentheses.
                    If strWhere <> "" Then
                        If strWhereCore <> "" Then
                            strWhereCore = strWhereCore & " and "
                        End If
                        strWhereCore = strWhereCore & "(" & strWhere & ")"
                    End If
                End If
                ' This filter is added whether or not there is search text, so a blank search
                ' still lists only rows with the chosen flag.
                If .폐기여부 <> "" Then
                    If strWhereCore <> "" Then
                        strWhereCore = strWhereCore & " and "
                    End If
                    strWhereCore = strWhereCore & " 거래처." & .폐기여부 & "='" & strDeleted_YN & "'"
                End If


            End With
            If strWhereCore <> "" Then
                strWhereCore = " where " & strWhereCore
            End If

            strWhere = strWhereCore

            '''''  필드 query 작성
            With g_작업환경.m_cls거래처마스터_필드정보
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' 분리테이블 query
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                strFields = .getSelectFields거래처마스터("거래처.")
                ' The category table is joined only when a 거래처구분 column is mapped, so the 거래처구분명
                ' column exists in the result only in that case.
                If .거래처구분 <> "" Then
                    Dim str거래처구분명 As String = "구분.거래처구분명"
                    strQuery = "select " & strFields & ", " & str거래처구분명
                    ' Each balance is a difference of two ledger columns: 외상매출잔액 is debit minus
                    ' credit, and 외상매입잔액 is credit minus debit. For example, 외상매출차변 500 and 외상매출대변
                    ' 200 give 300.
                    strQuery = strQuery & ", (원장.외상매출차변-원장.외상매출대변) as 외상매출잔액"
                    strQuery = strQuery & ", (원장.외상매입대변-원장.외상매입차변) as 외상매입잔액"
                    strQuery = strQuery & " from " & TBLNAME_거래처마스터 & " as 거래처 "
                    strQuery = strQuery & " left join " & cls거래처구분.TBLNAME_거래처구분 & " as 구분 on 거래처." & .거래처구분 & "=구분.거래처구분"

                Else
                    strQuery = "select " & strFields
                    strQuery = strQuery & ", (원장.외상매출차변-원장.외상매출대변) as 외상매출잔액"
                    strQuery = strQuery & ", (원장.외상매입대변-원장.외상매입차변) as 외상매입잔액"
                    strQuery = strQuery & " from " & TBLNAME_거래처마스터 & " as 거래처 "
                End If

                ' A left join keeps parties that have no matching ledger row, whose balance
                ' columns then come back as NULL.
                strQuery = strQuery & " left join " & cls거래처원장.TBLNAME_거래처원장 & " 원장"
                strQuery = strQuery & "   on 거래처." & .거래처코드 & "=원장.거래처코드"
                ' The join only matches ledger rows with 자료종류 '4' whose 거래일자 equals cls기준일자종류.현재,
                ' wrapped in DATE_QT quotes.
                strQuery = strQuery & "       and 원장.자료종류='4'"
                strQuery = strQuery & "       and 원장.거래일자=" & DATE_QT & cls기준일자종류.현재 & DATE_QT

                ' strWhere now holds the finished " where ..." clause, or an empty string when
                ' there are no conditions.
                strQuery = strQuery & strWhere
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' 분리테이블 query
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                strQuery = strQuery & " ORDER BY 거래처." & .거래처명

            End With

            odbcCmd.CommandText = strQuery
            odbcDataReader = odbcCmd.ExecuteReader
            ' With no rows, the grid stays empty and n결과_자료개수 stays 0.
            If odbcDataReader.HasRows = True Then
                j = 0
                Do While odbcDataReader.Read() = True
                    ' RowCount was reset to 0 at the start, so inserting at index j appends each
                    ' record after the previous one.
                    spread거래처리스트.ActiveSheet.AddRows(j, 1)
                    For i = 0 To COL_COUNT - 1
                        str값 = ""
                        Select Case strFieldsArray(i)
                            Case "거래처구분"
                                ' When the master is in a separate database and no 거래처구분 column is
                                ' mapped, the query has no 거래처구분명 column, so the cell is left
                                ' blank. Otherwise it shows the name and the code joined by "=",
                                ' for example a name 도매 and code 01 give "도매=01".
                                If g_작업환경.DB분리여부_거래처마스터 = True Then
                                    If g_작업환경.m_cls거래처마스터_필드정보.거래처구분 <> "" Then
                                        str값 = checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("거래처구분명")), "S") & "=" & checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal(strFieldsArray(i))), "S")
                                    Else
                                        str값 = ""
                                    End If
                                Else
                                    str값 = checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("거래처구분명")), "S") & "=" & checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal(strFieldsArray(i))), "S")
                                End If
                            Case "외상매출금"
                                ' The grid field names 외상매출금 and 외상매입금 take their values from the
                                ' computed balance aliases, not from table columns. A NULL from
                                ' the left join goes through checknull with "D" before CDbl and
                                ' format_internal.
                                str값 = g_작업환경.format_internal(CDbl(checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("외상매출잔액")), "D")))
                            Case "외상매입금"
                                str값 = g_작업환경.format_internal(CDbl(checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("외상매입잔액")), "D")))

                            ' A blank 긴급전화 falls back to the row's 전화 value.
                            Case "긴급전화"
                                str값 = checknull(odbcDataReader.Item(strFieldsArray(i)), "S")
                                If str값 = "" Then
                                    str값 = checknull(odbcDataReader.Item("전화"), "S")
                                End If
                            Case Else
                                ' An empty entry in strFieldsArray leaves that column blank
                                ' instead of looking up a nameless field.
                                If strFieldsArray(i) <> "" Then
                                    str값 = checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal(strFieldsArray(i))), "S")
                                End If

                        End Select
                        spread거래처리스트.ActiveSheet.Cells(j, i).Text = str값
                    Next
                    j = j + 1
                Loop
                ' j counts the records read, so it equals the number of rows added to the grid.
                n결과_자료개수 = j
            End If
            odbcDataReader.Close()
        Catch ex As Exception
            ' The False return value is set before the rethrow. The cursor and the ODBC objects
            ' are restored here because the code after End Try is skipped.
            loadSpread거래처리스트 = False
            spread거래처리스트.Cursor = Cursors.Default
            resetodbcCmd(odbcCmd, odbcDataReader)
            Throw New Exception(ex.Message)
        End Try
        resetodbcCmd(odbcCmd, odbcDataReader)
        spread거래처리스트.Cursor = Cursors.Default
        loadSpread거래처리스트 = True
    End Function

    ''' <summary>
    ''' Reads the row whose code equals 거래처.거래처코드 into the same object, then loads its 기초잔액 and
    ''' 외상잔액. The result is True only when both of those loaders report success.
    ''' </summary>
    Public Overloads Function get거래처마스터레코드(ByRef 거래처 As cls거래처마스터) As Boolean
        get거래처마스터레코드 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader

        Dim strQuery As String
        Dim strFields As String
        Dim checkdate As Date
        Dim str값 As String

        Try
            거래처.initData()
            '' 조건절 준비
            setodbcCmd(odbcCmd, odbcDataReader)

            ' With a separate database, columns are selected through the mapped names. Otherwise
            ' "select *" is used, and the table's own column names must match the names read
            ' below.
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    strFields = .getSelectFields거래처마스터("")
                    strQuery = "select " & strFields
                    strQuery = strQuery & " from " & TBLNAME_거래처마스터
                    strQuery = strQuery & " where " & .거래처코드 & "=?"
                End With
            Else
                strQuery = "select * from " & TBLNAME_거래처마스터
                strQuery = strQuery & " where 거래처코드=?"
            End If
            ' A Nothing code is sent as an empty string, so the query runs and simply matches
            ' nothing.
            odbcCmd.Parameters.AddWithValue("@거래처코드", If(거래처.거래처코드, ""))
            odbcCmd.CommandText = strQuery
            odbcDataReader = odbcCmd.ExecuteReader
            ' Only the first matching row is read. When there is none, the object keeps whatever
            ' initData left and the balance lookups still run.
            If odbcDataReader.HasRows = True Then
                odbcDataReader.Read()
                거래처.ID = CInt(checknull(odbcDataReader("id"), "S"))
                거래처.거래처구분 = checknull(odbcDataReader("거래처구분"), "S")
                거래처.거래처코드 = checknull(odbcDataReader("거래처코드"), "S")
                거래처.거래처명 = checknull(odbcDataReader("거래처명"), "S")
                '--------------------------------------
                거래처.주민등록번호 = checknull(odbcDataReader("주민등록번호"), "S")
                거래처.전화 = checknull(odbcDataReader("전화"), "S")
                거래처.긴급전화 = checknull(odbcDataReader("긴급전화"), "S")
                거래처.팩스 = checknull(odbcDataReader("팩스"), "S")
                거래처.우편번호 = checknull(odbcDataReader("우편번호"), "S")
                거래처.주소 = checknull(odbcDataReader("주소"), "S")
                거래처.상가명_동 = checknull(odbcDataReader("상가명_동"), "S")
                거래처.전자우편 = checknull(odbcDataReader("전자우편"), "S")
                거래처.사용자아이디 = checknull(odbcDataReader("사용자아이디"), "S")
                거래처.사용자암호 = checknull(odbcDataReader("사용자암호"), "S")
                거래처.암호힌트1 = checknull(odbcDataReader("암호힌트1"), "S")
                거래처.암호힌트2 = checknull(odbcDataReader("암호힌트2"), "S")
                거래처.메일수신여부 = checknull(odbcDataReader("메일수신여부"), "S")
                거래처.적립포인트 = CDbl(checknull(odbcDataReader("적립포인트"), "N"))
                거래처.고객등급 = checknull(odbcDataReader("고객등급"), "S")

                ' A value that Date.Parse cannot read throws, which lands in the Catch. A parsed
                ' date in year 1 is treated as an empty placeholder and stored as Nothing. The
                ' same rule applies to 고객등급유효종료일자 and 탈퇴일자 below.
                str값 = checknull(odbcDataReader("고객등급유효시작일자"), "S")
                If str값 <> "" Then
                    checkdate = Date.Parse(str값)
                    If checkdate.Year <> 1 Then
                        거래처.고객등급유효시작일자 = Date.Parse(str값)
                    Else
                        거래처.고객등급유효시작일자 = Nothing
                    End If
                Else
                    거래처.고객등급유효시작일자 = Nothing
                End If
                str값 = checknull(odbcDataReader("고객등급유효종료일자"), "S")
                If str값 <> "" Then
                    checkdate = Date.Parse(str값)
                    If checkdate.Year <> 1 Then
                        거래처.고객등급유효종료일자 = Date.Parse(str값)
                    Else
                        거래처.고객등급유효종료일자 = Nothing
                    End If
                Else
                    거래처.고객등급유효종료일자 = Nothing
                End If
                거래처.상태 = checknull(odbcDataReader("상태"), "S")

                str값 = checknull(odbcDataReader("탈퇴일자"), "S")
                If str값 <> "" Then
                    checkdate = Date.Parse(str값)
                    If checkdate.Year <> 1 Then
                        거래처.탈퇴일자 = Date.Parse(str값)
                    Else
                        거래처.탈퇴일자 = Nothing
                    End If
                Else
                    거래처.탈퇴일자 = Nothing
                End If
                거래처.상호 = checknull(odbcDataReader("상호"), "S")
                거래처.사업자번호 = checknull(odbcDataReader("사업자번호"), "S")
                거래처.대표자명 = checknull(odbcDataReader("대표자명"), "S")
                거래처.대표자내선번호 = checknull(odbcDataReader("대표자내선번호"), "S")
                거래처.대표자긴급전화 = checknull(odbcDataReader("대표자긴급전화"), "S")
                거래처.대표자전자우편 = checknull(odbcDataReader("대표자전자우편"), "S")
                거래처.사업장우편번호 = checknull(odbcDataReader("사업장우편번호"), "S")
                거래처.사업장주소 = checknull(odbcDataReader("사업장주소"), "S")
                거래처.사업장상가명_동 = checknull(odbcDataReader("사업장상가명_동"), "S")
                거래처.업태 = checknull(odbcDataReader("업태"), "S")
                거래처.업종 = checknull(odbcDataReader("업종"), "S")
                거래처.담당자명 = checknull(odbcDataReader("담당자명"), "S")
                거래처.담당자내선번호 = checknull(odbcDataReader("담당자내선번호"), "S")
                거래처.담당자긴급전화 = checknull(odbcDataReader("담당자긴급전화"), "S")
                거래처.담당자전자우편 = checknull(odbcDataReader("담당자전자우편"), "S")
                거래처.주거래품목 = checknull(odbcDataReader("주거래품목"), "S")
                거래처.상품dc율 = CDbl(checknull(odbcDataReader("상품DC율"), "D"))
                거래처.홈페이지 = checknull(odbcDataReader("홈페이지"), "S")
                거래처.비고 = checknull(odbcDataReader("비고"), "S")

                ' 등록자 is read only when 등록일자 is present, and 최종수정자 likewise only with 최종수정일자.
                ' Otherwise both keep their initialized values.
                str값 = checknull(odbcDataReader("등록일자"), "S")
                If str값 <> "" Then
                    거래처.등록일자 = Date.Parse(str값)
                    거래처.등록자 = checknull(odbcDataReader("등록자"), "S")

                End If
                str값 = checknull(odbcDataReader("최종수정일자"), "S")
                If str값 <> "" Then
                    거래처.최종수정일자 = Date.Parse(str값)
                    거래처.최종수정자 = checknull(odbcDataReader("최종수정자"), "S")
                End If

                거래처.폐기여부 = checknull(odbcDataReader("폐기여부"), "S")

                '' 상호 
                If Trim(거래처.상호) = "" And Trim(거래처.거래처명) <> "" Then
                    거래처.상호 = 거래처.거래처명
                End If
                ' Together with the check above, a blank 상호 or blank 거래처명 is filled from the
                ' other, so both are non-blank whenever either one was.
                If Trim(거래처.상호) <> "" And Trim(거래처.거래처명) = "" Then
                    거래처.거래처명 = 거래처.상호
                End If


            End If
            ' The reader is closed before the balance loaders run, because they make their own
            ' queries.
            odbcDataReader.Close()

            거래처.기초잔액.거래처코드 = 거래처.거래처코드
            ' 기초잔액 receives the code read from the row before loading. A False result skips the
            ' 외상잔액 lookup and jumps straight to cleanup.
            get거래처마스터레코드 = 거래처.기초잔액.get기초잔액()
            If get거래처마스터레코드 = False Then GoTo get_exit1

            get거래처마스터레코드 = 거래처.외상잔액.get거래처외상잔액(거래처.거래처코드)
            If get거래처마스터레코드 = False Then GoTo get_exit1

        Catch ex As Exception
            get거래처마스터레코드 = False
            resetodbcCmd(odbcCmd, odbcDataReader)
            Throw New Exception(ex.Message)
        End Try
' Both the normal path and the early exit pass through here, so the command is released exactly
' once on either path.
get_exit1:
        resetodbcCmd(odbcCmd, odbcDataReader)
    End Function

    ''' <summary>
    ''' Looks up the code for an exact 거래처명 match. When several rows share the name, only the first
    ''' row returned is used. str거래처코드 is cleared first, so it stays empty when nothing matches.
    ''' </summary>
    Public Function get거래처코드(ByVal str거래처명 As String, ByRef str거래처코드 As String) As Boolean
        get거래처코드 = True
        str거래처코드 = ""
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader

        Dim strQuery As String

        Try
            setodbcCmd(odbcCmd, odbcDataReader)

            ''----------------------------------------------------------------------
            '' check DATA
            ''----------------------------------------------------------------------
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    strQuery = "select " & .거래처코드
                    ' Aliasing a mapped column to 거래처코드 lets the single read below use a fixed
                    ' field name.
                    If .거래처코드 <> "거래처코드" Then
                        strQuery = strQuery & " as 거래처코드"
                    End If
                    strQuery = strQuery & " from " & TBLNAME_거래처마스터
                    strQuery = strQuery & " where " & .거래처명 & "=?"
                End With
            Else
                strQuery = "select 거래처코드 from " & TBLNAME_거래처마스터
                strQuery = strQuery & " where 거래처명=?"
            End If
            ' A Nothing name is sent as an empty string rather than as a NULL parameter.
            odbcCmd.Parameters.AddWithValue("@거래처명", If(str거래처명, ""))

            odbcCmd.CommandText = strQuery
            odbcDataReader = odbcCmd.ExecuteReader
            If odbcDataReader.HasRows = True Then
                odbcDataReader.Read()
                str거래처코드 = checknull(odbcDataReader.Item("거래처코드"), "S")
            End If
            ' Closing the reader here and resetting the command after End Try releases the ODBC
            ' objects on success. The Catch does the same before it rethrows.
            odbcDataReader.Close()
        Catch ex As Exception
            get거래처코드 = False
            resetodbcCmd(odbcCmd, odbcDataReader)
            Throw New Exception(ex.Message)
        End Try
        resetodbcCmd(odbcCmd, odbcDataReader)
    End Function

End Class
