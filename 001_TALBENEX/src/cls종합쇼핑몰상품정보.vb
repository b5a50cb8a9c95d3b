' Keeps one product row of the 종합쇼핑몰상품정보 table in public fields and moves it between that table, a
' spread grid and the product master table over ODBC. Callers fill the key fields (상점명, 상품코드, 상품명)
' and data fields, then call write레코드, read레코드 or one of the update methods. Each of these gets a
' command through setodbcCmd, builds SQL with positional ? markers through sqlParam, and hands the
' command to resetodbcCmd at the end. loadSpread reads the 검색조건 fields to filter rows and join
' them into the grid, and assign완전매칭 links unmatched grid rows to master products by name. The
' append methods and update운반비 create fixed special rows per store, and process품명정리 rewrites
' product names across this table, the master and the order item table inside one transaction.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
''' <summary>
''' One instance is both a record buffer for a single row and the search state for loadSpread;
''' several methods overwrite the instance fields (initData in the append methods, the 만상 fields in
''' assign완전매칭), so one call can change the values a later write레코드 stores.
''' </summary>
Public Class cls종합쇼핑몰상품정보

    ''' <summary>
    ''' Screen id handed to disErrMsg by every instance method that reports an error; New stores it
    ''' from its optional argument.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "종합쇼핑몰상품정보"
    ''' <summary>
    ''' Shared table name that every statement in this class concatenates into its SQL text, never
    ''' as a parameter.
    ''' </summary>
    Public Shared TBLNAME_종합쇼핑몰상품정보 As String = "종합쇼핑몰상품정보"

    '키 필드.......
    Public ID As Integer
    ''' <summary>
    ''' 상점명, 상품코드 and 상품명 form the table's primary key; lookups match on 상점명 and 상품코드 and add 상품명
    ''' only when 상품코드 is empty. No method copies the ID column into or out of the ID field.
    ''' </summary>
    Public 상점명 As String
    Public 상품코드 As String
    Public 상품명 As String

    '일반 필드.....
    Public 만상_상품코드 As String
    Public 만상_상품명 As String
    Public 만상_규격 As String
    Public 만상_단위 As String
    ''' <summary>
    ''' Not a table column: createDB테이블 creates no 만상_상품분류 or 만상_제조사, so these two are filled only
    ''' by the joined aliases in loadSpread and by assign만상상품정보, and update만상상품정보 does not write
    ''' them.
    ''' </summary>
    Public 만상_상품분류 As String
    Public 만상_제조사 As String

    Public 분류코드 As String
    Public 분류명 As String
    Public 제조사 As String
    Public 모델명 As String
    Public 규격 As String
    Public 단위 As String
    ''' <summary>
    ''' Prices are stored in columns typed by g_strFloat; the two 부가세포함여부 values are one-character
    ''' flags that default to 'Y' both here and in the table.
    ''' </summary>
    Public 매입가격 As Double
    Public 매입부가세포함여부 As String
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 매출부가세포함여부 As String
    ''' <summary>
    ''' Registration and modification times use DateTime.MinValue, parsed from "0001-01-01", to mean
    ''' no time recorded; read레코드 maps an empty column back to the same value.
    ''' </summary>
    Public 상품등록일시 As Date
    Public 상품등록자 As String
    Public 상품수정일시 As Date
    Public 상품수정자 As String

    ''' <summary>
    ''' Single-character 'Y'/'N' flags. write레코드 inserts them as 'Y','N','N' whatever the instance
    ''' holds, loadSpread shows 매칭여부 and 만상등록여부 as True only for 'Y' or 'y', update만상상품정보 writes
    ''' 매칭여부 and update만상등록여부 writes 만상등록여부.
    ''' </summary>
    Public 신규상품여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' Filter inputs for loadSpread: when 검색조건_b전체 is True the 매칭여부 filter is skipped and 검색조건_b매칭
    ''' is ignored; a non-empty 검색조건_검색어 adds a substring search on nine columns.
    ''' </summary>
    Public 검색조건_b매칭 As Boolean
    Public 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String

    ''' <summary>
    ''' Row count of the last loadSpread; it is reset to 0 before the query, so a failed load leaves
    ''' 0.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer
    ''' <summary>
    ''' Length limits that validate레코드 applies through EStr; each value equals the varchar width of
    ''' the same column in createDB테이블, so a width changed in one place has to be changed in the
    ''' other.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32
        만상_상품코드 = 128
        만상_상품명 = 255
        만상_규격 = 255
        만상_단위 = 32
        분류코드 = 32
        분류명 = 128
        제조사 = 32
        모델명 = 32
        상품코드 = 64
        상품명 = 255
        규격 = 128
        단위 = 32
        매입부가세포함여부 = 1
        매출부가세포함여부 = 1
        상품등록자 = 32
        상품수정자 = 32

        신규상품여부 = 1
        매칭여부 = 1
        만상등록여부 = 1
    End Enum
    ''' <summary>
    ''' Grid column order for loadSpread and assign완전매칭; each member's value is its column index, so
    ''' reordering here moves grid columns and has to be mirrored in strFieldList.
    ''' </summary>
    Public Enum COL_LIST
        상점명
        매칭여부
        만상등록여부
        분류코드
        분류명
        제조사
        모델명
        상품코드
        상품명
        규격
        단위

        만상_상품분류
        만상_제조사
        만상_상품명
        만상_규격
        만상_단위
        만상_상품코드

        수정여부
        ''' <summary>
        ''' Members number from 0, so COUNT equals the 18 columns listed above and loops run from 0
        ''' to COUNT - 1.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Fixed names stored as both 상품코드 and 상품명 of the special rows made by the append methods and
    ''' update운반비; existence checks match them by 상품명.
    ''' </summary>
    Public Const 운반비_명칭 As String = "택배비"
    Public Const 추가할인금_명칭 As String = "추가할인금액"
    Public Const 적립금_명칭 As String = "적립금사용"
    Public Const 할인쿠폰_명칭 As String = "할인쿠폰"

    ''' <summary>
    ''' Default 소매가격 for the 택배비 row written by append운반비; update운반비 takes its price as an argument
    ''' instead.
    ''' </summary>
    Public Const 운반비_단가 As Integer = 4000

    ''' <summary>
    ''' Data-table column names in COL_LIST order, indexed by the same loop counter in loadSpread;
    ''' the final empty entry sits at the 수정여부 position, which has no table column, so that grid
    ''' cell gets empty text.
    ''' </summary>
    Public strFieldList() As String = { _
        "상점명", "매칭여부", "만상등록여부", _
        "분류코드", "분류명", _
        "제조사", "모델명", _
        "상품코드", "상품명", "규격", "단위", _
        "만상_상품분류", "만상_제조사", _
        "만상_상품명", "만상_규격", "만상_단위", "만상_상품코드", _
        ""}

#Region "Initializer"
    ''' <summary>
    ''' Sets scrid and then resets keys, data, search conditions and result count, so a new instance
    ''' holds the same defaults the init methods give.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initKey()
        initData()
        init검색조건()
        init검색결과()
    End Sub
    ''' <summary>
    ''' Clears only ID and the key fields; initData leaves these alone.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .상점명 = ""
            .상품코드 = ""
            .상품명 = ""

        End With
    End Sub
    ''' <summary>
    ''' Resets every non-key field to the same default the table uses; key fields stay as they are,
    ''' which the append methods rely on to keep 상점명 when they build a special row.
    ''' </summary>
    Public Sub initData()
        With Me
            .만상_상품코드 = ""
            .만상_상품명 = ""
            .만상_규격 = ""
            .만상_단위 = ""
            .만상_상품분류 = ""
            .만상_제조사 = ""

            .분류코드 = ""
            .분류명 = ""
            .제조사 = ""
            .모델명 = ""
            .규격 = ""
            .단위 = ""
            .매입가격 = 0
            .매입부가세포함여부 = "Y"
            .도매가격 = 0
            .소매가격 = 0
            .매출부가세포함여부 = "Y"
            .상품등록일시 = DateTime.Parse("0001-01-01")
            .상품등록자 = ""
            .상품수정일시 = DateTime.Parse("0001-01-01")
            .상품수정자 = ""

            .신규상품여부 = "N"
            .매칭여부 = "N"
            .만상등록여부 = "N"
        End With
    End Sub
    Public Sub init검색조건()
        With Me
            .검색조건_b매칭 = False
            .검색조건_b전체 = False
            .검색조건_검색어 = ""
        End With
    End Sub
    Public Sub init검색결과()
        With Me
            .검색결과_n자료개수 = 0
        End With
    End Sub
