''' <summary>
''' Stores one deposit-type record (a one-character code, its name, linked account code, note and
''' discard flag) and moves it between the deposit-type table, a ComboBox and a FarPoint spread over
''' ODBC. The shared methods create the table and fill a ComboBox; the instance methods read, check,
''' write, flag and delete the row whose code is in 예금종류. Every query gets its command from
''' setodbcCmd and hands it back to resetodbcCmd on both the success and the error path. When a list
''' query finds no rows, the listing methods call 기본예금종류복사 and run the same query again. The COL_
''' constants and strFieldsList line up spread columns with table columns.
''' </summary>
Public Class cls예금종류
    Public scrid As String = ""
    Public id As Integer
    Public 예금종류 As String
    Public 예금종류명 As String
    Public 계정코드 As String
    Public 차대변구분 As String
    Public 비고 As String
    Public 폐기여부 As String

    Public 결과_n자료개수 As Integer

    '------------------------------------------------------------------------------------- spread fields
    Public Const COL_예금종류 As Integer = 0
    Public Const COL_예금종류명 As Integer = 1
    Public Const COL_계정코드 As Integer = 2
    Public Const COL_비고 As Integer = 3
    Public Const COL_폐기여부 As Integer = 4
    Public Const COL_수정여부 As Integer = 5
    ''' <summary>
    ''' The number of spread columns that loadSpread예금종류 fills, including the COL_수정여부 column that
    ''' has no table field.
    ''' </summary>
    Public Const COL_COUNT As Integer = 6

    'spread 의 필드명 배열
    Public strFieldsList() As String = New String(5) {"예금종류", "예금종류명", "계정코드", "비고", "폐기여부", ""}
    '--------------------------------------------------------------------------------------------
    Public Shared TBLNAME_예금종류 As String = "예금종류"
    Public Sub New()
        Call Me.clear값()
    End Sub
    ''' <summary>
    ''' 폐기여부 starts as "N", the same value as the column default in create예금종류 and the literal used
    ''' by the INSERT in write레코드. A fresh object therefore counts as not discarded.
    ''' </summary>
    Private Sub clear값()
        With Me
            .id = 0
            .예금종류 = ""
            .예금종류명 = ""
            .계정코드 = ""
            .차대변구분 = ""
            .비고 = ""
            .폐기여부 = "N"
            .결과_n자료개수 = 0
        End With
    End Sub
#Region "SHARED"
    ''' <summary>
    ''' table을 create.
    ''' </summary>
    ''' <param name="scrid">호출스크린</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function create예금종류(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try
            ' The method gives up before building any SQL when g_canDoQuery refuses the calling
            ' screen.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            '
            Call setodbcCmd(cmd, dr)


            Dim strSqlCode As String
            '-------------------------------------------------------------------------------------------------- 예금종류
            strSqlCode = "CREATE TABLE " & TBLNAME_예금종류
            strSqlCode = strSqlCode & "("
            ' Only the identity clause depends on the database kind: MySQL uses AUTO_INCREMENT,
            ' and every other kind gets IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSqlCode = strSqlCode & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSqlCode = strSqlCode & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' The code column is one character wide, which is why write레코드 shortens 예금종류 to length
            ' 1 before using it as the key.
            strSqlCode = strSqlCode & "예금종류       char (1)  NULL ,"
            strSqlCode = strSqlCode & "예금종류명     VARCHAR (50)  NULL ,"
            strSqlCode = strSqlCode & "계정코드       VARCHAR (24)  NULL DEFAULT '보예',"  '기본계정.보통예금
            strSqlCode = strSqlCode & "비고           VARCHAR (50)  NULL ,"
            strSqlCode = strSqlCode & "폐기여부       VARCHAR (1)  NULL DEFAULT 'N',"

            strSqlCode = strSqlCode & "CONSTRAINT U1_예금종류 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it must be a table-option
            ' clause or an empty string.
            strSqlCode = strSqlCode & ") " & DatabaseManager.g_strCHARSET


            cmd.CommandText = strSqlCode
            cmd.ExecuteNonQuery()
            '---------------------------------------------------------------------------------------------
        Catch ex As Exception

        End Try

        Call resetodbcCmd(cmd, dr)

        ' bOK is never set to False here, so the return value does not show whether the CREATE
        ' succeeded.
        Return bOK

    End Function
    ''' <summary>
    ''' 기본예금종류 복사
    ''' </summary>
    ''' <param name="scrid">호출스크린</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function 기본예금종류복사(ByVal scrid As String) As Boolean
        Dim bOK As Boolean = True

        Dim data_tbl As New cls데이터테이블("")
        bOK = data_tbl.기본예금종류복사(scrid, False)

        Return bOK
    End Function
    ''' <summary>
    ''' combobox를 load.
    ''' </summary>
    ''' <param name="scrid">호출스크린</param>
    ''' <param name="cb">콤보박스</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function load예금종류(ByVal scrid As String, ByRef cb As ComboBox) As Boolean
        Dim bOK As Boolean = True


        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Dim count As Integer = 0
        ' The loop runs once on success. It repeats only after an ODBC error that the retry rule
        ' below lets through.
        While True
            Try
                ' Clearing at the start of each pass keeps a retry from adding the same items
                ' twice.
                cb.Items.Clear()
                '
                Call setodbcCmd(cmd, dr)

                Dim strSqlCode As String
                strSqlCode = "select * from " & TBLNAME_예금종류
                ' Rows whose 폐기여부 is NULL are treated as active, the same as rows holding 'N'.
                strSqlCode = strSqlCode & " where (폐기여부 <> 'Y' or 폐기여부 is null)"
                strSqlCode = strSqlCode & " order by 예금종류"

                cmd.CommandText = strSqlCode
                dr = cmd.ExecuteReader

                If dr.HasRows = False Then
                    ' The reader is closed first so the same command can be run again after the
                    ' helper call.
                    dr.Close()

                    Call 기본예금종류복사(scrid)

                    cmd.CommandText = strSqlCode
                    dr = cmd.ExecuteReader
                End If

                If dr.HasRows Then
                    Do While dr.Read
                        Dim obj As Object
                        Dim str예금종류 As String

                        obj = dr.GetValue(dr.GetOrdinal("예금종류"))
                        str예금종류 = cls공통.checknull(obj, "S")

                        Dim str예금종류명 As String
                        obj = dr.GetValue(dr.GetOrdinal("예금종류명"))
                        str예금종류명 = cls공통.checknull(obj, "S")

                        ' Each item is the name, then "=", then the code. For example, name "보통"
                        ' with code "1" gives "보통=1", so callers can split on "=" to get the code
                        ' back.
                        cb.Items.Add(str예금종류명 & "=" & str예금종류)
                    Loop
                End If


                dr.Close()
                Exit While
            Catch ex As System.Data.Odbc.OdbcException
                '
                Call resetodbcCmd(cmd, dr)
                '
                bOK = False

                ' Retry rule: the first three ODBC failures (count 1 to 3) call checkDB도소매관리. If
                ' it returns True, bOK is reset and the loop runs again; if it returns False, the
                ' loop ends with False. The fourth failure (count = 4) shows the network/DB
                ' message and stops, so there are at most four attempts.
                count = count + 1
                If count <= 3 Then
                    If checkDB도소매관리(scrid) = False Then
                        Exit While
                    Else
                        bOK = True
                    End If
                Else
                    Call disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
                    Exit While
                End If
            Catch ex As Exception
                bOK = False

                Call resetodbcCmd(cmd, dr)
                Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                Exit While
            End Try
        End While

        Call resetodbcCmd(cmd, dr)

        Return bOK
    End Function

#End Region '--------------------------------------------------------------------------------

    ''' <summary>
    ''' 예금종류 자료에 대해 spread에 load
    ''' </summary>
    ''' <param name="scrid">호출화면</param>
    ''' <param name="spread">대상 fpSpread</param>
    ''' <param name="b폐기여부">자료에 대해 폐기여부에 관계없이 모두</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function loadSpread예금종류(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bOK As Boolean = True

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim da As New Odbc.OdbcDataAdapter
        Dim ds As New DataSet

        bOK = True
        Try
            ' The sheet is emptied first and rows are added one at a time as records are read. The
            ' control stays disabled until the method ends, whether it succeeds or fails.
            spread.ActiveSheet.RowCount = 0
            spread.Enabled = False
            '
            Call setodbcCmd(cmd, dr)

            Dim strSqlCode As String
            strSqlCode = "select a.*, b.계정명 from " & TBLNAME_예금종류 & " a"
            ' The left join keeps deposit types whose account code has no match in the account
            ' table; their 계정명 just comes back empty.
            strSqlCode = strSqlCode & " left join " & cls계정과목.TBLNAME_계정과목 & " b on a.계정코드=b.계정코드"
            strSqlCode = strSqlCode & " where "
            ' The flag chooses between two separate lists. False shows rows that are not 'Y' (NULL
            ' counts as active), and True shows only rows marked 'Y'.
            If b폐기여부 = False Then
                strSqlCode = strSqlCode & " (a.폐기여부 <> 'Y' or a.폐기여부 is null)"
            Else
                strSqlCode = strSqlCode & " a.폐기여부='Y'"
            End If
            strSqlCode = strSqlCode & " order by a.예금종류"

            cmd.CommandText = strSqlCode
            dr = cmd.ExecuteReader()
            If dr.HasRows = False Then
                dr.Close()

                ' If the helper returns False, Exit Try skips the reload, leaves the sheet empty
                ' and returns False.
                bOK = 기본예금종류복사(scrid)

                If bOK = False Then
                    Exit Try
                End If

                dr = cmd.ExecuteReader
            End If

            Dim indxRow As Integer = 0
            Dim indxCol As Integer = 0

            With spread.ActiveSheet
                Do While dr.Read
                    Dim str값 As String
                    Dim str필드명 As String
                    ' Because RowCount starts at 0, this adds exactly one row for each record
                    ' read.
                    If indxRow >= .RowCount Then
                        .AddRows(indxRow, 1)
                    End If
                    For indxCol = 0 To cls예금종류.COL_COUNT - 1
                        If Trim(strFieldsList(indxCol)) <> "" Then
                            str필드명 = Trim(strFieldsList(indxCol))
                            ' The account column shows the joined name and the code together. For
                            ' example, 계정명 "보통예금" and 계정코드 "보예" give "보통예금=보예"; an unmatched code
                            ' gives "=보예".
                            If str필드명 = "계정코드" Then
                                str값 = Trim(cls공통.checknull(dr("계정명"), "S")) & "=" & Trim(cls공통.checknull(dr(strFieldsList(indxCol)), "S"))
                            Else
                                str값 = Trim(cls공통.checknull(dr(strFieldsList(indxCol)), "S"))
                            End If
                        Else
                            str값 = ""
                        End If
                        .Cells(indxRow, indxCol).Text = str값
                    Next

                    indxRow = indxRow + 1
                Loop
            End With

            dr.Close()
        Catch ex As Exception
            bOK = False

            Call resetodbcCmd(cmd, dr)
            spread.Enabled = True
            ' The spread is re-enabled before the error is rethrown, and the new exception carries
            ' the full text of the original one.
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        spread.Enabled = True

        Return bOK
    End Function
    ''' <summary>
    ''' table의 폐기여부 update
    ''' </summary>
    ''' <param name="scrid">호출화면</param>
    ''' <param name="str폐기여부">Y/N</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function update폐기여부(ByVal scrid As String, ByVal str폐기여부 As String) As Boolean
        Dim bOK As Boolean = True
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try
            ' A blank or whitespace-only flag is stored as "N", so this method can never write an
            ' empty flag.
            If Trim(str폐기여부) = "" Then
                str폐기여부 = "N"
            End If
            '
            Call setodbcCmd(cmd, dr)

            Dim strSqlCode As String

            strSqlCode = "UPDATE " & TBLNAME_예금종류
            strSqlCode = strSqlCode & " SET 폐기여부=?"

            ' Rows are matched on the code alone, so every row holding this code gets the new
            ' flag. This is the soft-delete path; delete레코드 removes the row instead.
            strSqlCode = strSqlCode & " WHERE 예금종류=?"

            cmd.CommandText = strSqlCode
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@폐기여부", str폐기여부)
            ' A Nothing code is sent as an empty string rather than as a NULL parameter.
            cmd.Parameters.AddWithValue("@예금종류", If(Me.예금종류, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            bOK = False

            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bOK
    End Function
    ''' <summary>
    ''' table에 존재유무 확인
    ''' </summary>
    ''' <param name="scrid">호출화면</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function exist레코드(ByVal scrid As String) As Boolean
        ' A False result can mean the code is absent or that the query failed, which shows the
        ' error message.
        Dim bExist As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Dim strSqlCode As String
        Try
            Call setodbcCmd(cmd, dr)

            strSqlCode = "SELECT 예금종류 FROM " & TBLNAME_예금종류 & " WHERE 예금종류=?"

            cmd.CommandText = strSqlCode
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@예금종류", If(Me.예금종류, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                bExist = True
            End If
            dr.Close()
        Catch ex As Exception
            bExist = False

            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return bExist
    End Function
    ''' <summary>
    ''' db에서 연관계정과 차대변구분을 찾아 load
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function get차대변구분() As Boolean
        Dim bOK As Boolean = True
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Dim strSqlCode As String
        Try
            ' The field is cleared first, so a code that is not found leaves it empty instead of
            ' keeping an earlier value.
            Me.차대변구분 = "" '일반.기본
            '
            Call setodbcCmd(cmd, dr)

            strSqlCode = "SELECT B.차대변구분 FROM " & TBLNAME_예금종류 & " A"
            strSqlCode = strSqlCode & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " B ON A.계정코드=B.계정코드"
            ' Only the first matching row is read. Because the join is a left join, a deposit type
            ' with an unknown account code still returns a row.
            strSqlCode = strSqlCode & " WHERE A.예금종류=?"

            cmd.CommandText = strSqlCode
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@예금종류", If(Me.예금종류, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                Me.차대변구분 = cls공통.checknull(dr("차대변구분"), "S")
            End If
            dr.Close()
        Catch ex As Exception
            bOK = False

            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bOK
    End Function

    ''' <summary>
    ''' table에 자료를 추가/update한다.
    ''' </summary>
    ''' <param name="scrid">호출화면</param>
    ''' <param name="str기록방법">추가/수정/삭제</param>
    ''' <param name="bUseTrans">transaction 사용 여부</param>
    ''' <returns></returns>
    ''' <remarks>해당자료는 입력창에 입력되어진 값으로 처리되며, 계정.db에 기록 유무로 처리방법의 삽입/수정 정확성을 보강하여야 하며.
    ''' 또한, 중복 루틴에 대한 처리와 insert/update 이전에 해당 자료를 확인하여야 한다. cls 의 해당 변수에 있어야 함.</remarks>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String, Optional ByVal bUseTrans As Boolean = False) As Boolean
        Dim bOK As Boolean = True  'return value
        Dim bInsert As Boolean = False
        Dim b_begin_tran As Boolean = False

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim strSqlCode As String = ""
        Try
            If bUseTrans Then
                Call DatabaseManager.beginTrans()
                b_begin_tran = True
            End If
            ' The code is cut to length 1 before both the lookup and the write, so the existence
            ' check and the INSERT or UPDATE use the same key.
            Me.예금종류 = DatabaseManager.EStr(Me.예금종류, 1)
            Call setodbcCmd(cmd, dr)
            '
            bInsert = True '1 - insert
            ' This lookup decides between INSERT and UPDATE: no row means insert, and an existing
            ' row means update.
            strSqlCode = "SELECT 예금종류 FROM " & TBLNAME_예금종류
            strSqlCode = strSqlCode & " WHERE 예금종류=?"

            cmd.CommandText = strSqlCode
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@예금종류", If(예금종류, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                bInsert = False '0 - update
            End If
            dr.Close()
            '
            Select Case str기록방법
                Case cls기록종류.추가
                    If bInsert = False Then
                        ' This throw is caught by the Catch below, which rolls back any open
                        ' transaction and rethrows the message inside a new exception.
                        Throw New Exception("추가하려는 예금종류가 이미 존재합니다." & vbCrLf & "기존자료가 폐기된 것이면 복원버튼을 눌러 복원한 후 예금종류명을 변경하여 사용하십시오.")
                    End If
            End Select

            cmd.Parameters.Clear()
            If bInsert Then
                strSqlCode = "INSERT INTO " & TBLNAME_예금종류
                strSqlCode = strSqlCode & " (예금종류, 예금종류명, 계정코드, 비고, 폐기여부)"

                strSqlCode = strSqlCode & " VALUES ("
                strSqlCode = strSqlCode & " ?"
                strSqlCode = strSqlCode & ",?"
                strSqlCode = strSqlCode & ",?"
                strSqlCode = strSqlCode & ",?"
                ' New rows always start as 'N', whatever 폐기여부 holds on the object.
                strSqlCode = strSqlCode & ",'N'"
                strSqlCode = strSqlCode & ")"
                cmd.Parameters.AddWithValue("@예금종류", If(예금종류, ""))
                cmd.Parameters.AddWithValue("@예금종류명", If(예금종류명, ""))
                cmd.Parameters.AddWithValue("@계정코드", If(Me.계정코드, ""))
                cmd.Parameters.AddWithValue("@비고", If(Me.비고, ""))
            Else
                strSqlCode = "UPDATE " & TBLNAME_예금종류

                ' The UPDATE leaves 폐기여부 unchanged; that flag is changed only through update폐기여부.
                strSqlCode = strSqlCode & " SET "
                strSqlCode = strSqlCode & "  예금종류명=?"
                strSqlCode = strSqlCode & ", 계정코드=?"
                strSqlCode = strSqlCode & ", 비고=?"

                strSqlCode = strSqlCode & " WHERE 예금종류=?"
                cmd.Parameters.AddWithValue("@예금종류명", If(Me.예금종류명, ""))
                cmd.Parameters.AddWithValue("@계정코드", If(Me.계정코드, ""))
                cmd.Parameters.AddWithValue("@비고", If(Me.비고, ""))
                ' ODBC parameters are positional, so the key has to be added last to match the
                ' final ? in the WHERE clause.
                cmd.Parameters.AddWithValue("@예금종류", If(Me.예금종류, ""))
            End If

            cmd.CommandText = strSqlCode
            cmd.ExecuteNonQuery()
            '
            If b_begin_tran = True Then
                Call DatabaseManager.commitTrans()
                ' Clearing the flag after a commit keeps the rollback at the end of the method
                ' from running on a transaction that has already been committed.
                b_begin_tran = False
            End If
        Catch ex As Exception
            bOK = False

            Call resetodbcCmd(cmd, dr)
            If b_begin_tran = True Then
                Call DatabaseManager.rollbackTrans()
                b_begin_tran = False
            End If

            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)

        ' This rollback runs only if a transaction was begun and not committed, which the flag
        ' reset above rules out on the normal path.
        If b_begin_tran = True Then
            Call DatabaseManager.rollbackTrans()
            b_begin_tran = False
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' table에서 자료를 삭제한다.
    ''' </summary>
    ''' <param name="scrid">호출한스크린</param>
    ''' <param name="bUseTrans">transaction 사용 여부</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function delete레코드(ByVal scrid As String, Optional ByVal bUseTrans As Boolean = False) As Boolean
        ' Unlike update폐기여부, this removes every row with the code from the table for good.
        Dim bOK As Boolean = True  'return value
        Dim b_begin_tran As Boolean = False

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try
            If bUseTrans Then
                Call DatabaseManager.beginTrans()
                b_begin_tran = True
            End If
            Call setodbcCmd(cmd, dr)
            '
            Dim strSqlCode As String

            strSqlCode = "DELETE FROM " & TBLNAME_예금종류
            strSqlCode = strSqlCode & " WHERE 예금종류=?"

            cmd.CommandText = strSqlCode
            cmd.Parameters.Clear()
            ' A Nothing code is sent as an empty string, so only rows whose code is empty would be
            ' deleted.
            cmd.Parameters.AddWithValue("@예금종류", If(Me.예금종류, ""))
            cmd.ExecuteNonQuery()
            '
            If b_begin_tran = True Then
                Call DatabaseManager.commitTrans()
                b_begin_tran = False
            End If
        Catch ex As Exception
            bOK = False

            Call resetodbcCmd(cmd, dr)
            If b_begin_tran = True Then
                Call DatabaseManager.rollbackTrans()
                b_begin_tran = False
            End If

            ' After any rollback, the error is rethrown with the original exception text, so
            ' callers must catch it; the method does not return False here.
            Throw New Exception(ex.ToString)
        End Try
        '
        Call resetodbcCmd(cmd, dr)

        If b_begin_tran = True Then
            Call DatabaseManager.rollbackTrans()
            b_begin_tran = False
        End If

        Return bOK
    End Function
End Class
