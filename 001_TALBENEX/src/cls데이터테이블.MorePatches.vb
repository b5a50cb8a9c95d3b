' Holds schema and data patches for the application database. Most methods build an ArrayList of
' comma-separated column entries (table, a one-letter action such as A or M, column, SQL type, a
' one-letter kind C/N/T, and a null/default clause) and hand it to do_alterTable, returning its
' Boolean. Others delegate to another class, rebuild a primary key directly inside a transaction,
' or seed a field-info table. g_작업환경.DB종류 is the shared switch between the MySQL and ODBC code
' paths. The last two methods also use the shared oleConn, oleCmd and _oleDbReader members, which
' must be prepared by openDB기본자료 or setcmd before use.
Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Adds four 직원마스터 columns, then creates the department, department-level and rank tables. Each
    ''' writeDefault call follows its create call so the table exists before default rows go in. The
    ''' do_alterTable result is returned after the tables are created.
    ''' </summary>
    Public Function 패치_부서_테이블(ByVal scrid As String) As Boolean
        ' 1.1.1.2052 이후

        Dim alstr_command As New ArrayList

        alstr_command.Clear()

        ' Each entry in this list carries a space before its SQL type, unlike the entries in the
        ' later patches; how that field is read is up to do_alterTable.
        alstr_command.Add(cls직원마스터.TBLNAME_직원마스터 & ",A,직원부서장, VARCHAR(32),C,NULL")
        alstr_command.Add(cls직원마스터.TBLNAME_직원마스터 & ",A,직원회사연락처, VARCHAR(32),C,NULL")
        alstr_command.Add(cls직원마스터.TBLNAME_직원마스터 & ",A,직원은행코드, CHAR(02),C,NULL")
        alstr_command.Add(cls직원마스터.TBLNAME_직원마스터 & ",A,권한그룹코드, VARCHAR(20),C,NULL")

        ' The column changes run first and their result is kept in fg_alter; the Boolean results
        ' of the create and writeDefault calls below are not checked, so they do not affect what
        ' this method returns.
        Dim fg_alter As Boolean = do_alterTable(scrid, alstr_command)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '회사마스터 관련 기본테이블 생성..
        Call cls부서.create부서(scrid)
        ' 부서 is created without a matching writeDefault call, so that table starts empty while
        ' 부서단계 and 직급정보 receive default rows.
        Call cls부서단계.create부서단계(scrid)
        Call cls부서단계.writeDefault부서단계(scrid)
        Call cls직급정보.create직급정보(scrid)
        ' The True flag is passed only for 직급정보; its effect is decided inside writeDefault직급정보.
        Call cls직급정보.writeDefault직급정보(scrid, True)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Return fg_alter
    End Function

    ''' <summary>
    ''' Replaces the primary key of 종합쇼핑몰매출주문상품 with a six-column key ending in ID, inside a
    ''' transaction. It returns True on success; on any failure it rolls back and throws a new
    ''' exception instead of returning False.
    ''' </summary>
    Public Function 패치_종합쇼핑몰매출주문상품_인덱스변경(ByVal scrid As String) As Boolean
        Dim fg_return As Boolean = False

        Dim fg_tran As Boolean = False
        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcrd As Odbc.OdbcDataReader

        Dim mysqlcmd As MySql.Data.MySqlClient.MySqlCommand
        Dim mysqlrd As MySql.Data.MySqlClient.MySqlDataReader

        Dim strQuery As String

        Dim str_constraint As String
        Try

            '---------------------------------------------------------------------

            Dim strDBName As String

            ' Only the exact value "MYSQL" takes the MySqlClient path; every other database type,
            ' including MSSQL, goes through the ODBC branch.
            strDBName = g_작업환경.DB종류
            '---------------------------------------------------------------------
            If strDBName = "MYSQL" Then
                ' The transaction is opened before the command is fetched, and fg_tran records
                ' that it is open so the cleanup code knows whether a rollback is due.
                Call DatabaseManager.beginTransMySql()
                fg_tran = True

                Call DatabaseManager.setmysqlCmd(mysqlcmd, mysqlrd)

                Try
                    ' Dropping and adding the key in one ALTER statement means the table is never
                    ' left without a key between the two steps. If the table has no primary key,
                    ' the DROP raises an error, which is rethrown into the outer Catch.
                    strQuery = "ALTER TABLE " & cls종합쇼핑몰매출주문상품.TBLNAME_종합쇼핑몰매출주문상품

                    strQuery = strQuery & " DROP PRIMARY KEY"
                    ' MySQL always names a primary key PRIMARY, so the p1_ name given here is not
                    ' kept. In the ODBC branch, by contrast, it becomes the constraint name that
                    ' exist_constraint searches for.
                    strQuery = strQuery & " , ADD PRIMARY KEY p1_종합쇼핑몰매출주문상품 (상점명, 마켓종류, 주문번호, 상품코드, 상품명, ID)"

                    mysqlcmd.CommandText = strQuery
                    mysqlcmd.ExecuteNonQuery()

                Catch ex As Exception
                    '실패..
                    Throw
                End Try

                ' A failed ALTER is rethrown just above, so this commit runs only after the key
                ' has changed.
                If fg_tran Then
                    Call DatabaseManager.commitTransMySql()
                End If
                fg_tran = False
            Else
                Call DatabaseManager.beginTrans()
                fg_tran = True
                Call DatabaseManager.setodbcCmd(odbccmd, odbcrd)

                ' A timeout of 1800 seconds (30 minutes) gives the drop and re-add time to rebuild
                ' the key on a large table.
                odbccmd.CommandTimeout = 1800

                ' The constraint is looked up by name first, and a blank name below skips the
                ' DROP. This lets the patch run on a table that never had p1_종합쇼핑몰매출주문상품 without
                ' failing on a missing constraint.
                str_constraint = "p1_종합쇼핑몰매출주문상품"
                If Not exist_constraint(odbccmd, odbcrd, str_constraint) Then
                    str_constraint = ""
                End If
                If str_constraint <> "" Then

                    strQuery = "ALTER TABLE " & cls종합쇼핑몰매출주문상품.TBLNAME_종합쇼핑몰매출주문상품
                    strQuery = strQuery & " DROP CONSTRAINT " & str_constraint

                    odbccmd.CommandText = strQuery
                    odbccmd.ExecuteNonQuery()
                End If
                ' The ADD step runs in every case, so after a successful run the key always exists
                ' under this fixed name and covers the six columns.
                strQuery = "ALTER TABLE " & cls종합쇼핑몰매출주문상품.TBLNAME_종합쇼핑몰매출주문상품
                strQuery = strQuery & " ADD CONSTRAINT p1_종합쇼핑몰매출주문상품 primary key (상점명, 마켓종류, 주문번호, 상품코드, 상품명, ID)"

                odbccmd.CommandText = strQuery
                odbccmd.ExecuteNonQuery()

                If fg_tran Then
                    Call DatabaseManager.commitTrans()
                End If
                fg_tran = False


            End If
            ' This line is reached only if the chosen branch committed without throwing.
            fg_return = True

            '---------------------------------------------------------------------

        Catch ex As Exception
            ' The failure cleanup mirrors the branch that was taken. The command objects are reset
            ' first, and the transaction is rolled back only while fg_tran is still True.
            If g_작업환경.DB종류 = "MYSQL" Then
                Call DatabaseManager.resetmysqlCmd(mysqlcmd, mysqlrd)

                If fg_tran Then
                    Call DatabaseManager.rollbackTransMySql()
                End If
                fg_tran = False
            Else
                Call DatabaseManager.resetodbcCmd(odbccmd, odbcrd)

                If fg_tran Then
                    Call DatabaseManager.rollbackTrans()
                End If
                fg_tran = False
            End If

            ' The new exception carries ex.ToString(), so the caller sees the original message and
            ' stack trace as text, but no InnerException.
            Throw New Exception(ex.ToString)
        End Try

        ' After a successful commit, fg_tran is already False, so on that path this block only
        ' resets the command objects.
        If g_작업환경.DB종류 = "MYSQL" Then
            Call DatabaseManager.resetmysqlCmd(mysqlcmd, mysqlrd)

            If fg_tran Then
                Call DatabaseManager.rollbackTransMySql()
            End If
            fg_tran = False
        Else
            Call DatabaseManager.resetodbcCmd(odbccmd, odbcrd)

            If fg_tran Then
                Call DatabaseManager.rollbackTrans()
            End If
            fg_tran = False
        End If

        Return fg_return

    End Function
    ''' <summary>
    ''' These entries use M, not the A used elsewhere, and set NOT NULL with wider VARCHAR sizes on
    ''' three columns of 종합쇼핑몰신용카드.
    ''' </summary>
    Public Function 패치_종합쇼핑몰신용카드_카드번호(ByVal scrid As String) As Boolean
        ' 1.1.2.5409 이후
        Dim alstr_command As New ArrayList

        alstr_command.Clear()

        alstr_command.Add(cls종합쇼핑몰신용카드.TBLNAME_종합쇼핑몰신용카드 & ",M,상점명,VARCHAR(64),C,NOT NULL")
        alstr_command.Add(cls종합쇼핑몰신용카드.TBLNAME_종합쇼핑몰신용카드 & ",M,카드명,VARCHAR(128),C,NOT NULL")
        alstr_command.Add(cls종합쇼핑몰신용카드.TBLNAME_종합쇼핑몰신용카드 & ",M,카드번호,VARCHAR(128),C,NOT NULL")

        Return do_alterTable(scrid, alstr_command)
    End Function

    ''' <summary>
    ''' Removes duplicate card-receivable rows from the customer ledger through cls거래처원장; the fixed
    ''' cutoff built below is passed along, and how it limits the deletion is decided in
    ''' delete중복자료_카드미수금.
    ''' </summary>
    Public Function 패치_거래처원장_중복자료삭제(ByVal scrid As String) As Boolean
        Dim cls As New cls거래처원장(scrid)
        ' Date.Parse reads this string using the current culture; the year-month-day layout is the
        ' form it accepts here.
        Dim dtmax As Date = Date.Parse("2011-05-01")

        Return cls.delete중복자료_카드미수금(scrid, dtmax)
    End Function

    ''' <summary>
    ''' Adds 19 payment-breakdown columns to 종합쇼핑몰매출주문서: a base amount, three card slots (amount,
    ''' card company, approval number), three bank slots (amount, bank), then cash, credit and other
    ''' amounts.
    ''' </summary>
    Public Function 패치_종합쇼핑몰매출주문서_외상금액(ByVal scrid As String) As Boolean

        Dim alstr_command As New ArrayList

        alstr_command.Clear()

        ' Amount columns use kind N and default to 0, while the name and number columns use kind C
        ' and stay NULL with no default.
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,기본결제금액,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드금액1,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드사1,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드승인번호1,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드금액2,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드사2,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드승인번호2,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드금액3,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드사3,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,카드승인번호3,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,은행금액1,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,입금은행1,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,은행금액2,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,입금은행2,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,은행금액3,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,입금은행3,VARCHAR(64),C,NULL")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,현금금액,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,외상금액,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & ",A,기타금액,DOUBLE,N,NULL DEFAULT 0")


        Return do_alterTable(scrid, alstr_command)
    End Function

    ''' <summary>
    ''' Only forwards the call to the method of the same name on a new cls상품일자별매입가격 instance and
    ''' returns its result.
    ''' </summary>
    Public Function 패치_상품일자별매입가격_전표번호(ByVal scrid As String) As Boolean
        Dim cls매입가격 As New cls상품일자별매입가격

        Return cls매입가격.패치_상품일자별매입가격_전표번호(scrid)
    End Function

    ''' <summary>
    ''' This and the next three methods each add one column to 상품일자별매입가격, so each column can be
    ''' applied or retried separately.
    ''' </summary>
    Public Function 패치_상품일자별매입가격_재고수량(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & ",A,재고수량,DOUBLE,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function
    Public Function 패치_상품일자별매입가격_전표종류(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        ' Unlike the numeric columns next to it, this one is text (kind C) and defaults to an
        ' empty string.
        alstr_command.Add(cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & ",A,전표종류,VARCHAR(2),C,NULL DEFAULT ''")

        Return do_alterTable(scrid, alstr_command)
    End Function
    Public Function 패치_상품일자별매입가격_매출가격세액미분리(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & ",A,매출가격세액미분리,DOUBLE,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function

    Public Function 패치_상품일자별매입가격_수량(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & ",A,수량,DOUBLE,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function

    ''' <summary>
    ''' Adds three stock-level thresholds to 상품매입가격 in a single do_alterTable call, each defaulting
    ''' to 0.
    ''' </summary>
    Public Function 패치_상품매입가격_적정재고(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",A,안전재고,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",A,적정재고,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls상품매입가격.TBLNAME_상품매입가격 & ",A,최대재고,DOUBLE,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function


    ''' <summary>
    ''' The three 거래처여신한도 patches below each add a single column: two INT columns that default to 0,
    ''' and one VARCHAR(32) column that defaults to an empty string.
    ''' </summary>
    Public Function 패치_거래처여신한도_가격등급코드(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,가격등급코드,INT,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function

    Public Function 패치_거래처여신한도_결제일자(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,결제일자,INT,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function

    Public Function 패치_거래처여신한도_약정결제일(ByVal scrid As String) As Boolean
        Dim alstr_command As New ArrayList

        alstr_command.Clear()
        alstr_command.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,약정결제일,VARCHAR(32),C,NULL DEFAULT ''")

        Return do_alterTable(scrid, alstr_command)
    End Function

    ''' <summary>
    ''' Adds five columns to 오픈마켓매출주문서 in one do_alterTable call.
    ''' </summary>
    Public Function 패치_오픈마켓매출주문서_서비스이용료(ByVal scrid As String) As Boolean
        ' 1.4.1.5984 이후
        Dim alstr_command As New ArrayList

        alstr_command.Clear()

        alstr_command.Add(cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & ",A,서비스이용료,DOUBLE,N,NULL DEFAULT 0")
        alstr_command.Add(cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & ",A,후불광고비,DOUBLE,N,NULL DEFAULT 0")
        ' This is a CHAR(1) flag stored as the character '0', not the number 0, which matches the
        ' C kind.
        alstr_command.Add(cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & ",A,금액변동여부,CHAR(1),C,NULL DEFAULT '0'")
        ' This is the only entry in the file with kind T; it is left NULL with no default.
        alstr_command.Add(cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & ",A,매입전표일자,DATETIME,T,NULL")
        alstr_command.Add(cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & ",A,매입전표번호,INT,N,NULL DEFAULT 0")

        Return do_alterTable(scrid, alstr_command)
    End Function
    ''' <summary>
    ''' Adds one CHAR(1) column to the 전표 table, nullable and with no default.
    ''' </summary>
    Public Function alterTable전표_미처리여부(ByVal scrid As String) As Boolean
        ' 1.4.3.6472 이후
        Dim alstrFields As New ArrayList


        alstrFields.Clear()
        alstrFields.Add(cls전표.TBLNAME_전표 & ",A,미처리여부,CHAR(1),C,NULL")

        Return do_alterTable(scrid, alstrFields)
    End Function
    ''' <summary>
    ''' Adds a CHAR(1) flag to 거래처여신한도 that defaults to the character '0'.
    ''' </summary>
    Public Function alterTable거래처여신한도_이메일전송여부(ByVal scrid As String) As Boolean
        ' 1.4.3.6518 이후
        Dim alstrFields As New ArrayList


        alstrFields.Clear()
        alstrFields.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,이메일전송여부,CHAR(1),C,NULL DEFAULT '0'")

        Return do_alterTable(scrid, alstrFields)
    End Function

    ''' <summary>
    ''' Returns whatever openDB기본자료 reports for opening the shared oleConn, or False if it throws.
    ''' On an exception it also shows an error message through disErrMsg.
    ''' </summary>
    Public Function 기본거래처마스터복사(ByVal scrid As String) As Boolean
        ' 1.4.3.6649 이후
        Dim fg_result As Boolean = True

        Try
            ' openDB기본자료 receives the shared oleConn, and the Close call below runs on the success
            ' path, the failure path and the exception path.
            fg_result = DatabaseManager.openDB기본자료(oleConn)
            If Not fg_result Then
                Exit Try
            End If

        Catch ex As Exception
            fg_result = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        oleConn.Close()
        Return fg_result
    End Function

    ''' <summary>
    ''' Copies every row of the OLE DB table 거래처마스터_필드정보 into the ODBC table of the same role, but
    ''' only when that table is empty. It then turns on only the rows whose 설정ID matches the current
    ''' database type.
    ''' </summary>
    Public Function writeDefaultData_거래처마스터_필드정보(ByVal scrid As String) As Boolean
        ' 1.4.3.6798


        Dim fg_result As Boolean = True
        Dim odbccmd As Odbc.OdbcCommand
        Dim odbcrd As Odbc.OdbcDataReader

        Dim strQuery As String

        Try
            ' When DatabaseManager refuses the query, the method returns False before any command
            ' is prepared, so the cleanup at end_proc does not run.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            ' setcmd prepares oleCmd, which reads the source rows. setodbcCmd supplies odbccmd and
            ' odbcrd, which write to the target. Both must run before the first query.
            Call setcmd()
            Call DatabaseManager.setodbcCmd(odbccmd, odbcrd)

            '먼저 해당제품에 대한 정보가 있으면 insert 금지

            strQuery = "SELECT * FROM " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보

            odbccmd.CommandText = strQuery
            odbcrd = odbccmd.ExecuteReader
            ' If the target already has any row, the copy is skipped and fg_result stays True, so
            ' running the patch again neither duplicates rows nor reports failure.
            If odbcrd.HasRows Then
                odbcrd.Close()

                GoTo end_proc
            End If
            odbcrd.Close()

            ' The source table is named literally here and read through oleCmd, not odbccmd, so it
            ' comes from the OLE DB connection, not the working database.
            strQuery = "SELECT * FROM 거래처마스터_필드정보"
            oleCmd.CommandText = strQuery
            _oleDbReader = oleCmd.ExecuteReader

            Do While _oleDbReader.Read

                strQuery = "INSERT INTO " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보
                strQuery = strQuery & "(사용여부,설정ID,DB명,DB소유자,테이블명,"
                strQuery = strQuery & "거래처구분,거래처코드,거래처명,주민등록번호,전화,"
                strQuery = strQuery & "긴급전화,팩스,우편번호,주소,상가명_동,"
                strQuery = strQuery & "전자우편,사용자아이디,사용자암호,암호힌트1,암호힌트2,"
                strQuery = strQuery & "메일수신여부,적립포인트,고객등급,고객등급유효시작일자,"
                strQuery = strQuery & "고객등급유효종료일자,상태,탈퇴일자,고객담당자,상호,"
                strQuery = strQuery & "사업자번호,대표자명,대표자내선번호,대표자긴급전화,대표자전자우편,"
                strQuery = strQuery & "사업장우편번호,사업장주소,사업장상가명_동,업태,업종,"
                strQuery = strQuery & "담당자명,담당자내선번호,담당자긴급전화,담당자전자우편,주거래품목,"
                strQuery = strQuery & "상품DC율,홈페이지,비고,폐기여부,등록일자,등록자,"
                strQuery = strQuery & "최종수정일자,최종수정자,SEQ)"

                ' Clearing the parameters for every row keeps the previous row's values from
                ' piling up. ODBC binds ? markers by position, so the AddWithValue calls below
                ' must follow the same order as the column list.
                odbccmd.Parameters.Clear()

                strQuery = strQuery & " VALUES("
                ' The column list and the markers both count 53 (5 single columns, then 24 pairs),
                ' and each marker gets exactly one parameter added in the same order.
                strQuery = strQuery & "?,?"
                odbccmd.Parameters.AddWithValue("사용여부", cls공통.checknull(_oleDbReader("사용여부"), "S"))
                odbccmd.Parameters.AddWithValue("설정ID", cls공통.checknull(_oleDbReader("설정ID"), "S"))
                strQuery = strQuery & ",?"
                ' DB명 is not taken from the source row; it is set to the current working database.
                ' Concatenating with an empty string turns Nothing into an empty string.
                odbccmd.Parameters.AddWithValue("DB명", g_작업환경.DB명 & "")
                strQuery = strQuery & ",?"
                ' The source row's 설정ID is copied only when the database type is MSSQL; every
                ' other type stores an empty string.
                If g_작업환경.DB종류 = "MSSQL" Then
                    odbccmd.Parameters.AddWithValue("DB소유자", cls공통.checknull(_oleDbReader("DB소유자"), "S"))
                Else
                    odbccmd.Parameters.AddWithValue("DB소유자", "")
                End If

                strQuery = strQuery & ",?"
                odbccmd.Parameters.AddWithValue("테이블명", cls공통.checknull(_oleDbReader("테이블명"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("거래처구분", cls공통.checknull(_oleDbReader("거래처구분"), "S"))
                odbccmd.Parameters.AddWithValue("거래처코드", cls공통.checknull(_oleDbReader("거래처코드"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("거래처명", cls공통.checknull(_oleDbReader("거래처명"), "S"))
                odbccmd.Parameters.AddWithValue("주민등록번호", cls공통.checknull(_oleDbReader("주민등록번호"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("전화", cls공통.checknull(_oleDbReader("전화"), "S"))
                odbccmd.Parameters.AddWithValue("긴급전화", cls공통.checknull(_oleDbReader("긴급전화"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("팩스", cls공통.checknull(_oleDbReader("팩스"), "S"))
                odbccmd.Parameters.AddWithValue("우편번호", cls공통.checknull(_oleDbReader("우편번호"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("주소", cls공통.checknull(_oleDbReader("주소"), "S"))
                odbccmd.Parameters.AddWithValue("상가명_동", cls공통.checknull(_oleDbReader("상가명_동"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("전자우편", cls공통.checknull(_oleDbReader("전자우편"), "S"))
                odbccmd.Parameters.AddWithValue("사용자아이디", cls공통.checknull(_oleDbReader("사용자아이디"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("사용자암호", cls공통.checknull(_oleDbReader("사용자암호"), "S"))
                odbccmd.Parameters.AddWithValue("암호힌트1", cls공통.checknull(_oleDbReader("암호힌트1"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("암호힌트2", cls공통.checknull(_oleDbReader("암호힌트2"), "S"))
                odbccmd.Parameters.AddWithValue("메일수신여부", cls공통.checknull(_oleDbReader("메일수신여부"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("적립포인트", cls공통.checknull(_oleDbReader("적립포인트"), "S"))
                odbccmd.Parameters.AddWithValue("고객등급", cls공통.checknull(_oleDbReader("고객등급"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("고객등급유효시작일자", cls공통.checknull(_oleDbReader("고객등급유효시작일자"), "S"))
                odbccmd.Parameters.AddWithValue("고객등급유효종료일자", cls공통.checknull(_oleDbReader("고객등급유효종료일자"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("상태", cls공통.checknull(_oleDbReader("상태"), "S"))
                odbccmd.Parameters.AddWithValue("탈퇴일자", cls공통.checknull(_oleDbReader("탈퇴일자"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("고객담당자", cls공통.checknull(_oleDbReader("고객담당자"), "S"))
                odbccmd.Parameters.AddWithValue("상호", cls공통.checknull(_oleDbReader("상호"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("사업자번호", cls공통.checknull(_oleDbReader("사업자번호"), "S"))
                odbccmd.Parameters.AddWithValue("대표자명", cls공통.checknull(_oleDbReader("대표자명"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("대표자내선번호", cls공통.checknull(_oleDbReader("대표자내선번호"), "S"))
                odbccmd.Parameters.AddWithValue("대표자긴급전화", cls공통.checknull(_oleDbReader("대표자긴급전화"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("대표자전자우편", cls공통.checknull(_oleDbReader("대표자전자우편"), "S"))
                odbccmd.Parameters.AddWithValue("사업장우편번호", cls공통.checknull(_oleDbReader("사업장우편번호"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("사업장주소", cls공통.checknull(_oleDbReader("사업장주소"), "S"))
                odbccmd.Parameters.AddWithValue("사업장상가명_동", cls공통.checknull(_oleDbReader("사업장상가명_동"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("업태", cls공통.checknull(_oleDbReader("업태"), "S"))
                odbccmd.Parameters.AddWithValue("업종", cls공통.checknull(_oleDbReader("업종"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("담당자명", cls공통.checknull(_oleDbReader("담당자명"), "S"))
                odbccmd.Parameters.AddWithValue("담당자내선번호", cls공통.checknull(_oleDbReader("담당자내선번호"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("담당자긴급전화", cls공통.checknull(_oleDbReader("담당자긴급전화"), "S"))
                odbccmd.Parameters.AddWithValue("담당자전자우편", cls공통.checknull(_oleDbReader("담당자전자우편"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("주거래품목", cls공통.checknull(_oleDbReader("주거래품목"), "S"))
                odbccmd.Parameters.AddWithValue("상품DC율", cls공통.checknull(_oleDbReader("상품DC율"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("홈페이지", cls공통.checknull(_oleDbReader("홈페이지"), "S"))
                odbccmd.Parameters.AddWithValue("비고", cls공통.checknull(_oleDbReader("비고"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader("폐기여부"), "S"))
                odbccmd.Parameters.AddWithValue("등록일자", cls공통.checknull(_oleDbReader("등록일자"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("등록자", cls공통.checknull(_oleDbReader("등록자"), "S"))
                odbccmd.Parameters.AddWithValue("최종수정일자", cls공통.checknull(_oleDbReader("최종수정일자"), "S"))
                strQuery = strQuery & ",?,?"
                odbccmd.Parameters.AddWithValue("최종수정자", cls공통.checknull(_oleDbReader("최종수정자"), "S"))
                odbccmd.Parameters.AddWithValue("SEQ", cls공통.checknull(_oleDbReader("SEQ"), "S"))
                strQuery = strQuery & ")"

                odbccmd.CommandText = strQuery
                odbccmd.ExecuteNonQuery()
                odbccmd.Parameters.Clear()

            Loop


            ' The source reader is closed before the UPDATE statements run, once all rows have
            ' been inserted.
            _oleDbReader.Close()

            ' Every row is first set to N, so only the rows matched by the second UPDATE end up
            ' enabled.
            strQuery = "UPDATE " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보

            strQuery = strQuery & " SET 사용여부='N'"
            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()


            ' Any database type other than MYSQL maps to MSSQL. For example, a DB종류 of "MSSQL"
            ' enables the rows whose 설정ID is 'MSSQL'.
            Dim str설정ID As String = ""
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    str설정ID = "MYSQL"

                Case Else
                    str설정ID = "MSSQL"

            End Select


            ' The WHERE value is built only from the two fixed strings above, so it is
            ' concatenated straight into the query rather than passed as a parameter.
            strQuery = "UPDATE " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보

            strQuery = strQuery & " SET 사용여부='Y'"

            strQuery = strQuery & " WHERE 설정ID='" & str설정ID & "'"
            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()

        Catch ex As Exception
            ' The exception is not shown or rethrown; the caller sees only False.
            fg_result = False
        End Try

' Errors in the Try set fg_result to False, but rows already inserted are not removed here.
' Both the normal path and the early GoTo reach this
' cleanup.
end_proc:

        ' Both the ODBC objects and the shared OLE DB command are reset on the normal path, the
        ' early-exit path and the exception path.
        Call DatabaseManager.resetodbcCmd(odbccmd, odbcrd)
        Call resetcmd()
        Return fg_result

    End Function

End Class