#End Region

    ''' <summary>
    ''' 값을 ODBC 매개변수로 추가하고 SQL 자리표시자를 돌려준다
    ''' </summary>
    Private Shared Function sqlParam(ByVal cmd As OdbcCommand, ByVal value As String) As String
        ' A Nothing value is sent as an empty string, so string fields passed through here never
        ' reach the database as NULL.
        If value Is Nothing Then value = ""
        ' Names the parameter p0, p1, ... from the current count and returns a bare ?. ODBC binds
        ' ? markers by position, so calls must happen in the same order as the markers appear in
        ' the final SQL text, and Parameters must be cleared before each new statement. Example:
        ' WHERE 상점명=? AND 상품코드=? adds p0 then p1.
        cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, value)
        Return "?"
    End Function

    ''' <summary>
    ''' Creates the table. Returns False only when g_canDoQuery refuses, after a retry message; an
    ''' error from the CREATE statement itself, for example when the table already exists, is caught
    ''' without a message and the result stays True.
    ''' </summary>
    Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True

        Dim odbcCmd As OdbcCommand, odbcDR As OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                VB.MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                createDB테이블 = False
                Exit Function
            End If

            cls데이터테이블.initFirst()
            setodbcCmd(odbcCmd, odbcDR)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_종합쇼핑몰상품정보
            strSQL = strSQL & "("
            ' The auto-numbered ID uses AUTO_INCREMENT when g_작업환경.DB종류 is "MYSQL" and
            ' IDENTITY(1,1) for any other value.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명             varchar(32) not NULL default '',"
            strSQL = strSQL & "만상_상품코드      varchar(128) NULL ,"
            strSQL = strSQL & "만상_상품명        varchar(255) NULL ,"
            strSQL = strSQL & "만상_규격          varchar(255) NULL ,"
            strSQL = strSQL & "만상_단위          varchar(32) NULL ,"
            strSQL = strSQL & "분류코드            varchar(32) NULL ,"
            strSQL = strSQL & "분류명             varchar(128) NULL ,"
            strSQL = strSQL & "제조사             varchar(32) NULL ,"
            strSQL = strSQL & "모델명             varchar(32) NULL ,"
            strSQL = strSQL & "상품코드           varchar(64) not NULL default '',"
            strSQL = strSQL & "상품명             varchar(255) NOT NULL default '',"
            strSQL = strSQL & "규격               varchar(128) NULL,"
            strSQL = strSQL & "단위               varchar(32) NULL ,"
            ' g_strFloat supplies the type of each price column; the next column definition is
            ' appended right after it with no comma added here.
            strSQL = strSQL & "매입가격           " & g_strFloat
            strSQL = strSQL & "매입부가세포함여부 char(1) null default 'Y',"
            strSQL = strSQL & "도매가격           " & g_strFloat
            strSQL = strSQL & "소매가격           " & g_strFloat
            strSQL = strSQL & "매출부가세포함여부 char(1) null default 'Y',"
            strSQL = strSQL & "상품등록일시       datetime null,"
            strSQL = strSQL & "상품등록자         varchar(32) null,"
            strSQL = strSQL & "상품수정일시       datetime null,"
            strSQL = strSQL & "상품수정자         varchar(32) null,"

            strSQL = strSQL & "신규상품여부       char(1) NULL default 'N',"
            strSQL = strSQL & "매칭여부           char(1) NULL default 'N',"
            strSQL = strSQL & "만상등록여부       char(1) NULL default 'N',"

            ' With this key, two rows of one 상점명 may share an empty 상품코드 only when their 상품명
            ' differ; ID is kept unique by its own constraint.
            strSQL = strSQL & "constraint p1_종합쇼핑몰상품정보 primary key (상점명, 상품코드, 상품명),"
            strSQL = strSQL & "constraint u1_종합쇼핑몰상품정보 unique (ID)"
            strSQL = strSQL & ") " & g_strCHARSET


            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Passes each string field through EStr with its FLD_LEN limit before write레코드 builds SQL;
    ''' numeric and date fields are not touched.
    ''' </summary>
    Sub validate레코드()

        With Me
            .상점명 = EStr(.상점명, cls종합쇼핑몰상품정보.FLD_LEN.상점명)
            .만상_상품코드 = EStr(.만상_상품코드, cls종합쇼핑몰상품정보.FLD_LEN.만상_상품코드)
            .만상_상품명 = EStr(.만상_상품명, cls종합쇼핑몰상품정보.FLD_LEN.만상_상품명)
            .만상_규격 = EStr(.만상_규격, cls종합쇼핑몰상품정보.FLD_LEN.만상_규격)
            .만상_단위 = EStr(.만상_단위, cls종합쇼핑몰상품정보.FLD_LEN.만상_단위)

            .분류코드 = EStr(.분류코드, cls종합쇼핑몰상품정보.FLD_LEN.분류코드)
            .분류명 = EStr(.분류명, cls종합쇼핑몰상품정보.FLD_LEN.분류명)
            .제조사 = EStr(.제조사, cls종합쇼핑몰상품정보.FLD_LEN.제조사)
            .모델명 = EStr(.모델명, cls종합쇼핑몰상품정보.FLD_LEN.모델명)
            .상품코드 = EStr(.상품코드, cls종합쇼핑몰상품정보.FLD_LEN.상품코드)
            .상품명 = EStr(.상품명, cls종합쇼핑몰상품정보.FLD_LEN.상품명)
            .규격 = EStr(.규격, cls종합쇼핑몰상품정보.FLD_LEN.규격)
            .단위 = EStr(.단위, cls종합쇼핑몰상품정보.FLD_LEN.단위)
            .매입부가세포함여부 = EStr(.매입부가세포함여부, cls종합쇼핑몰상품정보.FLD_LEN.매입부가세포함여부)
            .매출부가세포함여부 = EStr(.매출부가세포함여부, cls종합쇼핑몰상품정보.FLD_LEN.매출부가세포함여부)
            .상품등록자 = EStr(.상품등록자, cls종합쇼핑몰상품정보.FLD_LEN.상품등록자)
            .상품수정자 = EStr(.상품수정자, cls종합쇼핑몰상품정보.FLD_LEN.상품수정자)

            .신규상품여부 = EStr(.신규상품여부, cls종합쇼핑몰상품정보.FLD_LEN.신규상품여부)
            .매칭여부 = EStr(.매칭여부, cls종합쇼핑몰상품정보.FLD_LEN.매칭여부)
            .만상등록여부 = EStr(.만상등록여부, cls종합쇼핑몰상품정보.FLD_LEN.만상등록여부)
        End With
    End Sub

    ''' <summary>
    ''' 새로운 레코드를 기록한다
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        ' Validates, looks the key up, then inserts when no row exists or updates when one does.
        ' In 추가 mode an existing row is an error: with b중복오류표시 the thrown exception is caught
        ' below, shown by disErrMsg, and the result is False; without it the method returns True
        ' and writes nothing. Any other mode updates an existing row and inserts a missing one.
        write레코드 = False

        Dim b성공 As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader

        Try
            validate레코드()
            setodbcCmd(odbcCmd, odbcDR)

            Dim strSQL As String

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " AND 상품코드=" & sqlParam(odbcCmd, Me.상품코드)
            ' With an empty 상품코드 the key is completed by 상품명, e.g. WHERE 상점명=? AND 상품코드=? AND
            ' 상품명=? with p0, p1, p2. The same rule is used in the UPDATE below, read레코드 and
            ' update매입매출가격.
            If Me.상품코드 = "" Then
                strSQL = strSQL & " AND 상품명=" & sqlParam(odbcCmd, Me.상품명)
            End If
            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader

            ' Only existence matters: b성공 stays True when no row matched, and the reader is closed
            ' before the command is reused.
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If str기록방법 = DatabaseManager.cls기록종류.추가 And b성공 = False Then
                If b중복오류표시 Then
                    Throw New Exception("상점명 [" & Me.상점명 & "], 상품코드 [" & Me.상품코드 & "], 상품명 [" & Me.상품명 & "]이 이미 존재하여" & vbCrLf _
                    & "같은 상품을 추가할 수 없습니다")
                Else
                    ' Duplicate ignored: jumps past the write and returns True, so callers such as
                    ' append운반비 count an existing row as done.
                    write레코드 = True
                    GoTo returnLine
                End If
            End If

            ' Drops the SELECT's parameters so the INSERT or UPDATE numbers its own from p0.
            odbcCmd.Parameters.Clear()
            If b성공 Then
                ' The insert stamps the current time and g_작업환경.작업자아이디 into the instance first, so
                ' these fields keep the values after the call.
                Me.상품등록일시 = Date.Now
                Me.상품등록자 = g_작업환경.작업자아이디

                strSQL = "INSERT INTO " & TBLNAME_종합쇼핑몰상품정보
                ' The column list leaves out the 만상 columns and the 수정 columns, so a new row has
                ' them NULL until an update writes them.
                strSQL = strSQL & "(상점명,분류코드,분류명,제조사,모델명,상품코드,상품명,규격,단위"
                strSQL = strSQL & ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                strSQL = strSQL & ",상품등록일시, 상품등록자"
                strSQL = strSQL & ",신규상품여부,매칭여부,만상등록여부)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " " & sqlParam(odbcCmd, Me.상점명)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.분류코드)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.분류명)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.제조사)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.모델명)

                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.상품코드)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.상품명)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.규격)
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.단위)

                ' Prices go into the text as numbers, not through sqlParam, so they add no
                ' parameter and the parameter order stays aligned with the ? markers.
                strSQL = strSQL & "," & Me.매입가격
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.매입부가세포함여부)
                strSQL = strSQL & "," & Me.도매가격
                strSQL = strSQL & "," & Me.소매가격
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.매출부가세포함여부)

                ' Format "u" yields yyyy-MM-dd HH:mm:ssZ; removing the Z leaves a plain date-time
                ' literal, wrapped in DATE_QT on both sides.
                strSQL = strSQL & "," & DATE_QT & Me.상품등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL = strSQL & "," & sqlParam(odbcCmd, Me.상품등록자)

                ' 신규상품여부, 매칭여부 and 만상등록여부 are always inserted as 'Y', 'N', 'N'.
                strSQL = strSQL & ",'Y', 'N', 'N'"

                strSQL = strSQL & ")"

            Else

                ' The update path stamps 상품수정일시 and 상품수정자 instead, leaving the row's registration
                ' stamps unchanged.
                Me.상품수정일시 = Date.Now
                Me.상품수정자 = g_작업환경.작업자아이디

                strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
                strSQL = strSQL & " SET"
                ' Rewrites the four stored 만상 fields and all data fields from the instance, but
                ' not 상점명, 상품코드 or the three flags.
                strSQL = strSQL & " 만상_상품코드=" & sqlParam(odbcCmd, Me.만상_상품코드)
                strSQL = strSQL & ",만상_상품명=" & sqlParam(odbcCmd, Me.만상_상품명)
                strSQL = strSQL & ",만상_규격=" & sqlParam(odbcCmd, Me.만상_규격)
                strSQL = strSQL & ",만상_단위=" & sqlParam(odbcCmd, Me.만상_단위)

                strSQL = strSQL & ",분류코드=" & sqlParam(odbcCmd, Me.분류코드)
                strSQL = strSQL & ",분류명=" & sqlParam(odbcCmd, Me.분류명)
                strSQL = strSQL & ",제조사=" & sqlParam(odbcCmd, Me.제조사)
                strSQL = strSQL & ",모델명=" & sqlParam(odbcCmd, Me.모델명)

                strSQL = strSQL & ",상품명=" & sqlParam(odbcCmd, Me.상품명)
                strSQL = strSQL & ",규격=" & sqlParam(odbcCmd, Me.규격)
                strSQL = strSQL & ",단위=" & sqlParam(odbcCmd, Me.단위)

                strSQL = strSQL & ",매입가격=" & Me.매입가격
                strSQL = strSQL & ",매입부가세포함여부=" & sqlParam(odbcCmd, Me.매입부가세포함여부)
                strSQL = strSQL & ",도매가격=" & Me.도매가격
                strSQL = strSQL & ",소매가격=" & Me.소매가격
                strSQL = strSQL & ",매출부가세포함여부=" & sqlParam(odbcCmd, Me.매출부가세포함여부)

                strSQL = strSQL & ",상품수정일시=" & DATE_QT & Me.상품수정일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL = strSQL & ",상품수정자=" & sqlParam(odbcCmd, Me.상품수정자)

                ' WHERE parameters are added after the SET ones, matching where their markers sit
                ' in the text.
                strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
                & " AND 상품코드=" & sqlParam(odbcCmd, Me.상품코드)
                If Me.상품코드 = "" Then
                    strSQL = strSQL & " AND 상품명=" & sqlParam(odbcCmd, Me.상품명)
                End If

            End If
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            write레코드 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Reports whether a row exists for the given 상점명 and 상품코드, matching the code exactly even when
    ''' it is empty, without touching the instance fields; on error it shows a message and returns
    ''' False.
    ''' </summary>
    Function exist상품코드(ByVal str상점명 As String _
                         , ByVal str상품코드 As String) As Boolean
        exist상품코드 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim strSQL As String
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT 상품코드 FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
            & " AND 상품코드=" & sqlParam(odbcCmd, str상품코드)

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader

            If odbcDR.HasRows Then
                exist상품코드 = True
            End If
            odbcDR.Close()

        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    '''  값들을 스프레드에 뿌려준다
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, _
                     Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing) As Boolean
        ' Builds a filtered query on this table, nests it as subquery A joined to the product
        ' master and category tables, fills a DataTable and copies each row into the active sheet,
        ' one grid column per COL_LIST member. The grid is emptied first and the result is True
        ' only when the whole load finishes, so a failure can leave the grid partly filled.
        loadSpread = False

        Dim odbcDA As New OdbcDataAdapter()
        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim DT As DataTable = New DataTable
        Dim DROW As DataRow
        Dim b프로그레스 As Boolean, pb As ProgressBar = Nothing
        Dim strSQL As String
        Dim strSQL2 As String
        Dim strWhere As String
        Dim strValue As String
        Dim strFldName As String
        Dim n총레코드개수 As Integer
        Dim i As Integer, n줄 As Integer, nFieldCount As Integer
        Dim ii As Integer

        b프로그레스 = False
        ' A progress bar is shown on sb1 only when a status bar is passed; it is disposed at the
        ' end.
        If Not sb1 Is Nothing Then b프로그레스 = True
        If b프로그레스 Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If

        Try
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보
            strWhere = ""
            ' Unless 검색조건_b전체 is set, rows are split by 매칭여부: only 'Y', or everything else
            ' including NULL, since a plain <> 'Y' comparison does not match NULL.
            If Me.검색조건_b전체 = False Then
                If Me.검색조건_b매칭 Then
                    strWhere = " 매칭여부='Y'"
                Else
                    '매칭여부 null(?), 'N'
                    strWhere = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If
            If 검색조건_검색어 <> "" Then
                strValue = Me.검색조건_검색어
                If strWhere <> "" Then strWhere = strWhere & " AND "
                ' Each of the nine LIKE tests gets its own parameter holding %term%; e.g. term abc
                ' adds p0 through p8, all "%abc%".
                strWhere = strWhere & "(상점명 like " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 분류코드 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 분류명 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 제조사 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 모델명 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")

                strWhere = strWhere & " OR 상품코드 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 상품명 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 규격 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & " OR 단위 LIKE " & sqlParam(odbcCmd, "%" & strValue & "%")
                strWhere = strWhere & ")"
            End If
            If strWhere <> "" Then
                strSQL = strSQL & " WHERE " & strWhere
            End If

            ' The filtered query is kept as strSQL2 and nested as subquery A; the select list and
            ' joins built around it contain no ? markers, so the filter parameters stay in order.
            strSQL2 = strSQL

            strSQL = "SELECT A.*"

            ' Master column names come from g_작업환경 settings; an unset manufacturer column yields
            ' an empty 만상_제조사 instead of a join reference.
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품제조사 <> "" Then
                    strSQL = strSQL & ",상품." & .상품제조사 & " AS 만상_제조사"
                Else
                    strSQL = strSQL & ",'' AS 만상_제조사"
                End If
                With g_작업환경.m_cls상품분류_필드정보
                    ' The category name is selected only when both category code and name columns
                    ' are configured; otherwise 만상_상품분류 is an empty literal.
                    If .분류코드 <> "" And .분류명 <> "" Then
                        strSQL = strSQL & ", 분류." & .분류명 & " AS 만상_상품분류"
                    Else
                        strSQL = strSQL & ", '' as 만상_상품분류"
                    End If
                End With

                strSQL = strSQL & " FROM (" & strSQL2 & ") A"

                ' LEFT JOINs keep every filtered row: rows with no matching master product or
                ' category still appear, with NULL in the joined columns.
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON A.만상_상품코드=상품." & .상품코드
                ' The master's category-code column is saved before the inner With, because inside
                ' it the dot refers to the category settings instead.
                strFldName = .상품분류코드
                With g_작업환경.m_cls상품분류_필드정보
                    ' The category join is added whenever the code column is set, even when
                    ' 만상_상품분류 was selected as an empty literal.
                    If .분류코드 <> "" Then
                        strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & strFldName & "=분류." & .분류코드
                    End If
                End With
            End With

            odbcCmd.CommandText = strSQL
            odbcDA.SelectCommand = odbcCmd

            DT.Clear()
            odbcDA.Fill(DT)

            nFieldCount = cls종합쇼핑몰상품정보.COL_LIST.COUNT
            n총레코드개수 = DT.Rows.Count
            With spread.ActiveSheet
                ' RowCount is set to the row total up front, so each DataTable row goes to the
                ' grid row with the same index.
                .RowCount = n총레코드개수
                n줄 = 0

                For ii = 0 To n총레코드개수 - 1
                    DROW = DT.Rows(ii)
                    If b프로그레스 Then
                        ' Updates the bar only when the rounded percentage is a multiple of 10;
                        ' with 200 rows, ii = 20 gives 10 and updates, while ii = 22 gives 11 and
                        ' does not.
                        If CInt(ii / n총레코드개수 * 100) Mod 10 = 0 Then
                            pb.Value = CInt(ii / n총레코드개수 * 100)
                        End If
                    End If

                    If n줄 >= .RowCount Then
                        .AddRows(n줄, 1)
                    End If

                    For i = 0 To nFieldCount - 1
                        strValue = ""
                        Select Case i
                            ' The two flag columns get the text True or False as the cell Formula;
                            ' only 'Y' or 'y' counts as True, so NULL and 'N' both show False.
                            Case cls종합쇼핑몰상품정보.COL_LIST.매칭여부 _
                                 , cls종합쇼핑몰상품정보.COL_LIST.만상등록여부
                                strValue = checknull(DROW.Item(strFieldList(i)), "S")
                                If strValue = "Y" Or strValue = "y" Then
                                    strValue = "True"
                                Else
                                    strValue = "False"
                                End If
                                .Cells(n줄, i).Formula = strValue

                            Case Else
                                ' The empty strFieldList entry at 수정여부 skips the DataTable lookup
                                ' and writes empty text.
                                If strFieldList(i) <> "" Then
                                    strValue = checknull(DROW.Item(strFieldList(i)), "S")
                                End If
                                .Cells(n줄, i).Text = strValue
                        End Select

                    Next i
                    n줄 = n줄 + 1

                Next ii
            End With

            검색결과_n자료개수 = n총레코드개수
            loadSpread = True


        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
        If b프로그레스 Then
            pb.Visible = False
            pb.Dispose()
            sb1.Refresh()
        End If
    End Function
    ''' <summary>
    ''' Walks every grid row whose 만상_상품코드 cell is blank, looks up the product master by exact 상품명
    ''' using the configured master column names, and on a hit stores the master values in this
    ''' instance's 만상 fields and marks matching table rows with 매칭여부 'Y'. The grid itself is only
    ''' read. There is no transaction, so an error stops the walk but keeps the updates already
    ''' executed.
    ''' </summary>
    Public Function assign완전매칭(ByRef spread As FarPoint.Win.Spread.FpSpread _
                             , Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing) As Boolean
        assign완전매칭 = False

        Dim odbcDA As New OdbcDataAdapter()
        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim DT As DataTable = New DataTable
        Dim b프로그레스 As Boolean, pb As ProgressBar = Nothing
        Dim strSQL As String
        Dim strValue As String
        Dim strFldName As String
        Dim bExist만상 As Boolean
        Dim n필드개수 As Integer, 실행개수 As Integer, n줄 As Integer
        Dim ii As Integer, i As Integer
        Dim str상품코드 As String, str상품명 As String
        Dim str상점명 As String

        b프로그레스 = False
        If Not sb1 Is Nothing Then b프로그레스 = True
        If b프로그레스 Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If

        Try
            setodbcCmd(odbcCmd, odbcDR)

            bExist만상 = False
            n필드개수 = cls종합쇼핑몰상품정보.COL_LIST.COUNT
            With spread.ActiveSheet
                실행개수 = .RowCount

                n줄 = 0
                For ii = 0 To 실행개수 - 1
                    If b프로그레스 Then
                        If CInt(ii / 실행개수 * 100) Mod 10 = 0 Then
                            pb.Value = CInt(ii / 실행개수 * 100)
                        End If
                    End If

                    str상품코드 = Trim(.Cells(n줄, cls종합쇼핑몰상품정보.COL_LIST.상품코드).Text)
                    str상품명 = Trim(.Cells(n줄, cls종합쇼핑몰상품정보.COL_LIST.상품명).Text)

                    ' Rows that already show a 만상_상품코드 are skipped, so only unmatched rows are
                    ' looked up.
                    If Trim(.Cells(n줄, cls종합쇼핑몰상품정보.COL_LIST.만상_상품코드).Text) = "" Then
                        With g_작업환경.m_cls상품마스터_필드정보
                            strSQL = ""
                            ' Each configured master column is aliased to a fixed name (상품명, 상품규격,
                            ' 상품단위, 상품코드) so the reader can fetch it by that name; AS is left out
                            ' when the configured name already equals the alias, and an unset
                            ' column becomes an empty literal.
                            If .상품명 <> "" Then
                                strSQL = strSQL & .상품명
                                If .상품명 <> "상품명" Then
                                    strSQL = strSQL & " AS 상품명"
                                End If
                            Else
                                strSQL = strSQL & "'' as 상품명"
                            End If
                            If .상품규격 <> "" Then
                                strSQL = strSQL & ", " & .상품규격
                                If .상품규격 <> "상품규격" Then
                                    strSQL = strSQL & " AS 상품규격"
                                End If
                            Else
                                strSQL = strSQL & ", '' AS 상품규격"
                            End If
                            If .상품단위 <> "" Then
                                strSQL = strSQL & ", " & .상품단위
                                If .상품단위 <> "상품단위" Then
                                    strSQL = strSQL & " AS 상품단위"
                                End If
                            Else
                                strSQL = strSQL & ", '' AS 상품단위"
                            End If
                            If .상품코드 <> "" Then
                                strSQL = strSQL & ", " & .상품코드
                                If .상품코드 <> "상품코드" Then
                                    strSQL = strSQL & " AS 상품코드"
                                End If
                            Else
                                strSQL = strSQL & ", '' AS 상품코드"
                            End If
                            If strSQL = "" Then
                                strSQL = "*"
                            End If

                            ' The lookup compares the configured master name column with the
                            ' trimmed 상품명 text of the grid cell.
                            odbcCmd.Parameters.Clear()
                            strSQL = "SELECT " & strSQL _
                            & " FROM " & cls상품마스터.TBLNAME_상품마스터 _
                            & " WHERE " & .상품명 & "=" & sqlParam(odbcCmd, str상품명)

                            odbcCmd.CommandText = strSQL
                            odbcDR = odbcCmd.ExecuteReader
                            bExist만상 = odbcDR.HasRows
                            ' Only the first returned master row is read, so when several master
                            ' products share a name the first one the database returns is used.
                            If bExist만상 Then
                                odbcDR.Read()
                                '종합쇼핑몰 상품정보에 만상 상품정보를 갱신해주고 만상_상품코드 갱신하여 준다.
                                만상_상품코드 = checknull(odbcDR.Item("상품코드"), "S")
                                만상_상품명 = checknull(odbcDR.Item("상품명"), "S")
                                만상_규격 = checknull(odbcDR.Item("상품규격"), "S")
                                만상_단위 = checknull(odbcDR.Item("상품단위"), "S")
                            End If
                            odbcDR.Close()

                            If bExist만상 Then
                                odbcCmd.Parameters.Clear()
                                strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
                                strSQL = strSQL & " SET 매칭여부='Y'"
                                strSQL = strSQL & ", 만상_상품명=" & sqlParam(odbcCmd, 만상_상품명)
                                strSQL = strSQL & ", 만상_규격=" & sqlParam(odbcCmd, 만상_규격)
                                strSQL = strSQL & ", 만상_단위=" & sqlParam(odbcCmd, 만상_단위)
                                strSQL = strSQL & ", 만상_상품코드=" & sqlParam(odbcCmd, 만상_상품코드)
                                ' The update matches on 상품명 alone, so rows of every 상점명 with that
                                ' name are linked to the same master product.
                                strSQL = strSQL & " WHERE 상품명=" & sqlParam(odbcCmd, str상품명)
                                odbcCmd.CommandText = strSQL
                                odbcCmd.ExecuteNonQuery()
                            End If
                        End With
                    End If
                    n줄 = n줄 + 1
                Next
            End With

            assign완전매칭 = True
        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
        If b프로그레스 Then
            pb.Visible = False
            sb1.Refresh()
        End If
    End Function

#Region "만상테이블 갱신정보와 연관"

    ''' <summary>
    ''' Copies a master product's values into the 만상 fields and sets 매칭여부 to 'Y' in memory only;
    ''' update만상상품정보 stores them.
    ''' </summary>
    Public Sub assign만상상품정보(ByRef 원본_만상상품 As cls상품마스터)
        With 원본_만상상품
            매칭여부 = "Y"
            만상_상품명 = .상품명
            만상_규격 = .상품규격
            만상_단위 = .상품단위
            만상_상품코드 = .상품코드
            만상_상품분류 = .상품분류명
            만상_제조사 = .상품제조사
        End With
    End Sub
    ''' <summary>
    ''' Stores 매칭여부 and the four stored 만상 fields. Rows are chosen by 상품코드 when it is non-empty,
    ''' otherwise by 상품명, and 상점명 is not part of the condition, so every row with that code or name
    ''' in any store is updated.
    ''' </summary>
    Public Function update만상상품정보() As Boolean
        update만상상품정보 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDR)
            Dim strSQL As String
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
            strSQL = strSQL & " SET 매칭여부=" & sqlParam(odbcCmd, 매칭여부)
            strSQL = strSQL & ", 만상_상품명=" & sqlParam(odbcCmd, 만상_상품명)
            strSQL = strSQL & ", 만상_규격=" & sqlParam(odbcCmd, 만상_규격)
            strSQL = strSQL & ", 만상_단위=" & sqlParam(odbcCmd, 만상_단위)
            strSQL = strSQL & ", 만상_상품코드=" & sqlParam(odbcCmd, 만상_상품코드)

            If 상품코드 <> "" Then
                strSQL = strSQL & " WHERE 상품코드=" & sqlParam(odbcCmd, Me.상품코드)
            Else
                strSQL = strSQL & " WHERE 상품명=" & sqlParam(odbcCmd, Me.상품명)
            End If

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            update만상상품정보 = True
        Catch ex As Exception
            update만상상품정보 = False
            resetodbcCmd(odbcCmd, odbcDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Writes only 만상등록여부, choosing rows the same way as update만상상품정보: by 상품코드, or by 상품명 when the
    ''' code is empty, without 상점명.
    ''' </summary>
    Public Function update만상등록여부() As Boolean
        update만상등록여부 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDR)
            Dim strSQL As String
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
            strSQL = strSQL & " SET 만상등록여부=" & sqlParam(odbcCmd, 만상등록여부)

            If 상품코드 <> "" Then
                strSQL = strSQL & " WHERE 상품코드=" & sqlParam(odbcCmd, Me.상품코드)
            Else
                strSQL = strSQL & " WHERE 상품명=" & sqlParam(odbcCmd, Me.상품명)
            End If

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            update만상등록여부 = True
        Catch ex As Exception
            update만상등록여부 = False
            resetodbcCmd(odbcCmd, odbcDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Writes 매입가격 and 소매가격 for the row with this instance's key, using the same key rule as
    ''' write레코드; 도매가격 is left as it is.
    ''' </summary>
    Public Function update매입매출가격() As Boolean
        update매입매출가격 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim strSQL As String
        Try
            setodbcCmd(odbcCmd, odbcDR)
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
            ' Prices are written as numbers into the text, e.g. 매입가격 1200 gives SET 매입가격=1200, so
            ' only the WHERE values are parameters.
            strSQL = strSQL & " SET 매입가격=" & 매입가격
            strSQL = strSQL & ", 소매가격=" & 소매가격

            strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " AND 상품코드=" & sqlParam(odbcCmd, Me.상품코드)
            If Me.상품코드 = "" Then
                strSQL = strSQL & " AND 상품명=" & sqlParam(odbcCmd, Me.상품명)
            End If

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            update매입매출가격 = True
        Catch ex As Exception
            update매입매출가격 = False
            resetodbcCmd(odbcCmd, odbcDR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

#End Region

#Region "개별 상품정보 입력"


    ''' <summary>
    ''' Loads one row into the instance; each empty argument falls back to the current key field, so
    ''' a call with no arguments re-reads the current key. It returns True even when no row is
    ''' found, leaving the fields unchanged, so the result alone does not show whether a row was
    ''' loaded.
    ''' </summary>
    Public Function read레코드( _
                        Optional ByVal str상점명 As String = "" _
                        , Optional ByVal str상품코드 As String = "" _
                        , Optional ByVal str상품명 As String = "" _
                          ) As Boolean
        read레코드 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader

        Dim strSQL As String, str날짜 As String
        Try

            If str상점명 = "" Then str상점명 = Me.상점명
            If str상품코드 = "" Then str상품코드 = Me.상품코드
            If str상품명 = "" Then str상품명 = Me.상품명

            setodbcCmd(odbcCmd, odbcDR)
            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
            & " AND 상품코드=" & sqlParam(odbcCmd, str상품코드)
            If str상품코드 = "" Then
                strSQL = strSQL & " AND 상품명=" & sqlParam(odbcCmd, str상품명)
            End If

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader

            If odbcDR.HasRows Then
                ' When several rows match, for example one 상품코드 under different 상품명, only the
                ' first is loaded.
                odbcDR.Read()
                Me.상점명 = checknull(odbcDR.Item("상점명"), "S")
                Me.매칭여부 = checknull(odbcDR.Item("매칭여부"), "S")
                Me.분류코드 = checknull(odbcDR.Item("분류코드"), "S")
                Me.분류명 = checknull(odbcDR.Item("분류명"), "S")
                Me.제조사 = checknull(odbcDR.Item("제조사"), "S")
                Me.모델명 = checknull(odbcDR.Item("모델명"), "S")

                Me.상품코드 = checknull(odbcDR.Item("상품코드"), "S")
                Me.상품명 = checknull(odbcDR.Item("상품명"), "S")
                Me.규격 = checknull(odbcDR.Item("규격"), "S")
                Me.단위 = checknull(odbcDR.Item("단위"), "S")

                Me.매입가격 = checknull(odbcDR.Item("매입가격"), "D")
                Me.매입부가세포함여부 = checknull(odbcDR.Item("매입부가세포함여부"), "S")
                Me.도매가격 = checknull(odbcDR.Item("도매가격"), "D")
                Me.소매가격 = checknull(odbcDR.Item("소매가격"), "D")
                Me.매출부가세포함여부 = checknull(odbcDR.Item("매출부가세포함여부"), "S")
                ' A NULL date comes back as empty text and is replaced by 0001-01-01, the same
                ' unset value initData uses.
                str날짜 = checknull(odbcDR.Item("상품등록일시"), "S")
                If str날짜 = "" Then str날짜 = "0001-01-01"
                Me.상품등록일시 = DateTime.Parse(str날짜)
                Me.상품등록자 = checknull(odbcDR.Item("상품등록자"), "S")

                str날짜 = checknull(odbcDR.Item("상품수정일시"), "S")
                If str날짜 = "" Then str날짜 = "0001-01-01"
                Me.상품수정일시 = DateTime.Parse(str날짜)
                Me.상품수정자 = checknull(odbcDR.Item("상품수정자"), "S")
                Me.신규상품여부 = checknull(odbcDR.Item("신규상품여부"), "S")
                Me.만상등록여부 = checknull(odbcDR.Item("만상등록여부"), "S")

                ' ID, 만상_상품분류 and 만상_제조사 are not loaded and keep their earlier values.
                Me.만상_상품명 = checknull(odbcDR.Item("만상_상품명"), "S")
                Me.만상_규격 = checknull(odbcDR.Item("만상_규격"), "S")
                Me.만상_단위 = checknull(odbcDR.Item("만상_단위"), "S")
                Me.만상_상품코드 = checknull(odbcDR.Item("만상_상품코드"), "S")
            End If
            odbcDR.Close()

            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Adds the store's 택배비 row if none exists: checks by 상점명 and the fixed 상품명, resets data fields
    ''' with initData, sets code and name to 운반비_명칭, 매입가격 0 and 소매가격 운반비_단가 (4000), and writes in 추가
    ''' mode with duplicate errors off. Returns True when the row already existed or was written and
    ''' False when write레코드 failed; the instance's data fields are overwritten on the insert path.
    ''' </summary>
    Public Function append운반비() As Boolean
        append운반비 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcDR As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim b성공 As Boolean = False
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            ' The fixed name is written into the SQL as a literal; only 상점명 is a parameter.
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " and 상품명='" & 운반비_명칭 & "'"

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader
            b성공 = True
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If b성공 Then
                initData()
                Me.상품코드 = 운반비_명칭
                Me.상품명 = 운반비_명칭
                Me.매입가격 = 0
                Me.소매가격 = 운반비_단가
                append운반비 = write레코드(DatabaseManager.cls기록종류.추가, False)
                If append운반비 Then
                Else
                    GoTo returnLine
                End If
            End If

            append운반비 = True

        Catch ex As Exception
            append운반비 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:
        resetodbcCmd(odbcCmd, odbcDR)
    End Function
    ''' <summary>
    ''' Same steps as append운반비 for the 추가할인금액 row, with both prices 0.
    ''' </summary>
    Public Function append추가금() As Boolean
        append추가금 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcDR As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim b성공 As Boolean = False
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " and 상품명='" & 추가할인금_명칭 & "'"

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader
            b성공 = True
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If b성공 Then
                initData()
                Me.상품코드 = 추가할인금_명칭
                Me.상품명 = 추가할인금_명칭
                Me.매입가격 = 0
                Me.소매가격 = 0
                append추가금 = write레코드(DatabaseManager.cls기록종류.추가, False)
                If append추가금 Then
                Else
                    GoTo returnLine
                End If
            End If

            append추가금 = True

        Catch ex As Exception
            append추가금 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:
        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Same steps as append운반비 for the 적립금사용 row, with both prices 0.
    ''' </summary>
    Public Function append적립금() As Boolean
        append적립금 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcDR As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim b성공 As Boolean = False
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " and 상품명='" & 적립금_명칭 & "'"

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader
            b성공 = True
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If b성공 Then
                initData()
                Me.상품코드 = 적립금_명칭
                Me.상품명 = 적립금_명칭
                Me.매입가격 = 0
                Me.소매가격 = 0
                append적립금 = write레코드(DatabaseManager.cls기록종류.추가, False)
                If append적립금 Then
                Else
                    GoTo returnLine
                End If
            End If

            append적립금 = True

        Catch ex As Exception
            append적립금 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:
        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Same steps as append운반비 for the 할인쿠폰 row; 매입가격 is not set here, but initData has already
    ''' made it 0.
    ''' </summary>
    Public Function append할인쿠폰() As Boolean
        append할인쿠폰 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcDR As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim b성공 As Boolean = False
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " and 상품명='" & 할인쿠폰_명칭 & "'"

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader
            b성공 = True
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If b성공 Then
                initData()
                Me.상품코드 = 할인쿠폰_명칭
                Me.상품명 = 할인쿠폰_명칭
                Me.소매가격 = 0
                append할인쿠폰 = write레코드(DatabaseManager.cls기록종류.추가, False)
                If append할인쿠폰 Then
                Else
                    GoTo returnLine
                End If
            End If

            append할인쿠폰 = True

        Catch ex As Exception
            append할인쿠폰 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:
        resetodbcCmd(odbcCmd, odbcDR)
    End Function

    ''' <summary>
    ''' Inserts the 택배비 row with 소매가격 d운반비_단가 when the store has none, otherwise updates 소매가격 of the
    ''' existing rows with that store and name. Example: 3500 on an existing row gives SET 소매가격=3500
    ''' WHERE 상점명=? and 상품명='택배비'. Only the insert path resets the instance's data fields.
    ''' </summary>
    Public Function update운반비(ByVal d운반비_단가 As Double) As Boolean
        update운반비 = False

        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcDR As OdbcDataReader = Nothing
        Dim strSQL As String

        Dim b성공 As Boolean = False
        Try
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
            & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
            & " and 상품명='" & 운반비_명칭 & "'"

            odbcCmd.CommandText = strSQL
            odbcDR = odbcCmd.ExecuteReader

            b성공 = True
            If odbcDR.HasRows Then b성공 = False
            odbcDR.Close()

            If b성공 Then
                initData()
                Me.상품코드 = 운반비_명칭
                Me.상품명 = 운반비_명칭
                Me.소매가격 = d운반비_단가
                update운반비 = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                If update운반비 Then
                Else
                    GoTo returnLine
                End If
            Else
                odbcCmd.Parameters.Clear()
                strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
                strSQL = strSQL & " SET 소매가격=" & d운반비_단가
                strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, Me.상점명) _
                & " and 상품명='" & 운반비_명칭 & "'"

                odbcCmd.CommandText = strSQL
                odbcCmd.ExecuteNonQuery()
            End If

            update운반비 = True

        Catch ex As Exception
            update운반비 = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

returnLine:
        resetodbcCmd(odbcCmd, odbcDR)
    End Function
#End Region

    ''' <summary>
    ''' Normalizes every product name with normStr inside one transaction: a row whose name changes
    ''' is deleted when a row with the normalized name already exists in the same store, or renamed
    ''' when none does, and the master product name and the order item table follow. It commits only
    ''' when every row succeeds; any error rolls everything back and returns False.
    ''' </summary>
    Public Function process품명정리() As Boolean
        process품명정리 = False

        Dim odbcDA As New OdbcDataAdapter()
        Dim odbcCmd As OdbcCommand
        Dim odbcDR As OdbcDataReader
        Dim DT As DataTable = New DataTable
        Dim DROW As DataRow
        Dim strSQL As String
        Dim b성공 As Boolean
        Dim b정리대상 As Boolean
        Dim n총레코드개수 As Integer
        Dim i As Integer '줄
        Dim str품명정리전, str품명정리후, str상품명, str상점명, str변경전, str만상상품코드 As String
        '종합쇼핑몰상품정보 & 만상이 관리하는 하위테이블들의 상품명 정리에 따른 상품명 변경
        Dim bTrans As Boolean = False
        Try
            ' The transaction is opened before the command is prepared, and bTrans records that it
            ' is open so the Catch knows to roll back.
            beginTrans()
            bTrans = True
            setodbcCmd(odbcCmd, odbcDR)

            odbcCmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보
            odbcCmd.CommandText = strSQL
            odbcDA.SelectCommand = odbcCmd

            DT.Clear()
            ' All rows are read into a DataTable snapshot first, so the loop sees the original
            ' names, while the per-row SELECT sees changes already made in this transaction.
            ' Example: rows x and y in one store that normStr maps to the same name n; x is
            ' renamed to n, then for y the SELECT finds n and y is deleted, keeping x.
            odbcDA.Fill(DT)

            n총레코드개수 = DT.Rows.Count
            i = 0
            b성공 = False
            '전수조사
            For i = 0 To n총레코드개수 - 1
                DROW = DT.Rows(i)
                str상점명 = checknull(DROW.Item("상점명"), "S")
                str상품명 = checknull(DROW.Item("상품명"), "S")
                str만상상품코드 = checknull(DROW.Item("만상_상품코드"), "S")

                str품명정리후 = normStr(str상품명)

                ' Names that normStr leaves unchanged are skipped.
                If str상품명 = str품명정리후 Then
                    'do nothing
                Else
                    '삭제 대상, 변경대상 구분
                    str변경전 = ""
                    odbcCmd.Parameters.Clear()
                    strSQL = "SELECT * FROM " & TBLNAME_종합쇼핑몰상품정보 _
                    & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
                    & " and 상품명=" & sqlParam(odbcCmd, str품명정리후)
                    odbcCmd.CommandText = strSQL
                    odbcDR = odbcCmd.ExecuteReader
                    ' str변경전 keeps the existing row's 만상_상품코드 for the master rename check below.
                    b성공 = odbcDR.HasRows
                    If b성공 Then
                        odbcDR.Read()
                        str변경전 = checknull(odbcDR.Item("만상_상품코드"), "S")
                    End If
                    odbcDR.Close()

                    ' The row with the unnormalized name is deleted and the existing normalized
                    ' row is kept as it is.
                    If b성공 Then
                        '삭제
                        odbcCmd.Parameters.Clear()
                        strSQL = "DELETE FROM " & TBLNAME_종합쇼핑몰상품정보 _
                        & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
                        & " and 상품명=" & sqlParam(odbcCmd, str상품명)
                        odbcCmd.CommandText = strSQL
                        odbcCmd.ExecuteNonQuery()
                    Else
                        '같은 것 없으면 변경
                        odbcCmd.Parameters.Clear()
                        ' Runs before the rename because both statements find the row by its old
                        ' 상품명; only a row with a non-empty 만상_상품코드 gets 만상_상품명 set to the new
                        ' name.
                        strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
                        strSQL = strSQL & " SET 만상_상품명=" & sqlParam(odbcCmd, str품명정리후)
                        strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
                        & " and 상품명=" & sqlParam(odbcCmd, str상품명)
                        strSQL = strSQL & " AND 만상_상품코드<>''"
                        odbcCmd.CommandText = strSQL
                        odbcCmd.ExecuteNonQuery()

                        odbcCmd.Parameters.Clear()
                        strSQL = "UPDATE " & TBLNAME_종합쇼핑몰상품정보
                        strSQL = strSQL & " SET 상품명=" & sqlParam(odbcCmd, str품명정리후)
                        strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
                        & " and 상품명=" & sqlParam(odbcCmd, str상품명)
                        odbcCmd.CommandText = strSQL
                        odbcCmd.ExecuteNonQuery()
                    End If

                    ' On the delete path str변경전 is the kept row's code, so the master rename runs
                    ' for rows that carry a master code when the kept row has none.
                    If str만상상품코드 <> "" And str변경전 = "" Then
                        '변경대상
                        '만상 상품의 상품명 변경 : 첫째 item 변경
                        With g_작업환경.m_cls상품마스터_필드정보
                            odbcCmd.Parameters.Clear()
                            strSQL = "UPDATE " & cls상품마스터.TBLNAME_상품마스터
                            strSQL = strSQL & " SET " & .상품명 & "=" & sqlParam(odbcCmd, str품명정리후)
                            strSQL = strSQL & " WHERE " & .상품코드 & "=" & sqlParam(odbcCmd, str만상상품코드)
                            odbcCmd.CommandText = strSQL
                            odbcCmd.ExecuteNonQuery()
                        End With
                    End If

                    '쇼핑몰매출 품명 변경
                    odbcCmd.Parameters.Clear()
                    ' Order item rows with the old name in this store get the normalized name on
                    ' both paths, so they carry the name of the row that remains.
                    strSQL = "UPDATE " & cls종합쇼핑몰매출주문상품.TBLNAME_종합쇼핑몰매출주문상품
                    strSQL = strSQL & " SET 상품명=" & sqlParam(odbcCmd, str품명정리후)
                    strSQL = strSQL & " WHERE 상점명=" & sqlParam(odbcCmd, str상점명) _
                    & " and 상품명=" & sqlParam(odbcCmd, str상품명)
                    odbcCmd.CommandText = strSQL
                    odbcCmd.ExecuteNonQuery()

                End If
            Next

            If bTrans Then commitTrans()
            bTrans = False


            process품명정리 = True

        Catch ex As Exception
            ' On error the whole pass is undone, and bTrans is cleared so the check after End Try
            ' does not roll back a second time.
            If bTrans Then rollbackTrans()
            bTrans = False
            resetodbcCmd(odbcCmd, odbcDR)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTrans And process품명정리 = False Then
            rollbackTrans()
        End If
        resetodbcCmd(odbcCmd, odbcDR)
    End Function
End Class
