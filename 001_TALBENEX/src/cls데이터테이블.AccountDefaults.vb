' Copies default reference data from a source database read through OLE DB (oleConn, oleCmd,
' _oleDbReader) into the working database written through ODBC (cmd, _odbcReader). The data covers
' account field info, account categories, group identifiers, accounts, product categories and
' category levels, and one method creates the 보조부원장출력 table. The account entry methods first check
' DatabaseManager.g_canDoQuery, then open a DatabaseManager transaction, open the source with
' openDB기본자료(oleConn), call the writeDefaultData_ methods in a fixed order, and commit or roll
' back. Each writer reads every source row and issues INSERT or UPDATE text through the shared
' class-level commands, so oleConn must already be open and writers must run one after another.
' Writers catch their own exceptions and signal failure only through a False result.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls데이터테이블
	'**********************************************************************************
	'   Data Table 클래스


	'ODBC connection
	'OLE DB conection

    Public Function 기본거래처마스터필드정보복사(ByVal scrid As String) As Boolean
        ' Local cmd and rd, not the class fields the writers use; they are handed to setodbcCmd
        ' before the DELETE and to resetodbcCmd afterwards.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim rtn As Boolean = True
        ' Tracks whether beginTrans has run without a later commit or rollback; the catch and the
        ' tail both test it, so rollbackTrans runs at most once per call.
        Dim is_already_in_trans As Boolean = False
        Try

            ' When g_canDoQuery refuses, the user is asked to retry later and False is returned
            ' before any transaction, connection or command is touched.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.beginTrans()
            is_already_in_trans = True

            ' A False from openDB기본자료 jumps past the commit with is_already_in_trans still True,
            ' so the tail rolls the transaction back.
            rtn = DatabaseManager.openDB기본자료(oleConn)
            If rtn = False Then Exit Try

            Call DatabaseManager.setodbcCmd(cmd, rd)

            Dim SQL As String

            ''거래처마스터필드정보
            SQL = "DELETE FROM " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보
            ' The target table is emptied before writeDefaultData_거래처마스터_필드정보 refills it, so a run
            ' replaces the whole table rather than merging; both steps sit between beginTrans and
            ' commitTrans, so a failed refill ends in rollbackTrans at the tail.
            cmd.CommandText = SQL
            cmd.ExecuteNonQuery()
            rtn = writeDefaultData_거래처마스터_필드정보(scrid)
            If rtn = False Then Exit Try

            ' rtn takes the commit result and the flag is cleared either way, so a failed commit
            ' is reported as False without a following rollback.
            rtn = DatabaseManager.commitTrans()
            is_already_in_trans = False

        Catch ex As Exception
            rtn = False
            ' On an exception the command is released and any open transaction rolled back before
            ' disErrMsg shows the error.
            Call DatabaseManager.resetodbcCmd(cmd, rd)
            If is_already_in_trans Then Call DatabaseManager.rollbackTrans()
            is_already_in_trans = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rd)
        ' Covers the Exit Try paths, where rtn is False and the transaction is still open.
        If is_already_in_trans And Not rtn Then Call DatabaseManager.rollbackTrans()
        ' oleConn is closed on every path past the g_canDoQuery check, whether or not openDB기본자료
        ' succeeded.
        oleConn.Close()
        Return rtn
    End Function

    ''' <summary>
    ''' b신규추가 True (the default) seeds: nothing is written if the target 계정과목 table already holds
    ''' any row, otherwise every source row is inserted. False syncs: each source row is matched on
    ''' 계정코드 and updated when present, inserted when not. An empty source returns True with no
    ''' writes; any exception returns False with no message.
    ''' </summary>
    Public Function writeDefaultData_계정과목(ByVal scrid As String, Optional ByVal b신규추가 As Boolean = True) As Boolean
        Dim rtn As Boolean = True
        Dim bInsert As Boolean = False
        Dim sSql As String

        Try
            Call Me.setcmd()
            ' cmd, _odbcReader, oleCmd and _oleDbReader are class fields shared by every writer
            ' here, so one writer must reach its reset calls before the next writer's setcmd.
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)


            If b신규추가 Then
                sSql = "SELECT * FROM " & cls계정과목.TBLNAME_계정과목
                cmd.CommandText = sSql
                _odbcReader = cmd.ExecuteReader()

                ' Even a single existing row counts as already seeded; Exit Try leaves rtn True
                ' and the source is never read.
                If _odbcReader.HasRows Then
                    _odbcReader.Close()
                    Exit Try
                End If
                _odbcReader.Close()
            End If


            ' The source is read by the fixed name 계정과목 on oleConn, while the target name comes
            ' from cls계정과목.TBLNAME_계정과목.
            sSql = "SELECT * FROM 계정과목"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then

                Do While _oleDbReader.Read
                    bInsert = True

                    ' Per-row existence probe in sync mode. Example: source rows 1010 and 1020
                    ' with the target holding only 1010 gives an UPDATE for 1010 and an INSERT for
                    ' 1020. The ODBC reader is closed before cmd is reused for the write, while
                    ' _oleDbReader stays open on its own connection.
                    If b신규추가 = False Then
                        sSql = "SELECT 계정코드 FROM " & cls계정과목.TBLNAME_계정과목
                        sSql = sSql & " WHERE 계정코드='" & cls공통.checknull(_oleDbReader("계정코드"), "S") & "'"
                        cmd.CommandText = sSql
                        _odbcReader = cmd.ExecuteReader()
                        If _odbcReader.HasRows Then bInsert = False
                        _odbcReader.Close()
                    End If

                    ' In seeding mode bInsert stays True for every row, so this branch is always
                    ' taken.
                    If bInsert Then
                        sSql = "INSERT INTO " & cls계정과목.TBLNAME_계정과목
                        sSql = sSql & "("
                        sSql = sSql & "계정코드, 계정명, 계정표기명, 차대변구분, 그룹식별자코드,"
                        sSql = sSql & "그룹식별자, 분개과목여부, 보조장출력, 재무제표라벨, 비고,"
                        sSql = sSql & "내부계정코드, 계정과목계층, 계정대분류, 계정중분류, 계정소분류,"
                        sSql = sSql & "수정가능여부, 폐기여부, 등록일자, 등록자"
                        sSql = sSql & ")"
                        sSql = sSql & "VALUES("

                        sSql = sSql & "'" & cls공통.checknull(_oleDbReader("계정코드"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정명"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정표기명"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("차대변구분"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("그룹식별자"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("분개과목여부"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("보조장출력"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("재무제표라벨"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("비고"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("내부계정코드"), "S") & "'"
                        ' 계정과목계층 is read with checknull(...,"N") and written unquoted as a number;
                        ' every other copied column is quoted text from checknull(...,"S").
                        sSql = sSql & "," & cls공통.checknull(_oleDbReader("계정과목계층"), "N") & ""
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정중분류"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정소분류"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("수정가능여부"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                        ' 등록일자 is today's date from ToShortDateString between
                        ' DatabaseManager.DATE_QT marks, so its text follows the current culture's
                        ' short-date format; 등록자 is the current 작업자아이디.
                        sSql = sSql & "," & DatabaseManager.DATE_QT & Date.Now.ToShortDateString & DatabaseManager.DATE_QT
                        sSql = sSql & ",'" & g_작업환경.작업자아이디 & "'"
                        sSql = sSql & ")"
                        cmd.CommandText = sSql
                        cmd.ExecuteNonQuery()

                    Else
                        ' Rewrites every copied column except the key 계정코드 and stamps 최종수정일자 and
                        ' 최종수정자, leaving 등록일자 and 등록자 of existing rows as they were.
                        sSql = "UPDATE " & cls계정과목.TBLNAME_계정과목
                        sSql = sSql & " SET 내부계정코드='" & cls공통.checknull(_oleDbReader("내부계정코드"), "S") & "'"
                        sSql = sSql & ", 계정명='" & cls공통.checknull(_oleDbReader("계정명"), "S") & "'"
                        sSql = sSql & ", 계정표기명='" & cls공통.checknull(_oleDbReader("계정표기명"), "S") & "'"
                        sSql = sSql & ", 차대변구분='" & cls공통.checknull(_oleDbReader("차대변구분"), "S") & "'"
                        sSql = sSql & ", 그룹식별자코드='" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                        sSql = sSql & ", 그룹식별자='" & cls공통.checknull(_oleDbReader("그룹식별자"), "S") & "'"
                        sSql = sSql & ", 분개과목여부='" & cls공통.checknull(_oleDbReader("분개과목여부"), "S") & "'"
                        sSql = sSql & ", 보조장출력='" & cls공통.checknull(_oleDbReader("보조장출력"), "S") & "'"
                        sSql = sSql & ", 재무제표라벨='" & cls공통.checknull(_oleDbReader("재무제표라벨"), "S") & "'"
                        sSql = sSql & ", 비고='" & cls공통.checknull(_oleDbReader("비고"), "S") & "'"
                        sSql = sSql & ", 계정과목계층=" & cls공통.checknull(_oleDbReader("계정과목계층"), "N") & ""
                        sSql = sSql & ", 계정대분류='" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                        sSql = sSql & ", 계정중분류='" & cls공통.checknull(_oleDbReader("계정중분류"), "S") & "'"
                        sSql = sSql & ", 계정소분류='" & cls공통.checknull(_oleDbReader("계정소분류"), "S") & "'"
                        sSql = sSql & ", 수정가능여부='" & cls공통.checknull(_oleDbReader("수정가능여부"), "S") & "'"
                        sSql = sSql & ", 폐기여부='" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                        ' The modification date comes from cls공통.getStrDate rather than DATE_QT
                        ' and ToShortDateString as in the INSERT branch.
                        sSql = sSql & ", 최종수정일자=" & cls공통.getStrDate(Date.Now, True)
                        sSql = sSql & ", 최종수정자='" & g_작업환경.작업자아이디 & "'"
                        sSql = sSql & " WHERE 계정코드='" & cls공통.checknull(_oleDbReader("계정코드"), "S") & "'"
                        cmd.CommandText = sSql
                        cmd.ExecuteNonQuery()

                    End If
                Loop



            End If
            _oleDbReader.Close()
        Catch ex As Exception
            rtn = False
        End Try

        ' Reached on success, on the seeding skip and after an exception alike, releasing the
        ' shared commands for the next writer.
        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return rtn
    End Function

    ''' <summary>
    ''' Syncs three tables with b신규추가 False under one transaction, in the order 계정대분류, 계정그룹식별자,
    ''' 계정과목, so category and group rows are written before the account rows that carry 계정대분류 and
    ''' 그룹식별자코드 values. The first False stops the chain and the tail rolls back.
    ''' </summary>
    Public Function 계정과목관련자료_업데이트(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim is_already_in_trans As Boolean = False

        Try

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.beginTrans()
            is_already_in_trans = True

            rtn = DatabaseManager.openDB기본자료(oleConn)
            If rtn = False Then Exit Try

            rtn = Me.writeDefaultData_계정대분류(scrid, False)
            If rtn = False Then Exit Try
            rtn = Me.writeDefaultData_계정그룹식별자(scrid, False)
            If rtn = False Then Exit Try
            rtn = Me.writeDefaultData_계정과목(scrid, False)
            If rtn = False Then Exit Try


            ' The flag is always True here, since nothing after beginTrans clears it; the commit
            ' result becomes the return value.
            If is_already_in_trans Then
                rtn = DatabaseManager.commitTrans()
                is_already_in_trans = False
            End If

        Catch ex As Exception
            ' The writers catch their own exceptions, so this catch mostly sees failures from
            ' beginTrans, openDB기본자료 or commitTrans. After the rollback and close, the error is
            ' rethrown as a new Exception whose message is the original's full ToString, so
            ' callers get its text and stack but not its type.
            rtn = False
            If is_already_in_trans Then Call DatabaseManager.rollbackTrans()
            is_already_in_trans = False
            oleConn.Close()

            Throw New Exception(ex.ToString)
        End Try

        ' The transaction is still open here only after an Exit Try, that is, a False from
        ' openDB기본자료 or from one of the writers.
        If is_already_in_trans Then Call DatabaseManager.rollbackTrans()
        oleConn.Close()
        Return rtn
    End Function

    ''' <summary>
    ''' Same seed or sync pattern as writeDefaultData_계정과목, keyed on 그룹식별자코드 with the single data
    ''' column 그룹식별자; each branch only builds the SQL text, and the statement is executed once after
    ''' the branches.
    ''' </summary>
    Public Function writeDefaultData_계정그룹식별자(ByVal scrid As String, Optional ByVal b신규추가 As Boolean = True) As Boolean
        Dim rtn As Boolean = True
        Dim bInsert As Boolean = True
        Dim sSql As String
        Try
            Call Me.setcmd()
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)

            If b신규추가 Then
                sSql = "SELECT * FROM " & cls계정그룹식별자.TBLNAME_계정그룹식별자
                cmd.CommandText = sSql
                _odbcReader = cmd.ExecuteReader()

                If _odbcReader.HasRows Then
                    _odbcReader.Close()
                    Exit Try
                End If
                _odbcReader.Close()
            End If

            sSql = "SELECT * FROM 계정그룹식별자"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then

                Do While _oleDbReader.Read
                    bInsert = True

                    If b신규추가 = False Then
                        sSql = "SELECT 그룹식별자코드 FROM " & cls계정그룹식별자.TBLNAME_계정그룹식별자
                        sSql = sSql & " WHERE 그룹식별자코드='" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                        cmd.CommandText = sSql
                        _odbcReader = cmd.ExecuteReader()
                        If _odbcReader.HasRows Then bInsert = False
                        _odbcReader.Close()
                    End If

                    If bInsert Then
                        sSql = "INSERT INTO " & cls계정그룹식별자.TBLNAME_계정그룹식별자
                        sSql = sSql & "("
                        sSql = sSql & "그룹식별자코드, 그룹식별자"
                        sSql = sSql & ")"
                        sSql = sSql & "VALUES("

                        sSql = sSql & "'" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("그룹식별자"), "S") & "'"
                        sSql = sSql & ")"

                    Else
                        sSql = "UPDATE " & cls계정그룹식별자.TBLNAME_계정그룹식별자
                        ' In sync mode only 그룹식별자 changes; the code is the match key and is never
                        ' rewritten.
                        sSql = sSql & " SET 그룹식별자='" & cls공통.checknull(_oleDbReader("그룹식별자"), "S") & "'"
                        sSql = sSql & " WHERE 그룹식별자코드='" & cls공통.checknull(_oleDbReader("그룹식별자코드"), "S") & "'"
                    End If
                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()
                Loop
            End If
            _oleDbReader.Close()
        Catch ex As Exception
            rtn = False
        End Try

        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)
        Return rtn
    End Function

    ''' <summary>
    ''' Same seed or sync pattern, keyed on the 계정대분류 code.
    ''' </summary>
    Public Function writeDefaultData_계정대분류(ByVal scrid As String, Optional ByVal b신규추가 As Boolean = True) As Boolean
        Dim rtn As Boolean = True
        Dim bInsert As Boolean = True
        Dim sSql As String
        Try
            Call Me.setcmd()
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)

            If b신규추가 Then
                sSql = "SELECT * FROM " & cls계정대분류.TBLNAME_계정대분류
                cmd.CommandText = sSql
                _odbcReader = cmd.ExecuteReader()

                If _odbcReader.HasRows Then
                    _odbcReader.Close()
                    Exit Try
                End If
                _odbcReader.Close()
            End If

            sSql = "SELECT * FROM 계정대분류"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then

                Do While _oleDbReader.Read
                    bInsert = True

                    If b신규추가 = False Then
                        sSql = "SELECT 계정대분류 FROM " & cls계정대분류.TBLNAME_계정대분류
                        sSql = sSql & " WHERE 계정대분류='" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                        cmd.CommandText = sSql
                        _odbcReader = cmd.ExecuteReader()
                        If _odbcReader.HasRows Then bInsert = False
                        _odbcReader.Close()
                    End If

                    If bInsert Then
                        sSql = "INSERT INTO " & cls계정대분류.TBLNAME_계정대분류
                        sSql = sSql & "("
                        sSql = sSql & "분류레벨,계정대분류,계정대분류명,상위분류,비고,"
                        sSql = sSql & "수정가능여부,상위식별자,식별자,폐기여부"
                        sSql = sSql & ")"
                        sSql = sSql & "VALUES("

                        ' 분류레벨 is read with "S" yet written without quotes here and in the UPDATE,
                        ' so the source value must already be a valid numeric literal.
                        sSql = sSql & cls공통.checknull(_oleDbReader("분류레벨"), "S")
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("계정대분류명"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("상위분류"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("비고"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("수정가능여부"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("상위식별자"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("식별자"), "S") & "'"
                        sSql = sSql & ",'" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                        sSql = sSql & ")"

                    Else
                        ' Every column except the key 계정대분류 is rewritten from the source row.
                        sSql = "UPDATE " & cls계정대분류.TBLNAME_계정대분류
                        sSql = sSql & " SET 분류레벨=" & cls공통.checknull(_oleDbReader("분류레벨"), "S")
                        sSql = sSql & ", 계정대분류명='" & cls공통.checknull(_oleDbReader("계정대분류명"), "S") & "'"
                        sSql = sSql & ", 상위분류='" & cls공통.checknull(_oleDbReader("상위분류"), "S") & "'"
                        sSql = sSql & ", 비고='" & cls공통.checknull(_oleDbReader("비고"), "S") & "'"
                        sSql = sSql & ", 수정가능여부='" & cls공통.checknull(_oleDbReader("수정가능여부"), "S") & "'"
                        sSql = sSql & ", 상위식별자='" & cls공통.checknull(_oleDbReader("상위식별자"), "S") & "'"
                        sSql = sSql & ", 식별자='" & cls공통.checknull(_oleDbReader("식별자"), "S") & "'"
                        sSql = sSql & ", 폐기여부='" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                        sSql = sSql & " WHERE 계정대분류='" & cls공통.checknull(_oleDbReader("계정대분류"), "S") & "'"
                    End If
                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()


                Loop


            End If
            _oleDbReader.Close()
        Catch ex As Exception
            rtn = False
        End Try

        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return rtn

    End Function

    ''' <summary>
    ''' Creates the 보조부원장출력 table with an auto-numbered ID, account code and name, sub-ledger name
    ''' and a 폐기여부 flag defaulting to 'N'. It opens no transaction and no source connection.
    ''' </summary>
    Public Function create보조부원장출력(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)

            Dim SQL As String = "CREATE TABLE " & DatabaseManager.TBLNAME_보조부원장출력
            SQL = SQL & "("
            ' The value "MYSQL" selects MySQL's AUTO_INCREMENT column; any other DB종류 gets the
            ' IDENTITY(1,1) form used by SQL Server.
            If g_작업환경.DB종류 = "MYSQL" Then
                SQL = SQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                SQL = SQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            SQL = SQL & "계정코드 VARCHAR (24)  NULL ,"
            SQL = SQL & "계정명 VARCHAR (50)  NULL ,"
            SQL = SQL & "보조장부명 VARCHAR (128)  NULL ,"
            SQL = SQL & "폐기여부 VARCHAR (1)  NULL DEFAULT 'N',"
            SQL = SQL & "CONSTRAINT U1_보조부원장출력 UNIQUE (ID)"
            ' DatabaseManager.g_strCHARSET is appended after the closing parenthesis as a table
            ' option.
            SQL = SQL & ") " & DatabaseManager.g_strCHARSET
            cmd.CommandText = SQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The empty catch swallows any CREATE failure and rtn stays True, so the result does not
        ' show whether the table was created.
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return rtn
    End Function

    '*******************
    '* 상품관리 Table
    '*******************

    Public Function 기본상품마스터복사(ByVal scrid As String) As Boolean
        ' Product entry with no g_canDoQuery check and no transaction: if writeDefaultData_상품분류
        ' fails after writeDefaultData_상품마스터 succeeded, the rows already written stay.
        Dim rtn As Boolean = True
        Try
            rtn = DatabaseManager.openDB기본자료(oleConn)
            If rtn = False Then Exit Try

            rtn = writeDefaultData_상품마스터(scrid)
            If rtn = False Then Exit Try
            rtn = writeDefaultData_상품분류(scrid)
            If rtn = False Then Exit Try
        Catch ex As Exception
            rtn = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' oleConn is closed on every path, including when openDB기본자료 returned False.
        oleConn.Close()

        Return rtn
    End Function

    ''' <summary>
    ''' Builds the 상품분류 target column list from g_작업환경.m_cls상품분류_필드정보, where each property names a
    ''' target column and an empty property drops it. Commas go only between non-empty names: 분류코드
    ''' "A", 분류명 "", 분류단계 "C" and the rest empty give "A,C". The order must match the value list in
    ''' writeDefaultData_상품분류.
    ''' </summary>
    Private Function get상품분류필드리스트() As String
        Dim rtn As String = ""
        With g_작업환경.m_cls상품분류_필드정보
            If rtn <> "" Then rtn = rtn & ","
            If .분류코드 <> "" Then rtn = rtn & .분류코드
            If rtn <> "" AndAlso .분류명 <> "" Then rtn = rtn & ","
            If .분류명 <> "" Then rtn = rtn & .분류명
            If rtn <> "" AndAlso .분류단계 <> "" Then rtn = rtn & ","
            If .분류단계 <> "" Then rtn = rtn & .분류단계
            If rtn <> "" AndAlso .상위코드 <> "" Then rtn = rtn & ","
            If .상위코드 <> "" Then rtn = rtn & .상위코드
            If rtn <> "" AndAlso .폐기여부 <> "" Then rtn = rtn & ","
            If .폐기여부 <> "" Then rtn = rtn & .폐기여부
        End With
        Return rtn
    End Function

    ''' <summary>
    ''' Seeds 상품분류 only when the target is empty and has no sync mode. Source column names are
    ''' fixed, while target names come from the field info, so one source can feed differently named
    ''' target columns.
    ''' </summary>
    Public Function writeDefaultData_상품분류(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim SQL As String
        Dim strFld As String
        Try
            Call Me.setcmd()
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)

            SQL = "SELECT * FROM " & cls상품분류.TBLNAME_상품분류
            cmd.CommandText = SQL
            _odbcReader = cmd.ExecuteReader()
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                Exit Try
            End If
            _odbcReader.Close()

            SQL = "SELECT * FROM 상품분류"
            oleCmd.CommandText = SQL
            _oleDbReader = oleCmd.ExecuteReader
            If _oleDbReader.HasRows Then

                Do While _oleDbReader.Read

                    SQL = "INSERT INTO " & cls상품분류.TBLNAME_상품분류
                    SQL = SQL & "("
                    ' The column list is rebuilt for each row, and the values below use the same
                    ' emptiness tests in the same order, which keeps column and value counts
                    ' equal. At least one field-info name must be non-empty, or both lists stay
                    ' empty.
                    strFld = get상품분류필드리스트()
                    SQL = SQL & strFld
                    SQL = SQL & ")"
                    SQL = SQL & "VALUES("
                    With g_작업환경.m_cls상품분류_필드정보

                        strFld = ""
                        If strFld <> "" Then strFld = strFld & ","
                        If .분류코드 <> "" Then strFld = strFld & "'" & cls공통.checknull(_oleDbReader("상품분류코드"), "S") & "'"
                        If strFld <> "" AndAlso .분류명 <> "" Then strFld = strFld & ","
                        If .분류명 <> "" Then strFld = strFld & "'" & cls공통.checknull(_oleDbReader("상품분류명"), "S") & "'"
                        If strFld <> "" AndAlso .분류단계 <> "" Then strFld = strFld & ","
                        ' The level value is read with checknull(...,"N") and written unquoted as
                        ' a number.
                        If .분류단계 <> "" Then strFld = strFld & "" & cls공통.checknull(_oleDbReader("상품분류단계"), "N") & ""
                        If strFld <> "" AndAlso .상위코드 <> "" Then strFld = strFld & ","
                        If .상위코드 <> "" Then strFld = strFld & "'" & cls공통.checknull(_oleDbReader("상품분류상위코드"), "S") & "'"
                        If strFld <> "" AndAlso .폐기여부 <> "" Then strFld = strFld & ","
                        If .폐기여부 <> "" Then strFld = strFld & "'" & cls공통.checknull(_oleDbReader("상품분류폐기여부"), "S") & "'"

                    End With
                    SQL = SQL & strFld
                    SQL = SQL & ")"
                    cmd.CommandText = SQL
                    cmd.ExecuteNonQuery()
                Loop

            End If
            _oleDbReader.Close()
        Catch ex As Exception
            rtn = False
        End Try

        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return rtn
    End Function

    ''' <summary>
    ''' Seeds 상품분류단계 once: if the target has any row nothing is written and True is returned;
    ''' otherwise every source row is inserted with a fixed column list.
    ''' </summary>
    Public Function writeDefaultData_상품분류단계(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim SQL As String
        Try
            Call Me.setcmd()
            Call DatabaseManager.setodbcCmd(cmd, _odbcReader)

            SQL = "SELECT * FROM " & cls상품분류단계.TBLNAME_상품분류단계
            cmd.CommandText = SQL
            _odbcReader = cmd.ExecuteReader()
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                Exit Try
            End If
            _odbcReader.Close()

            SQL = "SELECT * FROM 상품분류단계"
            oleCmd.CommandText = SQL
            _oleDbReader = oleCmd.ExecuteReader
            If _oleDbReader.HasRows Then

                Do While _oleDbReader.Read

                    SQL = "INSERT INTO " & cls상품분류단계.TBLNAME_상품분류단계
                    SQL = SQL & "("
                    SQL = SQL & "상품분류단계,상품분류코드길이,상품분류단계명,상품분류단계폐기여부"
                    SQL = SQL & ")"
                    SQL = SQL & "VALUES("
                    ' Here 상품분류단계 is written quoted as text, while writeDefaultData_상품분류 writes
                    ' its 상품분류단계 value unquoted as a number.
                    SQL = SQL & "'" & cls공통.checknull(_oleDbReader("상품분류단계"), "S") & "'"
                    SQL = SQL & "," & cls공통.checknull(_oleDbReader("상품분류코드길이"), "N") & ""
                    SQL = SQL & ",'" & cls공통.checknull(_oleDbReader("상품분류단계명"), "S") & "'"
                    SQL = SQL & ",'" & cls공통.checknull(_oleDbReader("상품분류단계폐기여부"), "S") & "'"
                    SQL = SQL & ")"
                    cmd.CommandText = SQL
                    cmd.ExecuteNonQuery()
                Loop

            End If
            _oleDbReader.Close()
        Catch ex As Exception
            ' As in the other writers, any exception becomes a False result with no message, and
            ' the reset calls below still run.
            rtn = False
        End Try

        Call Me.resetcmd()
        Call DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return rtn
    End Function

End Class
