' Holds one row of the update-history table and runs the SQL that creates that table, decides
' whether the running program should offer an update, and loads a program's newest row into the
' instance fields. canUpdate and get레코드 both take the same two-step path: first find the highest
' ID for a program name, then read the row with that name and ID. Commands come from setodbcCmd
' and are released through resetodbcCmd. The table from create업데이트이력 must exist before the two
' read methods can return data.
Imports System.Data.Odbc
Public Class cls업데이트이력
    Public ID As Long
    Public 게시일자 As Date
    Public 프로그램명 As String
    Public 초기버전 As String
    Public 최종버전 As String
    Public 최종버전일자 As Date
    Public 업데이트가능 As String
    Public 내용 As String

    ''' <summary>
    ''' Table name used by every query here; it is Shared so the Shared create method can use it
    ''' without an instance.
    ''' </summary>
    Public Shared TBLNAME_업데이트이력 As String = "업데이트이력"

    ''' <summary>
    ''' Builds the CREATE TABLE text with ID syntax chosen by g_작업환경.DB종류: AUTO_INCREMENT for
    ''' "MYSQL", IDENTITY(1,1) for anything else. Any exception from executing it, such as the table
    ''' already existing, is swallowed, so the result is True unless g_canDoQuery refuses.
    ''' </summary>
    Public Shared Function create업데이트이력(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return (False)
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            strQuery = "CREATE TABLE " & TBLNAME_업데이트이력
            strQuery = strQuery & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "게시일자       datetime NOT NULL ,"
            strQuery = strQuery & "프로그램명     VARCHAR (50)  NOT NULL ,"
            strQuery = strQuery & "초기버전       VARCHAR (50)  NULL ,"
            strQuery = strQuery & "최종버전       VARCHAR (50)  NULL ,"
            strQuery = strQuery & "최종버전일자   datetime NULL ,"
            strQuery = strQuery & "업데이트가능   char (1)  NULL DEFAULT 'Y',"
            strQuery = strQuery & "내용           VARCHAR (4000)  NULL ,"
            ' The primary key spans 게시일자, 프로그램명 and ID, while the separate UNIQUE constraint still
            ' keeps ID unique by itself, which the MAX(ID) lookups below depend on.
            strQuery = strQuery & "CONSTRAINT PK_업데이트이력 PRIMARY KEY " & vbTab & "(게시일자,프로그램명,ID),"
            strQuery = strQuery & "CONSTRAINT U1_업데이트이력 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as table options.
            strQuery = strQuery & ") " & g_strCHARSET
            '---------------------------------------------------------------------------------------------
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

    Public Function canUpdate(ByVal scrid As String, ByVal dt작업일자 As Date, ByVal str프로그램명 As String) As String
        Dim bRet As Boolean = True
        Dim strRetVal As String
        Dim strTmpDate As String = g_작업환경.str날짜구분문자 & dt작업일자.ToShortDateString & DATE_QT
        Dim strQuery As String
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim lngID As Long
        Dim str업데이트가능 As String
        Dim iErrcount As Integer
        iErrcount = 0
        Do
            Try
                ' Without an open connection the method returns "" at once and touches no command.
                If g_odbcConnection Is Nothing Then
                    canUpdate = ""
                    Exit Function
                End If
                Select Case g_odbcConnection.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        canUpdate = ""
                        Exit Function
                End Select

                Call setodbcCmd(odbcCmd, odbcReader)

                ' The CASE turns a NULL maximum into 0, so a program with no rows gets lngID = 0;
                ' because the table's IDs start at 1, the second query then finds nothing and
                ' 업데이트가능 becomes "N".
                strQuery = "SELECT (CASE WHEN MAX(ID) IS NULL THEN 0 ELSE MAX(ID) END) AS MAX_ID FROM " _
                            & TBLNAME_업데이트이력 _
                            & " WHERE 프로그램명=?"

                odbcCmd.CommandText = strQuery
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@프로그램명", If(str프로그램명, ""))
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    lngID = cls공통.CheckNull(odbcReader.Item("MAX_ID"), "L")
                End If
                odbcReader.Close()

                ' The parameter collection still holds the program name for the ? placeholder, so
                ' only CommandText changes; the Long ID is appended as literal text.
                strQuery = "SELECT 업데이트가능, 최종버전 FROM " _
                            & TBLNAME_업데이트이력 _
                            & " WHERE 프로그램명=?" _
                              & " AND ID = " & lngID
                odbcCmd.CommandText = strQuery
                odbcReader = odbcCmd.ExecuteReader

                If odbcReader.HasRows Then
                    odbcReader.Read()
                    str업데이트가능 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("업데이트가능")), "S")
                    strRetVal = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("최종버전")), "S")
                Else
                    str업데이트가능 = "N"
                End If
                odbcReader.Close()

                If str업데이트가능 = "Y" Then
                    If Application.ProductVersion = strRetVal Then bRet = False
                Else
                    bRet = False
                End If

                odbcCmd.Dispose()

            Catch odbcEx As OdbcException
                ' OdbcException path: each failure raises iErrcount, and the fourth one shows the
                ' error and stops, so at most four attempts run. Before that, if checkDB도소매관리
                ' succeeds, bRet is restored and Continue Do reruns both queries from the start.
                Call resetodbcCmd(odbcCmd, odbcReader)
                bRet = False
                iErrcount = iErrcount + 1
                If iErrcount > 3 Then
                    disErrMsg(scrid, "canUpdate(): 네트웍 오류 또는 DB 관련 오류가 발생되었습니다.", odbcEx, 0)
                    Exit Do
                Else
                    If Not checkDB도소매관리(scrid) Then
                        Exit Do
                    Else ' ODBC 접속상태만 재설정 후 다시 시도한다.
                        bRet = True
                        Continue Do
                    End If
                End If
            Catch ex As Exception
                ' A non-ODBC exception is not retried; it reports the error and falls through to
                ' Exit Do.
                bRet = False
                Call resetodbcCmd(odbcCmd, odbcReader)
                disErrMsg(scrid, "canUpdate(): 오류가 발생되었습니다.", ex, 0)
            End Try
            ' Reached after success or a general exception, so the loop repeats only through
            ' Continue Do.
            Exit Do
        Loop
        Call resetodbcCmd(odbcCmd, odbcReader)
        ' Every failure path clears the result, so callers see "" both for "no update" and for
        ' errors.
        If bRet = False Then strRetVal = ""
        Return strRetVal
    End Function

    ''' <summary>
    ''' Shows one message box per entry in the exception's Errors collection, with message, native
    ''' error code, source and SQLSTATE.
    ''' </summary>
    Public Sub DisplayOdbcErrorCollection(ByVal myException As OdbcException)
        Dim i As Integer
        For i = 0 To myException.Errors.Count - 1
            MessageBox.Show("Index #" & i.ToString() & ControlChars.Cr _
                    & "Message: " & myException.Errors(i).Message & ControlChars.Cr _
                    & "Native: " & myException.Errors(i).NativeError.ToString() & ControlChars.Cr _
                    & "Source: " & myException.Errors(i).Source & ControlChars.Cr _
                    & "SQL: " & myException.Errors(i).SQLState & ControlChars.Cr)
        Next i
    End Sub
    ''' <summary>
    ''' Loads the newest row for Me.프로그램명 into this instance's fields. It returns False only when
    ''' g_canDoQuery refuses or an exception occurs; when no row matches, the fields keep their
    ''' previous values and True is still returned.
    ''' </summary>
    Public Function get레코드() As Boolean
        Dim bRet As Boolean = True
        Dim strQuery As String
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strTmp As String
        Dim strTmpDate As String = g_작업환경.str날짜구분문자 & 게시일자.ToShortDateString & DATE_QT
        Dim lngID As Long


        Try
            If g_canDoQuery("DBMGT") = False Then
                MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            ' There is no CASE here, so for a program with no rows the result depends on how
            ' CheckNull converts a NULL max_id.
            strQuery = "SELECT MAX(id) AS max_id FROM " _
                        & TBLNAME_업데이트이력 _
                        & " WHERE 프로그램명=?"
            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@프로그램명", If(프로그램명, ""))
            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows Then
                odbcReader.Read()
                lngID = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("max_id")), "L")
            End If
            odbcReader.Close()

            strQuery = "SELECT *  FROM " _
                        & TBLNAME_업데이트이력 _
                        & " WHERE 프로그램명=?" _
                        & " AND ID = " & lngID


            odbcCmd.CommandText = strQuery
            odbcReader = odbcCmd.ExecuteReader

            If odbcReader.HasRows Then
                odbcReader.Read()
                Me.ID = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("ID")), "L")

                ' Dates are read back as text and reparsed with Date.Parse under the current
                ' culture; an empty value falls back to 0001-01-01, the smallest Date.
                strTmp = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("게시일자")), "S")
                If strTmp <> "" Then
                    Me.게시일자 = Date.Parse(strTmp)
                Else
                    Me.게시일자 = Date.Parse("0001-01-01")
                End If

                Me.프로그램명 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("프로그램명")), "S")
                Me.초기버전 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("초기버전")), "S")
                Me.최종버전 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("최종버전")), "S")

                strTmp = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("최종버전일자")), "S")
                If strTmp <> "" Then
                    Me.최종버전일자 = Date.Parse(strTmp)
                Else
                    Me.최종버전일자 = Date.Parse("0001-01-01")
                End If

                Me.업데이트가능 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("업데이트가능")), "S")
                Me.내용 = cls공통.CheckNull(odbcReader.GetValue(odbcReader.GetOrdinal("내용")), "S")

            End If
            odbcReader.Close()

            odbcCmd.Dispose()

        Catch ex As Exception
            bRet = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg("DBMgt", "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs on both the success and error paths so the command and reader are always released
        ' before returning.
        Call resetodbcCmd(odbcCmd, odbcReader)
        Return bRet
    End Function

End Class
