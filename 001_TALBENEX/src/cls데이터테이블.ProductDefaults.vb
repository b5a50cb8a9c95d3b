' Copies default product data from a source database, read through OleDb, into the working
' database, written through ODBC. Each writeDefaultData_ method first checks its ODBC target table
' and, if that table already holds any row, leaves it alone. Otherwise it reads every source row
' through oleCmd and runs one INSERT per row on the shared cmd. The field-information variants
' then turn 사용여부 on only for the settings rows that match the current database kind. The two 복사
' methods wrap a write in a transaction: they open the source connection, empty the target so the
' write is not skipped, and then commit or roll back on its result. The members cmd, _odbcReader,
' oleCmd, _oleDbReader and oleConn are class fields that all these methods share.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Copies every 상품마스터 source row into the ODBC product table, but only when that table is
    ''' empty; a non-empty target returns True with nothing written. Text columns are quoted and the
    ''' columns checked with "D" are written bare. The registrant is the current worker id and the
    ''' registration date is the current time, so these two values never come from the source row.
    ''' The method does not open the source connection that oleCmd reads from.
    ''' </summary>
    Public Function writeDefaultData_상품마스터(ByVal scrid As String) As Boolean
        ' The result is set to False when an exception is caught, so a copy that stops halfway
        ' does not return True.
        writeDefaultData_상품마스터 = True

        Try
            'ODBC 사용부분
            setcmd()
            ' Prepares cmd and _odbcReader for the ODBC side. The resetcmd and resetodbcCmd calls
            ' after the goout label run on every path, including the early skip and a caught
            ' exception.
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            ' This unfiltered SELECT is run only to learn whether the target holds any row.
            Dim query As String = "SELECT * FROM " & cls상품마스터.TBLNAME_상품마스터
            cmd.CommandText = query
            _odbcReader = cmd.ExecuteReader()

            ' Any existing row skips the whole copy with the result left True, so a repeated call
            ' does not duplicate rows. The reader is closed before the jump so it is not left
            ' open.
            If _odbcReader.HasRows = True Then
                _odbcReader.Close()
                GoTo goout
            End If

            ' The probe reader is closed here because cmd is reused below to run the INSERT
            ' statements.
            _odbcReader.Close()
            '------------------------------------------------------------------------


            'OleDB 사용부분
            '-----------------------------------------------------------------
            query = "SELECT * FROM 상품마스터"
            ' The source is read through oleCmd, a separate OleDb command, so its reader can stay
            ' open while cmd writes each row.
            oleCmd.CommandText = query
            _oleDbReader = oleCmd.ExecuteReader()

            If _oleDbReader.HasRows = True Then
                ' One INSERT is built and executed for each source row. An empty source writes
                ' nothing and the method still returns True.
                While (_oleDbReader.Read() = True)

                    '상품마스터 정보 기록 -----------------------------------------------------------------
                    query = "INSERT INTO " & cls상품마스터.TBLNAME_상품마스터
                    ' The column list has 23 names, and the VALUES part below must keep the same
                    ' order and count because values are matched by position.
                    query = query & "("
                    query = query & "상품분류코드,상품코드,상품제조사,상품모델명,상품명,상품규격,"
                    query = query & "상품단위,상품설명,상품검색키워드,상품매입가격,상품도매출가격,상품소매출가격,"
                    query = query & "상품기초재고,상품참고링크,상품제조사상품링크,상품제조사링크,상품매출계정코드,상품카드부가율,"
                    query = query & "상품등록자,상품등록일자,상품단종여부,"
                    query = query & "상품폐기여부,상품최대주문허용수량"
                    query = query & ")"
                    query = query & "VALUES("
                    ' Each "S" column wraps the checknull result in single quotes; for example, a
                    ' 상품코드 of A001 adds ,'A001' to the statement.
                    query = query & "'" & cls공통.checknull(_oleDbReader("상품분류코드"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품코드"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품제조사"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품모델명"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품명"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품규격"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품단위"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품설명"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품검색키워드"), "S") & "'"
                    ' Prices, opening stock, the card rate and the maximum order quantity use "D"
                    ' and no quotes, so they are sent as numeric literals.
                    query = query & "," & cls공통.checknull(_oleDbReader("상품매입가격"), "D")
                    query = query & "," & cls공통.checknull(_oleDbReader("상품도매출가격"), "D")
                    query = query & "," & cls공통.checknull(_oleDbReader("상품소매출가격"), "D")
                    query = query & "," & cls공통.checknull(_oleDbReader("상품기초재고"), "D")
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품참고링크"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품제조사상품링크"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품제조사링크"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품매출계정코드"), "S") & "'"
                    query = query & "," & cls공통.checknull(_oleDbReader("상품카드부가율"), "D")
                    ' The registrant comes from the current work environment, not from the source
                    ' row.
                    query = query & ",'" & Common.g_작업환경.작업자아이디 & "'"
                    ' The "u" format ends the timestamp with a Z marker. Replace strips it so only
                    ' the date and time remain, and DatabaseManager.DATE_QT is placed on both
                    ' sides of the value.
                    query = query & "," & DatabaseManager.DATE_QT & System.DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품단종여부"), "S") & "'"
                    query = query & ",'" & cls공통.checknull(_oleDbReader("상품폐기여부"), "S") & "'"
                    query = query & "," & cls공통.checknull(_oleDbReader("상품최대주문허용수량"), "D")
                    query = query & ")"

                    ' The statement runs on the ODBC command while the OleDb reader is still open
                    ' on the source.
                    cmd.CommandText = query
                    cmd.ExecuteNonQuery()
                    '----------------------------------------------------------------------------------------

                End While
            End If

            _oleDbReader.Close()

        Catch ex As Exception
            writeDefaultData_상품마스터 = False
            ' The error is shown with scrid and the exception. Control then falls through to the
            ' same cleanup as the success and skip paths.
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

goout:
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)

    End Function


    '상품마스터 필드정보 초기값 설정 -- 필드순서-- '
    Public Function writeDefaultData_상품마스터_필드정보(ByVal scrid As String) As Boolean
        ' As above, this result stays True unless an exception is caught.
        writeDefaultData_상품마스터_필드정보 = True

        ' Copies the product field-information rows from the source into the ODBC table, skipping
        ' everything when the target already has rows, then marks only the rows for the current
        ' database kind as in use. All 35 values are sent quoted, the numeric-looking ones
        ' included, and DB명 is replaced by the current environment's database name.
        Try
            'ODBC 사용부분
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            Dim query As String = "SELECT * FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보
            cmd.CommandText = query
            _odbcReader = cmd.ExecuteReader()

            ' This is the same guard as the product copy. Any existing row skips everything below,
            ' including the 사용여부 updates.
            If _odbcReader.HasRows = True Then
                _odbcReader.Close()
                GoTo goout
            End If

            _odbcReader.Close()
            '------------------------------------------------------------------------


            'OleDB 사용부분
            '-----------------------------------------------------------------
            query = "SELECT * FROM 상품마스터_필드정보"
            oleCmd.CommandText = query
            _oleDbReader = oleCmd.ExecuteReader()

            ' The INSERT prefix, ending in VALUES, is built once. Each row only appends its own
            ' parenthesised value list, so every command is this prefix followed by one tuple.
            query = "INSERT INTO " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보
            query = query & "("
            query = query & " 사용여부,설정ID,DB명,DB소유자,테이블명"
            query = query & ", 상품분류코드, 상품분류명, 상품코드, 상품제조사"
            query = query & ", 상품모델명, 상품명, 상품규격, 상품단위"
            query = query & ", 상품설명, 상품검색키워드, 상품매입가격, 상품도매출가격"
            query = query & ", 상품소매출가격, 상품기초재고, 상품참고링크, 상품제조사상품링크"
            query = query & ", 상품제조사링크, 상품매출계정코드, 상품카드부가율"
            query = query & ", 상품등록자, 상품등록일자, 상품최종수정자, 상품최종수정일자, 상품단종여부"
            query = query & ", 상품단종일자, 상품단종자, 상품폐기여부, 상품최대주문허용수량"
            query = query & ", 상품현재고, SEQ"
            query = query & ") VALUES"

            ' There is no HasRows check here, but Read returns False at once on an empty source.
            ' Nothing is then inserted, and the two updates below change no rows.
            While (_oleDbReader.Read() = True)

                '상품마스터_필드정보  기록 -----------------------------------------------------------------
                Dim value As String = "("

                value = value & "'" & cls공통.checknull(_oleDbReader("사용여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("설정ID"), "S") & "'"
                ' DB명 always takes the name of the database currently in use, so the source's own
                ' DB명 value is never copied.
                value = value & ",'" & Common.g_작업환경.DB명 & "'"
                ' DB소유자 is copied only when DB종류 is exactly MSSQL; for any other kind it is
                ' written as an empty string.
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    value = value & ",'" & cls공통.checknull(_oleDbReader("DB소유자"), "S") & "'"
                Else
                    value = value & ",''"
                End If
                value = value & ",'" & cls공통.checknull(_oleDbReader("테이블명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품분류코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품분류명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품모델명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품규격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단위"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품설명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품검색키워드"), "S") & "'"
                ' Price and quantity columns are read with "S" and quoted here, unlike the product
                ' master copy, which writes them as bare numbers.
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품매입가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품도매출가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품소매출가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품기초재고"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품참고링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사상품링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품매출계정코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품카드부가율"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품등록자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품등록일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최종수정자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최종수정일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품폐기여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최대주문허용수량"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품현재고"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("SEQ"), "S") & "'"
                value = value & ")"

                ' The shared prefix is joined to this row's tuple, so the prefix's 35 columns must
                ' match the 35 values appended above.
                cmd.CommandText = query & value
                cmd.ExecuteNonQuery()
                '----------------------------------------------------------------------------------------

            End While

            _oleDbReader.Close()

            '자동업데이트 사용여부 설정 'Y'
            query = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보
            ' Every row is switched off first, so the 사용여부 values just copied from the source
            ' never survive. The next update turns back on only the rows for the current database
            ' kind.
            query = query & " SET 사용여부='N'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            Dim DB종류 As String

            ' Only MYSQL keeps its own 설정ID; MSSQL and any other DB종류 select the MSSQL rows. For
            ' example, DB종류 MYSQL gives WHERE 설정ID='MYSQL', and MSSQL gives WHERE 설정ID='MSSQL'. If
            ' no row has that 설정ID, every row stays 'N'.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    DB종류 = "MYSQL"
                Case Else
                    DB종류 = "MSSQL"

            End Select
            query = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보
            query = query & " SET 사용여부='Y'"
            query = query & " WHERE 설정ID='" & DB종류 & "'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            '-----------------------------------------------------------------

        Catch ex As Exception
            writeDefaultData_상품마스터_필드정보 = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

goout:
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
        resetcmd()
    End Function

    ''' <summary>
    ''' Replaces the product field-information table with the default rows inside one transaction.
    ''' If g_canDoQuery refuses, it returns False without starting a transaction. Otherwise it
    ''' returns the commit result, or False after a rollback when the source open, the write step or
    ''' an exception fails.
    ''' </summary>
    Public Function 기본상품마스터필드정보복사(ByVal scrid As String) As Boolean
        기본상품마스터필드정보복사 = True

        ' isTran records that beginTrans ran, so only a transaction that was started is rolled
        ' back.
        Dim isTran As Boolean = False
        ' ocmd and ord are local ODBC objects, separate from the shared cmd that the write method
        ' sets up and resets on its own.
        Dim ocmd As OdbcCommand = Nothing
        Dim ord As OdbcDataReader = Nothing

        Try
            ' This early Return leaves before any transaction or source connection is opened, so
            ' it skips the code after the label, including oleConn.Close.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' beginTrans runs before the DELETE and the write step, and commitTrans or
            ' rollbackTrans runs after them, so both steps are bracketed.
            DatabaseManager.beginTrans()
            isTran = True

            기본상품마스터필드정보복사 = DatabaseManager.openDB기본자료(oleConn)
            ' openDB기본자료 opens the source connection oleConn. A False result jumps straight to the
            ' rollback block.
            If 기본상품마스터필드정보복사 = False Then GoTo RollbackTran

            DatabaseManager.setodbcCmd(ocmd, ord)

            'Odbc 이용하여 기존 데이타 삭제
            '-----------------------------------------------------------------
            ocmd.CommandText = "DELETE FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보
            ' Emptying the target first is what lets the write step run, because that method skips
            ' its copy whenever the target table already has a row.
            ocmd.ExecuteNonQuery()
            '-----------------------------------------------------------------

            기본상품마스터필드정보복사 = writeDefaultData_상품마스터_필드정보(scrid)
            ' The write method shows its own error message and returns False, and here that False
            ' leads to the rollback.
            If 기본상품마스터필드정보복사 = False Then GoTo RollbackTran

            기본상품마스터필드정보복사 = DatabaseManager.commitTrans()

        Catch ex As Exception
            기본상품마스터필드정보복사 = False
            DatabaseManager.resetodbcCmd(ocmd, ord)
            If isTran Then DatabaseManager.rollbackTrans()
            ' Clearing isTran stops the block after the label from rolling back a second time,
            ' since execution falls through to it after the Catch.
            isTran = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

' This block is reached by the GoTo jumps, after the commit, and after the Catch. A False result
' with isTran still set rolls back here; that result can come from openDB기본자료, the write step or
' commitTrans itself. A True commit result skips the rollback.
RollbackTran:
        DatabaseManager.resetodbcCmd(ocmd, ord)
        If isTran And 기본상품마스터필드정보복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        ' oleConn is closed on every path except the early g_canDoQuery return, including after a
        ' failed open.
        oleConn.Close()

    End Function

    '상품마스터 필드정보 초기값 설정 -- 필드순서-- '
    Public Function writeDefaultData_상품마스터_필드정보_가져오기(ByVal scrid As String) As Boolean

        ' The result is set to False only when an exception is caught.
        writeDefaultData_상품마스터_필드정보_가져오기 = True

        ' Does the same as the field-information write, but between the 가져오기 tables: the source
        ' table 상품마스터_필드정보_가져오기 and the ODBC table named by TBLNAME_상품마스터_필드정보_가져오기. It uses the
        ' same skip rule, value rules and 사용여부 switching.
        Try
            'ODBC 사용부분
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            Dim query As String = "SELECT * FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            cmd.CommandText = query
            _odbcReader = cmd.ExecuteReader()

            ' Existing rows skip the copy and both updates, leaving the result True.
            If _odbcReader.HasRows = True Then
                _odbcReader.Close()
                GoTo goout
            End If

            _odbcReader.Close()
            '------------------------------------------------------------------------

            'OleDB 사용부분
            '-----------------------------------------------------------------
            query = "SELECT * FROM 상품마스터_필드정보_가져오기"
            oleCmd.CommandText = query
            _oleDbReader = oleCmd.ExecuteReader()

            ' This uses the same 35-column layout as the field-information insert, so a column
            ' change must be made in the prefix and the values together.
            query = "INSERT INTO " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            query = query & "("
            query = query & " 사용여부,설정ID,DB명,DB소유자,테이블명"
            query = query & ", 상품분류코드, 상품분류명, 상품코드, 상품제조사"
            query = query & ", 상품모델명, 상품명, 상품규격, 상품단위"
            query = query & ", 상품설명, 상품검색키워드, 상품매입가격, 상품도매출가격"
            query = query & ", 상품소매출가격, 상품기초재고, 상품참고링크, 상품제조사상품링크"
            query = query & ", 상품제조사링크, 상품매출계정코드, 상품카드부가율"
            query = query & ", 상품등록자, 상품등록일자, 상품최종수정자, 상품최종수정일자, 상품단종여부"
            query = query & ", 상품단종일자, 상품단종자, 상품폐기여부, 상품최대주문허용수량"
            query = query & ", 상품현재고, SEQ"
            query = query & ") VALUES"

            While (_oleDbReader.Read() = True)

                '상품마스터_필드정보  기록 -----------------------------------------------------------------
                Dim value As String = "("

                value = value & "'" & cls공통.checknull(_oleDbReader("사용여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("설정ID"), "S") & "'"
                value = value & ",'" & Common.g_작업환경.DB명 & "'"
                ' As in the other copy, DB소유자 is kept only for MSSQL and blanked for other kinds.
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    value = value & ",'" & cls공통.checknull(_oleDbReader("DB소유자"), "S") & "'"
                Else
                    value = value & ",''"
                End If
                value = value & ",'" & cls공통.checknull(_oleDbReader("테이블명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품분류코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품분류명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품모델명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품규격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단위"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품설명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품검색키워드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품매입가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품도매출가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품소매출가격"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품기초재고"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품참고링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사상품링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품제조사링크"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품매출계정코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품카드부가율"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품등록자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품등록일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최종수정자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최종수정일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종일자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품단종자"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품폐기여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품최대주문허용수량"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상품현재고"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("SEQ"), "S") & "'"
                value = value & ")"

                cmd.CommandText = query & value
                cmd.ExecuteNonQuery()
                '----------------------------------------------------------------------------------------

            End While

            _oleDbReader.Close()

            '자동업데이트 사용여부 설정 'Y'
            query = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            ' Resets every row of the 가져오기 table to 'N' before turning on the rows for the current
            ' database kind.
            query = query & " SET 사용여부='N'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            Dim DB종류 As String
            ' Maps MYSQL to itself and every other DB종류 to MSSQL, as in the field-information
            ' copy.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    DB종류 = "MYSQL"
                Case Else
                    DB종류 = "MSSQL"

            End Select
            query = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            query = query & " SET 사용여부='Y'"
            query = query & " WHERE 설정ID='" & DB종류 & "'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            '-----------------------------------------------------------------

        Catch ex As Exception
            writeDefaultData_상품마스터_필드정보_가져오기 = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

goout:
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
        resetcmd()
    End Function

    ''' <summary>
    ''' Transaction wrapper for the 가져오기 copy, with the same steps and outcomes as 기본상품마스터필드정보복사:
    ''' busy check, transaction, source open, delete of the target, write, commit or rollback, and
    ''' closing oleConn.
    ''' </summary>
    Public Function 기본상품마스터필드정보_가져오기복사(ByVal scrid As String) As Boolean
        기본상품마스터필드정보_가져오기복사 = True

        Dim isTran As Boolean = False
        Dim ocmd As OdbcCommand = Nothing
        Dim ord As OdbcDataReader = Nothing

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            DatabaseManager.beginTrans()
            isTran = True

            기본상품마스터필드정보_가져오기복사 = DatabaseManager.openDB기본자료(oleConn)
            If 기본상품마스터필드정보_가져오기복사 = False Then GoTo RollbackTran

            DatabaseManager.setodbcCmd(ocmd, ord)

            'Odbc 이용하여 기존 데이타 삭제
            '-----------------------------------------------------------------
            Dim query As String = "DELETE FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기
            ' Without this DELETE the write method would find existing rows and return True
            ' without copying anything.
            ocmd.CommandText = query
            ocmd.ExecuteNonQuery()
            '-----------------------------------------------------------------

            기본상품마스터필드정보_가져오기복사 = writeDefaultData_상품마스터_필드정보_가져오기(scrid)
            If 기본상품마스터필드정보_가져오기복사 = False Then GoTo RollbackTran

            기본상품마스터필드정보_가져오기복사 = DatabaseManager.commitTrans()

        Catch ex As Exception
            기본상품마스터필드정보_가져오기복사 = False
            DatabaseManager.resetodbcCmd(ocmd, ord)
            If isTran Then DatabaseManager.rollbackTrans()
            isTran = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

