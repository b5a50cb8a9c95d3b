' Holds one 거래처마스터 record as public fields, along with the SQL that creates its table and the
' logic that generates new 거래처코드 values. The constructor builds the three child objects and calls
' initAll, which runs initKey and then initData to reset the key and load default data values. The
' Shared create methods build CREATE TABLE and CREATE INDEX text over ODBC, and g_작업환경.DB종류
' chooses the ID column syntax. get신규거래처코드 builds a code from the current date and a four-digit
' ID, then repeats until the code is absent from the table. check필드값 passes string fields through
' EStr with LEN_ limits, and every get레코드 overload ends in get레코드_internal.
Partial Public Class cls거래처마스터
    ''' <summary>
    ''' Used as the fallback value of scrid when the constructor receives an empty screen id.
    ''' </summary>
    Public Const clsName As String = "거래처마스터"
    ''' <summary>
    ''' Set once in New, to the caller's scr_id or to clsName when that is empty.
    ''' </summary>
    Public scrid As String

    Public ID As Long
    Public 거래처구분 As String     ' varchar(1)
    Public 거래처구분명 As String

    '거래처코드
    '등록년도 1자리(A:1995) + 등록월 1자리(A:1월) + 등록일자 2자리 + ID 4자리
    Public 거래처코드 As String     ' varchar(32)
    Public 거래처명 As String     ' varchar(50)
    Public 주민등록번호 As String    ' varchar(15)
    '전화
    Public 전화 As String
    Public 긴급전화 As String
    Public 팩스 As String
    '주소
    Public 우편번호 As String
    Public 주소 As String
    Public 상가명_동 As String
    Public 전자우편 As String
    Public 사용자아이디 As String
    Public 사용자암호 As String
    Public 암호힌트1 As String
    Public 암호힌트2 As String
    Public 메일수신여부 As String ' varchar(1)
    ''' <summary>
    ''' Stored in a column whose type text comes from g_strFloat rather than a fixed SQL type.
    ''' </summary>
    Public 적립포인트 As Double

    Public 고객등급 As String
    ''' <summary>
    ''' initData sets this window to start now and end 365 days later.
    ''' </summary>
    Public 고객등급유효시작일자 As Date
    Public 고객등급유효종료일자 As Date
    Public 상태 As String
    Public 탈퇴일자 As Date

    Public 고객담당자 As String 'varchar(32)

    '사업체정보
    Public 상호 As String  'varchar(50)
    Public 사업자번호 As String  'varchar(12)
    '대표자
    Public 대표자명 As String 'varchar(32)
    Public 대표자내선번호 As String 'varchar(8)
    Public 대표자긴급전화 As String 'varchar(32)
    Public 대표자전자우편 As String  'varchar(128)
    '사업장주소
    Public 사업장우편번호 As String 'varchar(7)
    Public 사업장주소 As String 'varchar(255)
    Public 사업장상가명_동 As String 'varchar(50)

    Public 업태 As String
    Public 업종 As String

    '담당자
    Public 담당자명 As String 'varchar(32)
    Public 담당자내선번호 As String 'varchar(8)
    Public 담당자긴급전화 As String  'varchar(32)
    Public 담당자전자우편 As String  'varchar(128)


    Public 주거래품목 As String 'varchar(255)
    ''' <summary>
    ''' Written as 상품DC율 in the CREATE TABLE text; the field list constant uses the lowercase
    ''' spelling.
    ''' </summary>
    Public 상품dc율 As Double

    Public 홈페이지 As String  'varchar(128)
    Public 비고 As String 'varchar(128)
    Public 폐기여부 As String 'varchar(1)

    Public 등록일자 As Date
    Public 등록자 As String 'varchar(32)
    Public 최종수정일자 As Date
    Public 최종수정자 As String 'varchar(32)


    ''' <summary>
    ''' The constructor creates these three objects and passes them the raw scr_id, not the clsName
    ''' fallback, so they receive an empty string when New is called with no argument.
    ''' </summary>
    Public 기초잔액 As cls거래처원장
    Public 외상잔액 As cls거래처원장

    Public 여신한도 As cls거래처여신한도

    ''' <summary>
    ''' Shared methods cannot reach instance fields, so create거래처마스터 and the other Shared methods
    ''' declare locals with these same names.
    ''' </summary>
    Private odbcCmd As Odbc.OdbcCommand
    Private odbcRd As Odbc.OdbcDataReader


    ''' <summary>
    ''' Every LEN_ value here equals the VARCHAR size of the column with the same name in
    ''' create거래처마스터, e.g. LEN_거래처명 = 50 and VARCHAR(50), so check필드값 and the schema keep the same
    ''' limits.
    ''' </summary>
    Public Const LEN_거래처구분 = 1
    Public Const LEN_거래처코드 = 32
    Public Const LEN_거래처명 = 50
    Public Const LEN_주민등록번호 = 15
    Public Const LEN_전화 = 32
    Public Const LEN_긴급전화 = 32
    Public Const LEN_팩스 = 32
    Public Const LEN_우편번호 = 7
    Public Const LEN_주소 = 255
    Public Const LEN_상가명_동 = 50
    Public Const LEN_전자우편 = 128
    Public Const LEN_사용자아이디 = 32
    Public Const LEN_사용자암호 = 32
    Public Const LEN_암호힌트1 = 50
    Public Const LEN_암호힌트2 = 50
    Public Const LEN_메일수신여부 = 1

    Public Const LEN_고객등급 = 10
    Public Const LEN_상태 = 10
    Public Const LEN_고객담당자 = 32
    Public Const LEN_고객이전담당자 = 32
    Public Const LEN_상호 = 50
    Public Const LEN_사업자번호 = 12
    Public Const LEN_대표자명 = 32
    Public Const LEN_대표자내선번호 = 8
    Public Const LEN_대표자긴급전화 = 32
    Public Const LEN_대표자전자우편 = 128
    Public Const LEN_사업장우편번호 = 7
    Public Const LEN_사업장주소 = 255
    Public Const LEN_사업장상가명_동 = 50
    Public Const LEN_업태 = 50
    Public Const LEN_업종 = 255
    Public Const LEN_담당자명 = 32
    Public Const LEN_담당자내선번호 = 8
    Public Const LEN_담당자긴급전화 = 32
    Public Const LEN_담당자전자우편 = 128
    Public Const LEN_주거래품목 = 255
    Public Const LEN_홈페이지 = 128
    Public Const LEN_비고 = 128
    Public Const LEN_폐기여부 = 1
    Public Const LEN_등록자 = 32
    Public Const LEN_최종수정자 = 32
    ''' <summary>
    ''' Lists 45 column names in a fixed order that differs from the CREATE TABLE order; ID, 최종수정일자
    ''' and 최종수정자 are not in it.
    ''' </summary>
    Public Const 거래처마스터레코드필드 As String = "거래처구분,거래처코드,거래처명,주민등록번호,전화,긴급전화,팩스,우편번호,주소,상가명_동,전자우편,사용자아이디,사용자암호,암호힌트1,암호힌트2,메일수신여부,적립포인트,고객등급,고객등급유효시작일자,고객등급유효종료일자,상태,탈퇴일자,고객담당자,폐기여부,상호,사업자번호,사업장우편번호,사업장주소,사업장상가명_동,업태,업종,주거래품목,상품dc율,홈페이지,비고,대표자명,대표자내선번호,대표자긴급전화,대표자전자우편,담당자명,담당자내선번호,담당자긴급전화,담당자전자우편,등록일자,등록자"

    ''' <summary>
    ''' These names are Shared variables, not constants, so they can be changed at run time; the
    ''' CREATE TABLE, CREATE INDEX and code-lookup queries all concatenate TBLNAME_거래처마스터.
    ''' </summary>
    Public Shared TBLNAME_거래처마스터 As String = "거래처마스터"
    Public Shared TBLNAME_거래처마스터_기본 As String = "거래처마스터"
    Public Shared TBLNAME_거래처마스터_기본_ENG As String = "customer"


    ''' <summary>
    ''' The children are built before initAll runs, and initAll resets only this object's own
    ''' fields, not the children.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        기초잔액 = New cls거래처원장(scr_id)
        외상잔액 = New cls거래처원장(scr_id)
        여신한도 = New cls거래처여신한도(scr_id)
        If scr_id = "" Then
            Me.scrid = clsName
        Else
            Me.scrid = scr_id
        End If
        ' Called last, after scrid is set, so a new object starts with an empty key and default
        ' data.
        initAll()
    End Sub

    ''' <summary>
    ''' Key first, then data; the two halves can also be called separately.
    ''' </summary>
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets only ID and 거래처코드, so a caller can clear the key while keeping the loaded data.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .거래처코드 = ""
        End With
    End Sub

    ''' <summary>
    ''' Leaves ID and 거래처코드 untouched, so calling it on a loaded record clears the data but keeps
    ''' the key for a later lookup.
    ''' </summary>
    Public Sub initData()
        With Me
            .거래처구분 = ""
            .거래처구분명 = ""
            .거래처명 = ""
            .주민등록번호 = ""
            .전화 = ""
            .긴급전화 = ""
            .팩스 = ""
            .우편번호 = ""
            .주소 = ""
            .상가명_동 = ""
            .전자우편 = ""
            .사용자아이디 = ""
            .사용자암호 = ""
            .암호힌트1 = ""
            .암호힌트2 = ""
            ' The defaults 'N' here, 'A' for 고객등급 and 'N' for 폐기여부 match the column DEFAULT
            ' clauses in create거래처마스터.
            .메일수신여부 = "N"
            .적립포인트 = 0
            .고객등급 = "A"
            .고객등급유효시작일자 = Date.Now
            ' Adds a fixed 365-day TimeSpan, so across a leap day the end date falls one calendar
            ' day short of the same date next year.
            .고객등급유효종료일자 = Date.Now.Add(New TimeSpan(365, 0, 0, 0))
            .상태 = "Active"
            .탈퇴일자 = Date.Now
            .고객담당자 = ""

            .상호 = ""
            .사업자번호 = ""
            .대표자명 = ""
            .대표자내선번호 = ""
            .대표자긴급전화 = ""
            .대표자전자우편 = ""
            .사업장우편번호 = ""
            .사업장주소 = ""
            .사업장상가명_동 = ""
            .업태 = ""
            .업종 = ""
            .담당자명 = ""
            .담당자내선번호 = ""
            .담당자긴급전화 = ""
            .담당자전자우편 = ""
            .주거래품목 = ""
            .상품dc율 = 0
            .홈페이지 = ""
            .비고 = ""
            .폐기여부 = "N"
            .등록일자 = Date.Now
            .등록자 = ""
            .최종수정일자 = Date.Now
            .최종수정자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses the request; in every other case, including an
    ''' exception inside the Try, it returns True.
    ''' </summary>
    Public Shared Function create거래처마스터(ByVal scrid As String) As Boolean
        Dim retValue As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Try
            ' This return happens before setodbcCmd runs, so there is no command to release yet.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            ' Prepares the local command and reader; the resetodbcCmd call after the Try releases
            ' them.
            Call setodbcCmd(odbcCmd, odbcRd)
            Dim strQuery As String
            strQuery = "CREATE TABLE " & TBLNAME_거래처마스터 & "("
            ' The exact string "MYSQL" selects AUTO_INCREMENT; any other value gets the
            ' IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "거래처구분          VARCHAR(1)  NULL,"
            strQuery = strQuery & "거래처코드          VARCHAR(32) NOT NULL,"
            strQuery = strQuery & "거래처명            VARCHAR(50) NULL,"
            strQuery = strQuery & "주민등록번호        VARCHAR(15) NULL,"
            strQuery = strQuery & "전화                VARCHAR(32) NULL,"
            strQuery = strQuery & "긴급전화            VARCHAR(32) NULL,"
            strQuery = strQuery & "팩스                VARCHAR(32) NULL,"
            strQuery = strQuery & "우편번호            VARCHAR(7)  NULL,"
            strQuery = strQuery & "주소                VARCHAR(255) NULL,"
            strQuery = strQuery & "상가명_동           VARCHAR(50) NULL,"
            strQuery = strQuery & "전자우편            VARCHAR(128) NULL,"
            strQuery = strQuery & "사용자아이디        VARCHAR(32) NULL,"
            strQuery = strQuery & "사용자암호          VARCHAR(32) NULL,"
            strQuery = strQuery & "암호힌트1           VARCHAR(50) NULL,"
            strQuery = strQuery & "암호힌트2           VARCHAR(50) NULL,"
            strQuery = strQuery & "메일수신여부        VARCHAR(1)  NULL DEFAULT 'N',"
            ' No comma follows g_strFloat in this literal, so the column list stays valid only if
            ' g_strFloat supplies the type and its own trailing comma; the same holds for 상품DC율
            ' below.
            strQuery = strQuery & "적립포인트          " & g_strFloat
            strQuery = strQuery & "고객등급            VARCHAR(10) NULL DEFAULT 'A',"
            strQuery = strQuery & "고객등급유효시작일자 DATETIME   NULL,"
            strQuery = strQuery & "고객등급유효종료일자 DATETIME   NULL,"
            strQuery = strQuery & "상태                VARCHAR(10) NULL DEFAULT '" & g_작업환경.거래처상태_활성 & "',"
            strQuery = strQuery & "탈퇴일자            DATETIME     NULL,"
            strQuery = strQuery & "고객담당자          VARCHAR(32) NULL,"
            strQuery = strQuery & "고객이전담당자      VARCHAR(32) NULL,"
            strQuery = strQuery & "상호                VARCHAR(50) NULL,"
            strQuery = strQuery & "사업자번호          VARCHAR(12) NULL,"
            strQuery = strQuery & "대표자명            VARCHAR(32) NULL,"
            strQuery = strQuery & "대표자내선번호      VARCHAR(8)  NULL,"
            strQuery = strQuery & "대표자긴급전화      VARCHAR(32) NULL,"
            strQuery = strQuery & "대표자전자우편      VARCHAR(128) NULL,"
            strQuery = strQuery & "사업장우편번호      VARCHAR(7)  NULL,"
            strQuery = strQuery & "사업장주소          VARCHAR(255) NULL,"
            strQuery = strQuery & "사업장상가명_동     VARCHAR(50) NULL,"
            strQuery = strQuery & "업태                VARCHAR(50) NULL,"
            strQuery = strQuery & "업종                VARCHAR(255) NULL,"
            strQuery = strQuery & "담당자명            VARCHAR(32) NULL,"
            strQuery = strQuery & "담당자내선번호      VARCHAR(8)  NULL,"
            strQuery = strQuery & "담당자긴급전화      VARCHAR(32) NULL,"
            strQuery = strQuery & "담당자전자우편      VARCHAR(128) NULL,"
            strQuery = strQuery & "주거래품목          VARCHAR(255) NULL,"
            strQuery = strQuery & "상품DC율            " & g_strFloat
            strQuery = strQuery & "홈페이지            VARCHAR(128) NULL,"
            strQuery = strQuery & "비고                VARCHAR(128) NULL,"
            strQuery = strQuery & "폐기여부            VARCHAR(1)  NULL DEFAULT 'N',"
            strQuery = strQuery & "등록일자            DATETIME    NULL,"
            strQuery = strQuery & "등록자              VARCHAR(32) NULL,"
            strQuery = strQuery & "최종수정일자        DATETIME    NULL,"
            strQuery = strQuery & "최종수정자          VARCHAR(32) NULL,"
            ' 거래처코드 is the primary key and the auto-numbered ID is only UNIQUE, so get신규거래처코드 has
            ' to produce codes that do not collide.
            strQuery = strQuery & "CONSTRAINT 거래처마스터_PK PRIMARY KEY (거래처코드),"
            strQuery = strQuery & "CONSTRAINT 거래처마스터_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options belong.
            strQuery = strQuery & ")" & g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ''Index
            strQuery = "CREATE INDEX 거래처마스터_I2 ON " & TBLNAME_거래처마스터 & " (거래처명)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I3 ON " & TBLNAME_거래처마스터 & " (상호)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I4 ON " & TBLNAME_거래처마스터 & " (대표자명)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I5 ON " & TBLNAME_거래처마스터 & " (주소)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I6 ON " & TBLNAME_거래처마스터 & " (전화)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I7 ON " & TBLNAME_거래처마스터 & " (긴급전화)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Reached both after success and after a swallowed exception, because the Catch block does
        ' not rethrow.
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return retValue
    End Function

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses; otherwise it returns True, as create거래처마스터
    ''' does.
    ''' </summary>
    Public Shared Function create거래처마스터_필드정보(ByVal scrid As String) As Boolean
        Dim retValue As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcRd)
            Dim strQuery As String
            ' The table name comes from cls거래처마스터_필드정보, not from this class's TBLNAME_ fields.
            strQuery = "CREATE TABLE " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' Apart from ID and 사용여부, every column is VARCHAR(64), including those named after
            ' numeric or date columns. Each value is therefore text, such as the column name that
            ' get신규거래처코드 reads from g_작업환경.m_cls거래처마스터_필드정보.
            strQuery = strQuery & "사용여부     CHAR(1),"
            strQuery = strQuery & "설정ID      varchar(50) null,"
            strQuery = strQuery & "DB명         VARCHAR(255),"
            strQuery = strQuery & "DB소유자     VARCHAR(64),"
            strQuery = strQuery & "테이블명     VARCHAR(64),"
            strQuery = strQuery & "거래처구분   VARCHAR(64),"
            strQuery = strQuery & "거래처코드   VARCHAR(64),"
            strQuery = strQuery & "거래처명     VARCHAR(64),"
            strQuery = strQuery & "주민등록번호 VARCHAR(64),"
            strQuery = strQuery & "전화         VARCHAR(64),"
            strQuery = strQuery & "긴급전화     VARCHAR(64),"
            strQuery = strQuery & "팩스         VARCHAR(64),"
            strQuery = strQuery & "우편번호     VARCHAR(64),"
            strQuery = strQuery & "주소         VARCHAR(64),"
            strQuery = strQuery & "상가명_동    VARCHAR(64),"
            strQuery = strQuery & "전자우편     VARCHAR(64),"
            strQuery = strQuery & "사용자아이디 VARCHAR(64),"
            strQuery = strQuery & "사용자암호   VARCHAR(64),"
            strQuery = strQuery & "암호힌트1    VARCHAR(64),"
            strQuery = strQuery & "암호힌트2    VARCHAR(64),"
            strQuery = strQuery & "메일수신여부 VARCHAR(64),"
            strQuery = strQuery & "적립포인트   VARCHAR(64),"
            strQuery = strQuery & "고객등급     VARCHAR(64),"
            strQuery = strQuery & "고객등급유효시작일자 VARCHAR(64),"
            strQuery = strQuery & "고객등급유효종료일자 VARCHAR(64),"
            strQuery = strQuery & "상태         VARCHAR(64),"
            strQuery = strQuery & "탈퇴일자     VARCHAR(64),"
            strQuery = strQuery & "고객담당자   VARCHAR(64),"
            strQuery = strQuery & "상호         VARCHAR(64),"
            strQuery = strQuery & "사업자번호   VARCHAR(64),"

            strQuery = strQuery & "대표자명     VARCHAR(64),"
            strQuery = strQuery & "대표자내선번호  VARCHAR(64),"
            strQuery = strQuery & "대표자긴급전화  VARCHAR(64),"
            strQuery = strQuery & "대표자전자우편  VARCHAR(64),"

            strQuery = strQuery & "사업장우편번호  VARCHAR(64),"
            strQuery = strQuery & "사업장주소       VARCHAR(64),"
            strQuery = strQuery & "사업장상가명_동  VARCHAR(64),"

            strQuery = strQuery & "업태         VARCHAR(64),"
            strQuery = strQuery & "업종         VARCHAR(64),"

            strQuery = strQuery & "담당자명     VARCHAR(64),"
            strQuery = strQuery & "담당자내선번호  VARCHAR(64),"
            strQuery = strQuery & "담당자긴급전화  VARCHAR(64),"
            strQuery = strQuery & "담당자전자우편  VARCHAR(64),"

            strQuery = strQuery & "주거래품목   VARCHAR(64),"
            strQuery = strQuery & "상품DC율     VARCHAR(64),"
            strQuery = strQuery & "홈페이지     VARCHAR(64),"
            strQuery = strQuery & "비고         VARCHAR(64),"
            strQuery = strQuery & "폐기여부     VARCHAR(64),"

            strQuery = strQuery & "등록일자     VARCHAR(64),"
            strQuery = strQuery & "등록자       VARCHAR(64),"
            strQuery = strQuery & "최종수정일자 VARCHAR(64),"
            strQuery = strQuery & "최종수정자   VARCHAR(64),"

            ' SEQ is the last column before the constraint.
            strQuery = strQuery & "SEQ          VARCHAR(64),"

            ' This table has a UNIQUE constraint on ID and no primary key, so rows with the same
            ' 설정ID are not rejected.
            strQuery = strQuery & "CONSTRAINT 거래처마스터_필드정보_U1 UNIQUE (ID)"

            strQuery = strQuery & ")" & g_strCHARSET
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return retValue
    End Function
    ''' <summary>
    ''' Only string fields go through EStr, each with its LEN_ constant; Date and Double fields, ID
    ''' and 거래처구분명 are left unchanged.
    ''' </summary>
    Public Sub check필드값()
        With Me
            .거래처코드 = EStr(.거래처코드, LEN_거래처코드)
            .거래처구분 = EStr(.거래처구분, LEN_거래처구분)
            .거래처명 = EStr(.거래처명, LEN_거래처명)
            .주민등록번호 = EStr(.주민등록번호, LEN_주민등록번호)
            .전화 = EStr(.전화, LEN_전화)
            .긴급전화 = EStr(.긴급전화, LEN_긴급전화)
            .팩스 = EStr(.팩스, LEN_팩스)
            .우편번호 = EStr(.우편번호, LEN_우편번호)
            .주소 = EStr(.주소, LEN_주소)
            .상가명_동 = EStr(.상가명_동, LEN_상가명_동)
            .전자우편 = EStr(.전자우편, LEN_전자우편)
            .사용자아이디 = EStr(.사용자아이디, LEN_사용자아이디)
            .사용자암호 = EStr(.사용자암호, LEN_사용자암호)
            .암호힌트1 = EStr(.암호힌트1, LEN_암호힌트1)
            .암호힌트2 = EStr(.암호힌트2, LEN_암호힌트2)
            .메일수신여부 = EStr(.메일수신여부, LEN_메일수신여부)

            .고객등급 = EStr(.고객등급, LEN_고객등급)
            .상태 = EStr(.상태, LEN_상태)
            .고객담당자 = EStr(.고객담당자, LEN_고객담당자)

            .상호 = EStr(.상호, LEN_상호)
            .사업자번호 = EStr(.사업자번호, LEN_사업자번호)
            .대표자명 = EStr(.대표자명, LEN_대표자명)
            .대표자내선번호 = EStr(.대표자내선번호, LEN_대표자내선번호)
            .대표자긴급전화 = EStr(.대표자긴급전화, LEN_대표자긴급전화)
            .대표자전자우편 = EStr(.대표자전자우편, LEN_대표자전자우편)
            .사업장우편번호 = EStr(.사업장우편번호, LEN_사업장우편번호)
            .사업장주소 = EStr(.사업장주소, LEN_사업장주소)
            .사업장상가명_동 = EStr(.사업장상가명_동, LEN_사업장상가명_동)
            .업태 = EStr(.업태, LEN_업태)
            .업종 = EStr(.업종, LEN_업종)
            .담당자명 = EStr(.담당자명, LEN_담당자명)
            .담당자내선번호 = EStr(.담당자내선번호, LEN_담당자내선번호)
            .담당자긴급전화 = EStr(.담당자긴급전화, LEN_담당자긴급전화)
            .담당자전자우편 = EStr(.담당자전자우편, LEN_담당자전자우편)
            .주거래품목 = EStr(.주거래품목, LEN_주거래품목)
            .홈페이지 = EStr(.홈페이지, LEN_홈페이지)
            .비고 = EStr(.비고, LEN_비고)
            .폐기여부 = EStr(.폐기여부, LEN_폐기여부)

            .등록자 = EStr(.등록자, LEN_등록자)
            .최종수정자 = EStr(.최종수정자, LEN_최종수정자)
        End With
    End Sub

    ''' <summary>
    ''' Builds a code from the year letter, the month letter, the two-digit day and the four-digit
    ''' ID. Year offset 0 from 1995 gives 'A', month 1 gives 'A' and month 12 gives 'L', so day 5
    ''' with ID 42 gives a code ending "050042" after the two letters.
    ''' </summary>
    Public Shared Function get신규거래처코드() As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim new_ID As Integer
        Dim new_거래처코드 As String
        Dim old_거래처코드 As String
        Dim strQuery As String
        Dim PrevRd As Odbc.OdbcDataReader
        ' The command is prepared before the Try, so the Finally block always has a command to
        ' release, even if the loop throws.
        Call setodbcCmd(odbcCmd, PrevRd)
        Try
        Do
            ' getMaxID거래처마스터 is called again on every pass, and the date is read again, so each
            ' retry builds a fresh candidate code.
            new_ID = getMaxID거래처마스터()

            ' Format pads the ID to at least four digits, e.g. 7 becomes "0007".
            old_거래처코드 = Format(new_ID, "0000")

            '' id / 추가년월일
            new_거래처코드 = Chr(Date.Now.Year - 1995 + Asc("A")) & Chr(Date.Now.Month + Asc("A") - 1) & Format(Date.Now.Day, "00") & old_거래처코드

            ' The column name in the lookup query comes from the field-info object, while the
            ' table name comes from TBLNAME_거래처마스터.
            With g_작업환경.m_cls거래처마스터_필드정보
                strQuery = "SELECT " & .거래처코드 & " FROM " & TBLNAME_거래처마스터 & " WHERE " & .거래처코드 & "='" & new_거래처코드 & "'"
            End With
            odbcCmd.CommandText = strQuery
            PrevRd = odbcCmd.ExecuteReader

            ' No matching row means the candidate is unused, so the loop stops; the reader is
            ' closed on both paths before the next ExecuteReader.
            If PrevRd.HasRows = False Then
                PrevRd.Close()
                Exit Do
            End If
            PrevRd.Close()
        Loop
        Finally
        ' Releases the command and reader whether the loop ends normally or through an exception.
        Call resetodbcCmd(odbcCmd, PrevRd)
        End Try
        Return new_거래처코드
    End Function
    ''' <summary>
    ''' Looks up the record by the current 거래처코드, through get레코드().
    ''' </summary>
    Public Function read레코드() As Boolean
        Return Me.get레코드()
    End Function
    ''' <summary>
    ''' Uses this object's own 거래처코드 field as the lookup key.
    ''' </summary>
    Public Function get레코드() As Boolean
        Return Me.get레코드(거래처코드)
    End Function
    ''' <summary>
    ''' Passes the global g_odbcConnection and g_odbcTrans, so the read takes part in whatever
    ''' transaction those globals hold.
    ''' </summary>
    Public Function get레코드(ByVal str거래처코드 As String) As Boolean
        Return get레코드_internal(g_odbcConnection, g_odbcTrans, str거래처코드)
    End Function
    ''' <summary>
    ''' The ByRef parameters share their names with the globals and hide them inside this method, so
    ''' the caller's connection and transaction are used instead.
    ''' </summary>
    Public Function get레코드(ByRef g_odbcConnection As Odbc.OdbcConnection, ByRef g_odbcTrans As Odbc.OdbcTransaction, ByVal str거래처코드 As String) As Boolean
        Return get레코드_internal(g_odbcConnection, g_odbcTrans, str거래처코드)
    End Function

End Class
