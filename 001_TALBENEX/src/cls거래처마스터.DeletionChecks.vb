' Looks up, updates, deletes and seeds customer master rows through ODBC. The physical table's
' column names are read from g_작업환경.m_cls거래처마스터_필드정보, so every statement is assembled at run time,
' and a mapped column left blank either drops that part of the query or stops the method. Each
' instance method takes a command and reader from setodbcCmd and hands them back through
' resetodbcCmd, both on the normal path and just before rethrowing an error as a new Exception
' that keeps only the message. The lookup methods write the values they find into the instance's
' 거래처코드, 거래처명 and 고객담당자 members, so callers read those members after a successful lookup. The
' classification codes, their display names and the print-form kinds sit alongside as plain shared
' values.
Partial Public Class cls거래처마스터

    ''' <summary>
    ''' Chooses the key used to issue a serial number: the configured table name when the customer
    ''' master lives in a separate DB, otherwise clsName. Whatever maxSeq holds after
    ''' cls일련번호발행대장.get일련번호 is returned, whether the call reports success or not. Any exception is
    ''' rethrown with its full ToString text rather than just the message.
    ''' </summary>
    Public Shared Function getMaxID거래처마스터() As Integer
        Dim b성공 As Boolean = False
        Dim maxSeq As Integer = 0
        Dim b입력 As Boolean = False

        Try
            Dim str테이블명 As String
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                str테이블명 = g_작업환경.테이블명_거래처마스터
            Else
                str테이블명 = clsName
            End If
            b입력 = cls일련번호발행대장.get일련번호(str테이블명, maxSeq)
            If Not b입력 Then
                Return maxSeq
            End If

            b성공 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return maxSeq
    End Function

    '폐기여부 변경
    Public Function update거래처마스터폐기(ByVal str거래처코드 As String, ByVal bVal As Boolean) As Boolean
        ' Writes 'Y' for True and 'N' for False into the mapped discard column of the row whose
        ' code matches. When no discard column is mapped, no SQL is built, nothing is executed and
        ' the method still returns True.
        Dim b성공 As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim str폐기여부 As String

        '폐기여부값
        If bVal = True Then
            str폐기여부 = "Y"
        Else
            str폐기여부 = "N"
        End If

        Try
            Call setodbcCmd(cmd, rd)

            Dim strSQL As String = ""

            With g_작업환경.m_cls거래처마스터_필드정보
                If .폐기여부 <> "" Then
                    strSQL = "update " & TBLNAME_거래처마스터
                    ' The flag is placed in the SQL as a literal. Only the customer code is bound
                    ' as a parameter.
                    strSQL = strSQL & " set " & .폐기여부 & "='" & str폐기여부 & "'"
                    strSQL = strSQL & " where " & .거래처코드 & "=?"
                End If
            End With
            If strSQL <> "" Then
                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                ' ODBC binds by position to each '?', so the parameter name is only a label. A
                ' Nothing code is sent as an empty string.
                cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
                cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            b성공 = False
            '에러메세지
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(cmd, rd)
        Return b성공
    End Function

    ''' <summary>
    ''' Deletes the single master row whose code matches. If the argument is empty, the instance's
    ''' own 거래처코드 is used instead. The method returns False without executing anything when the code
    ''' column mapping is blank.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String, Optional ByVal str거래처코드 As String = "") As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim b성공 As Boolean = False

        Try
            Call setodbcCmd(cmd, rd)

            Dim strSQL As String

            With g_작업환경.m_cls거래처마스터_필드정보
                ' Exit Try jumps past the execute, so b성공 stays False and the command is still
                ' released at the end.
                If Trim(.거래처코드) = "" Then Exit Try

                If str거래처코드 = "" Then str거래처코드 = 거래처코드
                strSQL = "DELETE FROM " & TBLNAME_거래처마스터
                strSQL = strSQL & " WHERE " & Trim(.거래처코드) & "=?"
            End With

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            cmd.ExecuteNonQuery()

            b성공 = True

        Catch ex As Exception
            '에러메세지
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(cmd, rd)

        Return b성공
    End Function

    ''' <summary>
    ''' Clears customer-related data in bulk. The master table is emptied only when the working DB
    ''' and the master's mapped DB have the same name and the current master table name is still the
    ''' default one. The customer ledger, the purchase/sales book and the card history are then
    ''' emptied completely, and the account ledger is emptied for the two receivable/payable
    ''' accounts.
    ''' </summary>
    Public Function delete거래처관련정보(ByVal scrid As String) As Boolean
        Dim b성공 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader


        Try
            Call setodbcCmd(cmd, rd)
            ' CommandTimeout is measured in seconds, so each of these whole-table deletes may run
            ' for up to five minutes.
            cmd.CommandTimeout = 300
            Dim strSQL As String

            Dim b동일여부 As Boolean = False
            '거래처마스터 동일여부
            With g_작업환경
                ' When the DB names differ, the master delete and the message are both skipped,
                ' and the method goes straight on to the other tables.
                If .DB명 = .m_cls거래처마스터_필드정보.DB명 Then
                    Select Case .DB종류
                        Case "MYSQL"
                            ' On MYSQL the comparison uses the English default table name. Other
                            ' DB kinds compare against the default table name.
                            If cls거래처마스터.TBLNAME_거래처마스터_기본_ENG = cls거래처마스터.TBLNAME_거래처마스터 Then
                                b동일여부 = True
                            End If
                        Case Else
                            If cls거래처마스터.TBLNAME_거래처마스터_기본 = cls거래처마스터.TBLNAME_거래처마스터 Then
                                b동일여부 = True
                            End If
                    End Select

                    If b동일여부 = True Then
                        strSQL = "DELETE FROM " & cls거래처마스터.TBLNAME_거래처마스터
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    Else
                        MsgBox("거래처정보는 다른 DB에 매핑되어 있으므로 삭제되지 않습니다.", MsgBoxStyle.Information)
                    End If

                End If
            End With

            strSQL = "DELETE FROM " & cls거래처원장.TBLNAME_거래처원장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            ' The two account codes are placed in the SQL as literals. Rows in the account ledger
            ' for any other account are kept.
            strSQL = strSQL + " WHERE 계정코드='" & cls계정코드.외상매입금 & "'"
            strSQL = strSQL + " OR 계정코드='" & cls계정코드.외상매출금 & "'"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls카드내역.TBLNAME_카드내역
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            b성공 = True

        Catch ex As Exception
            '에러메세지
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(cmd, rd)

        Return b성공
    End Function

    ''' <summary>
    ''' The return value reports only that the query ran. Whether the row exists comes back through
    ''' b존재, which is reset to False first. When a row is found, 거래처명 and 고객담당자 are filled from the
    ''' first matching row.
    ''' </summary>
    Public Function exist레코드(ByRef b존재 As Boolean, Optional ByVal str거래처코드 As String = "") As Boolean
        Dim b성공 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Try
            b존재 = False
            If str거래처코드 = "" Then str거래처코드 = 거래처코드

            Call setodbcCmd(cmd, rd)

            Dim strSQL As String

            With g_작업환경.m_cls거래처마스터_필드정보
                strSQL = "SELECT A." & .거래처코드
                ' Each selected column is aliased to a fixed name so the reader below can use the
                ' same keys whatever the mapping is. For example, a mapped code column CUST_CD
                ' becomes "A.CUST_CD AS 거래처코드".
                If .거래처코드 <> "거래처코드" Then
                    strSQL = strSQL & " AS 거래처코드"
                End If
                If .거래처명 <> "" Then
                    strSQL = strSQL & ",A." & .거래처명
                    If .거래처명 <> "거래처명" Then
                        strSQL = strSQL & " AS 거래처명"
                    End If
                Else
                    ' A column that is not mapped is replaced by an empty literal, so rd("거래처명")
                    ' still resolves.
                    strSQL = strSQL & ", '' AS 거래처명"
                End If
                If .고객담당자 <> "" Then
                    strSQL = strSQL & ",A." & .고객담당자
                    If .고객담당자 <> "고객담당자" Then
                        strSQL = strSQL & " AS 고객담당자"
                    End If
                Else
                    strSQL = strSQL & ", '' AS 고객담당자"
                End If
                ' The LEFT JOIN keeps master rows that have no credit-limit row. For those rows
                ' 고객담당자2 simply comes back empty.
                strSQL = strSQL & ", B.고객담당자 AS 고객담당자2"
                strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B "
                strSQL = strSQL & "    ON A." & .거래처코드 & "=B.거래처코드"
                strSQL = strSQL & " WHERE A." & .거래처코드 & "=?"
            End With

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                rd.Read()
                거래처명 = checknull(rd("거래처명"), "S")
                고객담당자 = checknull(rd("고객담당자"), "S")
                ' The contact person from the credit-limit table is used only when the master's
                ' own contact value is empty.
                If 고객담당자 = "" Then
                    고객담당자 = checknull(rd("고객담당자2"), "S")
                End If
                b존재 = True
            End If
            rd.Close()

            b성공 = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, rd)
            b성공 = False
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(cmd, rd)
        Return b성공
    End Function
    ''' <summary>
    ''' Looks up a customer by exact name and returns whether a row was found. On a match it fills
    ''' 거래처코드 and 고객담당자 from the first row, falling back to the credit-limit table's contact person
    ''' in the same way as exist레코드.
    ''' </summary>
    Public Function exist거래처명(ByVal str거래처명 As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim b존재 As Boolean = False

        Try

            Call setodbcCmd(cmd, rd)
            Dim strSQL As String
            With g_작업환경.m_cls거래처마스터_필드정보
                strSQL = "SELECT A." & .거래처코드
                If .거래처코드 <> "거래처코드" Then
                    strSQL = strSQL & " AS 거래처코드"
                End If
                If .고객담당자 <> "" Then
                    strSQL = strSQL & ", A." & .고객담당자
                    If .고객담당자 <> "고객담당자" Then
                        strSQL = strSQL & " AS 고객담당자"
                    End If
                Else
                    strSQL = strSQL & ", '' AS 고객담당자"
                End If
                strSQL = strSQL & ", B.고객담당자 AS 고객담당자2"
                strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B "
                strSQL = strSQL & "    ON A." & .거래처코드 & "=B.거래처코드"
                If .거래처명 <> "" Then
                    strSQL = strSQL & " WHERE A." & .거래처명 & "=?"
                Else
                    ' Without a mapped name column nothing is executed and the method returns
                    ' False.
                    Exit Try
                End If
            End With
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처명", If(str거래처명, ""))
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                b존재 = True
                rd.Read()
                거래처코드 = checknull(rd("거래처코드"), "S")
                고객담당자 = checknull(rd("고객담당자"), "S")
                If 고객담당자 = "" Then
                    고객담당자 = checknull(rd("고객담당자2"), "S")
                End If
            End If
            rd.Close()
        Catch ex As Exception
            b존재 = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(cmd, rd)
        Return b존재
    End Function
    ''' <summary>
    ''' Matches on the name, and also on the business number when that column is mapped. On a match
    ''' it stores the first row's code in 거래처코드.
    ''' </summary>
    Public Function exist거래처명n사업자번호(ByVal str거래처명 As String, ByVal str사업자번호 As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim b존재 As Boolean = False

        Try

            Call setodbcCmd(cmd, rd)
            Dim strSQL As String
            With g_작업환경.m_cls거래처마스터_필드정보
                strSQL = "SELECT " & .거래처코드
                If .거래처코드 <> "거래처코드" Then
                    strSQL = strSQL & " AS 거래처코드"
                End If
                strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                If .거래처명 <> "" Then
                    ' The command is reused across calls, so old parameters are cleared first.
                    ' Parameters are then added in the same order as the '?' marks, because
                    ' binding is by position.
                    cmd.Parameters.Clear()
                    strSQL = strSQL & " WHERE " & .거래처명 & "=?"
                    cmd.Parameters.AddWithValue("@거래처명", If(str거래처명, ""))
                    If .사업자번호 <> "" Then
                        strSQL = strSQL & " AND " & .사업자번호 & "=?"
                        cmd.Parameters.AddWithValue("@사업자번호", If(str사업자번호, ""))
                    End If
                Else
                    ' Without a mapped name column the query is not run and the result is False.
                    Exit Try
                End If
            End With
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                b존재 = True
                rd.Read()
                거래처코드 = checknull(rd("거래처코드"), "S")
            End If
            rd.Close()


        Catch ex As Exception
            b존재 = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(cmd, rd)
        Return b존재
    End Function

    ''' <summary>
    ''' Searches for the business number in two passes: first as given, then with hyphens removed.
    ''' For example, "123-45-67890" is retried as "1234567890". A hit on either pass sets 거래처코드 and
    ''' returns True. When no business-number column is mapped, both passes search by name instead.
    ''' </summary>
    Public Function exist사업자번호(ByVal str사업자번호 As String, ByVal str거래처명 As String) As Boolean
        Dim b성공 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Try

            Call setodbcCmd(cmd, rd)

            Dim strSQL As String

            With g_작업환경.m_cls거래처마스터_필드정보
                strSQL = "SELECT " & .거래처코드
                If .거래처코드 <> "거래처코드" Then
                    strSQL = strSQL & " AS 거래처코드"
                End If
                strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                cmd.Parameters.Clear()
                If .사업자번호 <> "" Then
                    strSQL = strSQL & " WHERE " & .사업자번호 & "=?"
                    cmd.Parameters.AddWithValue("@사업자번호", If(str사업자번호, ""))
                Else
                    strSQL = strSQL & " WHERE " & .거래처명 & "=?"
                    cmd.Parameters.AddWithValue("@거래처명", If(str거래처명, ""))
                End If
            End With

            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                b성공 = True
                rd.Read()
                거래처코드 = checknull(rd("거래처코드"), "S")
            Else
                ' The first reader is closed before the same command is executed again.
                rd.Close()
                ' A Nothing number becomes "" before Replace, so the second pass never fails on a
                ' null argument.
                Dim str사업자번호_하이픈없음 = If(str사업자번호, "").Replace("-", "")

                With g_작업환경.m_cls거래처마스터_필드정보
                    strSQL = "SELECT " & .거래처코드
                    If .거래처코드 <> "거래처코드" Then
                        strSQL = strSQL & " AS 거래처코드"
                    End If
                    strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                    cmd.Parameters.Clear()
                    If .사업자번호 <> "" Then
                        strSQL = strSQL & " WHERE " & .사업자번호 & "=?"
                        cmd.Parameters.AddWithValue("@사업자번호", str사업자번호_하이픈없음)
                    Else
                        strSQL = strSQL & " WHERE " & .거래처명 & "=?"
                        cmd.Parameters.AddWithValue("@거래처명", If(str거래처명, ""))
                    End If
                End With

                cmd.CommandText = strSQL
                rd = cmd.ExecuteReader

                If rd.HasRows Then
                    b성공 = True
                    rd.Read()
                    거래처코드 = checknull(rd("거래처코드"), "S")
                End If

            End If

            ' This closes whichever reader is still open: the first one on a hit, or the second
            ' one otherwise.
            rd.Close()

        Catch ex As Exception
            b성공 = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return b성공
    End Function


    ''' <summary>
    ''' Makes sure every site whose 사용여부 equals cls사용여부.사용 has a matching customer master row, and
    ''' inserts one when it is missing. The sites are loaded into a DataTable first, which leaves
    ''' the command and reader free for the checks and inserts done for each site.
    ''' </summary>
    Public Function check사업장정보() As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim da As New Odbc.OdbcDataAdapter
        Dim dt As New DataTable

        Dim b성공 As Boolean = True

        Try
            Call setodbcCmd(cmd, rd)

            Dim row As DataRow
            Dim i As Integer
            Dim strSQL As String

            strSQL = "SELECT * FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " WHERE 사용여부='" & cls사용여부.사용 & "'"

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt)

            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                Dim b사업장코드존재 As Boolean

                With g_작업환경.m_cls거래처마스터_필드정보

                    strSQL = "SELECT " & .거래처코드
                    If .거래처코드 <> "거래처코드" Then
                        strSQL = strSQL & " AS 거래처코드"
                    End If
                    strSQL = strSQL & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                    If .거래처명 <> "" Then
                        strSQL = strSQL & " WHERE " & .거래처코드 & "=?"
                    Else
                        ' When no name column is mapped, the loop stops at once. b성공 is still
                        ' True, so the method reports success.
                        Exit Try
                    End If
                    cmd.CommandText = strSQL
                    cmd.Parameters.Clear()
                    ' The site's customer code is its site code wrapped in '$'. For example, site
                    ' 01 is looked up as "$01$".
                    cmd.Parameters.AddWithValue("@거래처코드", "$" & checknull(row("사업장코드"), "S") & "$")
                    rd = cmd.ExecuteReader

                    '거래처코드 존재확인
                    b사업장코드존재 = True
                    If rd.HasRows Then
                        b사업장코드존재 = False
                    End If
                    rd.Close()

                    If b사업장코드존재 = True Then
                        '사업장코드 신규생성
                        With g_작업환경.m_cls거래처마스터_필드정보

                            strSQL = "INSERT INTO " & cls거래처마스터.TBLNAME_거래처마스터
                            strSQL = strSQL & "(" & .거래처코드
                            strSQL = strSQL & ", " & .거래처명
                            If .사용자아이디 <> "" Then
                                strSQL = strSQL & ", " & .사용자아이디
                            End If
                            If .거래처구분 <> "" Then
                                strSQL = strSQL & ", " & .거래처구분
                            End If
                            strSQL = strSQL & ")"
                            strSQL = strSQL & " VALUES ("
                            ' The '?' marks must match the parameters added below: two, or three
                            ' when a user-id column is mapped. The classification is written as
                            ' the literal site code '8' and takes no parameter.
                            strSQL = strSQL & " ?"  '0
                            strSQL = strSQL & ",?" '1 
                            If .사용자아이디 <> "" Then
                                strSQL = strSQL & ",?" '2 
                            End If
                            If .거래처구분 <> "" Then
                                strSQL = strSQL & ",'" & cls거래처구분.사업장 & "'"
                            End If
                            strSQL = strSQL & ")"

                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@거래처코드", "$" & checknull(row("사업장코드"), "S") & "$")
                            cmd.Parameters.AddWithValue("@거래처명", checknull(row("사업장명"), "S"))
                            If .사용자아이디 <> "" Then
                                ' The user-id column receives the same wrapped site code as the
                                ' customer code.
                                cmd.Parameters.AddWithValue("@사용자아이디", "$" & checknull(row("사업장코드"), "S") & "$")
                            End If
                        End With

                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    End If
                End With
            Next

            dt.Clear()

        Catch ex As Exception
            '에러메세지
            b성공 = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(cmd, rd)

        Return b성공
    End Function
End Class

''' <summary>
''' Turns a classification code into its display name. Only purchase, sales and both-ways codes are
''' covered; every other code, including site and own company, gives "".
''' </summary>
Public Class cls거래처구분명
    Public scrid As String

    Public Shared 매입처 As String = "매입처"
    Public Shared 매출처 As String = "매출처"
    Public Shared 매입매출처 As String = "매입매출처"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    Public Shared Function get구분명(ByVal str거래처구분 As String) As String
        Dim str매입매출계정구분 As String = ""

        Select Case str거래처구분
            Case cls거래처구분.매입처
                str매입매출계정구분 = 매입처
            Case cls거래처구분.매출처
                str매입매출계정구분 = 매출처
            Case cls거래처구분.매입매출처
                str매입매출계정구분 = 매입매출처
        End Select

        Return str매입매출계정구분
    End Function

End Class

''' <summary>
''' Holds the one-character classification codes stored in the customer master, along with the name
''' of the lookup table that lists them.
''' </summary>
Public Class cls거래처구분
    Public Shared 매입처 As String = "1"
    Public Shared 매출처 As String = "2"
    Public Shared 매입매출처 As String = "3"
    Public Shared 사업장 As String = "8"
    Public Shared 자사 As String = "9"

    Public Shared TBLNAME_거래처구분 As String = "거래처구분"

    ''' <summary>
    ''' Covers all five codes. Any other value, including Nothing, gives "".
    ''' </summary>
    Public Shared Function get구분명(ByVal 구분 As String) As String
        Dim str구분명 As String = ""

        Select Case 구분
            Case cls거래처구분.매입처
                str구분명 = "매입처"
            Case cls거래처구분.매출처
                str구분명 = "매출처"
            Case cls거래처구분.매입매출처
                str구분명 = "매입매출처"
            Case cls거래처구분.자사
                str구분명 = "자사"
            Case cls거래처구분.사업장
                str구분명 = "사업장"
        End Select

        Return str구분명
    End Function

    ''' <summary>
    ''' Creates the classification table and seeds it with one row for each code in this class.
    ''' Nothing is created when g_canDoQuery refuses the screen id; in that case the user is asked
    ''' to retry and the method returns False.
    ''' </summary>
    Public Shared Function create거래처구분(ByVal scrid As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader
        Dim b성공 As Boolean = True

        ' Each seed row must match the codes declared above, and each row starts with 폐기여부 set to
        ' 'N'.
        Dim str매입매출처1 As String = "'1','매입처','N'"
        Dim str매입매출처2 As String = "'2','매출처','N'"
        Dim str매입매출처3 As String = "'3','매입매출처','N'"
        Dim str매입매출처4 As String = "'8','사업장','N'"
        Dim str매입매출처5 As String = "'9','자사','N'"

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            Else
                Call setodbcCmd(cmd, rd)

                Dim strSQL As String

                strSQL = "CREATE TABLE " & TBLNAME_거래처구분 & "("
                If g_작업환경.DB종류 = "MYSQL" Then
                    ' MYSQL gets an AUTO_INCREMENT ID column, while other DB kinds get
                    ' IDENTITY(1,1).
                    strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
                Else
                    strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
                End If
                strSQL = strSQL & "거래처구분   VARCHAR(1) NULL,"
                strSQL = strSQL & "거래처구분명 VARCHAR(32) NULL,"
                strSQL = strSQL & "폐기여부     VARCHAR(1) NULL DEFAULT 'N',"
                strSQL = strSQL & "CONSTRAINT 거래처구분_U1 UNIQUE (ID) )"
                ' g_strCHARSET is appended after the closing parenthesis, so it has to be a
                ' table-level option suffix.
                strSQL = strSQL & g_strCHARSET

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

                strSQL = "INSERT INTO " & TBLNAME_거래처구분 & "(거래처구분, 거래처구분명,폐기여부)"
                strSQL = strSQL & "VALUES("
                ' Every insert reuses the shared "INSERT ... VALUES(" prefix and finishes it with
                ' its own literal row and a ")".
                cmd.CommandText = strSQL & str매입매출처1 & ")"
                cmd.ExecuteNonQuery()

                cmd.CommandText = strSQL & str매입매출처2 & ")"
                cmd.ExecuteNonQuery()

                cmd.CommandText = strSQL & str매입매출처3 & ")"
                cmd.ExecuteNonQuery()

                cmd.CommandText = strSQL & str매입매출처4 & ")"
                cmd.ExecuteNonQuery()

                cmd.CommandText = strSQL & str매입매출처5 & ")"
                cmd.ExecuteNonQuery()

            End If
        Catch ex As Exception
        End Try

        Call resetodbcCmd(cmd, rd)
        Return b성공
    End Function

End Class


''' <summary>
''' Names the print layouts for a transaction statement. Each constant's text is the value that is
''' stored and compared.
''' </summary>
Public Class cls거래명세서_출력양식종류
    Public Const 백지 As String = "백지"
    Public Const 양식지 As String = "양식지"
    Public Const 양식지_가로 As String = "양식지_가로형"
    Public Const 양식지_2012 As String = "양식지_2012"
End Class
