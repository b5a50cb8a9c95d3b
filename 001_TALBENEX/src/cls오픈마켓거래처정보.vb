' Stores open-market customer records keyed by the orderer's name, ID, phone and mobile, and
' provides two code tables for order status and receipt type. cls오픈마켓거래처정보 holds one record in
' public fields. initData resets them, createDB테이블 builds the table, and write레코드 looks the record
' up by the four key fields before choosing INSERT or UPDATE. Each database method gets a command
' through setodbcCmd and releases it through resetodbcCmd. Parameters are bound through addParam
' in the same order as the ? markers in the SQL. The two code classes translate between a
' three-digit code and its Korean label.
Imports System.Data.Odbc

Public Class cls오픈마켓거래처정보
    Public scrid As String
    Public Const clsName As String = "오픈마켓거래처정보"

    ''' <summary>
    ''' Mirrors the identity column; write레코드 never writes it, so the value always comes from the
    ''' database.
    ''' </summary>
    Public ID As Integer
    Public 만상_사용자아이디 As String
    Public 만상_거래처코드 As String
    Public 만상_거래처명 As String
    Public 만상_상호 As String

    Public 주문자명 As String
    Public 주문자아이디 As String
    Public 주문자이메일 As String
    Public 주문자전화번호 As String
    Public 주문자핸드폰 As String

    ''' <summary>
    ''' These business and postal fields are not reset by initData and not written by write레코드, so
    ''' after construction they are Nothing and changes to them never reach the table.
    ''' </summary>
    Public 주문자우편번호 As String
    Public 주문자주소 As String
    Public 주문자상호 As String
    Public 주문자사업장번호 As String
    Public 주문자대표자명 As String
    Public 주문사업태 As String
    Public 주문사종목 As String
    Public 주문자사업장주소 As String

    Public 수령인명 As String
    Public 수령인전화번호 As String
    Public 수령인휴대폰 As String
    Public 수령인우편번호 As String
    Public 수령인주소 As String

    ''' <summary>
    ''' Y/N flags set to "N" by initData, but write레코드 inserts the literals 'Y','N','N' and its
    ''' UPDATE leaves them unchanged, so these field values are not what gets stored.
    ''' </summary>
    Public 신규거래처여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' Shared, so every SQL string in the class reads the table name from here and a change at run
    ''' time redirects all later queries.
    ''' </summary>
    Public Shared TBLNAME_오픈마켓거래처정보 As String = "오픈마켓거래처정보"

    ''' <summary>
    ''' scr_id is kept in scrid and passed to disErrMsg when write레코드 fails.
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

        주문자아이디 = ""
        주문자명 = ""
        주문자이메일 = ""
        주문자전화번호 = ""
        주문자핸드폰 = ""

        수령인명 = ""
        수령인전화번호 = ""
        수령인휴대폰 = ""
        수령인우편번호 = ""
        수령인주소 = ""

        신규거래처여부 = "N"
        매칭여부 = "N"
        만상등록여부 = "N"
    End Sub


    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses and a message box is shown. Any exception from
    ''' the CREATE itself, such as the table already existing, is swallowed and True is returned, so
    ''' repeated calls raise nothing.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True

        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        '----------------------------------------------------------------------------
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            Call cls데이터테이블.initFirst()

            Call setodbcCmd(odbc_cmd, odbc_reader)

            Dim strQuery As String = "CREATE TABLE " & cls오픈마켓거래처정보.TBLNAME_오픈마켓거래처정보
            strQuery = strQuery & "("
            ' MySQL takes AUTO_INCREMENT; any other DB종류 value gets the IDENTITY(1,1) form, so in
            ' both cases the server generates ID.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "만상_사용자아이디  varchar(32) NULL ,"
            strQuery = strQuery & "만상_거래처코드    varchar(10) NULL ,"
            strQuery = strQuery & "만상_거래처명      varchar(50) NULL ,"
            strQuery = strQuery & "만상_상호          varchar(50) NULL ,"
            ' The four 주문자 key columns are NOT NULL with '' defaults because they form the primary
            ' key; addParam turns Nothing into "", so an unset value still fits these columns.
            strQuery = strQuery & "주문자아이디             varchar(32) not NULL default '',"
            strQuery = strQuery & "주문자명             varchar(64) not NULL default '',"
            strQuery = strQuery & "주문자이메일       varchar(128) NULL default '',"
            strQuery = strQuery & "주문자전화번호         varchar(64) not NULL default '',"
            strQuery = strQuery & "주문자핸드폰       varchar(64) not NULL default '',"
            strQuery = strQuery & "수령인명         varchar(64) NULL ,"
            strQuery = strQuery & "수령인전화번호         varchar(64) NULL ,"
            strQuery = strQuery & "수령인휴대폰       varchar(64) NULL ,"
            strQuery = strQuery & "수령인우편번호     varchar(11) NULL ,"
            strQuery = strQuery & "수령인주소         varchar(255) NULL ,"
            strQuery = strQuery & "신규거래처여부     char(1) NULL default 'N',"
            strQuery = strQuery & "매칭여부           char(1) NULL default 'N',"
            strQuery = strQuery & "만상등록여부       char(1) NULL default 'N',"
            ' The primary key is the same four-column tuple that write레코드 searches on, so at most
            ' one row exists per combination, while ID is kept unique on its own.
            strQuery = strQuery & "constraint p1_오픈마켓거래처정보 primary key (주문자명,주문자아이디,주문자전화번호,주문자핸드폰),"
            strQuery = strQuery & "constraint u1_오픈마켓거래처정보 unique (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            strQuery = strQuery & ") " & g_strCHARSET

            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '----------------------------------------------------------------------------

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' str기록방법 only matters when it equals cls기록종류.추가: then an existing row raises an error, which
    ''' is caught below, shown through disErrMsg, and gives False. For any other value an existing
    ''' row is updated. A missing row is inserted whatever the value.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        write레코드 = False

        Dim b중복 As Boolean = False
        Dim odbc_cmd As OdbcCommand = Nothing
        Dim odbc_reader As OdbcDataReader = Nothing

        Try
            Call setodbcCmd(odbc_cmd, odbc_reader)
            odbc_cmd.Parameters.Clear()

            Dim strQuery As String
            strQuery = "SELECT * FROM " & TBLNAME_오픈마켓거래처정보
            strQuery = strQuery & " WHERE 주문자명=?"
            strQuery = strQuery & " AND 주문자아이디=?"
            strQuery = strQuery & " AND 주문자전화번호=?"
            strQuery = strQuery & " AND 주문자핸드폰=?"
            Call addParam(odbc_cmd, 주문자명)
            Call addParam(odbc_cmd, 주문자아이디)
            Call addParam(odbc_cmd, 주문자전화번호)
            Call addParam(odbc_cmd, 주문자핸드폰)

            odbc_cmd.CommandText = strQuery
            odbc_reader = odbc_cmd.ExecuteReader()

            ' b중복 ends True when no row matches and False when one does, and the branches below
            ' read it that way, with True leading to INSERT. Example: no row for the four keys
            ' gives b중복 True and an insert.
            b중복 = True
            If odbc_reader.HasRows Then b중복 = False

            ' The reader is closed and the parameters cleared before the same command is reused
            ' for the write; otherwise the four lookup parameters would stay ahead of the new ones
            ' and shift the positional bindings.
            odbc_reader.Close()
            odbc_cmd.Parameters.Clear()

            If str기록방법 = cls기록종류.추가 And Not b중복 Then
                Throw New Exception("거래처 [주문자명='" & 주문자명 & "', 주문자아이디='" & 주문자아이디 & "'" & _
                                    ",'" & 주문자전화번호 & "','" & 주문자핸드폰 & "']이" & vbCrLf & _
                                    "이미 존재하여 거래처을 추가할 수 없습니다")
            Else
                If b중복 Then
                    strQuery = "INSERT INTO " & TBLNAME_오픈마켓거래처정보
                    strQuery = strQuery & "(주문자아이디, 주문자명, 주문자이메일, 주문자전화번호, 주문자핸드폰"
                    strQuery = strQuery & ", 수령인명, 수령인전화번호, 수령인휴대폰, 수령인우편번호, 수령인주소"
                    strQuery = strQuery & ", 신규거래처여부, 매칭여부, 만상등록여부)"
                    strQuery = strQuery & " VALUES ("
                    strQuery = strQuery & "?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"

                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"
                    strQuery = strQuery & ",?"

                    ' New rows get 신규거래처여부 'Y', 매칭여부 'N' and 만상등록여부 'N' as literals, and the 만상_
                    ' columns stay NULL until an UPDATE fills them.
                    strQuery = strQuery & ",'Y', 'N', 'N'"

                    strQuery = strQuery & ")"

                    ' The order must follow the column list above, because ODBC binds ? markers by
                    ' position, not by the "p" names.
                    Call addParam(odbc_cmd, Me.주문자아이디)
                    Call addParam(odbc_cmd, Me.주문자명)
                    Call addParam(odbc_cmd, Me.주문자이메일)
                    Call addParam(odbc_cmd, Me.주문자전화번호)
                    Call addParam(odbc_cmd, Me.주문자핸드폰)

                    Call addParam(odbc_cmd, Me.수령인명)
                    Call addParam(odbc_cmd, Me.수령인전화번호)
                    Call addParam(odbc_cmd, Me.수령인휴대폰)
                    Call addParam(odbc_cmd, Me.수령인우편번호)
                    Call addParam(odbc_cmd, Me.수령인주소)
                Else
                    ' The update rewrites the 만상_ link fields, the email and the recipient data,
                    ' but not the key columns or the three flags.
                    strQuery = "UPDATE " & TBLNAME_오픈마켓거래처정보
                    strQuery = strQuery & " SET "
                    strQuery = strQuery & " 만상_사용자아이디=?"
                    strQuery = strQuery & ", 만상_거래처코드=?"
                    strQuery = strQuery & ", 만상_거래처명=?"
                    strQuery = strQuery & ", 만상_상호=?"

                    strQuery = strQuery & ", 주문자이메일=?"

                    strQuery = strQuery & ", 수령인명=?"
                    strQuery = strQuery & ", 수령인전화번호=?"
                    strQuery = strQuery & ", 수령인휴대폰=?"
                    strQuery = strQuery & ", 수령인우편번호=?"
                    strQuery = strQuery & ", 수령인주소=?"

                    strQuery = strQuery & " WHERE 주문자명=?"
                    strQuery = strQuery & " AND 주문자아이디=?"
                    strQuery = strQuery & " AND 주문자전화번호=?"
                    strQuery = strQuery & " AND 주문자핸드폰=?"

                    Call addParam(odbc_cmd, 만상_사용자아이디)
                    Call addParam(odbc_cmd, 만상_거래처코드)
                    Call addParam(odbc_cmd, 만상_거래처명)
                    Call addParam(odbc_cmd, 만상_상호)

                    Call addParam(odbc_cmd, 주문자이메일)

                    Call addParam(odbc_cmd, 수령인명)
                    Call addParam(odbc_cmd, 수령인전화번호)
                    Call addParam(odbc_cmd, 수령인휴대폰)
                    Call addParam(odbc_cmd, 수령인우편번호)
                    Call addParam(odbc_cmd, 수령인주소)

                    ' The key values come last because they fill the WHERE placeholders after the
                    ' ten SET values.
                    Call addParam(odbc_cmd, 주문자명)
                    Call addParam(odbc_cmd, 주문자아이디)
                    Call addParam(odbc_cmd, 주문자전화번호)
                    Call addParam(odbc_cmd, 주문자핸드폰)
                End If
            End If


            odbc_cmd.CommandText = strQuery
            odbc_cmd.ExecuteNonQuery()

            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            ' The command is released here and again after End Try.
            Call resetodbcCmd(odbc_cmd, odbc_reader)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbc_cmd, odbc_reader)
    End Function

    ''' <summary>
    ''' Names the parameters p0, p1, … from the current count, but only their order matters for ?
    ''' markers. Nothing becomes "" so NOT NULL columns and key comparisons get an empty string.
    ''' </summary>
    Private Shared Sub addParam(ByVal odbc_cmd As OdbcCommand, ByVal value As String)
        odbc_cmd.Parameters.AddWithValue("p" & odbc_cmd.Parameters.Count, If(value, ""))
    End Sub