' A failed commit, open or write arrives here with the result False and isTran still set, and is
' rolled back.
RollbackTran:
        DatabaseManager.resetodbcCmd(ocmd, ord)
        If isTran And 기본상품마스터필드정보_가져오기복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        oleConn.Close()
    End Function

    ''' <summary>
    ''' Copies the product category field-information rows from the source table 상품분류_필드정보 into the
    ''' ODBC table named by cls상품분류_필드정보_가져오기, only when that table is empty; on a non-empty table
    ''' it returns True without changes. The 11 columns follow the same rules as the product
    ''' field-information copy: DB명 from the environment, DB소유자 only for MSSQL, every value quoted,
    ''' and 사용여부 reset so that only the current kind's rows are 'Y'.
    ''' </summary>
    Public Function writeDefaultData_상품분류_필드정보_가져오기(ByVal scrid As String) As Boolean
        '기본상품 필드정보 설정
        '-------------------------------------------------------------------------
        writeDefaultData_상품분류_필드정보_가져오기 = True

        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            Dim query As String = "SELECT * FROM " & cls상품분류_필드정보_가져오기.TBLNAME_필드정보
            cmd.CommandText = query
            _odbcReader = cmd.ExecuteReader()

            ' Existing rows jump to resetout, so the cleanup still runs and the result stays True.
            If _odbcReader.HasRows = True Then
                _odbcReader.Close()
                GoTo resetout
            End If

            _odbcReader.Close()

            'OleDB 사용부분
            '-----------------------------------------------------------------
            query = "SELECT * FROM 상품분류_필드정보"
            oleCmd.CommandText = query
            _oleDbReader = oleCmd.ExecuteReader()


            ' The prefix lists eleven columns, matched by position with the eleven values appended
            ' for each row.
            query = "INSERT INTO " & cls상품분류_필드정보_가져오기.TBLNAME_필드정보
            query = query & "("
            query = query & " 사용여부,설정ID,DB명,DB소유자,테이블명"
            query = query & ", 분류코드, 분류명, 분류단계, 상위코드, 폐기여부, SEQ"
            query = query & ") VALUES"

            While (_oleDbReader.Read() = True)

                '상품분류종류 기본정보  기록 -----------------------------------------------------------------
                Dim value As String = "("

                value = value & "'" & cls공통.checknull(_oleDbReader("사용여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("설정ID"), "S") & "'"
                value = value & ",'" & Common.g_작업환경.DB명 & "'"
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    value = value & ",'" & cls공통.checknull(_oleDbReader("DB소유자"), "S") & "'"
                Else
                    value = value & ",''"
                End If
                value = value & ",'" & cls공통.checknull(_oleDbReader("테이블명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("분류코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("분류명"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("분류단계"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("상위코드"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("폐기여부"), "S") & "'"
                value = value & ",'" & cls공통.checknull(_oleDbReader("SEQ"), "S") & "'"
                value = value & ")"

                cmd.CommandText = query & value
                cmd.ExecuteNonQuery()
                '----------------------------------------------------------------------------------------
            End While

            _oleDbReader.Close()

            '자동업데이트 사용여부 설정 'Y'
            query = "UPDATE " & cls상품분류_필드정보_가져오기.TBLNAME_필드정보
            ' Switches every row off. The next update turns on only the rows whose 설정ID is MYSQL
            ' or MSSQL, depending on DB종류.
            query = query & " SET 사용여부='N'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            Dim DB종류 As String

            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    DB종류 = "MYSQL"
                Case Else
                    DB종류 = "MSSQL"

            End Select
            query = "UPDATE " & cls상품분류_필드정보_가져오기.TBLNAME_필드정보
            query = query & " SET 사용여부='Y'"
            query = query & " WHERE 설정ID='" & DB종류 & "'"
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            '-----------------------------------------------------------------

        Catch ex As Exception
            writeDefaultData_상품분류_필드정보_가져오기 = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

' This is the shared exit for the skip, success and error paths, resetting what setodbcCmd and
' setcmd prepared.
resetout:
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
        resetcmd()
        '-------------------------------------------------------------------------
    End Function


End Class
