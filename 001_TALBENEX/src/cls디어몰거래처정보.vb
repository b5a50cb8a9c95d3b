' Keeps one customer record of the 디어몰거래처정보 table in public fields and writes it to the database
' through ODBC. createDB테이블 builds the table, choosing the ID column syntax from g_작업환경.DB종류 and
' putting a composite primary key on 주문자, 아이디, 주문자전화 and 주문자핸드폰. write레코드 looks for an existing
' row with those same four fields and then inserts or updates it, so callers must fill the key
' fields before writing. initData resets every field to empty and the three flag fields to "N",
' and the constructor runs it.
Imports System.Data.Odbc

Public Class cls디어몰거래처정보

    Public scrid As String
    '-------------------------------------------
    ' 작업 form 명 
    Public Const clsName As String = "디어몰거래처정보"
    '-------------------------------------------
    ' table명
    Public Shared TBLNAME_디어몰거래처정보 As String = "디어몰거래처정보"
    '-------------------------------------------
    ' table column 이름들
    Public Enum FLD_LEN
        만상_사용자아이디 = 32
        만상_거래처코드 = 10
        만상_거래처명 = 50
        만상_상호 = 50
        아이디 = 32
        주문자 = 64
        주문자이메일 = 128
        주문자전화 = 64
        주문자핸드폰 = 64
        수령인성명 = 64
        수령인전화 = 64
        수령인핸드폰 = 64
        수령인우편번호 = 11
        수령인주소 = 255
        신규거래처여부 = 1
        매칭여부 = 1
        만상등록여부 = 1
    End Enum
    '-------------------------------------------
    Public ID As Integer


    ''' <summary>
    ''' The 만상_ fields are written only by the UPDATE branch of write레코드. The INSERT does not list
    ''' them, so a newly inserted row leaves those columns NULL.
    ''' </summary>
    Public 만상_사용자아이디 As String
    Public 만상_거래처코드 As String
    Public 만상_거래처명 As String
    Public 만상_상호 As String
    ''' <summary>
    ''' 아이디, 주문자, 주문자전화 and 주문자핸드폰 together form the primary key and the lookup condition in
    ''' write레코드, so the UPDATE never changes them.
    ''' </summary>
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
    ''' initData resets these to "N", but write레코드 never binds them. An INSERT stores the literals
    ''' 'Y','N','N', and an UPDATE leaves the stored values as they were.
    ''' </summary>
    Public 신규거래처여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' scr_id is kept in scrid, which is passed to disErrMsg when write레코드 fails.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    Public Sub initData()

        ID = 0

        만상_사용자아이디 = ""
        만상_거래처코드 = ""
        만상_거래처명 = ""
        만상_상호 = ""
        아이디 = ""
        주문자 = ""
        주문자이메일 = ""
        주문자전화 = ""
        주문자핸드폰 = ""

        수령인성명 = ""
        수령인전화 = ""
        수령인핸드폰 = ""
        수령인우편번호 = ""
        수령인주소 = ""

        신규거래처여부 = "N"
        매칭여부 = "N"
        만상등록여부 = "N"

    End Sub

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As Object)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("@p", value)
    End Sub

    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim ret As Boolean = True
        Try
            ' When g_canDoQuery refuses, the user sees a retry message and False is returned
            ' before any SQL is built.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If
            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "CREATE TABLE " & cls디어몰거래처정보.TBLNAME_디어몰거래처정보
            strSql &= "("
            ' MySQL gets AUTO_INCREMENT. Any other DB종류 value gets the IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If


            strSql &= "만상_사용자아이디  varchar(32) NULL ,"
            strSql &= "만상_거래처코드    varchar(10) NULL ,"
            strSql &= "만상_거래처명      varchar(50) NULL ,"
            strSql &= "만상_상호          varchar(50) NULL ,"

            ' The four primary-key columns are declared not NULL with default '', since a primary
            ' key cannot hold NULL.
            strSql &= "아이디             varchar(32) not NULL default '',"
            strSql &= "주문자             varchar(64) not NULL default '',"
            strSql &= "주문자이메일       varchar(128) NULL default '',"
            strSql &= "주문자전화         varchar(64) not NULL default '',"
            strSql &= "주문자핸드폰       varchar(64) not NULL default '',"

            strSql &= "수령인성명         varchar(64) NULL ,"
            strSql &= "수령인전화         varchar(64) NULL ,"
            strSql &= "수령인핸드폰       varchar(64) NULL ,"
            strSql &= "수령인우편번호     varchar(11) NULL ,"
            strSql &= "수령인주소         varchar(255) NULL ,"
            strSql &= "신규거래처여부     char(1) NULL default 'N',"
            strSql &= "매칭여부           char(1) NULL default 'N',"
            strSql &= "만상등록여부       char(1) NULL default 'N',"

            ' ID is kept unique but is not the key. Rows are identified by 주문자, 아이디 and both phone
            ' numbers.
            strSql &= "constraint p1_디어몰거래처정보 primary key (주문자,아이디,주문자전화,주문자핸드폰),"
            strSql &= "constraint u1_디어몰거래처정보 unique (ID)"

            strSql &= ") " & g_strCHARSET

            ' Any exception from building or running the statement is caught without a message,
            ' and the method still returns ret.
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Inserts when no row matches the four key fields and updates otherwise. When str기록방법 equals
    ''' cls기록종류.추가 and a row exists, the thrown error is reported by the Catch through disErrMsg and
    ''' False is returned; any other value acts as insert-or-update.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim dr As OdbcDataReader = Nothing
        Dim cmd As OdbcCommand = Nothing

        Dim b신규 As Boolean = False

        Try


            setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "SELECT * FROM " & cls디어몰거래처정보.TBLNAME_디어몰거래처정보
            ' The same command object serves the SELECT and then the INSERT or UPDATE, so its
            ' parameters are cleared before each statement is built.
            cmd.Parameters.Clear()
            strSql &= " WHERE 주문자=?"
            addParam(cmd, Me.주문자)
            strSql &= " AND 아이디=?"
            addParam(cmd, Me.아이디)
            strSql &= " AND 주문자전화=?"
            addParam(cmd, Me.주문자전화)
            strSql &= " AND 주문자핸드폰=?"
            addParam(cmd, Me.주문자핸드폰)

            '------------------------------------------------
            ' table에 해당 기록이 존재하는지 점검
            '------------------------------------------------

            '------------------------------------------------
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader()

            b신규 = True
            ' Only the presence of rows matters here. The reader is closed before the command is
            ' reused for the write.
            If dr.HasRows Then
                b신규 = False
            End If
            dr.Close()
            '------------------------------------------------

            '------------------------------------------------
            If str기록방법 = cls기록종류.추가 And (Not b신규) Then
                ' '추가' method일 경우 존재하면 추가 할 수 없다
                Throw New Exception("거래처 [주문자='" & Me.주문자 & "', 아이디='" & Me.아이디 & "'" _
                                    & ",'" & Me.주문자전화 & "','" & Me.주문자핸드폰 & "']이" & vbCrLf _
                                    & "이미 존재하여 거래처을 추가할 수 없습니다")

            End If
            cmd.Parameters.Clear()
            If b신규 Then
                strSql = "INSERT INTO " & TBLNAME_디어몰거래처정보
                strSql &= "(아이디, 주문자, 주문자이메일, 주문자전화, 주문자핸드폰"
                strSql &= ", 수령인성명, 수령인전화, 수령인핸드폰, 수령인우편번호, 수령인주소"
                strSql &= ", 신규거래처여부, 매칭여부, 만상등록여부)"
                strSql &= " VALUES ("
                strSql &= "?"
                addParam(cmd, Me.아이디)
                strSql &= ",?"
                addParam(cmd, Me.주문자)
                strSql &= ",?"
                addParam(cmd, Me.주문자이메일)
                strSql &= ",?"
                addParam(cmd, Me.주문자전화)
                strSql &= ",?"
                addParam(cmd, Me.주문자핸드폰)
                strSql &= ",?"
                addParam(cmd, Me.수령인성명)
                strSql &= ",?"
                addParam(cmd, Me.수령인전화)
                strSql &= ",?"
                addParam(cmd, Me.수령인핸드폰)
                strSql &= ",?"
                addParam(cmd, Me.수령인우편번호)
                strSql &= ",?"
                addParam(cmd, Me.수령인주소)
                ' Each inserted row is marked 'Y' as a new customer and 'N','N' for the other two
                ' flags, whatever the object's flag fields hold.
                strSql &= ",'Y', 'N', 'N'"

                strSql &= ")"
            Else
                strSql = "UPDATE " & TBLNAME_디어몰거래처정보
                strSql &= " SET "
                strSql &= " 만상_사용자아이디=?"
                addParam(cmd, Me.만상_사용자아이디)
                strSql &= ", 만상_거래처코드=?"
                addParam(cmd, Me.만상_거래처코드)
                strSql &= ", 만상_거래처명=?"
                addParam(cmd, Me.만상_거래처명)
                strSql &= ", 만상_상호=?"
                addParam(cmd, Me.만상_상호)

                strSql &= ", 주문자이메일=?"
                addParam(cmd, Me.주문자이메일)

                strSql &= ", 수령인성명=?"
                addParam(cmd, Me.수령인성명)
                strSql &= ", 수령인전화=?"
                addParam(cmd, Me.수령인전화)
                strSql &= ", 수령인핸드폰=?"
                addParam(cmd, Me.수령인핸드폰)
                strSql &= ", 수령인우편번호=?"
                addParam(cmd, Me.수령인우편번호)
                strSql &= ", 수령인주소=?"
                addParam(cmd, Me.수령인주소)

                ' The WHERE parameters are added after the SET parameters because binding follows
                ' marker order.
                strSql &= " WHERE 주문자=?"
                addParam(cmd, Me.주문자)
                strSql &= " AND 아이디=?"
                addParam(cmd, Me.아이디)
                strSql &= " AND 주문자전화=?"
                addParam(cmd, Me.주문자전화)
                strSql &= " AND 주문자핸드폰=?"
                addParam(cmd, Me.주문자핸드폰)


            End If

            '----------------------------------------------------------------
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            write레코드 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' resetodbcCmd is reached on the success path and after an error has been reported.
        resetodbcCmd(cmd, dr)

    End Function

End Class
