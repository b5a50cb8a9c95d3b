' Holds one online-mall customer record, keyed by orderer name, ID, phone and mobile, and writes
' it to a table of the same name through ODBC. createDB테이블 builds that table and picks the
' auto-number syntax from g_작업환경.DB종류. write레코드 looks the record up by the four key columns and
' then runs an INSERT or an UPDATE. Callers fill the public fields, which New and initData reset
' first, before calling write레코드. Both methods get their command from setodbcCmd and release it
' with resetodbcCmd.
Imports System.Data.Odbc

Public Class cls종합쇼핑몰거래처정보
    ''' <summary>
    ''' Screen id passed to disErrMsg when write레코드 reports an error; it comes from the constructor
    ''' argument.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "종합쇼핑몰거래처정보"
    Public Id As Integer
    Public 만상_사용자아이디 As String
    Public 만상_거래처코드 As String
    Public 만상_거래처명 As String
    Public 만상_상호 As String
    Public 아이디 As String
    Public 주문자 As String
    Public 주문자이메일 As String
    Public 주문자전화 As String
    Public 주문자핸드폰 As String
    Public 수령인성명 As String
    Public 수령인전화 As String
    Public 수령인핸드폰 As String
    Public 수령인우편번호 As String
    Public 수령인주소 As String
    ''' <summary>
    ''' The three Y/N flags start as "N" here and in the column defaults. An INSERT from write레코드
    ''' stores 신규거래처여부 as 'Y', and its UPDATE never changes any of the three.
    ''' </summary>
    Public 신규거래처여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' Shared table name used by every SQL string in this class, so changing it changes the table
    ''' both methods address.
    ''' </summary>
    Public Shared TBLNAME_종합쇼핑몰거래처정보 As String = "종합쇼핑몰거래처정보"

    ''' <summary>
    ''' New stores the screen id and then calls initData, so a fresh object starts with the defaults
    ''' set there.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Sets every text field to "", Id to 0 and the three flags to "N", which matches the column
    ''' defaults in createDB테이블.
    ''' </summary>
    Public Sub initData()
        With Me
            .Id = 0
            .만상_사용자아이디 = ""
            .만상_거래처코드 = ""
            .만상_거래처명 = ""
            .만상_상호 = ""
            .아이디 = ""
            .주문자 = ""
            .주문자이메일 = ""
            .주문자전화 = ""
            .주문자핸드폰 = ""
            .수령인성명 = ""
            .수령인전화 = ""
            .수령인핸드폰 = ""
            .수령인우편번호 = ""
            .수령인주소 = ""
            .신규거래처여부 = "N"
            .매칭여부 = "N"
            .만상등록여부 = "N"
        End With
    End Sub

    'db테이블 생성
    '==============================================================================
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Returns False only when g_canDoQuery refuses the query, after showing the retry message.
        ' Exceptions raised while building or running the statement are caught without changing
        ' the result.
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim b As Boolean = True
        Try
            ' The check comes before setodbcCmd, so a refusal returns without having prepared any
            ' command.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_종합쇼핑몰거래처정보
            strSQL = strSQL & "("
            ' MySQL needs AUTO_INCREMENT; any other DB종류 gets IDENTITY(1,1), which is the SQL
            ' Server form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "만상_사용자아이디  varchar(32) NULL ,"
            strSQL = strSQL & "만상_거래처코드    varchar(10) NULL ,"
            strSQL = strSQL & "만상_거래처명      varchar(50) NULL ,"
            strSQL = strSQL & "만상_상호          varchar(50) NULL ,"
            ' The key columns are NOT NULL with default '', which is why write레코드 binds "" instead
            ' of Nothing for them.
            strSQL = strSQL & "아이디             varchar(32) not NULL default '',"
            strSQL = strSQL & "주문자             varchar(64) not NULL default '',"
            strSQL = strSQL & "주문자이메일       varchar(128) NULL default '',"
            strSQL = strSQL & "주문자전화         varchar(64) not NULL default '',"
            strSQL = strSQL & "주문자핸드폰       varchar(64) not NULL default '',"
            strSQL = strSQL & "수령인성명         varchar(64) NULL ,"
            strSQL = strSQL & "수령인전화         varchar(64) NULL ,"
            strSQL = strSQL & "수령인핸드폰       varchar(64) NULL ,"
            strSQL = strSQL & "수령인우편번호     varchar(11) NULL ,"
            strSQL = strSQL & "수령인주소         varchar(255) NULL ,"
            strSQL = strSQL & "신규거래처여부     char(1) NULL default 'N',"
            strSQL = strSQL & "매칭여부           char(1) NULL default 'N',"
            strSQL = strSQL & "만상등록여부       char(1) NULL default 'N',"

            ' The primary key is exactly the four orderer columns that write레코드 searches on, so
            ' one customer is one combination of name, ID, phone and mobile. ID is only kept
            ' unique alongside it.
            strSQL = strSQL & "constraint p1_종합쇼핑몰거래처정보 primary key (주문자,아이디,주문자전화,주문자핸드폰),"
            strSQL = strSQL & "constraint u1_종합쇼핑몰거래처정보 unique (ID)"
            ' g_strCHARSET follows the closing parenthesis, so it has to hold table options, not
            ' column text.
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)
        Return b
    End Function

    ''' <summary>
    ''' Writes this record by its four key fields and returns True when the INSERT or UPDATE ran. If
    ''' str기록방법 equals DatabaseManager.cls기록종류.추가, an existing row is an error; any other value
    ''' updates the row.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        write레코드 = False
        Dim bInsert As Boolean = False
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing

        Dim strSQL As String
        Try
            setodbcCmd(cmd, dr)

            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰거래처정보
            strSQL = strSQL & " WHERE 주문자=?"
            strSQL = strSQL & " AND 아이디=?"
            strSQL = strSQL & " AND 주문자전화=?"
            strSQL = strSQL & " AND 주문자핸드폰=?"
            ' ODBC binds ? markers by position, not by the @ names, so the four values must be
            ' added in the same order as the WHERE clause.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@주문자", If(주문자, ""))
            cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
            cmd.Parameters.AddWithValue("@주문자전화", If(주문자전화, ""))
            cmd.Parameters.AddWithValue("@주문자핸드폰", If(주문자핸드폰, ""))
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader

            ' If any row is found the key exists, so bInsert becomes False and the UPDATE is
            ' chosen. The reader is closed before the same cmd is reused for the write.
            bInsert = True
            If dr.HasRows Then
                bInsert = False
            End If
            dr.Close()

            ' Example: adding 주문자 'A' with the same ID and phones as a stored row throws here. The
            ' Catch reports it through disErrMsg and the method returns False.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And bInsert = False Then
                Throw New Exception("거래처 [주문자='" & 주문자 & "', 아이디='" & 아이디 & "'" & ",'" & 주문자전화 & "','" & 주문자핸드폰 & "']이" & vbCrLf & "이미 존재하여 거래처을 추가할 수 없습니다")
            End If

            ' Clearing is required because the lookup's four parameters are still on cmd and would
            ' shift every positional ? in the next statement.
            cmd.Parameters.Clear()
            If bInsert = True Then
                strSQL = "INSERT INTO " & TBLNAME_종합쇼핑몰거래처정보
                strSQL = strSQL & "(아이디, 주문자, 주문자이메일, 주문자전화, 주문자핸드폰"
                strSQL = strSQL & ", 수령인성명, 수령인전화, 수령인핸드폰, 수령인우편번호, 수령인주소"
                strSQL = strSQL & ", 신규거래처여부, 매칭여부, 만상등록여부)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@주문자", If(주문자, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@주문자이메일", If(주문자이메일, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@주문자전화", If(주문자전화, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@주문자핸드폰", If(주문자핸드폰, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수령인성명", If(수령인성명, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수령인전화", If(수령인전화, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수령인핸드폰", If(수령인핸드폰, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수령인우편번호", If(수령인우편번호, ""))
                strSQL = strSQL & ",?"
                cmd.Parameters.AddWithValue("@수령인주소", If(수령인주소, ""))
                ' New rows get 신규거래처여부 'Y' and the other two flags 'N' as literals, whatever the
                ' object's own flag fields hold. The 만상_ columns are not in the column list.
                strSQL = strSQL & ",'Y', 'N', 'N'"
                strSQL = strSQL & ")"
            Else
                ' The UPDATE rewrites the 만상_ link fields, the email and the recipient data. It
                ' leaves the key columns and all three flags as they are.
                strSQL = "UPDATE " & TBLNAME_종합쇼핑몰거래처정보
                strSQL = strSQL & " SET "
                strSQL = strSQL & " 만상_사용자아이디=?"
                cmd.Parameters.AddWithValue("@만상_사용자아이디", If(만상_사용자아이디, ""))
                strSQL = strSQL & ", 만상_거래처코드=?"
                cmd.Parameters.AddWithValue("@만상_거래처코드", If(만상_거래처코드, ""))
                strSQL = strSQL & ", 만상_거래처명=?"
                cmd.Parameters.AddWithValue("@만상_거래처명", If(만상_거래처명, ""))
                strSQL = strSQL & ", 만상_상호=?"
                cmd.Parameters.AddWithValue("@만상_상호", If(만상_상호, ""))
                strSQL = strSQL & ", 주문자이메일=?"
                cmd.Parameters.AddWithValue("@주문자이메일", If(주문자이메일, ""))
                strSQL = strSQL & ", 수령인성명=?"
                cmd.Parameters.AddWithValue("@수령인성명", If(수령인성명, ""))
                strSQL = strSQL & ", 수령인전화=?"
                cmd.Parameters.AddWithValue("@수령인전화", If(수령인전화, ""))
                strSQL = strSQL & ", 수령인핸드폰=?"
                cmd.Parameters.AddWithValue("@수령인핸드폰", If(수령인핸드폰, ""))
                strSQL = strSQL & ", 수령인우편번호=?"
                cmd.Parameters.AddWithValue("@수령인우편번호", If(수령인우편번호, ""))
                strSQL = strSQL & ", 수령인주소=?"
                cmd.Parameters.AddWithValue("@수령인주소", If(수령인주소, ""))
                ' The WHERE values are bound last, after the ten SET values, in the same order as
                ' their markers.
                strSQL = strSQL & " WHERE 주문자=?"
                cmd.Parameters.AddWithValue("@주문자", If(주문자, ""))
                strSQL = strSQL & " AND 아이디=?"
                cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
                strSQL = strSQL & " AND 주문자전화=?"
                cmd.Parameters.AddWithValue("@주문자전화", If(주문자전화, ""))
                strSQL = strSQL & " AND 주문자핸드폰=?"
                cmd.Parameters.AddWithValue("@주문자핸드폰", If(주문자핸드폰, ""))

            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            write레코드 = True
        Catch ex As Exception
            ' Errors, including the duplicate exception above, are not rethrown, so the caller
            ' sees only False.
            write레코드 = False
            '닫기
            '-----
            resetodbcCmd(cmd, dr)
            disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        '닫기
        '-----
        resetodbcCmd(cmd, dr)
    End Function


End Class
