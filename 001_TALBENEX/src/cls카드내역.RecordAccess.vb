' Reads, deletes and copies card-transaction rows over ODBC, moving them between the main card
' table (TBLNAME_카드내역) and its temporary table (TBLNAME_카드내역임시). The two record loaders fill this
' object's properties from one row joined with the customer, card, bank and account tables. The
' spread loader writes temp-table rows into a grid sheet. copy카드내역레코드 stages live main-table rows
' into the temp table under a new voucher number, and copy카드내역임시레코드 writes live temp rows back
' into the main table. Every method gets its command from setodbcCmd, releases it with
' resetodbcCmd on both the success and error paths, and rethrows any error as a new Exception
' carrying the original exception's full text.
Partial Public Class cls카드내역

    ''' <summary>
    ''' Loads the row whose ID equals Me.ID into this object's properties, skipping rows whose 폐기여부
    ''' is not 'N'. It returns False without querying when 거래일자 fails DatabaseManager.valid거래일자 or
    ''' ID is 0.
    ''' </summary>
    Public Function get카드내역레코드() As Boolean
        Dim bRet As Boolean = True

        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing

        Dim strSelect As String
        Dim str거래처코드 As String
        Dim str거래처명 As String
        Dim str날짜 As String
        Try
            If DatabaseManager.valid거래일자(거래일자) = False Then Return False
            If Me.ID = 0 Then Return False

            ' When the customer master sits in a separate database, its column names come from the
            ' field-info object, and the name column is aliased AS 거래처명. The alias lets
            ' GetOrdinal("거래처명") below find the column either way. For example, a name field "X"
            ' becomes "X AS 거래처명".
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                str거래처코드 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                str거래처명 = g_작업환경.m_cls거래처마스터_필드정보.거래처명 & " AS 거래처명"
            Else
                str거래처코드 = "거래처코드"
                str거래처명 = "거래처명"
            End If
            Call setodbcCmd(odbc_command, odbc_reader)

            ' Every join is LEFT, so a transaction row still loads when its customer, card, bank
            ' or account is missing; the joined columns then come back null. Table names here have
            ' no DB명 prefix, unlike get레코드.
            strSelect = "SELECT 내역.*, 거래처.{0}" &
                           "   , 카드.카드명, 카드.거래은행코드, 카드.거래개설번호, 은행.은행명 AS 거래은행명, 계좌.계좌번호" &
                        " FROM {1} 내역" &
                        " LEFT JOIN {2} 거래처 ON 내역.거래처코드=거래처.{3}" &
                                              "{4}" &
                        " LEFT JOIN {5} 카드 ON 내역.카드구분=카드.카드구분 AND 내역.카드번호=카드.카드번호" &
                        " LEFT JOIN {6} 은행 ON 카드.거래은행코드=은행.은행코드" &
                        " LEFT JOIN {7} 계좌 ON 카드.거래은행코드=계좌.은행코드 AND 카드.거래개설번호=계좌.개설번호" &
                        " where 내역.ID = {8} and 내역.폐기여부='N'"
            ' Slot {4} gets an empty string, so the customer join has no extra condition.
            strSelect = String.Format(strSelect, str거래처명,
                                      TBLNAME_카드내역,
                                      cls거래처마스터.TBLNAME_거래처마스터, str거래처코드, "",
                                      cls신용카드.TBLNAME_신용카드,
                                      cls은행.TBLNAME_은행,
                                      cls은행계좌.TBLNAME_은행계좌,
                                      Me.ID)

            odbc_command.CommandText = strSelect
            odbc_reader = odbc_command.ExecuteReader()

            ' Only the first matching row is read. If there is no row, the properties keep their
            ' earlier values and the method still returns True.
            If odbc_reader.HasRows Then
                odbc_reader.Read()
                str날짜 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래일자")), "S")
                ' A blank date leaves 거래일자 unchanged instead of passing it to Date.Parse.
                If str날짜 <> "" Then Me.거래일자 = Date.Parse(str날짜)
                Me.자료종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("자료종류")), "S")
                Me.전표번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("전표번호")), "N")
                Me.거래처코드 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래처코드")), "S")
                Me.거래처명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래처명")), "S")
                Me.카드구분 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드구분")), "S")
                Me.카드번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드번호")), "S")
                Me.카드명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드명")), "S")
                Me.거래은행코드 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래은행코드")), "S")
                Me.거래은행명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래은행명")), "S")
                Me.거래개설번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래개설번호")), "S")
                Me.계좌번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("계좌번호")), "S")
                Me.카드거래종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드거래종류")), "S")
                Me.적요 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("적요")), "S")
                Me.거래금액 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래금액")), "D")
                Me.입출금액 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("입출금액")), "D")
                Me.카드수수료율 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드수수료율")), "D")
                Me.카드수수료 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드수수료")), "D")
                Me.비고 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("비고")), "S")
                str날짜 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련일자")), "S")
                If str날짜 <> "" Then Me.관련일자 = Date.Parse(str날짜)
                Me.관련전표번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련전표번호")), "N")
                Me.관련전표종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련전표종류")), "S")
                Me.입출금여부 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("입출금여부")), "S")
                Me.폐기여부 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("폐기여부")), "S")
                ' ID is reassigned from the row, which leaves it equal to the ID that was searched
                ' for.
                Me.ID = CInt(checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("ID")), "N"))
            End If
            odbc_reader.Close()

        Catch e As Exception
            bRet = False
            Call resetodbcCmd(odbc_command, odbc_reader)
            ' bRet is set to False, but the throw means callers see an exception rather than a
            ' False result.
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        Return bRet
    End Function
    ''' <summary>
    ''' Loads the main-table row for a transaction date and voucher number into this object. Callers
    ''' can test ID afterwards: it stays 0 when n전표번호 is 0 or no row matches.
    ''' </summary>
    Public Function get레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Dim bRet As Boolean = True

        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing

        ' Builds an optional database prefix. DB명 "A" with DB소유자 "B" gives "A.B.", DB명 "A" alone
        ' gives "A.", and an empty DB명 gives "" so the bare table name is used.
        Dim strDB As String = ""
        If Me.DB명 <> "" Then
            strDB = Me.DB명
            If Me.DB소유자 <> "" Then strDB = strDB & "." & Me.DB소유자
            strDB = strDB & "."
        End If
        Dim strSelect As String
        Dim str거래처코드 As String
        Dim str거래처명 As String
        Dim str날짜 As String
        Try
            '2017.08.31 checked by visual foxpro - start 
            Me.ID = 0
            ' ID was cleared just above, so this early False return and a later empty result both
            ' leave ID at 0.
            If n전표번호 = 0 Then Return False
            '2017.08.31 checked by visual foxpro - end 
            If g_작업환경.DB분리여부_거래처마스터 = True Then
                str거래처코드 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                str거래처명 = g_작업환경.m_cls거래처마스터_필드정보.거래처명 & " AS 거래처명"
            Else
                str거래처코드 = "거래처코드"
                str거래처명 = "거래처명"
            End If
            Call setodbcCmd(odbc_command, odbc_reader)

            ' {1} is the database prefix and goes before every table except the customer master.
            ' {9} wraps the date on both sides with DATE_QT. Unlike get카드내역레코드, rows are not
            ' filtered on 폐기여부.
            strSelect = "SELECT 내역.*, 거래처.{0}" &
                           "   , 카드.카드명, 카드.거래은행코드, 카드.거래개설번호, 은행.은행명 AS 거래은행명, 계좌.계좌번호" &
                        " FROM {1}{2} 내역" &
                        " LEFT JOIN {3} 거래처 ON 내역.거래처코드=거래처.{4}" &
                                              "{5}" &
                        " LEFT JOIN {1}{6} 카드 ON 내역.카드구분=카드.카드구분 AND 내역.카드번호=카드.카드번호" &
                        " LEFT JOIN {1}{7} 은행 ON 카드.거래은행코드=은행.은행코드" &
                        " LEFT JOIN {1}{8} 계좌 ON 카드.거래은행코드=계좌.은행코드 AND 카드.거래개설번호=계좌.개설번호" &
                        " where 내역.거래일자 = {9}{10}{9}" &
                        "   and 내역.전표번호={11}"
            ' The date is written with ToShortDateString, so its text follows the current
            ' culture's short date format.
            strSelect = String.Format(strSelect, str거래처명,
                                      strDB, TBLNAME_카드내역,
                                      cls거래처마스터.TBLNAME_거래처마스터, str거래처코드, "",
                                      cls신용카드.TBLNAME_신용카드,
                                      cls은행.TBLNAME_은행,
                                      cls은행계좌.TBLNAME_은행계좌,
                                      DATE_QT, dt거래일자.ToShortDateString(), n전표번호)

            odbc_command.CommandText = strSelect
            odbc_reader = odbc_command.ExecuteReader()

            ' Same field mapping as get카드내역레코드, including the first-row-only read and skipping
            ' blank dates.
            If odbc_reader.HasRows Then
                odbc_reader.Read()
                str날짜 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래일자")), "S")
                If str날짜 <> "" Then Me.거래일자 = Date.Parse(str날짜)
                Me.자료종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("자료종류")), "S")
                Me.전표번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("전표번호")), "N")
                Me.거래처코드 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래처코드")), "S")
                Me.거래처명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래처명")), "S")
                Me.카드구분 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드구분")), "S")
                Me.카드번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드번호")), "S")
                Me.카드명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드명")), "S")
                Me.거래은행코드 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래은행코드")), "S")
                Me.거래은행명 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래은행명")), "S")
                Me.거래개설번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래개설번호")), "S")
                Me.계좌번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("계좌번호")), "S")
                Me.카드거래종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드거래종류")), "S")
                Me.적요 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("적요")), "S")
                Me.거래금액 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래금액")), "D")
                Me.입출금액 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("입출금액")), "D")
                Me.카드수수료율 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드수수료율")), "D")
                Me.카드수수료 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드수수료")), "D")
                Me.비고 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("비고")), "S")
                str날짜 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련일자")), "S")
                If str날짜 <> "" Then Me.관련일자 = Date.Parse(str날짜)
                Me.관련전표번호 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련전표번호")), "N")
                Me.관련전표종류 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("관련전표종류")), "S")
                Me.입출금여부 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("입출금여부")), "S")
                Me.폐기여부 = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("폐기여부")), "S")
                Me.ID = CInt(checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("ID")), "N"))
            End If
            odbc_reader.Close()

        Catch e As Exception
            bRet = False
            Call resetodbcCmd(odbc_command, odbc_reader)
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        ' Returns True whenever no exception occurred, even if no row was found.
        Return bRet
    End Function
    ''' <summary>
    ''' Deletes main-table rows for a date and voucher number, but only rows whose 자료종류 is '0'; rows
    ''' of other 자료종류 with the same date and number stay.
    ''' </summary>
    Public Function delete카드내역레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Long) As Boolean
        Dim bRet As Boolean = True

        Dim strDB As String = ""
        If Me.DB명 <> "" Then
            strDB = Me.DB명
            If Me.DB소유자 <> "" Then strDB = strDB & "." & Me.DB소유자
            strDB = strDB & "."
        End If
        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing
        bRet = True
        Try
            ' The opening date delimiter comes from g_작업환경.str날짜구분문자, while the closing one is
            ' DATE_QT.
            Dim str거래일자 As String = g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & DATE_QT
            Call setodbcCmd(odbc_command, odbc_reader)
            odbc_command.CommandText = "delete from " & strDB & TBLNAME_카드내역 & " where 거래일자=" & str거래일자 & " and 자료종류='0'" &
                                                                                      " and 전표번호=" & n전표번호
            odbc_command.ExecuteNonQuery()
        Catch e As Exception
            bRet = False
            Call resetodbcCmd(odbc_command, odbc_reader)
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        Return bRet

    End Function
    ''' <summary>
    ''' Deletes every temp-table row for a date and voucher number, whatever its 자료종류 or 폐기여부.
    ''' </summary>
    Public Function delete카드내역임시레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Long) As Boolean
        Dim bRet As Boolean = True

        Dim strDB As String = ""
        If Me.DB명 <> "" Then
            strDB = Me.DB명
            If Me.DB소유자 <> "" Then strDB = strDB & "." & Me.DB소유자
            strDB = strDB & "."
        End If
        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing
        bRet = True
        Try
            Dim str거래일자 As String = g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & DATE_QT
            Call setodbcCmd(odbc_command, odbc_reader)
            odbc_command.CommandText = "delete from " & strDB & TBLNAME_카드내역임시 & " where 거래일자=" & str거래일자 & " and 전표번호=" & n전표번호
            odbc_command.ExecuteNonQuery()
        Catch e As Exception
            bRet = False
            Call resetodbcCmd(odbc_command, odbc_reader)
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        Return bRet

    End Function


    ''' <summary>
    ''' Fills the active sheet with temp-table rows for one date and voucher number, one sheet row
    ''' per record. Column n shows the field named strFieldArray(n), so strFieldArray must hold at
    ''' least col_count entries. b폐기여부 True loads discarded rows ('Y'); otherwise only live rows
    ''' ('N') are loaded.
    ''' </summary>
    Public Function loadSpread카드내역임시(ByRef spread카드내역임시 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal 거래일자 As Date, ByVal 전표번호 As Integer, Optional b폐기여부 As Boolean = False) As Boolean
        Dim bRet As Boolean = True

        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim n As Integer
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing
        Dim row_count As Integer
        Dim strSelect As String, strValue As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 = True Then str폐기여부 = "Y"
        Try
            ' The sheet is cleared before the query runs, so it is left empty when no rows match
            ' or the query fails.
            spread카드내역임시.ActiveSheet.RowCount = 0
            Call setodbcCmd(odbc_command, odbc_reader)
            ' These table names carry no DB명 prefix, so this query always runs against the
            ' connection's default database.
            strSelect = "SELECT 내역.*, 카드.카드명, 은행.은행명 as 거래은행명, 카드.카드수수료 FROM " & TBLNAME_카드내역임시 & " as 내역" &
                                " left join " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 내역.카드구분=카드.카드구분 and 내역.카드번호=카드.카드번호" &
                                " left join " & cls은행.TBLNAME_은행 & " 은행 on 카드.거래은행코드=은행.은행코드" &
                                " where 내역.거래일자=" & DATE_QT & 거래일자.ToShortDateString & DATE_QT &
                                " and 내역.전표번호=" & 전표번호 &
                                " and 내역.폐기여부='" & str폐기여부 & "'"
            odbc_command.CommandText = strSelect
            odbc_reader = odbc_command.ExecuteReader()

            If odbc_reader.HasRows = True Then
                row_count = 0
                Do While (odbc_reader.Read())
                    ' Each record is added at index row_count, which is one past the last added
                    ' row, so rows keep the reader's order.
                    spread카드내역임시.ActiveSheet.Rows.Add(row_count, 1)

                    For n = 0 To col_count - 1
                        strValue = ""
                        Select Case strFieldArray(n)
                            Case "카드번호"
                                ' The card column joins card type, card number, bank name and card
                                ' name with "=". For example, type "1", number "77", bank "B" and
                                ' name "C" give "1=77=B=C".
                                strValue = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드구분")), "S") & "=" &
                                            checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드번호")), "S") & "=" &
                                            checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("거래은행명")), "S") & "=" &
                                            checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal("카드명")), "S")
                            Case "거래금액", "입출금액", "카드수수료"
                                ' Amount columns are converted to Double and formatted with
                                ' format_internal rather than shown as raw text.
                                strValue = format_internal(CDbl(checknull(odbc_reader(strFieldArray(n)), "D")))
                            Case Else
                                ' An empty field name leaves that cell as an empty string and
                                ' reads nothing from the reader.
                                If strFieldArray(n) <> "" Then
                                    strValue = checknull(odbc_reader.GetValue(odbc_reader.GetOrdinal(strFieldArray(n))), "S")
                                End If
                        End Select
                        spread카드내역임시.ActiveSheet.Cells(row_count, n).Text = strValue
                    Next
                    row_count = row_count + 1
                Loop
            End If
            odbc_reader.Close()

        Catch e As Exception
            bRet = False
            Call resetodbcCmd(odbc_command, odbc_reader)
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        Return bRet
    End Function
    ''' <summary>
    ''' Shared method: it stages the live main-table rows for a date and voucher number into the
    ''' temp table, renumbering them to 신규전표번호. No instance is involved, so there is no DB명 prefix.
    ''' </summary>
    Public Shared Function copy카드내역레코드(ByVal 거래일자 As Date, ByVal 전표번호 As Integer, ByVal 신규전표번호 As Integer) As Boolean
        Dim bRet As Boolean = True

        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing
        Dim str거래일자 As String

        Try
            str거래일자 = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DATE_QT
            Call setodbcCmd(odbc_command, odbc_reader)
            ' Clears temp rows that carry the source voucher number, so repeated staging of the
            ' same voucher does not pile up duplicates. Rows already under 신규전표번호 are not cleared
            ' here.
            odbc_command.CommandText = "delete from " & TBLNAME_카드내역임시 & " where 거래일자=" & str거래일자 & " and 전표번호=" & 전표번호
            odbc_command.ExecuteNonQuery()
            ' ID is not in the column list, so the copies do not take the source rows' IDs. Only
            ' the voucher number changes; every other listed column is copied as it is. Discarded
            ' source rows (폐기여부 not 'N') are not copied.
            odbc_command.CommandText = "insert into " & TBLNAME_카드내역임시 & " (거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" &
                                        "   , 거래금액, 입출금액, 카드수수료율, 카드수수료, 비고" &
                                        "   , 관련일자, 관련전표번호, 관련전표종류, 입출금여부, 폐기여부" &
                                        " )" &
                                        " select 거래일자, 자료종류, " & 신규전표번호 & ", 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" &
                                                "   ,거래금액, 입출금액, 카드수수료율, 카드수수료, 비고" &
                                                "   ,관련일자, 관련전표번호, 관련전표종류,입출금여부, 폐기여부" &
                                        " from " & TBLNAME_카드내역 & " where 거래일자=" & str거래일자 & " and 전표번호=" & 전표번호 &
                                        " and 폐기여부='N'"
            odbc_command.ExecuteNonQuery()

        Catch e As Exception
            bRet = False

            Call resetodbcCmd(odbc_command, odbc_reader)
            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)
        Return bRet
    End Function
    ''' <summary>
    ''' Copies the live temp rows that match the given record's date and voucher number into the
    ''' main table, keeping the same voucher number. Rows already in the main table for that key are
    ''' not removed here.
    ''' </summary>
    Public Function copy카드내역임시레코드(ByRef 카드내역 As cls카드내역) As Boolean
        Dim bRet As Boolean = True
        Dim strDB As String = ""
        If Me.DB명 <> "" Then
            strDB = Me.DB명
            If Me.DB소유자 <> "" Then strDB = strDB & "." & Me.DB소유자
            strDB = strDB & "."
        End If

        Dim odbc_command As Odbc.OdbcCommand = Nothing
        Dim odbc_reader As Odbc.OdbcDataReader = Nothing

        bRet = True
        Try
            ' The date and voucher number come from the 카드내역 argument, while the database prefix
            ' comes from this instance's DB명 and DB소유자.
            Dim str거래일자 As String = g_작업환경.str날짜구분문자 & 카드내역.거래일자.ToShortDateString & DATE_QT
            Call setodbcCmd(odbc_command, odbc_reader)

            odbc_command.CommandText = "insert into " & strDB & TBLNAME_카드내역 & " (거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" &
                                    "   , 거래금액, 입출금액, 카드수수료율, 카드수수료, 비고" &
                                    "   , 관련일자, 관련전표번호, 관련전표종류, 입출금여부, 폐기여부" &
                                    " )" &
                                    " select 거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" &
                                            "   ,거래금액, 입출금액, 카드수수료율, 카드수수료, 비고" &
                                            "   ,관련일자, 관련전표번호, 관련전표종류,입출금여부, 폐기여부" &
                                    " from " & strDB & TBLNAME_카드내역임시 & " where 거래일자=" & str거래일자 & " and 전표번호=" & 카드내역.전표번호 &
                                        " and 폐기여부='N'"
            odbc_command.ExecuteNonQuery()

            ' The command is disposed here, and resetodbcCmd below is still called on this path,
            ' as in the other methods.
            odbc_command.Dispose()
        Catch e As Exception
            bRet = False

            Call resetodbcCmd(odbc_command, odbc_reader)

            Throw New Exception(e.ToString)
        End Try

        Call resetodbcCmd(odbc_command, odbc_reader)

        Return bRet
    End Function


End Class
