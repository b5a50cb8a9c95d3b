''' <summary>
''' Holds one row of 허브메카거래처정보, keyed by the pair 거래처구분 and 거래처코드.
''' </summary>
Public Class cls허브메카거래처정보
    ''' <summary>
    ''' scrid is passed to g_canDoQuery and disErrMsg in both database methods, so the busy check
    ''' and any error message refer to the screen that created this object.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "허브메카거래처정보"

    ' 필드 =======================================================
    Public ID As Integer
    ''' <summary>
    ''' The four 만상_ fields are written only by the UPDATE branch of write레코드, so their values reach
    ''' the table only when the key already has a row.
    ''' </summary>
    Public 만상_사용자아이디 As String
    Public 만상_거래처코드 As String
    Public 만상_거래처명 As String
    Public 만상_상호 As String
    ''' <summary>
    ''' 거래처구분 and 거래처코드 together form the primary key, and they are the only values write레코드 uses to
    ''' choose between INSERT and UPDATE.
    ''' </summary>
    Public 거래처구분 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 거래처사업자번호 As String
    Public 거래처대표자명 As String
    Public 거래처이메일 As String
    Public 거래처전화 As String
    Public 거래처휴대폰 As String
    Public 거래처팩스 As String
    Public 거래처우편번호 As String
    Public 거래처주소 As String
    ''' <summary>
    ''' 신규거래처여부, 매칭여부 and 만상등록여부 hold "Y"/"N" text, but write레코드 never binds these fields, so
    ''' changing them here has no effect on the table.
    ''' </summary>
    Public 신규거래처여부 As String
    ''' <summary>
    ''' Both names share the As String clause, so each is a String.
    ''' </summary>
    Public 매칭여부, 만상등록여부 As String

    '------------------------------------------------------------------------------------
    Public Shared TBLNAME_허브메카거래처정보 As String = "허브메카거래처정보"
    '------------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        ' scrid is set before initData, and initData leaves it alone, so a reset never loses the
        ' screen id.
        scrid = scr_id

        Me.initData()
    End Sub

    ''' <summary>
    ''' Resets every record field to "" or "N" (ID to 0), so no field starts as Nothing; calling it
    ''' again clears the object for another record.
    ''' </summary>
    Public Sub initData()
        ID = 0
        만상_사용자아이디 = ""
        만상_거래처코드 = ""
        만상_거래처명 = ""
        만상_상호 = ""
        거래처구분 = ""
        거래처코드 = ""
        거래처명 = ""
        거래처사업자번호 = ""
        거래처대표자명 = ""
        거래처이메일 = ""
        거래처전화 = ""
        거래처휴대폰 = ""
        거래처팩스 = ""
        거래처우편번호 = ""
        거래처주소 = ""
        신규거래처여부 = "N"
        매칭여부 = "N"
        만상등록여부 = "N"


    End Sub
    '------------------------------------------------------------------------------------
    Private Shared Sub addParam(ByVal odCmd As Odbc.OdbcCommand, ByVal strValue As String)
        ' Parameters bind by position; Nothing is stored as "".
        odCmd.Parameters.AddWithValue("p" & odCmd.Parameters.Count, If(strValue, ""))
    End Sub
    '------------------------------------------------------------------------------------
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = True
        Dim odCmd As Odbc.OdbcCommand
        Dim odDR As Odbc.OdbcDataReader

        ' Every error is ignored and True is still returned. Only the busy check returns False.
        Try

            ' On False the user sees a retry message and no CREATE is attempted.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            DatabaseManager.setodbcCmd(odCmd, odDR)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_허브메카거래처정보

            strSQL += "("
            ' Only the exact text "MYSQL" selects AUTO_INCREMENT. Any other DB종류 value gets the
            ' IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL += "만상_사용자아이디  varchar(32) NULL ,"
            strSQL += "만상_거래처코드    varchar(10) NULL ,"
            strSQL += "만상_거래처명      varchar(50) NULL ,"
            strSQL += "만상_상호          varchar(50) NULL ,"

            ' These key and name columns are NOT NULL with a '' default. addParam turns Nothing
            ' into "", so write레코드 never sends NULL to them.
            strSQL += "거래처구분         char(02) not NULL default '',"
            strSQL += "거래처코드         varchar(32) not NULL default '',"
            strSQL += "거래처명           varchar(64) not NULL default '',"
            strSQL += "거래처사업자번호   varchar(64) NULL ,"
            strSQL += "거래처대표자명     varchar(64) NULL ,"

            strSQL += "거래처이메일       varchar(128) NULL default '',"
            ' 거래처전화 and 거래처휴대폰 are also NOT NULL, so a caller can leave them blank, but the stored
            ' value is then "".
            strSQL += "거래처전화         varchar(64) not NULL default '',"
            strSQL += "거래처휴대폰       varchar(64) not NULL default '',"
            strSQL += "거래처팩스         varchar(64) NULL ,"

            strSQL += "거래처우편번호     varchar(11) NULL ,"
            strSQL += "거래처주소         varchar(255) NULL ,"

            strSQL += "신규거래처여부     char(1) NULL default 'N',"

            strSQL += "매칭여부           char(1) NULL default 'N',"
            strSQL += "만상등록여부       char(1) NULL default 'N',"

            ' Composite key: write레코드 must look up and update by both 거래처구분 and 거래처코드, in that
            ' parameter order.
            strSQL += "constraint p1_허브메카거래처정보 primary key (거래처구분, 거래처코드),"
            ' ID is not part of the key, but the unique constraint still lets the identity value
            ' single out a row.
            strSQL += "constraint u1_허브메카거래처정보 unique (ID)"
            strSQL += ") " & DatabaseManager.g_strCHARSET

            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

            ' The index is created in the same Try. If CREATE TABLE fails, for example because the
            ' table exists, this step is skipped.
            strSQL = "CREATE INDEX IDX1_허브메카거래처정보 ON " & TBLNAME_허브메카거래처정보 & "(거래처명)"
            odCmd.CommandText = strSQL
            odCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        ' bReturn is never changed after its initial True, so this line always returns True.
        Return bReturn

    End Function
    '------------------------------------------------------------------------------------
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        '------------------------------------------------------------------------------------
        Dim bReturn As Boolean = False
        '------------------------------------------------------------------------------------
        Dim bNew As Boolean = False

        Dim odCmd As Odbc.OdbcCommand, odDR As Odbc.OdbcDataReader
        Dim strSQL As String

        Try

            ' When the database is busy, the function returns False after the message box, without
            ' reaching disErrMsg.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Exclamation)
                Return False
            End If

            DatabaseManager.setodbcCmd(odCmd, odDR)
            odCmd.Parameters.Clear()

            ' The SELECT uses both key columns, exactly like the primary key, so at most one row
            ' can match.
            strSQL = "SELECT * FROM " & TBLNAME_허브메카거래처정보
            strSQL += " WHERE 거래처구분=?"
            addParam(odCmd, 거래처구분)
            strSQL += " AND 거래처코드=?"
            addParam(odCmd, 거래처코드)

            odCmd.CommandText = strSQL
            odDR = odCmd.ExecuteReader()
            ' bNew starts True and turns False only when the reader returns a row; the reader is
            ' closed before the command is reused.
            bNew = True
            If odDR.HasRows Then
                bNew = False
            End If
            odDR.Close()

            ' 추가 작업인 경우 중복 체크후 오류
            If str기록방법 = DatabaseManager.cls기록종류.추가 And bNew = False Then
                ' The message includes the name, code, phone and mobile so the user can tell which
                ' customer already exists. The Catch below shows it through disErrMsg, and the
                ' method returns False.
                Throw New Exception("거래처 [거래처명='" & 거래처명 & "', 거래처코드='" & 거래처코드 & "'" & _
                                                              ",'" & 거래처전화 & "','" & 거래처휴대폰 & "']이" + _
                                                              ControlChars.NewLine + _
                                                              "이미 존재하여 거래처을 추가할 수 없습니다")
            End If

            ' Without this Clear, the two SELECT parameters would stay first and bind to the first
            ' ? markers of the next statement, shifting every value by two.
            odCmd.Parameters.Clear()

            ' Any str기록방법 other than 추가 acts as insert-or-update. For example, 추가 with an existing
            ' key throws, while another mode with the same key updates.
            If bNew Then
                strSQL = "INSERT INTO " & TBLNAME_허브메카거래처정보

                ' The 14 listed columns are matched by 11 ? markers bound in the same order,
                ' followed by three literal flags. Adding a column means adding both a ? and an
                ' addParam at the matching position.
                strSQL += "(거래처구분, 거래처코드, 거래처명, 거래처이메일, 거래처전화, 거래처휴대폰"

                strSQL += ", 거래처대표자명, 거래처팩스, 거래처사업자번호, 거래처우편번호, 거래처주소"

                strSQL += ", 신규거래처여부, 매칭여부, 만상등록여부)"

                strSQL += " VALUES ("
                strSQL += "?"
                addParam(odCmd, 거래처구분)
                strSQL += ",?"
                addParam(odCmd, 거래처코드)

                strSQL += ",?"
                addParam(odCmd, 거래처명)
                strSQL += ",?"
                addParam(odCmd, 거래처이메일)
                strSQL += ",?"
                addParam(odCmd, 거래처전화)
                strSQL += ",?"
                addParam(odCmd, 거래처휴대폰)

                strSQL += ",?"
                addParam(odCmd, 거래처대표자명)
                strSQL += ",?"
                addParam(odCmd, 거래처팩스)
                strSQL += ",?"
                addParam(odCmd, 거래처사업자번호)
                strSQL += ",?"
                addParam(odCmd, 거래처우편번호)
                strSQL += ",?"
                addParam(odCmd, 거래처주소)

                ' New rows are marked as new customers ('Y') and start unmatched and unregistered.
                ' The 만상_ columns are not inserted and stay NULL.
                strSQL += ",'Y', 'N', 'N'"

                strSQL += ")"
            Else
                ' Key columns and the three Y/N flags are never changed by an update. The WHERE
                ' parameters must stay last in the binding order.
                strSQL = "UPDATE " & TBLNAME_허브메카거래처정보
                ' The UPDATE binds 13 SET parameters and then the 2 WHERE parameters, 15 in all,
                ' in exactly this textual order.
                strSQL += " SET "
                strSQL += " 만상_사용자아이디=?"
                addParam(odCmd, 만상_사용자아이디)
                strSQL += ", 만상_거래처코드=?"
                addParam(odCmd, 만상_거래처코드)
                strSQL += ", 만상_거래처명=?"
                addParam(odCmd, 만상_거래처명)
                strSQL += ", 만상_상호=?"
                addParam(odCmd, 만상_상호)
                strSQL += ", 거래처명=?"
                addParam(odCmd, 거래처명)
                strSQL += ", 거래처이메일=?"
                addParam(odCmd, 거래처이메일)
                strSQL += ", 거래처전화=?"
                addParam(odCmd, 거래처전화)
                strSQL += ", 거래처휴대폰=?"
                addParam(odCmd, 거래처휴대폰)
                strSQL += ", 거래처대표자명=?"
                addParam(odCmd, 거래처대표자명)
                strSQL += ", 거래처팩스=?"
                addParam(odCmd, 거래처팩스)
                strSQL += ", 거래처사업자번호=?"
                addParam(odCmd, 거래처사업자번호)
                strSQL += ", 거래처우편번호=?"
                addParam(odCmd, 거래처우편번호)
                strSQL += ", 거래처주소=?"
                addParam(odCmd, 거래처주소)
                ' The WHERE binds the same two key values as the existence check, so the UPDATE
                ' targets the row that the SELECT found.
                strSQL += " WHERE 거래처구분=?"
                addParam(odCmd, 거래처구분)
                strSQL += " AND 거래처코드=?"
                addParam(odCmd, 거래처코드)

            End If

            odCmd.CommandText = strSQL
            ' The affected-row count is not checked. Success means only that no exception was
            ' raised.
            odCmd.ExecuteNonQuery()

            bReturn = True
        Catch ex As Exception
            bReturn = False
            DatabaseManager.resetodbcCmd(odCmd, odDR)
            ' Shows every caught error, including the duplicate message thrown above, with this
            ' object's scrid.
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odDR)

        Return bReturn

    End Function
    '------------------------------------------------------------------------------------
End Class