End Class

''' <summary>
''' Order status codes. The values are Shared fields, not constants, so each Case compares against
''' their current values.
''' </summary>
Public Class cls오픈마켓_주문상태
    Public Shared 주문접수 As String = "001"
    Public Shared 주문확인 As String = "002"
    Public Shared 주문취소 As String = "003"

    ''' <summary>
    ''' A name outside the three cases leaves the function result unset, so it returns Nothing.
    ''' </summary>
    Public Shared Function get번호(ByVal str명칭 As String) As String
        Select Case str명칭
            Case "주문접수" : get번호 = 주문접수
            Case "주문확인" : get번호 = 주문확인
            Case "주문취소" : get번호 = 주문취소
        End Select
    End Function

    ''' <summary>
    ''' Reverse lookup from code to label; an unknown code likewise returns Nothing.
    ''' </summary>
    Public Shared Function get명칭(ByVal str번호 As String) As String
        Select Case str번호
            Case 주문접수 : get명칭 = "주문접수"
            Case 주문확인 : get명칭 = "주문확인"
            Case 주문취소 : get명칭 = "주문취소"
        End Select
    End Function
End Class

''' <summary>
''' Receipt issuance codes with the same two-way lookup as cls오픈마켓_주문상태, where unknown inputs give
''' Nothing.
''' </summary>
Public Class cls오픈마켓_영수증발행
    Public Shared 미발행 As String = "001"
    Public Shared 세금계산서 As String = "002"
    Public Shared 현금영수증 As String = "003"

    Public Shared Function get번호(ByVal str명칭 As String) As String
        Select Case str명칭
            Case "미발행" : get번호 = 미발행
            Case "세금계산서" : get번호 = 세금계산서
            Case "현금영수증" : get번호 = 현금영수증
        End Select
    End Function

    Public Shared Function get명칭(ByVal str번호 As String) As String
        Select Case str번호
            Case 미발행 : get명칭 = "미발행"
            Case 세금계산서 : get명칭 = "세금계산서"
            Case 현금영수증 : get명칭 = "현금영수증"
        End Select
    End Function
End Class
