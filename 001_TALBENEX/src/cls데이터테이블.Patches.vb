' Applies one-off schema and data upgrades to the accounting database. Each public function makes
' one change and reports success as a Boolean. Most column changes go to do_alterTable as
' comma-separated specs: table, a one-letter action, column, SQL type, a one-letter flag, and a
' null/default clause. Key, index and table creation go through DatabaseManager's ODBC command or
' the table classes' own create methods. Functions that open a transaction track it in
' transStarted, so that commit, rollback on exception and a trailing rollback after an early Exit
' Try each happen at most once. Some functions rethrow failures wrapped in a new Exception
' carrying the original's ToString text; others turn them into False.
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class cls데이터테이블

#Region "계정과목"

#End Region

#Region "패치"

    ''' <summary>
    ''' Reruns month-end closing of the customer ledger for every month from January of the year
    ''' five years back through December of the current year, all in one transaction. With current
    ''' year Y that covers Y-5..Y, so 6 × 12 = 72 calls to 월마감. The first False leaves through Exit
    ''' Try, skips the commit and is rolled back in the trailing block, and the function returns
    ''' False.
    ''' </summary>
    Public Function 패치_거래처원장_월마감(ByVal scrid As String) As Boolean
        패치_거래처원장_월마감 = False

        Dim transStarted As Boolean = False
        Dim clsDB As cls거래처원장
        ' Start and end are rebuilt from the year alone, so the loop always begins on the first
        ' day of a month and ends on the last day of the current year, whatever today's date is.
        Dim dt시작 As Date = Date.Parse(Format(Date.Now.Year - 5, "0000") & "-01-01")
        Dim dt종료 As Date = Date.Parse(Format(Date.Now.Year, "0000") & "-12-31")

        Try
            ' When queries are not allowed for this screen id, nothing runs: the function returns
            ' False without opening a transaction.
            If Not DatabaseManager.g_canDoQuery(scrid) Then Exit Try
            DatabaseManager.beginTrans()
            transStarted = True

            clsDB = New cls거래처원장(scrid)
            While dt시작 <= dt종료
                If Not clsDB.월마감(scrid, dt시작, Nothing) Then Exit Try
                ' Advances to the first day of the next month. Month 12 rolls over, so December of
                ' Y becomes January 1 of Y+1; after the current year's December this passes the
                ' end date and stops the loop.
                If dt시작.Month < 12 Then
                    dt시작 = Date.Parse(Format(dt시작.Year, "0000") & "-" & Format(dt시작.Month + 1, "00") & "-01")
                Else
                    dt시작 = Date.Parse(Format(dt시작.Year + 1, "0000") & "-01-01")
                End If
            End While

            ' The commit is reached only after every month closed. Clearing the flag stops the
            ' trailing block from rolling back committed work.
            If transStarted Then DatabaseManager.commitTrans()
            transStarted = False

            패치_거래처원장_월마감 = True
        Catch ex As Exception
            ' On an exception the open transaction is undone before rethrowing. The new
            ' exception's message keeps the original text and stack trace, but not its type.
            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False
            Throw New Exception(ex.ToString)
        End Try

        ' Reached after Exit Try, when queries are blocked or a month failed to close. It rolls
        ' back any open transaction, so partially closed months are discarded.
        If transStarted Then DatabaseManager.rollbackTrans()
        transStarted = False
    End Function

    ''' <summary>
    ''' Same month loop and transaction handling for the purchase/sales ledger; its 월마감 takes two
    ''' arguments instead of three.
    ''' </summary>
    Public Function 패치_매입매출장_월마감(ByVal scrid As String) As Boolean
        패치_매입매출장_월마감 = False

        Dim transStarted As Boolean = False
        Dim clsDB As cls매입매출장
        Dim dt시작 As Date = Date.Parse(Format(Date.Now.Year - 5, "0000") & "-01-01")
        Dim dt종료 As Date = Date.Parse(Format(Date.Now.Year, "0000") & "-12-31")

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Exit Try
            DatabaseManager.beginTrans()
            transStarted = True

            clsDB = New cls매입매출장(scrid)

            While dt시작 <= dt종료
                If Not clsDB.월마감(scrid, dt시작) Then Exit Try

                If dt시작.Month < 12 Then
                    dt시작 = Date.Parse(Format(dt시작.Year, "0000") & "-" & Format(dt시작.Month + 1, "00") & "-01")
                Else
                    dt시작 = Date.Parse(Format(dt시작.Year + 1, "0000") & "-01-01")
                End If
            End While

            If transStarted Then DatabaseManager.commitTrans()
            transStarted = False

            패치_매입매출장_월마감 = True
        Catch ex As Exception
            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False
            Throw New Exception(ex.ToString)
        End Try

        If transStarted Then DatabaseManager.rollbackTrans()
        transStarted = False
    End Function

    Public Function 패치_sale_salesman(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        ' Each ArrayList entry is one column spec string. The whole list is handed to
        ' do_alterTable in a single call, so a patch with several entries covers all its columns
        ' at once.
        sqlList.Add(clsSale.TBLNAME_sale & ",A,salesman,varchar(32),C,NULL")

        패치_sale_salesman = do_alterTable(scrid, sqlList)
    End Function

    Public Function 패치_거래처여신한도_계산서발행여부(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        sqlList.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,계산서발행여부,char(1),C,NULL default 'Y'")

        패치_거래처여신한도_계산서발행여부 = do_alterTable(scrid, sqlList)
    End Function

    Public Function alterTable계산서발행대장_사업자번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",M,사업자번호,VARCHAR(32),C,NULL")

        alterTable계산서발행대장_사업자번호 = do_alterTable(scrid, sqlList)
    End Function

    Public Function 패치_주문서_주문서2_주문서번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        ' Both order tables get the identical spec, so 주문서번호 keeps the same type in the detail and
        ' summary tables.
        sqlList.Add(DatabaseManager.TBLNAME_주문서_개별 & ",M,주문서번호,VARCHAR(50),C,NULL")
        sqlList.Add(DatabaseManager.TBLNAME_주문서_집계 & ",M,주문서번호,VARCHAR(50),C,NULL")

        패치_주문서_주문서2_주문서번호 = do_alterTable(scrid, sqlList)
    End Function

    Public Function 패치_계산서발행대장_자료종류(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,자료종류,CHAR(1),C,NULL DEFAULT '0'")
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,거래일자,DATETIME,N,NULL")
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,전표번호,INTEGER,N,NULL DEFAULT 0")

        ' The index on 거래일자 is built only after the alter succeeded, because it needs the new
        ' column. A failed alter skips it and returns False.
        bln = do_alterTable(scrid, sqlList)
        If bln Then
            bln = cls계산서발행대장.createIndex거래일자(scrid)
        End If

        패치_계산서발행대장_자료종류 = bln
    End Function

    Public Function 패치_계정과목_인덱스생성(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True
        Dim clsDB As cls계정과목

        clsDB = New cls계정과목(scrid)
        ' The result is whatever the shared createIndex reports for this scrid.
        bln = cls계정과목.createIndex(scrid)

        패치_계정과목_인덱스생성 = bln
    End Function

    Public Function 패치_계정과목_업데이트(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True

        ' Delegates entirely to 계정과목관련자료_업데이트; its result is returned unchanged.
        bln = 계정과목관련자료_업데이트(scrid)

        패치_계정과목_업데이트 = bln
    End Function

    Public Function 패치_계정과목_삭제및코드변경(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True
        Dim clsDB As cls계정과목
        Dim transStarted As Boolean
        Dim ix As Integer

        clsDB = New cls계정과목(scrid)

        transStarted = False

        Try
            ' When queries are blocked, the user is asked to retry later and the function leaves
            ' before any transaction starts. The result stays at the default False.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Exit Function
            End If
            DatabaseManager.beginTrans()
            transStarted = True

            '삭제
            For ix = 0 To UBound(strList삭제계정코드)
                ' Deletions run before any code changes, so a code listed for deletion is gone
                ' before remapping begins. The first False ends all three passes through Exit Try
                ' and is rolled back.
                bln = clsDB.delete레코드(strList삭제계정코드(ix))
                If Not bln Then
                    Exit Try
                End If
            Next

            'Update1
            For ix = 0 To UBound(strList원본계정코드)
                ' strList원본계정코드(ix) is changed to strList대상계정코드(ix), so the two arrays are paired
                ' by index and the target array must be at least as long as the source.
                bln = clsDB.계정코드변경(strList원본계정코드(ix), strList대상계정코드(ix))
                If Not bln Then
                    Exit Try
                End If
            Next

            'Update2
            For ix = 0 To UBound(strList원본계정코드2)
                ' This second pass runs after the first. A code produced in pass one can be
                ' remapped again here; for example, A→B in the first list and B→C in the second
                ' leaves C.
                bln = clsDB.계정코드변경(strList원본계정코드2(ix), strList대상계정코드2(ix))
                If Not bln Then
                    Exit Try
                End If
            Next


            ' Commit happens only after all deletions and both remapping passes succeeded.
            If transStarted Then
                DatabaseManager.commitTrans()
                transStarted = False
            End If

        Catch ex As Exception
            bln = False
            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False

            Throw New Exception(ex.ToString)
        End Try

        ' After an Exit Try the partial deletions and renames are rolled back, and bln still holds
        ' the False of the failed step.
        If transStarted Then DatabaseManager.rollbackTrans()
        transStarted = False
        Return bln
    End Function

    Public Function 패치_계정과목_재무제표항목(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        sqlList.Add(cls계정과목.TBLNAME_계정과목 & ",A,재무제표항목,CHAR(1),C,NULL DEFAULT 'Y'")

        bln = do_alterTable(scrid, sqlList)

        패치_계정과목_재무제표항목 = bln
    End Function

    Public Function 패치_대체전표_생성(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True

        bln = cls대체전표.create대체(scrid)

        패치_대체전표_생성 = bln
    End Function

    Public Function 패치_상품현재고_창고번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList
        Dim clsDB As cls상품현재고
        Dim bln As Boolean

        sqlList.Clear()
        ' NOT NULL DEFAULT 1 allows the column to be added to a table that already holds rows.
        sqlList.Add(cls상품현재고.TBLNAME_상품현재고 & ",A,창고번호,INTEGER,N,NOT NULL DEFAULT 1")

        bln = do_alterTable(scrid, sqlList)
        If bln Then
            ' Once the column exists, every row is set to warehouse 1 through a new instance built
            ' with an empty id. The function's result reflects only the alter step;
            ' updateAll창고번호's return value is not checked.
            clsDB = New cls상품현재고("")
            clsDB.updateAll창고번호(1)
        End If

        패치_상품현재고_창고번호 = bln
    End Function

    Public Function 패치_창고정보_생성(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True

        bln = cls창고정보.create창고정보(scrid)

        패치_창고정보_생성 = bln
    End Function

    Public Function 패치_매입매출장_창고번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList
        Dim clsDB As cls매입매출장
        Dim bln As Boolean

        sqlList.Clear()
        ' Same two steps as for current stock: add the warehouse column with default 1, then set
        ' all rows to warehouse 1.
        sqlList.Add(cls매입매출장.TBLNAME_매입매출장 & ",A,창고번호,INTEGER,N,NOT NULL DEFAULT 1")

        bln = do_alterTable(scrid, sqlList)
        If bln Then
            clsDB = New cls매입매출장("")
            clsDB.updateAll창고번호(1)
        End If

        패치_매입매출장_창고번호 = bln
    End Function

    Public Function 패치_상품실사재고_창고번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList
        Dim clsDB As cls상품실사재고
        Dim bln As Boolean

        sqlList.Clear()
        ' Same pattern for the physical-count table.
        sqlList.Add(cls상품실사재고.TBLNAME_상품실사재고 & ",A,창고번호,INTEGER,N,NOT NULL DEFAULT 1")

        bln = do_alterTable(scrid, sqlList)
        If bln Then
            clsDB = New cls상품실사재고("")
            clsDB.updateAll창고번호(1)
        End If

        패치_상품실사재고_창고번호 = bln
    End Function

    Public Function 패치_전표_창고번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList
        Dim clsDB As cls전표
        Dim bln As Boolean

        sqlList.Clear()
        ' Vouchers get two warehouse columns, both NOT NULL with default 1, in a single alter
        ' call. The follow-up update runs only if both were added.
        sqlList.Add(cls전표.TBLNAME_전표 & ",A,창고번호,INTEGER,N,NOT NULL DEFAULT 1")
        sqlList.Add(cls전표.TBLNAME_전표 & ",A,창고번호2,INTEGER,N,NOT NULL DEFAULT 1")

        bln = do_alterTable(scrid, sqlList)
        If bln Then
            clsDB = New cls전표("")
            clsDB.updateAll창고번호(1)
        End If

        패치_전표_창고번호 = bln
    End Function

    ''' <summary>
    ''' Rebuilds the primary keys of the current-stock and physical-count tables so they include
    ''' 창고번호. This lets the same product have one row per warehouse for the same date and type. All
    ''' steps run in one transaction; any error rolls back and is rethrown.
    ''' </summary>
    Public Function 패치_상품현재고_기본키변경(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim bln As Boolean = True
        Dim transStarted As Boolean
        Dim strSql As String

        transStarted = False
        Try
            DatabaseManager.beginTrans()
            transStarted = True

            DatabaseManager.setodbcCmd(cmd, rd)
            ' Each statement may run up to 900 seconds, since rebuilding a key touches every row
            ' of the table.
            cmd.CommandTimeout = 900

            ' DB종류 picks the SQL dialect. MYSQL drops and re-adds the key in one ALTER per table;
            ' other databases drop and add named constraints with CLUSTERED.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    ' Drop and add run as one statement per table. Any failure here is passed on,
                    ' so the routine rolls back and throws.
                    Try
                        strSql = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                        strSql = strSql & " DROP PRIMARY KEY"
                        strSql = strSql & " ," & " ADD PRIMARY KEY (재고구분, 재고기준일자, 상품코드, 창고번호)"
                        cmd.CommandText = strSql
                        cmd.ExecuteNonQuery()

                        strSql = "ALTER TABLE " & cls상품실사재고.TBLNAME_상품실사재고
                        strSql = strSql & " DROP PRIMARY KEY"
                        strSql = strSql & " ," & " ADD PRIMARY KEY (상품코드,조사일자,창고번호)"
                        cmd.CommandText = strSql
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw
                    End Try

                Case Else
                    Dim s As String

                    ' The existing key may be named PK_상품현재고 or 상품현재고_PK. The first one found is
                    ' dropped. If neither exists, s becomes empty and only the add runs.
                    s = "PK_상품현재고"
                    If Not exist_constraint(cmd, rd, s) Then
                        s = "상품현재고_PK"
                        If Not exist_constraint(cmd, rd, s) Then
                            s = ""
                        End If
                    End If
                    If s <> "" Then
                        strSql = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                        strSql = strSql & " DROP CONSTRAINT " & s
                        cmd.CommandText = strSql
                        cmd.ExecuteNonQuery()
                    End If

                    ' The new key is always created under the name PK_상품현재고, so a later run finds
                    ' it under the first name it checks.
                    strSql = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                    strSql = strSql & " ADD CONSTRAINT PK_상품현재고 PRIMARY KEY CLUSTERED (재고구분, 재고기준일자, 상품코드, 창고번호)"
                    cmd.CommandText = strSql
                    cmd.ExecuteNonQuery()

                    ' This drop names PK_상품실사재고 directly, with no existence check. An error here
                    ' reaches the outer Catch, which rolls back and rethrows.
                    strSql = "ALTER TABLE " & cls상품실사재고.TBLNAME_상품실사재고
                    strSql = strSql & " DROP CONSTRAINT PK_상품실사재고"
                    cmd.CommandText = strSql
                    cmd.ExecuteNonQuery()

                    strSql = "ALTER TABLE " & cls상품실사재고.TBLNAME_상품실사재고
                    strSql = strSql & " ADD CONSTRAINT PK_상품실사재고 PRIMARY KEY CLUSTERED (상품코드,조사일자,창고번호)"
                    cmd.CommandText = strSql
                    cmd.ExecuteNonQuery()
            End Select


            ' The commit follows both tables' key changes, so either both tables change or, on
            ' error, the transaction is rolled back.
            If transStarted Then
                DatabaseManager.commitTrans()
            End If
            transStarted = False
        Catch ex As Exception
            bln = False
            ' The shared command and reader are released before the rollback and rethrow.
            DatabaseManager.resetodbcCmd(cmd, rd)

            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False
            Throw New Exception(ex.ToString)
        End Try

        ' Normal-path cleanup. The rollback here can only fire if the commit block was skipped.
        DatabaseManager.resetodbcCmd(cmd, rd)
        If transStarted Then DatabaseManager.rollbackTrans()
        transStarted = False
        패치_상품현재고_기본키변경 = bln
    End Function

    ''' <summary>
    ''' Makes 전표종류 the primary key of the voucher-type table. The column is first changed to
    ''' VARCHAR(2) NOT NULL outside the transaction, because a key column cannot allow NULL. If that
    ''' alter fails, the function returns False without starting a transaction.
    ''' </summary>
    Public Function 패치_전표종류_기본키추가(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim bln As Boolean = True
        Dim transStarted As Boolean
        Dim strSql As String
        Dim sqlList As New ArrayList

        transStarted = False
        Try
            sqlList.Clear()
            sqlList.Add(cls전표종류.TBLNAME_전표종류 & ",M,전표종류,VARCHAR(2),C,NOT NULL")

            bln = do_alterTable(scrid, sqlList)
            If Not bln Then
                패치_전표종류_기본키추가 = bln
                Exit Function
            End If

            DatabaseManager.beginTrans()
            transStarted = True

            DatabaseManager.setodbcCmd(cmd, rd)
            cmd.CommandTimeout = 900

            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    ' On MySQL any error from adding the key is swallowed, so the patch still
                    ' commits and returns True. On other databases the error reaches the outer
                    ' Catch, which rolls back and rethrows.
                    Try
                        strSql = "ALTER TABLE " & cls전표종류.TBLNAME_전표종류
                        strSql = strSql & " ADD PRIMARY KEY (전표종류)"

                        cmd.CommandText = strSql
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                Case Else

                    strSql = "ALTER TABLE " & cls전표종류.TBLNAME_전표종류
                    strSql = strSql & " ADD CONSTRAINT PK_전표종류 PRIMARY KEY CLUSTERED (전표종류)"
                    cmd.CommandText = strSql
                    cmd.ExecuteNonQuery()
            End Select


            If transStarted Then
                DatabaseManager.commitTrans()
            End If
            transStarted = False
        Catch ex As Exception
            bln = False
            DatabaseManager.resetodbcCmd(cmd, rd)

            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rd)
        If transStarted Then DatabaseManager.rollbackTrans()
        transStarted = False
        패치_전표종류_기본키추가 = bln
    End Function

    ''' <summary>
    ''' Reads every row of 전표종류 through oleCmd and upserts each one into the ODBC table. A lookup by
    ''' 전표종류 picks INSERT for a new code and UPDATE for an existing one. 패치_전표종류_추가 opens oleConn
    ''' and the transaction before calling this.
    ''' </summary>
    Public Function 전표종류추가() As Boolean
        Dim bln As Boolean = True
        Dim rs As Boolean = True

        ' Any error ends the loop without a message and bln becomes False. Rows written before the
        ' error remain in the caller's transaction, which the caller then rolls back.
        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            Dim sql As String = "SELECT * FROM 전표종류"
            oleCmd.CommandText = sql
            _oleDbReader = oleCmd.ExecuteReader

            ' The OleDb reader stays open while ODBC commands run for each row. This works because
            ' the reads and writes use different connections.
            Do While _oleDbReader.Read
                rs = True
                sql = "SELECT 전표종류 FROM " & cls전표종류.TBLNAME_전표종류
                sql = sql & " WHERE 전표종류=?"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@전표종류", cls공통.checknull(_oleDbReader("전표종류"), "S"))
                ' The lookup's reader is closed before cmd is reused for the write, because an
                ' open reader keeps the command and its connection busy.
                _odbcReader = cmd.ExecuteReader
                If _odbcReader.HasRows Then
                    rs = False
                End If
                _odbcReader.Close()
                cmd.Parameters.Clear()
                ' ODBC binds ? markers by position and ignores the @ names. Parameters are
                ' therefore added in exactly the order their markers appear in each statement.
                If rs Then
                    sql = "INSERT INTO " & cls전표종류.TBLNAME_전표종류
                    sql = sql & "("
                    sql = sql & "전표종류, 전표종류명, 수정가능여부, 차대변구분, 입출금구분, 폐기여부"
                    sql = sql & ")"
                    sql = sql & "VALUES("
                    sql = sql & " ?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ")"
                    cmd.Parameters.AddWithValue("@전표종류", cls공통.checknull(_oleDbReader("전표종류"), "S"))
                    cmd.Parameters.AddWithValue("@전표종류명", cls공통.checknull(_oleDbReader("전표종류명"), "S"))
                    cmd.Parameters.AddWithValue("@수정가능여부", cls공통.checknull(_oleDbReader("수정가능여부"), "S"))
                    cmd.Parameters.AddWithValue("@차대변구분", cls공통.checknull(_oleDbReader("차대변구분"), "S"))
                    cmd.Parameters.AddWithValue("@입출금구분", cls공통.checknull(_oleDbReader("입출금구분"), "S"))
                    cmd.Parameters.AddWithValue("@폐기여부", cls공통.checknull(_oleDbReader("폐기여부"), "S"))
                Else
                    sql = "UPDATE " & cls전표종류.TBLNAME_전표종류
                    sql = sql & " SET 전표종류명=?"
                    sql = sql & ",수정가능여부=?"
                    sql = sql & ",차대변구분=?"
                    sql = sql & ",입출금구분=?"
                    sql = sql & ",폐기여부=?"
                    sql = sql & " WHERE 전표종류=?"
                    ' In the UPDATE the key is added last, to match WHERE 전표종류=? at the end of the
                    ' statement.
                    cmd.Parameters.AddWithValue("@전표종류명", cls공통.checknull(_oleDbReader("전표종류명"), "S"))
                    cmd.Parameters.AddWithValue("@수정가능여부", cls공통.checknull(_oleDbReader("수정가능여부"), "S"))
                    cmd.Parameters.AddWithValue("@차대변구분", cls공통.checknull(_oleDbReader("차대변구분"), "S"))
                    cmd.Parameters.AddWithValue("@입출금구분", cls공통.checknull(_oleDbReader("입출금구분"), "S"))
                    cmd.Parameters.AddWithValue("@폐기여부", cls공통.checknull(_oleDbReader("폐기여부"), "S"))
                    cmd.Parameters.AddWithValue("@전표종류", cls공통.checknull(_oleDbReader("전표종류"), "S"))
                End If
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
                ' Clearing after each write makes the next row's lookup start with only its single
                ' key parameter.
                cmd.Parameters.Clear()

            Loop

            _oleDbReader.Close()


        Catch ex As Exception
            bln = False
        End Try

        ' This cleanup runs on both the success and error paths, so the command and reader are
        ' always released.
        If cmd IsNot Nothing Then cmd.Parameters.Clear()
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Wraps 전표종류추가 in a transaction. It opens the basic-data OleDb connection into oleConn, runs
    ''' the upsert and commits; the result of commitTrans becomes the return value. A False from
    ''' either step is rolled back in the trailing block. An exception rolls back, closes oleConn
    ''' and is rethrown.
    ''' </summary>
    Public Function 패치_전표종류_추가(ByVal scrid As String) As Boolean
        Dim clsDB As cls전표종류
        Dim bln As Boolean = True
        Dim transStarted As Boolean

        clsDB = New cls전표종류
        transStarted = False

        Try
            ' Returns False before any transaction or OleDb connection is opened.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            DatabaseManager.beginTrans()
            transStarted = True

            bln = DatabaseManager.openDB기본자료(oleConn)
            If Not bln Then Exit Try

            bln = 전표종류추가()
            If Not bln Then Exit Try

            If transStarted Then
                ' The flag is cleared only inside this block, so the trailing rollback skips
                ' committed work.
                bln = DatabaseManager.commitTrans()
                transStarted = False
            End If
        Catch ex As Exception

            bln = False
            If transStarted Then DatabaseManager.rollbackTrans()
            transStarted = False
            oleConn.Close()
            Throw New Exception(ex.ToString)
        End Try

        If transStarted Then DatabaseManager.rollbackTrans()
        oleConn.Close()
        Return bln
    End Function

    Public Function 패치_거래처여신한도_운반비부담자(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        sqlList.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,운반비부담자,char(1),C,NULL default ''")

        패치_거래처여신한도_운반비부담자 = do_alterTable(scrid, sqlList)
    End Function

    ''' <summary>
    ''' Returns whatever cls상품바코드.create상품바코드 reports.
    ''' </summary>
    Public Function 패치_상품바코드(ByVal scrid As String) As Boolean
        패치_상품바코드 = cls상품바코드.create상품바코드(scrid)
    End Function

    Public Function 패치_전표_타사업장전표번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        ' Adds a nullable int column with no default value.
        sqlList.Add(cls전표.TBLNAME_전표 & ",A,타사업장전표번호,int,N,NULL")

        패치_전표_타사업장전표번호 = do_alterTable(scrid, sqlList)
    End Function

    ''' <summary>
    ''' Creates the six open-market tables in the order listed and stops at the first failure.
    ''' Because the result is assigned only at the end, an early Exit Function returns False and the
    ''' later tables are not attempted.
    ''' </summary>
    Public Function 패치_오픈마켓(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True

        '오픈마켓매출주문서
        bln = cls오픈마켓매출주문서.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        '오픈마켓매출주문상품
        bln = cls오픈마켓매출주문상품.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        '오픈마켓상품정보
        bln = cls오픈마켓상품정보.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        '오픈마켓거래처정보
        bln = cls오픈마켓거래처정보.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        '오픈마켓은행계좌
        bln = cls오픈마켓은행계좌.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        '오픈마켓신용카드
        bln = cls오픈마켓신용카드.createDB테이블(scrid)
        If bln = False Then
            Exit Function
        End If

        패치_오픈마켓 = bln
    End Function

    Public Function 패치_계정과목_기타도서인쇄비(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True
        Dim clsDB As cls계정과목

        clsDB = New cls계정과목(scrid)
        ' Renames an account through the cls계정과목 instance; that call's result is returned.
        bln = clsDB.update계정명_기타도서인쇄비()

        패치_계정과목_기타도서인쇄비 = bln
    End Function

    Public Function 패치_환경변수_견적서_수량합계표시여부(ByVal scrid As String) As Boolean
        Dim bln As Boolean = True
        Dim cls환경설정 As cls환경설정

        cls환경설정 = New cls환경설정
        ' Delegates to cls환경설정's own update; its Boolean result is returned as the patch result.
        bln = cls환경설정.update견적서_수량합계표시여부()

        패치_환경변수_견적서_수량합계표시여부 = bln
    End Function

    ''' <summary>
    ''' Adds columns outside a transaction, then creates three indexes and six invoice-related
    ''' tables inside one. Unlike the earlier patches, exceptions are not rethrown: any failure sets
    ''' False, and the trailing block rolls back whatever began after the alter. The added columns
    ''' stay in place either way.
    ''' </summary>
    Public Function 패치_계산서발행대장_발행코드(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim transStarted As Boolean
        Dim sqlList As New ArrayList

        bln = True
        transStarted = False

        Try
            sqlList.Clear()
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,발행코드_PubCode,VARCHAR(64),C,NOT NULL DEFAULT ''")
            sqlList.Add(cls계산서품목리스트.TBLNAME_계산서품목리스트 & ",A,날짜일련번호_SeqID,VARCHAR(21),C,NOT NULL DEFAULT ''")
            sqlList.Add(cls계산서품목리스트.TBLNAME_계산서품목리스트 & ",A,날짜일련번호_DetailSeqID,VARCHAR(21),C,NOT NULL DEFAULT ''")
            sqlList.Add(cls계산서품목리스트.TBLNAME_계산서품목리스트 & ",A,공급년월일,VARCHAR(8),C,NULL")

            bln = do_alterTable(scrid, sqlList)
            If Not bln Then Exit Try

            DatabaseManager.beginTrans()
            transStarted = True

            ' The indexes are built on the columns added just above, so they must come after the
            ' alter succeeds.
            bln = do_createIndex("계산서발행대장_IDX2", cls계산서발행대장.TBLNAME_계산서발행대장, "발행코드_PubCode", False)
            If Not bln Then Exit Try

            bln = do_createIndex("계산서품목리스트_IDX1", cls계산서품목리스트.TBLNAME_계산서품목리스트, "날짜일련번호_SeqID", False)
            If Not bln Then Exit Try

            bln = do_createIndex("계산서품목리스트_IDX2", cls계산서품목리스트.TBLNAME_계산서품목리스트, "날짜일련번호_DetailSeqID", False)
            If Not bln Then Exit Try

            '세금계산서원장
            bln = cls세금계산서원장.create세금계산서원장(scrid)
            If Not bln Then Exit Try

            '세금계산서발급HISTORY
            bln = cls세금계산서발급HISTORY.create세금계산서발급HISTORY(scrid)
            If Not bln Then Exit Try

            '세금계산서상태수신
            bln = cls세금계산서상태수신.create세금계산서상태수신(scrid)
            If Not bln Then Exit Try

            '세금계산서상태수신HISTORY
            bln = cls세금계산서상태수신HISTORY.create세금계산서상태수신HISTORY(scrid)
            If Not bln Then Exit Try

            '국세청처리상태수신HISTORY
            bln = cls국세청처리상태수신HISTORY.create국세청처리상태수신HISTORY(scrid)
            If Not bln Then Exit Try

            '세금계산서XML원문수신
            bln = cls세금계산서XML원문수신.create세금계산서XML원문수신(scrid)
            If Not bln Then Exit Try

            If transStarted Then
                DatabaseManager.commitTrans()
                transStarted = False
            End If

        Catch ex As Exception
            bln = False
        End Try

        ' Runs after Exit Try or an exception, when the commit was skipped.
        If transStarted Then
            DatabaseManager.rollbackTrans()
            transStarted = False
        End If

        패치_계산서발행대장_발행코드 = bln
    End Function

    ''' <summary>
    ''' Adds four contact columns to the invoice register in one alter call. A False result and an
    ''' exception both return False; nothing is rethrown.
    ''' </summary>
    Public Function 패치_계산서발행대장_공급받는자_담당자(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim transStarted As Boolean
        Dim sqlList As New ArrayList

        bln = True
        transStarted = False

        Try
            sqlList.Clear()
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,담당부서명,VARCHAR(40),C,NULL DEFAULT ''")
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,담당자명,VARCHAR(30),C,NULL DEFAULT ''")
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,담당자전화번호,VARCHAR(20),C,NULL DEFAULT ''")
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,담당자이메일,VARCHAR(40),C,NULL DEFAULT ''")

            bln = do_alterTable(scrid, sqlList)
            If Not bln Then Exit Try

        Catch ex As Exception
            bln = False
        End Try

        패치_계산서발행대장_공급받는자_담당자 = bln
    End Function

    Public Function 패치_계산서발행대장_공급받는자_담당자SMS(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim transStarted As Boolean
        Dim sqlList As New ArrayList

        bln = True
        transStarted = False

        Try
            sqlList.Clear()
            ' Adds one more contact column with the same False-on-error handling.
            sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,담당자SMS,VARCHAR(20),C,NULL DEFAULT ''")

            bln = do_alterTable(scrid, sqlList)
            If Not bln Then Exit Try

        Catch ex As Exception
            bln = False
        End Try

        패치_계산서발행대장_공급받는자_담당자SMS = bln
    End Function

    Public Function 패치_세금계산서원장_문서상태(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim transStarted As Boolean
        Dim sqlList As New ArrayList

        bln = True
        transStarted = False

        Try
            sqlList.Clear()
            ' Adds three columns to 세금계산서원장 in one do_alterTable call, each with its own default.
            ' An exception returns False instead of being rethrown.
            sqlList.Add(cls세금계산서원장.TBLNAME_세금계산서원장 & ",A,문서상태_Status,CHAR(2),C,NULL DEFAULT '30'")
            sqlList.Add(cls세금계산서원장.TBLNAME_세금계산서원장 & ",A,취소사유_Reason,VARCHAR(200),C,NULL DEFAULT ''")
            sqlList.Add(cls세금계산서원장.TBLNAME_세금계산서원장 & ",A,전송여부_nts,CHAR(2),C,NULL DEFAULT '10'")

            bln = do_alterTable(scrid, sqlList)
            If Not bln Then Exit Try

        Catch ex As Exception
            bln = False
        End Try

        패치_세금계산서원장_문서상태 = bln
    End Function

    Public Function 패치_계산서발행대장_일련번호(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        ' Uses action M on the existing column 일련번호 with type VARCHAR(10), unlike the A entries
        ' used for new columns.
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",M,일련번호,VARCHAR(10),C,NULL")

        패치_계산서발행대장_일련번호 = do_alterTable(scrid, sqlList)
    End Function

    Public Function 패치_계산서발행대장_과세구분(ByVal scrid As String) As Boolean
        Dim sqlList As New ArrayList

        sqlList.Clear()
        ' Adds four CHAR(02) columns, each with its own default, in a single call to
        ' do_alterTable.
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,사업자구분,CHAR(02),C,NULL DEFAULT '01'")
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,과세구분,CHAR(02),C,NULL DEFAULT 'T'")
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,거래구분,CHAR(02),C,NULL DEFAULT '1'")
        sqlList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,세금계산서종류,CHAR(02),C,NULL DEFAULT '1'")

        패치_계산서발행대장_과세구분 = do_alterTable(scrid, sqlList)
    End Function


#End Region

End Class
