' Keeps one after-sales service register row in public members and moves it between those members,
' an ODBC table and a FarPoint grid. A new instance clears its members through initKey and
' initData. read레코드 fills them through get필드값, and write레코드 inserts or updates the whole row. The
' update... methods each rewrite a few columns of an existing row, found either by ID or by 접수일자
' with 접수전표번호. delete대장 deletes the linked slips through cls전표 and then flags the row as discarded
' instead of removing it. loadSpread turns the 검색조건_ members into one filtered SELECT and writes
' each result row into sheet columns numbered by COL_LIST, using strFieldList for the column
' names.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports System.Windows.Forms

''' <summary>
''' Every instance shares scrid and the table name but keeps its own row values and search settings,
''' so one object can act as a record buffer, a search driver or both.
''' </summary>
Public Class clsAS관리대장
    Public Const clsName As String = "AS관리대장"
    ''' <summary>
    ''' Shared across all instances. Each constructor call overwrites it, and delete대장 passes the
    ''' current value to cls전표 and delete전표2, so the screen id given to the most recently
    ''' constructed instance is the one used.
    ''' </summary>
    Public Shared scrid As String = ""
    ''' <summary>
    ''' Shared table name used by every statement in this class, including the CREATE TABLE. The
    ''' constraint and index names in createAS관리대장 are fixed text and do not follow this value.
    ''' </summary>
    Public Shared TBLNAME_AS관리대장 As String = "AS관리대장"

    ''' <summary>
    ''' Stores the screen id in the shared field, then clears the key members and the data members.
    ''' A new object therefore holds the same sentinels that get필드값 produces for null columns: empty
    ''' strings, zero numbers and 0001-01-01 dates.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call Me.initKey()
        Call Me.initData()
    End Sub
    ''' <summary>
    ''' Grid column order for loadSpread. Each member's value is both the sheet column index and the
    ''' index into strFieldList, so the two lists must keep the same order. Reordering one without
    ''' the other shows values under the wrong headers or reads the wrong database column.
    ''' </summary>
    Enum COL_LIST
        ID
        접수증출력여부
        거래명세서출력여부
        세금계산서출력여부
        출고완료여부
        환입완료여부
        선출고완료여부
        처리완료여부

        처리상태
        처리방법
        처리장소

        무상AS여부

        접수번호
        접수일자
        접수전표번호
        접수전표종류
        접수시간
        접수담당자
        접수장소
        접수내용

        방문예정일시

        거래처코드
        거래처명
        전화
        긴급전화
        이메일
        우편번호
        주소

        처리일시
        고장원인
        처리내용
        처리담당자

        수리비

        배송방법
        운반비부담
        운반비
        운송장번호

        출고예정일시
        출고일자
        출고시간
        출고전표번호
        출고전표종류
        출고담당자
        매출전표번호
        매출전표종류

        교체전표번호
        교체전표종류

        선출고일자
        선출고전표번호
        선출고전표종류
        선출고담당자

        환입일자
        환입전표번호
        환입전표종류
        환입담당자

        비고
        폐기여부
        폐기일시
        폐기자

        ''' <summary>
        ''' Stays last so that its value (59) equals the number of display columns that loadSpread
        ''' fills. A column added above must also be added to strFieldList at the same position.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Database column names by COL_LIST position, read in loadSpread as
    ''' dr.Item(strFieldList(col)). 사업장코드, AS환입품목처리방법, 수정일시 and 수정자 are stored but not listed here,
    ''' so they never reach the grid.
    ''' </summary>
    Public strFieldList() As String = { _
        "ID", _
        "접수증출력여부", _
        "거래명세서출력여부", _
        "세금계산서출력여부", _
        "출고완료여부", _
        "환입완료여부", _
        "선출고완료여부", _
        "처리완료여부", _
        "처리상태", _
        "처리방법", _
        "처리장소", _
        "무상AS여부", _
        "접수번호", _
        "접수일자", _
        "접수전표번호", _
        "접수전표종류", _
        "접수시간", _
        "접수담당자", _
        "접수장소", _
        "접수내용", _
        "방문예정일시", _
        "거래처코드", _
        "거래처명", _
        "전화", _
        "긴급전화", _
        "이메일", _
        "우편번호", _
        "주소", _
        "처리일시", _
        "고장원인", _
        "처리내용", _
        "처리담당자", _
        "수리비", _
        "배송방법", _
        "운반비부담", _
        "운반비", _
        "운송장번호", _
        "출고예정일시", _
        "출고일자", _
        "출고시간", _
        "출고전표번호", _
        "출고전표종류", _
        "출고담당자", _
        "매출전표번호", _
        "매출전표종류", _
        "교체전표번호", _
        "교체전표종류", _
        "선출고일자", _
        "선출고전표번호", _
        "선출고전표종류", _
        "선출고담당자", _
        "환입일자", _
        "환입전표번호", _
        "환입전표종류", _
        "환입담당자", _
        "비고", _
        "폐기여부", _
        "폐기일시", _
        "폐기자"}

    ''' <summary>
    ''' Identity value assigned by the database. 0 means the row has not been loaded or saved yet.
    ''' The ID-keyed update and get methods return False without running SQL when it is 0.
    ''' </summary>
    Public ID As Integer
    Public 사업장코드 As String
    ''' <summary>
    ''' Built inside write레코드's INSERT from the 접수일자 prefix and a counter. write레코드 does not read it
    ''' back, so this member is filled only when get필드값 loads the row.
    ''' </summary>
    Public 접수번호 As String
    ''' <summary>
    ''' Together with 접수전표번호, this is the key that write레코드, read레코드, delete대장 and the slip update
    ''' methods use to find the row. All date members use 0001-01-01 as the unset value.
    ''' </summary>
    Public 접수일자 As Date
    Public 접수전표번호 As Integer
    Public 접수전표종류 As String
    Public 접수시간 As Date
    Public 접수담당자 As String
    Public 접수장소 As String
    Public 접수내용 As String
    Public 처리장소 As String
    Public 방문예정일시 As Date
    Public 출고예정일시 As Date
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 전화 As String
    Public 긴급전화 As String
    Public 이메일 As String
    Public 우편번호 As String
    Public 주소 As String
    Public 처리상태 As String
    Public 처리완료여부 As String
    Public 처리일시 As Date
    Public 고장원인 As String
    Public 처리방법 As String
    Public 처리내용 As String
    Public 처리담당자 As String
    Public 무상AS여부 As String
    ''' <summary>
    ''' 수리비 and 운반비 are put into SQL as literal text through CStr instead of as parameters, in the
    ''' INSERT, in the UPDATE and in update처리완료여부.
    ''' </summary>
    Public 수리비 As Double
    Public 배송방법 As String
    Public 운반비부담 As String
    Public 운반비 As Double
    Public 운송장번호 As String
    Public 출고완료여부 As String
    Public 출고일자 As Date
    Public 출고시간 As Date
    Public 출고전표번호 As Integer
    Public 출고전표종류 As String
    Public 출고담당자 As String
    Public 매출전표번호 As Integer
    Public 매출전표종류 As String
    Public 교체전표번호 As Integer
    Public 교체전표종류 As String
    Public 선출고완료여부 As String
    Public 선출고일자 As Date
    Public 선출고전표번호 As Integer
    Public 선출고전표종류 As String
    Public 선출고담당자 As String
    Public 환입완료여부 As String
    Public 환입일자 As Date
    Public 환입전표번호 As Integer
    Public 환입전표종류 As String
    Public 환입담당자 As String
    ''' <summary>
    ''' Read by get필드값, written by write레코드 and copied by copyTo. It is not in strFieldList, so the
    ''' grid never shows it.
    ''' </summary>
    Public AS환입품목처리방법 As String
    Public 비고 As String
    Public 접수증출력여부 As String
    Public 거래명세서출력여부 As String
    Public 세금계산서출력여부 As String
    ''' <summary>
    ''' Set to Now, together with 수정자, only when write레코드 updates an existing row. The INSERT does
    ''' not name this column.
    ''' </summary>
    Public 수정일시 As Date
    Public 수정자 As String
    Public 폐기여부 As String
    ''' <summary>
    ''' Overwritten with Now by update폐기여부 and delete대장 just before they mark a row as discarded.
    ''' </summary>
    Public 폐기일시 As Date
    Public 폐기자 As String

    ''' <summary>
    ''' Resets only the members that identify a row (ID, 사업장코드, 접수번호, date, slip number and
    ''' customer) and leaves the data members alone. The constructor calls it before initData.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        사업장코드 = ""
        접수번호 = ""
        접수일자 = Date.Parse("0001-01-01")
        접수전표번호 = 0
        거래처코드 = ""
        거래처명 = ""
    End Sub
    ''' <summary>
    ''' Returns every non-key member to its blank default: empty strings, zero amounts and slip
    ''' numbers, 0001-01-01 dates, and "N" for the print and discard flags.
    ''' </summary>
    Public Sub initData()
        Me.접수전표종류 = ""
        Me.접수시간 = Date.Parse("0001-01-01 00:00:00")
        Me.접수담당자 = ""
        Me.접수장소 = ""
        Me.접수내용 = ""

        Me.전화 = ""
        Me.긴급전화 = ""
        Me.이메일 = ""
        Me.우편번호 = ""
        Me.주소 = ""
        Me.비고 = ""

        ' Unlike most members, 처리장소 starts as the code "1" and not as empty, so a new record saved
        ' without touching it stores that code.
        Me.처리장소 = "1"
        Me.방문예정일시 = Date.Parse("0001-01-01 00:00:00")
        Me.출고예정일시 = Date.Parse("0001-01-01 00:00:00")
        Me.처리상태 = ""
        Me.처리완료여부 = ""
        Me.처리일시 = Date.Parse("0001-01-01 00:00:00")
        Me.고장원인 = ""
        Me.처리방법 = ""
        Me.처리내용 = ""
        Me.처리담당자 = ""
        Me.무상AS여부 = ""
        Me.수리비 = 0

        Me.배송방법 = ""
        ' 운반비부담 also starts with the code "1", so a record saved without touching it stores that
        ' code.
        Me.운반비부담 = "1"
        Me.운반비 = 0
        Me.운송장번호 = ""
        Me.출고완료여부 = ""
        Me.출고일자 = Date.Parse("0001-01-01")
        Me.출고시간 = Date.Parse("0001-01-01 00:00:00")
        Me.출고전표번호 = 0
        Me.출고전표종류 = ""
        Me.출고담당자 = ""
        Me.매출전표번호 = 0
        Me.매출전표종류 = ""
        Me.교체전표번호 = 0
        Me.교체전표종류 = ""

        Me.선출고완료여부 = ""
        Me.선출고일자 = Date.Parse("0001-01-01")
        Me.선출고전표번호 = 0
        Me.선출고전표종류 = ""
        Me.선출고담당자 = ""

        Me.환입완료여부 = ""
        Me.환입일자 = Date.Parse("0001-01-01")
        Me.환입전표번호 = 0
        Me.환입전표종류 = ""
        Me.환입담당자 = ""

        Me.AS환입품목처리방법 = "2"   '폐기

        ' These flags start at "N". write레코드's INSERT writes 'N' for the three print flags and for
        ' 폐기여부 whatever the members hold, so only the UPDATE-free setters change them in the
        ' table.
        Me.접수증출력여부 = "N"
        Me.거래명세서출력여부 = "N"
        Me.세금계산서출력여부 = "N"
        Me.수정일시 = Date.Parse("0001-01-01 00:00:00")
        Me.수정자 = ""
        Me.폐기여부 = "N"
        Me.폐기일시 = Date.Parse("0001-01-01 00:00:00")
        Me.폐기자 = ""
    End Sub
    ''' <summary>
    ''' Runs each string member through EStr with its FLD_LEN_ constant. Every write method except
    ''' update폐기여부 and the print-flag setters calls it first. The constants equal the declared
    ''' column widths in createAS관리대장, for example 전화 32 and 우편번호 7. 접수번호 is skipped because the
    ''' INSERT builds it. Dates and numbers are not passed through EStr.
    ''' </summary>
    Private Sub check필드값()
        Me.사업장코드 = EStr(Me.사업장코드, Me.FLD_LEN_사업장코드)
        Me.접수전표종류 = EStr(Me.접수전표종류, Me.FLD_LEN_접수전표종류)
        Me.접수담당자 = EStr(Me.접수담당자, Me.FLD_LEN_접수담당자)
        Me.접수장소 = EStr(Me.접수장소, Me.FLD_LEN_접수장소)
        Me.접수내용 = EStr(Me.접수내용, Me.FLD_LEN_접수내용)

        Me.거래처코드 = EStr(Me.거래처코드, Me.FLD_LEN_거래처코드)
        Me.거래처명 = EStr(Me.거래처명, Me.FLD_LEN_거래처명)
        Me.전화 = EStr(Me.전화, Me.FLD_LEN_전화)
        Me.긴급전화 = EStr(Me.긴급전화, Me.FLD_LEN_긴급전화)
        Me.이메일 = EStr(Me.이메일, Me.FLD_LEN_이메일)
        Me.우편번호 = EStr(Me.우편번호, Me.FLD_LEN_우편번호)
        Me.주소 = EStr(Me.주소, Me.FLD_LEN_주소)

        Me.처리장소 = EStr(Me.처리장소, Me.FLD_LEN_처리장소)
        Me.처리상태 = EStr(Me.처리상태, Me.FLD_LEN_처리상태)
        Me.처리완료여부 = EStr(Me.처리완료여부, Me.FLD_LEN_처리완료여부)
        Me.처리방법 = EStr(Me.처리방법, Me.FLD_LEN_처리방법)
        Me.고장원인 = EStr(Me.고장원인, Me.FLD_LEN_고장원인)
        Me.처리내용 = EStr(Me.처리내용, Me.FLD_LEN_처리내용)
        Me.처리담당자 = EStr(Me.처리담당자, Me.FLD_LEN_처리담당자)

        Me.배송방법 = EStr(Me.배송방법, Me.FLD_LEN_배송방법)
        Me.운반비부담 = EStr(Me.운반비부담, Me.FLD_LEN_운반비부담)
        Me.운송장번호 = EStr(Me.운송장번호, Me.FLD_LEN_운송장번호)

        Me.출고완료여부 = EStr(Me.출고완료여부, Me.FLD_LEN_출고완료여부)
        Me.출고전표종류 = EStr(Me.출고전표종류, Me.FLD_LEN_출고전표종류)
        Me.출고담당자 = EStr(Me.출고담당자, Me.FLD_LEN_출고담당자)
        Me.매출전표종류 = EStr(Me.매출전표종류, Me.FLD_LEN_매출전표종류)
        Me.교체전표종류 = EStr(Me.교체전표종류, Me.FLD_LEN_교체전표종류)

        Me.선출고완료여부 = EStr(Me.선출고완료여부, Me.FLD_LEN_선출고완료여부)
        Me.선출고담당자 = EStr(Me.선출고담당자, Me.FLD_LEN_선출고담당자)

        Me.환입완료여부 = EStr(Me.환입완료여부, Me.FLD_LEN_환입완료여부)
        Me.환입담당자 = EStr(Me.환입담당자, Me.FLD_LEN_환입담당자)

        Me.AS환입품목처리방법 = EStr(Me.AS환입품목처리방법, Me.FLD_LEN_AS환입품목처리방법)
        Me.비고 = EStr(Me.비고, Me.FLD_LEN_비고)

        Me.접수증출력여부 = EStr(Me.접수증출력여부, Me.FLD_LEN_접수증출력여부)
        Me.거래명세서출력여부 = EStr(Me.거래명세서출력여부, Me.FLD_LEN_거래명세서출력여부)
        Me.세금계산서출력여부 = EStr(Me.세금계산서출력여부, Me.FLD_LEN_세금계산서출력여부)

        Me.수정자 = EStr(Me.수정자, Me.FLD_LEN_수정자)
        Me.폐기여부 = EStr(Me.폐기여부, Me.FLD_LEN_폐기여부)
        Me.폐기자 = EStr(Me.폐기자, Me.FLD_LEN_폐기자)
    End Sub

    ''' <summary>
    ''' Creates the table and its 접수번호 index. The scrid parameter hides the shared field and is what
    ''' g_canDoQuery checks. If that check fails, the user gets a retry message and False is
    ''' returned. Any exception from the two statements, for example when the table already exists,
    ''' is caught without a message and True is still returned. Callers therefore see True whether
    ''' or not the table was created.
    ''' </summary>
    Public Shared Function createAS관리대장(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' setodbcCmd prepares cmd and rd. From here the only ways out are normal flow and the
            ' Catch, and both reach resetodbcCmd after End Try.
            Call setodbcCmd(cmd, rd)
            Dim strSQL As String = "CREATE TABLE " + TBLNAME_AS관리대장 + vbCrLf
            strSQL = strSQL + "(" + vbCrLf
            ' ID is the auto-numbered column. "MYSQL" gets AUTO_INCREMENT, and any other DB종류
            ' value gets IDENTITY(1,1). write레코드 reads the generated value back after each insert.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL + "ID           INTEGER NOT NULL AUTO_INCREMENT," + vbCrLf
            Else
                strSQL = strSQL + "ID         INTEGER IDENTITY(1,1) NOT NULL," + vbCrLf
            End If

            strSQL = strSQL + "사업장코드     VARCHAR (10) NOT NULL DEFAULT ''," + vbCrLf
            ' Eight characters: the four-character date prefix from getPrefix접수번호 plus a
            ' four-digit counter built in write레코드.
            strSQL = strSQL + "접수번호        VARCHAR (8) NULL DEFAULT ''," + vbCrLf


            strSQL = strSQL + "접수일자       datetime NOT NULL ," + vbCrLf
            strSQL = strSQL + "접수전표번호   int NOT NULL DEFAULT 0," + vbCrLf
            strSQL = strSQL + "접수전표종류   VARCHAR (2) NULL ," + vbCrLf
            strSQL = strSQL + "접수시간       datetime NULL ," + vbCrLf

            strSQL = strSQL + "접수담당자     VARCHAR (32) NULL ," + vbCrLf
            strSQL = strSQL + "접수장소       VARCHAR (64) NULL ," + vbCrLf
            strSQL = strSQL + "접수내용       VARCHAR (255) NULL ," + vbCrLf

            strSQL = strSQL + "거래처코드     VARCHAR (32) NOT NULL DEFAULT ''," + vbCrLf
            strSQL = strSQL + "거래처명       VARCHAR (32) NOT NULL DEFAULT ''," + vbCrLf
            strSQL = strSQL + "전화           VARCHAR (32) NULL ," + vbCrLf
            strSQL = strSQL + "긴급전화       VARCHAR (32) NULL ," + vbCrLf
            strSQL = strSQL + "이메일         VARCHAR (128) NULL ," + vbCrLf
            strSQL = strSQL + "우편번호       VARCHAR (7) NULL ," + vbCrLf
            strSQL = strSQL + "주소           VARCHAR (255) NULL ," + vbCrLf

            strSQL = strSQL + "처리장소       CHAR (2) NULL ," + vbCrLf
            strSQL = strSQL + "처리상태       CHAR (2) NULL ," + vbCrLf
            strSQL = strSQL + "처리완료여부   CHAR (1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "처리일시       datetime NULL ," + vbCrLf

            strSQL = strSQL + "고장원인       VARCHAR (255) NULL ," + vbCrLf
            strSQL = strSQL + "처리방법       CHAR (2) NULL ," + vbCrLf
            strSQL = strSQL + "처리내용       VARCHAR (255) NULL ," + vbCrLf
            strSQL = strSQL + "처리담당자     VARCHAR (32) NULL ," + vbCrLf

            strSQL = strSQL + "무상AS여부      CHAR (1) NULL DEFAULT 'N'," + vbCrLf
            ' g_strFloat supplies the column type and whatever follows it. No comma is added here,
            ' so the statement parses only if that text ends with one. The same holds for 운반비
            ' below.
            strSQL = strSQL + "수리비         " + g_strFloat + vbCrLf

            strSQL = strSQL + "배송방법       CHAR (2) NULL ," + vbCrLf
            strSQL = strSQL + "운반비부담     CHAR (1) NULL ," + vbCrLf
            strSQL = strSQL + "운반비         " + g_strFloat + vbCrLf
            strSQL = strSQL + "운송장번호     VARCHAR (64) NULL ," + vbCrLf

            strSQL = strSQL + "출고완료여부   CHAR (1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "방문예정일시   datetime NULL ," + vbCrLf
            strSQL = strSQL + "출고예정일시   datetime NULL ," + vbCrLf
            strSQL = strSQL + "출고일자       datetime NULL ," + vbCrLf
            strSQL = strSQL + "출고시간       datetime NULL ," + vbCrLf

            strSQL = strSQL + "출고전표번호   int null," + vbCrLf
            strSQL = strSQL + "출고전표종류   VARCHAR(2) null," + vbCrLf
            strSQL = strSQL + "출고담당자     VARCHAR (32) NULL ," + vbCrLf

            strSQL = strSQL + "매출전표번호   int null," + vbCrLf
            strSQL = strSQL + "매출전표종류   VARCHAR(2) null," + vbCrLf
            strSQL = strSQL + "교체전표번호   int null," + vbCrLf
            strSQL = strSQL + "교체전표종류   VARCHAR(2) null," + vbCrLf

            strSQL = strSQL + "선출고완료여부   CHAR (1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "선출고일자       datetime NULL ," + vbCrLf
            strSQL = strSQL + "선출고전표번호 int null," + vbCrLf
            strSQL = strSQL + "선출고전표종류 VARCHAR(2) null," + vbCrLf
            strSQL = strSQL + "선출고담당자     VARCHAR (32) NULL ," + vbCrLf

            strSQL = strSQL + "환입완료여부   CHAR (1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "환입일자       datetime NULL ," + vbCrLf
            strSQL = strSQL + "환입전표번호   int null," + vbCrLf
            strSQL = strSQL + "환입전표종류   VARCHAR(2) null," + vbCrLf
            strSQL = strSQL + "환입담당자     VARCHAR (32) NULL ," + vbCrLf

            strSQL = strSQL + "AS환입품목처리방법 CHAR (1) NULL ," + vbCrLf
            strSQL = strSQL + "비고           VARCHAR (128) NULL ," + vbCrLf

            strSQL = strSQL + "접수증출력여부 CHAR(1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "거래명세서출력여부 CHAR(1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "세금계산서출력여부 CHAR(1) NULL DEFAULT 'N'," + vbCrLf

            strSQL = strSQL + "수정일시       datetime NULL ," + vbCrLf
            strSQL = strSQL + "수정자         VARCHAR (32) NULL ," + vbCrLf

            strSQL = strSQL + "폐기여부       VARCHAR (1) NULL DEFAULT 'N'," + vbCrLf
            strSQL = strSQL + "폐기일시       datetime NULL ," + vbCrLf
            strSQL = strSQL + "폐기자         VARCHAR (32) NULL ," + vbCrLf

            ' The primary key spans 접수일자, 접수전표번호, 거래처코드 and 거래처명, while lookups in this class use
            ' only the first two. ID gets its own UNIQUE constraint. g_strCHARSET is appended
            ' after the closing parenthesis as table options.
            strSQL = strSQL + "CONSTRAINT PK_AS관리대장 PRIMARY KEY (접수일자, 접수전표번호, 거래처코드, 거래처명)," + vbCrLf
            strSQL = strSQL + "CONSTRAINT U1_AS관리대장 UNIQUE (ID)" + vbCrLf
            strSQL = strSQL + ") " + g_strCHARSET + vbCrLf
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Index on 접수번호. write레코드 scans it with LIKE 'prefix%' and MAX on every insert, and
            ' the keyword search in loadSpread also matches on it.
            strSQL = "CREATE INDEX IDX1_AS관리대장 ON " + TBLNAME_AS관리대장 + vbCrLf
            strSQL = strSQL + "(접수번호)"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        Call resetodbcCmd(cmd, rd)
        Return ret
    End Function
    ''' <summary>
    ''' Passes the table name and a local that starts at 0 to cls일련번호발행대장.get일련번호, then returns
    ''' whatever that local holds after the call.
    ''' </summary>
    Public Shared Function get일련번호(ByVal str테이블명 As String) As Integer
        Dim 일련번호 As Integer = 0
        cls일련번호발행대장.get일련번호(str테이블명, 일련번호)
        Return 일련번호
    End Function
    ''' <summary>
    ''' Builds the four-character prefix of 접수번호 from a date: a year letter, a month letter and a
    ''' two-digit day.
    ''' </summary>
    Public Function getPrefix접수번호(ByVal dt기준일자 As Date) As String
        Dim year As Integer
        Dim month As Integer
        Dim day As Integer
        ' The year is counted from 2006. An offset of 25 or more is reduced by 25 once, so years
        ' 25 apart get the same letter.
        year = dt기준일자.Year - 2006
        If year >= 25 Then year = year - 25

        month = dt기준일자.Month
        day = dt기준일자.Day
        ' Example: 2010-03-07 gives year 4 -> 'E', month 3 -> 'C' and day "07", so the prefix is
        ' "EC07". 2031-03-07 gives 25, reduced to 0 -> 'A', so the prefix is "AC07". Months 1 to
        ' 12 map to 'A' to 'L'.
        Return Chr(65 + year) + Chr(64 + month) + Format(day, "00")
    End Function

    ''' <summary>
    ''' Saves the whole member set as one row. It looks for an existing row, then either INSERTs or
    ''' UPDATEs, and after an insert reads the new ID back. With b전표번호갱신, the row is found by ID and
    ''' its 접수일자 and 접수전표번호 are overwritten, so a record can move to another slip. Otherwise the
    ''' current 접수일자 and 접수전표번호 locate it. Any error is rethrown as a new Exception carrying the
    ''' original text, so callers see either True or an exception.
    ''' </summary>
    Public Function write레코드(Optional ByVal b전표번호갱신 As Boolean = False) As Boolean
        Dim ret As Boolean = False
        Dim creating As Boolean = True
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim strSQL As String
        Try
            Call setodbcCmd(cmd, rd)
            ' Applies the width checks before any value is copied into SQL text or into
            ' parameters.
            Call check필드값()

            ' Existence test. Only whether a row comes back matters, so selecting ID is enough.
            ' The WHERE here must match the WHERE of the UPDATE below.
            strSQL = "SELECT ID FROM " + TBLNAME_AS관리대장
            If b전표번호갱신 Then
                strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            Else
                strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
                strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)
            End If
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                creating = False
            End If
            rd.Close()
            ' OdbcCommand binds '?' placeholders by position, not by the names given to
            ' AddWithValue. The list must be empty before the INSERT or UPDATE adds its values in
            ' placeholder order.
            cmd.Parameters.Clear()

            If creating Then
                strSQL = "INSERT INTO " + TBLNAME_AS관리대장
                strSQL = strSQL + "("
                strSQL = strSQL + "사업장코드, 접수번호, 접수일자, 접수전표번호, 접수전표종류"
                strSQL = strSQL + ", 접수시간, 접수담당자, 접수장소, 접수내용"
                strSQL = strSQL + ", 거래처코드, 거래처명, 전화, 긴급전화, 이메일, 우편번호, 주소"
                strSQL = strSQL + ", 처리장소, 처리상태, 처리완료여부"
                ' The columns that depend on completion (처리일시, 출고일자 with 출고시간, 선출고일자 and 환입일자) are
                ' named only when their flag is "Y". The VALUES part below adds the matching
                ' literals under the same tests, so both lists stay the same length.
                If 처리완료여부 = "Y" Then
                    strSQL = strSQL + ", 처리일시"
                End If
                strSQL = strSQL + ", 고장원인, 처리방법, 처리내용, 처리담당자"
                strSQL = strSQL + ", 무상AS여부"
                strSQL = strSQL + ", 수리비"
                strSQL = strSQL + ", 배송방법, 운반비부담, 운반비, 운송장번호"
                strSQL = strSQL + ", 방문예정일시, 출고예정일시, 출고완료여부"
                If 출고완료여부 = "Y" Then
                    strSQL = strSQL + ", 출고일자, 출고시간"
                End If
                strSQL = strSQL + ", 출고전표번호, 출고전표종류, 출고담당자"
                strSQL = strSQL + ", 매출전표번호, 매출전표종류"
                strSQL = strSQL + ", 교체전표번호, 교체전표종류"

                strSQL = strSQL + ", 선출고완료여부"
                If 선출고완료여부 = "Y" Then
                    strSQL = strSQL + ", 선출고일자"
                End If
                strSQL = strSQL + ", 선출고전표번호, 선출고전표종류, 선출고담당자"

                strSQL = strSQL + ", 환입완료여부"
                If 환입완료여부 = "Y" Then
                    strSQL = strSQL + ", 환입일자"
                End If
                strSQL = strSQL + ", 환입전표번호, 환입전표종류, 환입담당자"

                strSQL = strSQL + ", AS환입품목처리방법"

                strSQL = strSQL + ", 비고, 접수증출력여부, 거래명세서출력여부, 세금계산서출력여부"
                strSQL = strSQL + ", 폐기여부"
                strSQL = strSQL + ")"

                ' INSERT ... SELECT: the values come from one aggregate query over the rows that
                ' share this date's prefix. An aggregate without GROUP BY returns exactly one row
                ' even when nothing matches, so one row is inserted in every case. MAX(접수번호) is
                ' NULL when nothing matches.
                strSQL = strSQL + " (SELECT"

                ' Each '?' below pairs with the next AddWithValue call in order. Moving a
                ' placeholder without its AddWithValue shifts every later value into the wrong
                ' column.
                strSQL = strSQL + " ?"
                cmd.Parameters.AddWithValue("사업장코드", Me.사업장코드)

                ' The new 접수번호 is the prefix plus the next four-digit counter for that prefix.
                ' With no earlier numbers it is the prefix + "0001". Otherwise it is characters 5
                ' to 8 of the largest existing number, plus one. Example: a largest value of
                ' "EC070012" gives 12 + 1 = 13, padded to "0013", so "EC070013".
                strSQL = strSQL + ", CASE WHEN MAX(접수번호) IS NULL THEN '" + getPrefix접수번호(Me.접수일자) + "0001'"
                If g_작업환경.DB종류 = "MSSQL" Then
                    ' MSSQL form: STR(n, 4, 0) right-aligns the number in four characters, and
                    ' REPLACE turns the leading spaces into zeros, e.g. 13 -> '  13' -> '0013'.
                    strSQL = strSQL + "    ELSE '" + getPrefix접수번호(Me.접수일자) + "'+REPLACE(STR(CONVERT(INT, SUBSTRING(MAX(접수번호), 5, 4)) + 1, 4, 0),' ','0') END"
                Else
                    ' The same four-digit zero padding, done with LPAD and joined with CONCAT (MySQL's + adds numbers).
                    strSQL = strSQL + "    ELSE CONCAT('" + getPrefix접수번호(Me.접수일자) + "', LPAD(CAST(CAST(SUBSTRING(MAX(접수번호), 5, 4) AS UNSIGNED) + 1 AS CHAR(4)), 4,'0')) END"
                End If

                ' 접수일자 and 접수전표번호 go in as literal text. ToShortDateString follows the current
                ' culture's short date pattern, the same form every lookup of this row uses.
                strSQL = strSQL + "," + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
                strSQL = strSQL + "," + CStr(Me.접수전표번호)
                strSQL = strSQL + ",?"
                cmd.Parameters.AddWithValue("접수전표종류", Me.접수전표종류)
                ' ToString("u") gives yyyy-MM-dd HH:mm:ss followed by Z and does not convert the
                ' time zone. Removing the Z leaves a plain date-time literal such as 2010-03-07
                ' 14:05:00.
                strSQL = strSQL + "," + DATE_QT + Me.접수시간.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ",?,?,?"
                cmd.Parameters.AddWithValue("접수담당자", Me.접수담당자)
                cmd.Parameters.AddWithValue("접수장소", Me.접수장소)
                cmd.Parameters.AddWithValue("접수내용", Me.접수내용)
                strSQL = strSQL + ",?,?,?,?,?"
                cmd.Parameters.AddWithValue("거래처코드", Me.거래처코드)
                cmd.Parameters.AddWithValue("거래처명", Me.거래처명)
                cmd.Parameters.AddWithValue("전화", Me.전화)
                cmd.Parameters.AddWithValue("긴급전화", Me.긴급전화)
                cmd.Parameters.AddWithValue("이메일", Me.이메일)
                strSQL = strSQL + ",?,?"
                cmd.Parameters.AddWithValue("우편번호", Me.우편번호)
                cmd.Parameters.AddWithValue("주소", Me.주소)

                strSQL = strSQL + ",?,?,?"
                cmd.Parameters.AddWithValue("처리장소", Me.처리장소)
                cmd.Parameters.AddWithValue("처리상태", Me.처리상태)
                cmd.Parameters.AddWithValue("처리완료여부", Me.처리완료여부)
                If 처리완료여부 = "Y" Then
                    strSQL = strSQL + "," + DATE_QT + Me.처리일시.ToString("u").Replace("Z", "") + DATE_QT
                End If
                strSQL = strSQL + ", ?, ?, ?, ?"
                cmd.Parameters.AddWithValue("고장원인", Me.고장원인)
                cmd.Parameters.AddWithValue("처리방법", Me.처리방법)
                cmd.Parameters.AddWithValue("처리내용", Me.처리내용)
                cmd.Parameters.AddWithValue("처리담당자", Me.처리담당자)
                strSQL = strSQL + ", ?"
                cmd.Parameters.AddWithValue("무상AS여부", Me.무상AS여부)


                strSQL = strSQL + ", " + CStr(Me.수리비)
                strSQL = strSQL + ", ?, ?," + CStr(Me.운반비) + ",?"
                cmd.Parameters.AddWithValue("배송방법", Me.배송방법)
                cmd.Parameters.AddWithValue("운반비부담", Me.운반비부담)
                cmd.Parameters.AddWithValue("운송장번호", Me.운송장번호)

                strSQL = strSQL + "," + DATE_QT + Me.방문예정일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + "," + DATE_QT + Me.출고예정일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ",?"
                cmd.Parameters.AddWithValue("출고완료여부", Me.출고완료여부)
                If 출고완료여부 = "Y" Then
                    strSQL = strSQL + ", " + DATE_QT + Me.출고일자.ToShortDateString + DATE_QT
                    strSQL = strSQL + ", " + DATE_QT + Me.출고시간.ToString("u").Replace("Z", "") + DATE_QT
                End If
                strSQL = strSQL + ", " + CStr(Me.출고전표번호) + ", ?, ?"
                cmd.Parameters.AddWithValue("출고전표종류", Me.출고전표종류)
                cmd.Parameters.AddWithValue("출고담당자", Me.출고담당자)

                strSQL = strSQL + ", " + CStr(Me.매출전표번호) + ", ?"
                cmd.Parameters.AddWithValue("매출전표종류", Me.매출전표종류)

                strSQL = strSQL + ", " + CStr(Me.교체전표번호) + ", ?"
                cmd.Parameters.AddWithValue("교체전표종류", Me.교체전표종류)

                strSQL = strSQL + ",?"
                cmd.Parameters.AddWithValue("선출고완료여부", Me.선출고완료여부)
                If 선출고완료여부 = "Y" Then
                    strSQL = strSQL + ", " + DATE_QT + Me.선출고일자.ToShortDateString + DATE_QT
                End If
                strSQL = strSQL + ", " + CStr(Me.선출고전표번호) + ", ?, ?"
                cmd.Parameters.AddWithValue("선출고전표종류", Me.선출고전표종류)
                cmd.Parameters.AddWithValue("선출고담당자", Me.선출고담당자)

                strSQL = strSQL + ",?"
                cmd.Parameters.AddWithValue("환입완료여부", Me.환입완료여부)
                If 환입완료여부 = "Y" Then
                    strSQL = strSQL + ", " + DATE_QT + Me.환입일자.ToShortDateString + DATE_QT
                End If
                strSQL = strSQL + ", " + CStr(Me.환입전표번호) + ", ?, ?"
                cmd.Parameters.AddWithValue("환입전표종류", Me.환입전표종류)
                cmd.Parameters.AddWithValue("환입담당자", Me.환입담당자)

                strSQL = strSQL + ",?"
                cmd.Parameters.AddWithValue("AS환입품목처리방법", Me.AS환입품목처리방법)

                ' After 비고, the three print flags are written as 'N', and the final 'N' below
                ' fills 폐기여부. A new row therefore always starts as not printed and not discarded.
                strSQL = strSQL + ",?, 'N', 'N', 'N'"
                cmd.Parameters.AddWithValue("비고", Me.비고)
                strSQL = strSQL + ",'N'"
                strSQL = strSQL + " FROM " + TBLNAME_AS관리대장
                ' Limiting the aggregate to rows whose 접수번호 starts with this prefix makes the
                ' counter restart at 0001 for each prefix, that is for each 접수일자, apart from dates
                ' 25 years apart that share a prefix.
                strSQL = strSQL + " WHERE 접수번호 LIKE '" + getPrefix접수번호(Me.접수일자) + "%'"

                strSQL = strSQL + ")"

            Else
                ' The update path puts the modification time and the current worker name into the
                ' members before they are written.
                Me.수정일시 = Now
                Me.수정자 = g_작업환경.작업자명

                ' The UPDATE rewrites the data columns but leaves 접수번호, the print flags and the
                ' discard columns as stored. Those have their own methods.
                strSQL = "UPDATE " + TBLNAME_AS관리대장
                strSQL = strSQL + " SET "
                strSQL = strSQL + " 사업장코드=?"
                cmd.Parameters.AddWithValue("사업장코드", Me.사업장코드)

                strSQL = strSQL + ", 접수시간=" + DATE_QT + Me.접수시간.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 접수담당자=?"
                cmd.Parameters.AddWithValue("접수담당자", Me.접수담당자)
                strSQL = strSQL + ", 접수장소=?"
                cmd.Parameters.AddWithValue("접수장소", Me.접수장소)
                strSQL = strSQL + ", 접수내용=?"
                cmd.Parameters.AddWithValue("접수내용", Me.접수내용)

                strSQL = strSQL + ", 거래처코드=?"
                cmd.Parameters.AddWithValue("거래처코드", Me.거래처코드)
                strSQL = strSQL + ", 거래처명=?"
                cmd.Parameters.AddWithValue("거래처명", Me.거래처명)
                strSQL = strSQL + ", 전화=?"
                cmd.Parameters.AddWithValue("전화", Me.전화)
                strSQL = strSQL + ", 긴급전화=?"
                cmd.Parameters.AddWithValue("긴급전화", Me.긴급전화)
                strSQL = strSQL + ", 이메일=?"
                cmd.Parameters.AddWithValue("이메일", Me.이메일)
                strSQL = strSQL + ", 우편번호=?"
                cmd.Parameters.AddWithValue("우편번호", Me.우편번호)
                strSQL = strSQL + ", 주소=?"
                cmd.Parameters.AddWithValue("주소", Me.주소)

                strSQL = strSQL + ", 처리장소=?"
                cmd.Parameters.AddWithValue("처리장소", Me.처리장소)
                strSQL = strSQL + ", 처리상태=?"
                cmd.Parameters.AddWithValue("처리상태", Me.처리상태)
                strSQL = strSQL + ", 처리완료여부=?"
                cmd.Parameters.AddWithValue("처리완료여부", Me.처리완료여부)

                ' As in the insert, 처리일시 and the shipment date and time are written only when
                ' their flag is "Y". Clearing a flag therefore leaves the old stored date in
                ' place.
                If 처리완료여부 = "Y" Then
                    strSQL = strSQL + ", 처리일시=" + DATE_QT + Me.처리일시.ToString("u").Replace("Z", "") + DATE_QT
                End If
                strSQL = strSQL + ", 고장원인=?"
                cmd.Parameters.AddWithValue("고장원인", Me.고장원인)
                strSQL = strSQL + ", 처리방법=?"
                cmd.Parameters.AddWithValue("처리방법", Me.처리방법)
                strSQL = strSQL + ", 처리내용=?"
                cmd.Parameters.AddWithValue("처리내용", Me.처리내용)
                strSQL = strSQL + ", 처리담당자=?"
                cmd.Parameters.AddWithValue("처리담당자", Me.처리담당자)
                strSQL = strSQL + ", 무상AS여부=?"
                cmd.Parameters.AddWithValue("무상AS여부", Me.무상AS여부)

                strSQL = strSQL + ", 수리비=" + CStr(Me.수리비)

                strSQL = strSQL + ", 배송방법=?"
                cmd.Parameters.AddWithValue("배송방법", Me.배송방법)
                strSQL = strSQL + ", 운반비부담=?"
                cmd.Parameters.AddWithValue("운반비부담", Me.운반비부담)
                strSQL = strSQL + ", 운반비=" + CStr(Me.운반비)
                strSQL = strSQL + ", 운송장번호=?"
                cmd.Parameters.AddWithValue("운송장번호", Me.운송장번호)

                strSQL = strSQL + ", 출고완료여부=?"
                cmd.Parameters.AddWithValue("출고완료여부", Me.출고완료여부)
                strSQL = strSQL + ", 방문예정일시=" + DATE_QT + Me.방문예정일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 출고예정일시=" + DATE_QT + Me.출고예정일시.ToString("u").Replace("Z", "") + DATE_QT

                If 출고완료여부 = "Y" Then
                    strSQL = strSQL + ", 출고일자=" + DATE_QT + Me.출고일자.ToShortDateString + DATE_QT
                    strSQL = strSQL + ", 출고시간=" + DATE_QT + Me.출고시간.ToString("u").Replace("Z", "") + DATE_QT
                End If
                strSQL = strSQL + ", 출고전표번호=" + CStr(Me.출고전표번호)
                strSQL = strSQL + ", 출고전표종류=?"
                cmd.Parameters.AddWithValue("출고전표종류", Me.출고전표종류)
                strSQL = strSQL + ", 출고담당자=?"
                cmd.Parameters.AddWithValue("출고담당자", Me.출고담당자)

                strSQL = strSQL + ", 매출전표번호=" + CStr(Me.매출전표번호)
                strSQL = strSQL + ", 매출전표종류=?"
                cmd.Parameters.AddWithValue("매출전표종류", Me.매출전표종류)
                strSQL = strSQL + ", 교체전표번호=" + CStr(Me.교체전표번호)
                strSQL = strSQL + ", 교체전표종류=?"
                cmd.Parameters.AddWithValue("교체전표종류", Me.교체전표종류)

                strSQL = strSQL + ", 선출고완료여부=?"
                cmd.Parameters.AddWithValue("선출고완료여부", Me.선출고완료여부)
                ' Here 선출고일자 and 환입일자 are written when their slip number is nonzero, not when the
                ' 완료여부 flag is "Y" as in the insert.
                If Me.선출고전표번호 <> 0 Then
                    strSQL = strSQL + ", 선출고일자=" + DATE_QT + Me.선출고일자.ToShortDateString + DATE_QT
                End If
                strSQL = strSQL + ", 선출고전표번호=" + CStr(Me.선출고전표번호)
                strSQL = strSQL + ", 선출고전표종류=?"
                cmd.Parameters.AddWithValue("선출고전표종류", Me.선출고전표종류)
                strSQL = strSQL + ", 선출고담당자=?"
                cmd.Parameters.AddWithValue("선출고담당자", Me.선출고담당자)

                strSQL = strSQL + ", 환입완료여부=?"
                cmd.Parameters.AddWithValue("환입완료여부", Me.환입완료여부)
                If Me.환입전표번호 <> 0 Then
                    strSQL = strSQL + ", 환입일자=" + DATE_QT + Me.환입일자.ToShortDateString + DATE_QT
                End If
                strSQL = strSQL + ", 환입전표번호=" + CStr(Me.환입전표번호)
                strSQL = strSQL + ", 환입전표종류=?"
                cmd.Parameters.AddWithValue("환입전표종류", Me.환입전표종류)
                strSQL = strSQL + ", 환입담당자=?"
                cmd.Parameters.AddWithValue("환입담당자", Me.환입담당자)

                strSQL = strSQL + ", AS환입품목처리방법=?"
                cmd.Parameters.AddWithValue("AS환입품목처리방법", Me.AS환입품목처리방법)

                strSQL = strSQL + ", 비고=?"
                cmd.Parameters.AddWithValue("비고", Me.비고)

                strSQL = strSQL + ", 수정일시=" + DATE_QT + Me.수정일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 수정자=?"
                cmd.Parameters.AddWithValue("수정자", Me.수정자)

                ' Moving a record: the row is found by ID, and its key columns are rewritten from
                ' the members' 접수일자 and 접수전표번호.
                If b전표번호갱신 = True Then
                    strSQL = strSQL + ", 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
                    strSQL = strSQL + ", 접수전표번호=" + CStr(Me.접수전표번호)
                    strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
                Else
                    ' Default path: the current 접수일자 and 접수전표번호 identify the row, so they cannot
                    ' change on this path.
                    strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
                    strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)
                End If
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' After an insert, the generated ID is read back by the same date and slip number that
            ' the INSERT wrote. If no row is found, Me.ID keeps its old value.
            If creating = True Then
                strSQL = "SELECT ID FROM " + TBLNAME_AS관리대장
                strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
                strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)
                cmd.CommandText = strSQL
                rd = cmd.ExecuteReader
                If rd.HasRows Then
                    rd.Read()
                    Me.ID = CLng(cls공통.checknull(rd.Item("ID"), "L"))
                End If
                rd.Close()
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Rewrites only 접수전표번호 and 접수전표종류 of the row with this ID. With ID 0 it leaves the Try early,
    ''' runs no SQL and returns False. Errors are rethrown as in write레코드.
    ''' </summary>
    Public Function update접수전표() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            ' The row is found by ID, so the receipt slip number itself can change here. The
            ' methods below instead use that number to find the row.
            strSQL = strSQL + " 접수전표번호=" + CStr(Me.접수전표번호)
            strSQL = strSQL + ", 접수전표종류=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("접수전표종류", Me.접수전표종류)

            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Sets the sales slip number and type on the row found by 접수일자 and 접수전표번호, so no ID is needed.
    ''' With no matching row, the UPDATE changes nothing and True is still returned.
    ''' </summary>
    Public Function update매출전표() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 매출전표번호=" + CStr(Me.매출전표번호)
            strSQL = strSQL + ", 매출전표종류=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("매출전표종류", Me.매출전표종류)

            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + "'"
            strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Replacement slip counterpart of update매출전표: writes 교체전표번호 and 교체전표종류 on the row found by
    ''' 접수일자 and 접수전표번호.
    ''' </summary>
    Public Function update교체전표() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 교체전표번호=" + CStr(Me.교체전표번호)
            strSQL = strSQL + ", 교체전표종류=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("교체전표종류", Me.교체전표종류)

            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + "'"
            strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Writes the advance shipment slip number, its type and 선출고일자 together on the row found by
    ''' 접수일자 and 접수전표번호. The date is written whatever the slip number or flag holds.
    ''' </summary>
    Public Function update선출고전표() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 선출고전표번호=" + CStr(Me.선출고전표번호)
            strSQL = strSQL + ", 선출고전표종류=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("선출고전표종류", Me.선출고전표종류)
            strSQL = strSQL + ", 선출고일자=" + DATE_QT + Me.선출고일자.ToShortDateString + DATE_QT

            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + "'"
            strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Return slip counterpart of update선출고전표: writes 환입전표번호, 환입전표종류 and 환입일자 on the row found by
    ''' 접수일자 and 접수전표번호.
    ''' </summary>
    Public Function update환입전표() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 환입전표번호=" + CStr(Me.환입전표번호)
            strSQL = strSQL + ", 환입전표종류=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("환입전표종류", Me.환입전표종류)
            strSQL = strSQL + ", 환입일자=" + DATE_QT + Me.환입일자.ToShortDateString + DATE_QT

            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + "'"
            strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Sets the processing-complete flag on the row with this ID. Passing "N" changes only the
    ''' flag, so the stored processing details and 처리일시 stay. Any other value also writes 처리상태,
    ''' 처리일시, 고장원인, 처리방법, 처리내용, 처리담당자 and 수리비 from the members, so those must be filled first. ID 0
    ''' returns False without SQL.
    ''' </summary>
    Public Function update처리완료여부(ByVal str완료여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)
            Call check필드값()

            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "

            cmd.Parameters.Clear()
            If str완료여부 = "N" Then
                strSQL = strSQL + " 처리완료여부=?"
                cmd.Parameters.AddWithValue("처리완료여부", str완료여부)
            Else
                strSQL = strSQL + " 처리완료여부=?"
                cmd.Parameters.AddWithValue("처리완료여부", str완료여부)
                strSQL = strSQL + ", 처리상태=?"
                cmd.Parameters.AddWithValue("처리상태", Me.처리상태)
                strSQL = strSQL + ", 처리일시=" + DATE_QT + Me.처리일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 고장원인=?"
                cmd.Parameters.AddWithValue("고장원인", Me.고장원인)
                strSQL = strSQL + ", 처리방법=?"
                cmd.Parameters.AddWithValue("처리방법", Me.처리방법)
                strSQL = strSQL + ", 처리내용=?"
                cmd.Parameters.AddWithValue("처리내용", Me.처리내용)
                strSQL = strSQL + ", 처리담당자=?"
                cmd.Parameters.AddWithValue("처리담당자", Me.처리담당자)
                strSQL = strSQL + ", 수리비=" + CStr(Me.수리비)
            End If

            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Sets the discard flag on the row with this ID. "N" writes only the flag. Any other value
    ''' also stamps 폐기일시 with Now, in the member too, and writes 폐기자, which the caller sets
    ''' beforehand. This method does not run check필드값.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "

            cmd.Parameters.Clear()
            If str폐기여부 = "N" Then
                strSQL = strSQL + " 폐기여부=?"
                cmd.Parameters.AddWithValue("폐기여부", str폐기여부)
            Else
                Me.폐기일시 = Now
                strSQL = strSQL + " 폐기여부=?"
                cmd.Parameters.AddWithValue("폐기여부", str폐기여부)
                strSQL = strSQL + ", 폐기일시=" + DATE_QT + Me.폐기일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 폐기자=?"
                cmd.Parameters.AddWithValue("폐기자", Me.폐기자)
            End If

            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Records the receipt-printed flag on the row with this ID, using the value exactly as passed.
    ''' No other column changes. ID 0 returns False without SQL.
    ''' </summary>
    Public Function update접수증출력여부(ByVal str여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)

            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 접수증출력여부=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("접수증출력여부", str여부)
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Same as update접수증출력여부, for the transaction statement flag.
    ''' </summary>
    Public Function update거래명세서출력여부(ByVal str여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)

            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 거래명세서출력여부=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("거래명세서출력여부", str여부)
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Same as update접수증출력여부, for the tax invoice flag.
    ''' </summary>
    Public Function update세금계산서출력여부(ByVal str여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Call setodbcCmd(cmd, rd)

            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            strSQL = strSQL + " 세금계산서출력여부=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("세금계산서출력여부", str여부)
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Reloads only the receipt-printed flag into its member. The member is set to "N" first. It
    ''' therefore reads "N" when ID is 0 (the method returns False) and when no row has this ID (the
    ''' method still returns True).
    ''' </summary>
    Public Function get접수증출력여부() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Me.접수증출력여부 = "N"
            Call setodbcCmd(cmd, rd)
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "SELECT 접수증출력여부 FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Me.접수증출력여부 = cls공통.checknull(rd.Item("접수증출력여부"), "S")
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Same pattern as get접수증출력여부, for the transaction statement flag.
    ''' </summary>
    Public Function get거래명세서출력여부() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Me.거래명세서출력여부 = "N"
            Call setodbcCmd(cmd, rd)
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "SELECT 거래명세서출력여부 FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Me.거래명세서출력여부 = cls공통.checknull(rd.Item("거래명세서출력여부"), "S")
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Same pattern as get접수증출력여부, for the tax invoice flag.
    ''' </summary>
    Public Function get세금계산서출력여부() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Me.세금계산서출력여부 = "N"
            Call setodbcCmd(cmd, rd)
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "SELECT 세금계산서출력여부 FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Me.세금계산서출력여부 = cls공통.checknull(rd.Item("세금계산서출력여부"), "S")
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Refreshes all three print flags in one query. Each starts at "N", so a zero ID or a missing
    ''' row leaves all three at "N".
    ''' </summary>
    Public Function get출력여부() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Try
            Me.접수증출력여부 = "N"
            Me.거래명세서출력여부 = "N"
            Me.세금계산서출력여부 = "N"
            Call setodbcCmd(cmd, rd)
            If Me.ID = 0 Then
                Exit Try
            End If

            Dim strSQL As String = "SELECT 접수증출력여부, 거래명세서출력여부, 세금계산서출력여부 FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE ID=" + CStr(Me.ID)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Me.접수증출력여부 = cls공통.checknull(rd.Item("접수증출력여부"), "S")
                Me.거래명세서출력여부 = cls공통.checknull(rd.Item("거래명세서출력여부"), "S")
                Me.세금계산서출력여부 = cls공통.checknull(rd.Item("세금계산서출력여부"), "S")
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Discards a register entry. It deletes each linked slip through cls전표.delete전표2, then marks
    ''' this row discarded instead of removing it, so loadSpread's discard filter hides it. Slips
    ''' are deleted in this order: return, advance shipment, sales, replacement, shipment, then the
    ''' receipt slip, each only when its number is nonzero. The first delete전표2 that returns False
    ''' stops the method with False before the row is flagged. Slips deleted earlier in the sequence
    ''' are not restored here.
    ''' </summary>
    Public Function delete대장() As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False
        Dim strSQL As String
        Dim str폐기여부 As String = "Y"
        ' One cls전표 object, built with the shared scrid, is reused for every slip. Its date,
        ' number and type are overwritten before each delete.
        Dim 전표 As New cls전표(scrid)

        Try
            Call setodbcCmd(cmd, rd)
            ' Without a receipt slip number the row cannot be located below, so the method returns
            ' False and touches nothing.
            If Me.접수전표번호 = 0 Then
                Exit Try
            End If

            '-----------------------------------------------------------------------------------환입
            If Me.환입전표번호 <> 0 Then
                전표.거래일자 = Me.환입일자
                전표.전표번호 = Me.환입전표번호
                전표.전표종류 = Me.환입전표종류
                ' Every delete uses the same shared scrid and the same two fixed flags. A False
                ' result stops the sequence at this slip.
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------선출고
            If Me.선출고전표번호 <> 0 Then
                전표.거래일자 = Me.선출고일자
                전표.전표번호 = Me.선출고전표번호
                전표.전표종류 = Me.선출고전표종류
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------매출
            If Me.매출전표번호 <> 0 Then
                전표.거래일자 = Me.출고일자
                전표.전표번호 = Me.매출전표번호
                전표.전표종류 = Me.매출전표종류
                ' The sales, replacement and shipment slips are all deleted with 출고일자 as their
                ' transaction date.
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------교체
            If Me.교체전표번호 <> 0 Then
                전표.거래일자 = Me.출고일자
                전표.전표번호 = Me.교체전표번호
                전표.전표종류 = Me.교체전표종류
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------출고
            If Me.출고전표번호 <> 0 Then
                전표.거래일자 = Me.출고일자
                전표.전표번호 = Me.출고전표번호
                전표.전표종류 = Me.출고전표종류
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------접수
            If Me.접수전표번호 <> 0 Then
                전표.거래일자 = Me.접수일자
                전표.전표번호 = Me.접수전표번호
                전표.전표종류 = Me.접수전표종류
                If 전표.delete전표2(scrid, True, False) = False Then
                    Exit Try
                End If
            End If
            '-----------------------------------------------------------------------------------

            strSQL = "UPDATE " + TBLNAME_AS관리대장
            strSQL += " SET "
            cmd.Parameters.Clear()
            ' str폐기여부 is fixed to "Y" in this method, so the row is flagged with the current time
            ' and the member 폐기자.
            If str폐기여부 = "N" Then
                strSQL = strSQL + " 폐기여부=?"
                cmd.Parameters.AddWithValue("폐기여부", str폐기여부)
            Else
                Me.폐기일시 = Now
                strSQL = strSQL + " 폐기여부=?"
                cmd.Parameters.AddWithValue("폐기여부", str폐기여부)
                strSQL = strSQL + ", 폐기일시=" + DATE_QT + Me.폐기일시.ToString("u").Replace("Z", "") + DATE_QT
                strSQL = strSQL + ", 폐기자=?"
                cmd.Parameters.AddWithValue("폐기자", Me.폐기자)
            End If
            ' The row is found by 접수일자 and 접수전표번호, not by ID, so ID need not be loaded for this
            ' step.
            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + Me.접수일자.ToShortDateString + DATE_QT
            strSQL = strSQL + " AND 접수전표번호=" + CStr(Me.접수전표번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Copies the current reader row into the members. Strings go through cls공통.checknull with "S",
    ''' slip numbers with "N", amounts with "D" and ID with "L". Date columns are read as text. An
    ''' empty string becomes 0001-01-01, and Date.Parse turns the text back into a Date, so parsing
    ''' follows the current culture. An empty 무상AS여부 becomes "N".
    ''' </summary>
    Private Sub get필드값(ByVal rd As OdbcDataReader)
        Me.ID = CLng(cls공통.checknull(rd.Item("ID"), "L"))
        Me.사업장코드 = cls공통.checknull(rd.Item("사업장코드"), "S")
        Me.접수번호 = cls공통.checknull(rd.Item("접수번호"), "S")

        Dim str일자 As String = cls공통.checknull(rd.Item("접수일자"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.접수일자 = Date.Parse(str일자)
        Me.접수전표번호 = cls공통.checknull(rd.Item("접수전표번호"), "N")
        Me.접수전표종류 = cls공통.checknull(rd.Item("접수전표종류"), "S")
        str일자 = cls공통.checknull(rd.Item("접수시간"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.접수시간 = Date.Parse(str일자)
        Me.접수담당자 = cls공통.checknull(rd.Item("접수담당자"), "S")
        Me.접수장소 = cls공통.checknull(rd.Item("접수장소"), "S")
        Me.접수내용 = cls공통.checknull(rd.Item("접수내용"), "S")

        Me.거래처코드 = cls공통.checknull(rd.Item("거래처코드"), "S")
        Me.거래처명 = cls공통.checknull(rd.Item("거래처명"), "S")
        Me.전화 = cls공통.checknull(rd.Item("전화"), "S")
        Me.긴급전화 = cls공통.checknull(rd.Item("긴급전화"), "S")
        Me.이메일 = cls공통.checknull(rd.Item("이메일"), "S")
        Me.우편번호 = cls공통.checknull(rd.Item("우편번호"), "S")
        Me.주소 = cls공통.checknull(rd.Item("주소"), "S")

        Me.처리장소 = cls공통.checknull(rd.Item("처리장소"), "S")
        Me.처리상태 = cls공통.checknull(rd.Item("처리상태"), "S")
        Me.처리완료여부 = cls공통.checknull(rd.Item("처리완료여부"), "S")

        str일자 = cls공통.checknull(rd.Item("처리일시"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.처리일시 = Date.Parse(str일자)

        Me.고장원인 = cls공통.checknull(rd.Item("고장원인"), "S")
        Me.처리방법 = cls공통.checknull(rd.Item("처리방법"), "S")
        Me.처리내용 = cls공통.checknull(rd.Item("처리내용"), "S")
        Me.처리담당자 = cls공통.checknull(rd.Item("처리담당자"), "S")

        Me.무상AS여부 = cls공통.checknull(rd.Item("무상AS여부"), "S")
        If 무상AS여부 = "" Then
            무상AS여부 = "N"
        End If
        Me.수리비 = cls공통.checknull(rd.Item("수리비"), "D")

        Me.배송방법 = cls공통.checknull(rd.Item("배송방법"), "S")
        Me.운반비부담 = cls공통.checknull(rd.Item("운반비부담"), "S")
        Me.운반비 = cls공통.checknull(rd.Item("운반비"), "D")
        Me.운송장번호 = cls공통.checknull(rd.Item("운송장번호"), "S")

        Me.출고완료여부 = cls공통.checknull(rd.Item("출고완료여부"), "S")
        str일자 = cls공통.checknull(rd.Item("출고예정일시"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.출고예정일시 = Date.Parse(str일자)

        str일자 = cls공통.checknull(rd.Item("방문예정일시"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.방문예정일시 = Date.Parse(str일자)
        str일자 = cls공통.checknull(rd.Item("출고일자"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.출고일자 = Date.Parse(str일자)
        str일자 = cls공통.checknull(rd.Item("출고시간"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.출고시간 = Date.Parse(str일자)
        Me.출고전표번호 = cls공통.checknull(rd.Item("출고전표번호"), "N")
        Me.출고전표종류 = cls공통.checknull(rd.Item("출고전표종류"), "S")
        Me.출고담당자 = cls공통.checknull(rd.Item("출고담당자"), "S")

        Me.매출전표번호 = cls공통.checknull(rd.Item("매출전표번호"), "N")
        Me.매출전표종류 = cls공통.checknull(rd.Item("매출전표종류"), "S")

        Me.교체전표번호 = cls공통.checknull(rd.Item("교체전표번호"), "N")
        Me.교체전표종류 = cls공통.checknull(rd.Item("교체전표종류"), "S")

        Me.선출고완료여부 = cls공통.checknull(rd.Item("선출고완료여부"), "S")
        str일자 = cls공통.checknull(rd.Item("선출고일자"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.선출고일자 = Date.Parse(str일자)
        Me.선출고전표번호 = cls공통.checknull(rd.Item("선출고전표번호"), "N")
        Me.선출고전표종류 = cls공통.checknull(rd.Item("선출고전표종류"), "S")
        Me.선출고담당자 = cls공통.checknull(rd.Item("선출고담당자"), "S")

        Me.환입완료여부 = cls공통.checknull(rd.Item("환입완료여부"), "S")
        str일자 = cls공통.checknull(rd.Item("환입일자"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.환입일자 = Date.Parse(str일자)
        Me.환입전표번호 = cls공통.checknull(rd.Item("환입전표번호"), "N")
        Me.환입전표종류 = cls공통.checknull(rd.Item("환입전표종류"), "S")
        Me.환입담당자 = cls공통.checknull(rd.Item("환입담당자"), "S")

        Me.AS환입품목처리방법 = cls공통.checknull(rd.Item("AS환입품목처리방법"), "S")

        Me.비고 = cls공통.checknull(rd.Item("비고"), "S")
        Me.접수증출력여부 = cls공통.checknull(rd.Item("접수증출력여부"), "S")
        Me.거래명세서출력여부 = cls공통.checknull(rd.Item("거래명세서출력여부"), "S")
        Me.세금계산서출력여부 = cls공통.checknull(rd.Item("세금계산서출력여부"), "S")

        str일자 = cls공통.checknull(rd.Item("수정일시"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.수정일시 = Date.Parse(str일자)
        Me.수정자 = cls공통.checknull(rd.Item("수정자"), "S")

        Me.폐기여부 = cls공통.checknull(rd.Item("폐기여부"), "S")
        str일자 = cls공통.checknull(rd.Item("폐기일시"), "S")
        If str일자 = "" Then str일자 = "0001-01-01"
        Me.폐기일시 = Date.Parse(str일자)
        Me.폐기자 = cls공통.checknull(rd.Item("폐기자"), "S")
    End Sub
    ''' <summary>
    ''' Loads the row with this ID. A missing row is not an error: the method returns True and
    ''' leaves every member as it was. To detect a miss, reset the members first, for example so
    ''' that ID stays 0.
    ''' </summary>
    Public Function read레코드(ByVal aID As Long) As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Dim strSQL As String = "SELECT * FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE ID=" + CStr(aID)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Call get필드값(rd)
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function
    ''' <summary>
    ''' Same as the ID overload, but finds the row by 접수일자 (as short date text) and 접수전표번호. If
    ''' several rows share these values, only the first one returned is read.
    ''' </summary>
    Public Function read레코드(ByVal a접수일자 As Date, ByVal a접수전표번호 As Integer) As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            Call setodbcCmd(cmd, rd)
            Dim strSQL As String = "SELECT * FROM " + TBLNAME_AS관리대장
            strSQL = strSQL + " WHERE 접수일자=" + DATE_QT + a접수일자.ToShortDateString + DATE_QT
            strSQL = strSQL + " AND 접수전표번호=" + CStr(a접수전표번호)
            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Read()
                Call get필드값(rd)
            End If
            rd.Close()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Search settings read by loadSpread, with defaults from init검색조건. A start date in year 1
    ''' means no date range and also turns on newest-first ordering.
    ''' </summary>
    Public 검색조건_시작일자 As Date
    Public 검색조건_종료일자 As Date
    Public 검색조건_거래처코드 As String
    Public 검색조건_처리장소 As String
    Public 검색조건_처리상태 As String
    Public 검색조건_처리방법 As String
    Public 검색조건_배송방법 As String
    Public 검색조건_검색어 As String
    Public 검색조건_폐기여부 As String

    ''' <summary>
    ''' The status boxes add OR-ed filters only while 검색조건_b전체 is False. 검색조건_b전체 True drops them
    ''' and allows the date range instead.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b미처리 As Boolean
    Public 검색조건_b처리중 As Boolean
    Public 검색조건_b환입대기중 As Boolean
    Public 검색조건_b출고대기중 As Boolean

    ''' <summary>
    ''' 검색조건_최대개수 limits the rows the query returns. With 검색조건_b인증여부 False, at most 5 rows are also
    ''' displayed.
    ''' </summary>
    Public 검색조건_최대개수 As Integer
    Public 검색조건_b인증여부 As Boolean

    ''' <summary>
    ''' Defaults: no dates, no codes, no keyword, only rows not discarded, no status boxes, a
    ''' 200-row query limit and 인증여부 False.
    ''' </summary>
    Public Sub init검색조건()
        Me.검색조건_시작일자 = Date.Parse("0001-01-01")
        Me.검색조건_종료일자 = Date.Parse("0001-01-01")
        Me.검색조건_거래처코드 = ""

        Me.검색조건_처리장소 = ""
        Me.검색조건_처리상태 = ""
        Me.검색조건_처리방법 = ""
        Me.검색조건_배송방법 = ""

        Me.검색조건_검색어 = ""
        Me.검색조건_폐기여부 = "N"

        Me.검색조건_b전체 = False
        Me.검색조건_b미처리 = False
        Me.검색조건_b처리중 = False
        Me.검색조건_b환입대기중 = False
        Me.검색조건_b출고대기중 = False

        Me.검색조건_최대개수 = 200
        Me.검색조건_b인증여부 = False
    End Sub
    ''' <summary>
    ''' Number of rows loadSpread wrote into the sheet, counted after the 5-row display cap.
    ''' </summary>
    Public 검색결과_자료개수 As Integer
    Public Sub init검색결과()
        Me.검색결과_자료개수 = 0
    End Sub
    ''' <summary>
    ''' Builds one filtered SELECT from the 검색조건_ members and fills a DataTable through an
    ''' OdbcDataAdapter. It then writes the rows into the active sheet, one COL_LIST column at a
    ''' time, moving pb1 as it goes. Errors are rethrown as a new Exception, like the other methods.
    ''' </summary>
    Public Function loadSpread(ByRef pb1 As System.Windows.Forms.ProgressBar, ByRef spread As FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False

        Dim dataAdapter As OdbcDataAdapter
        dataAdapter = New OdbcDataAdapter()

        Dim dt As New DataTable()
        Dim dr As DataRow
        Dim readcount As Integer
        Dim i As Integer

        Dim limitstr As String
        Dim toplimit As String
        Dim strSQL As String
        Dim col As Integer
        Dim rowcount As Integer

        Try
            pb1.Visible = True
            pb1.Refresh()
            ' The sheet is emptied first, so the row-adding check below adds one row for each
            ' result.
            spread.ActiveSheet.RowCount = 0
            Call init검색결과()

            toplimit = ""
            limitstr = ""
            ' Row limits. Without 인증여부, a count of 0 or less becomes 5, and the limit always
            ' applies. With 인증여부, a limit applies only when no start date is set, so a date-range
            ' search returns every match. "MYSQL" gets LIMIT at the end of the statement, and any
            ' other DB종류 gets TOP right after SELECT. With defaults this gives TOP 200 or LIMIT
            ' 200.
            If Me.검색조건_b인증여부 = False Then
                If Not (Me.검색조건_최대개수 > 0) Then Me.검색조건_최대개수 = 5
                Select Case g_작업환경.DB종류
                    Case Is = ("MYSQL")
                        If Me.검색조건_최대개수 > 0 Then
                            limitstr = " LIMIT " + CStr(Me.검색조건_최대개수)
                        End If
                    Case Else
                        If Me.검색조건_최대개수 > 0 Then
                            toplimit = " TOP " + CStr(Me.검색조건_최대개수)
                        End If
                End Select
            Else
                If Me.검색조건_시작일자.Year = 1 Then
                    Select Case g_작업환경.DB종류
                        Case Is = ("MYSQL")
                            If 검색조건_최대개수 > 0 Then
                                limitstr = " LIMIT " + CStr(검색조건_최대개수)
                            End If
                        Case Else
                            If 검색조건_최대개수 > 0 Then
                                toplimit = " TOP " + CStr(검색조건_최대개수)
                            End If
                    End Select
                End If
            End If


            Call setodbcCmd(cmd, rd)
            cmd.Parameters.Clear()

            strSQL = "SELECT " + toplimit + " * FROM " + TBLNAME_AS관리대장
            strSQL += " WHERE "
            ' The discard filter always comes first, so every later condition can start with AND.
            ' "N" keeps rows whose 폐기여부 is not 'Y' or is NULL. Any other value keeps only the 'Y'
            ' rows.
            If Me.검색조건_폐기여부 = "N" Then
                strSQL = strSQL + " (폐기여부<>'Y' OR 폐기여부 IS NULL)"
            Else
                strSQL = strSQL + " (폐기여부='Y')"
            End If

            ' The 접수일자 range is applied only when a start date is set and 검색조건_b전체 is True. Both
            ' ends are inclusive.
            If Me.검색조건_시작일자.Year <> 1 Then
                If Me.검색조건_b전체 Then
                    strSQL = strSQL + " AND 접수일자 >= " + DATE_QT + Me.검색조건_시작일자.ToShortDateString + DATE_QT
                    strSQL = strSQL + " AND 접수일자 <= " + DATE_QT + Me.검색조건_종료일자.ToShortDateString + DATE_QT
                End If
            End If

            ' Each filter adds its '?' and its parameter in the same order, keeping the positional
            ' binding aligned with the keyword parameters added later.
            If Me.검색조건_거래처코드 <> "" Then
                strSQL = strSQL + " AND 거래처코드=?"
                cmd.Parameters.AddWithValue("거래처코드", 검색조건_거래처코드)
            End If

            ' Each code filter treats both "" and "0" as "any value".
            If Me.검색조건_처리장소 <> "" And Me.검색조건_처리장소 <> "0" Then
                strSQL = strSQL + " AND 처리장소=?"
                cmd.Parameters.AddWithValue("처리장소", Me.검색조건_처리장소)
            End If
            If Me.검색조건_처리상태 <> "" And Me.검색조건_처리상태 <> "0" Then
                strSQL = strSQL + " AND 처리상태=?"
                cmd.Parameters.AddWithValue("처리상태", Me.검색조건_처리상태)
            End If
            If Me.검색조건_처리방법 <> "" And Me.검색조건_처리방법 <> "0" Then
                strSQL = strSQL + " AND 처리방법=?"
                cmd.Parameters.AddWithValue("처리방법", Me.검색조건_처리방법)
            End If
            If Me.검색조건_배송방법 <> "" And Me.검색조건_배송방법 <> "0" Then
                strSQL = strSQL + " AND 배송방법=?"
                cmd.Parameters.AddWithValue("배송방법", Me.검색조건_배송방법)
            End If

            ' When 검색조건_b전체 is False, each checked status box adds one condition, and all of them
            ' are ORed inside one bracket, so a row that matches any box is returned. With no box
            ' checked, no status condition is added. Example: 미처리 plus 출고대기중 gives AND ((not
            ' complete) OR (complete AND not shipped)).
            If Me.검색조건_b전체 = False Then
                Dim substr As String = ""
                If Me.검색조건_b미처리 = True Then
                    If substr <> "" Then substr = substr + " or "
                    substr = substr + " (처리완료여부 <> 'Y' or 처리완료여부 is null)"
                End If
                If Me.검색조건_b처리중 = True Then
                    If substr <> "" Then substr = substr + " or "
                    substr = substr + " (처리상태='2' and (처리완료여부 <> 'Y' or 처리완료여부 is null))"
                End If
                If Me.검색조건_b환입대기중 = True Then
                    If substr <> "" Then substr = substr + " or "
                    substr = substr + " (선출고완료여부='Y' and  (환입완료여부 <> 'Y' or 환입완료여부 is null))"
                End If
                If Me.검색조건_b출고대기중 = True Then
                    If substr <> "" Then substr = substr + " or "
                    substr = substr + " (처리완료여부='Y' and  (출고완료여부 <> 'Y' or 출고완료여부 is null))"
                End If
                If substr <> "" Then
                    strSQL = strSQL + " and (" + substr + ")"
                End If
            End If

            ' The keyword is wrapped in % for a contains match across 13 text columns. The loop
            ' adds the same value 13 times, once for each '?', so the count must change whenever a
            ' column is added or removed.
            If Me.검색조건_검색어 <> "" Then
                Dim str검색어 As String = "%" + Me.검색조건_검색어 + "%"
                strSQL += " AND ("
                strSQL = strSQL + "  접수번호 LIKE ?"
                strSQL = strSQL + " OR 접수담당자 LIKE ?"
                strSQL = strSQL + " OR 접수장소 LIKE ?"
                strSQL = strSQL + " OR 접수내용 LIKE ?"

                strSQL = strSQL + " OR 거래처코드 LIKE ?"
                strSQL = strSQL + " OR 거래처명 LIKE ?"
                strSQL = strSQL + " OR 전화 LIKE ?"
                strSQL = strSQL + " OR 긴급전화 LIKE ?"
                strSQL = strSQL + " OR 이메일 LIKE ?"

                strSQL = strSQL + " OR 고장원인 LIKE ?"
                strSQL = strSQL + " OR 처리내용 LIKE ?"
                strSQL = strSQL + " OR 처리담당자 LIKE ?"

                strSQL = strSQL + " OR 비고 LIKE ?"
                strSQL = strSQL + ")"
                For i = 1 To 13
                    cmd.Parameters.AddWithValue("검색어" + CStr(i), str검색어)
                Next
            End If
            ' Newest first, by 접수일자 then 접수전표번호, only when no start date is set. A date-range
            ' search comes back in the database's own order.
            If Me.검색조건_시작일자.Year = 1 Then
                strSQL += " ORDER BY 접수일자 DESC, 접수전표번호 DESC"
            End If
            ' LIMIT is appended after ORDER BY. limitstr is empty except for MySQL.
            strSQL += limitstr

            cmd.CommandText = strSQL
            dataAdapter.SelectCommand = cmd

            dt.Clear()
            dataAdapter.Fill(dt)

            readcount = dt.Rows.Count
            ' Without 인증여부, at most 5 rows are shown even when the query returned more: for
            ' example, 200 fetched and 5 displayed.
            If readcount > 5 And Me.검색조건_b인증여부 = False Then
                readcount = 5
            End If
            Me.검색결과_자료개수 = readcount

            rowcount = 0
            col = 0
            For i = 0 To readcount - 1
                ' The bar is updated only when the integer percentage is a multiple of 5. Example
                ' with 200 rows: i = 10 gives 5% and updates, while i = 12 gives 6% and is
                ' skipped. DoEvents then lets the form repaint during the loop.
                If Fix((CDbl(i) / CDbl(readcount)) * 100) Mod 5 = 0 Then
                    pb1.Value = CInt(Fix((CDbl(i) / CDbl(readcount)) * 100))
                    System.Windows.Forms.Application.DoEvents()
                End If

                dr = dt.Rows(i)
                With spread.ActiveSheet
                    ' A sheet row is added when the write position reaches the current row count.
                    If rowcount >= .RowCount Then
                        .AddRows(rowcount, 1)
                    End If
                    col = 0
                    Dim s As String
                    Dim str타입 As String
                    Dim celldata As String
                    Dim str코드 As String

                    ' Walks every display column. col is both the sheet column and the
                    ' strFieldList index. Cells of type "B" are written with SetFormula, all
                    ' others with SetValue.
                    Do While (col < COL_LIST.COUNT)
                        celldata = ""
                        str타입 = "C"

                        Select Case col
                            ' Y/N columns become the text "True" or "False" (any value other than
                            ' "Y" counts as False) and get fixed background colours. 환입완료여부 is
                            ' shown in a stronger red when returns are not done but 선출고완료여부 is
                            ' "Y".
                            Case COL_LIST.무상AS여부, _
                                    COL_LIST.환입완료여부, COL_LIST.선출고완료여부, COL_LIST.출고완료여부, COL_LIST.처리완료여부, _
                                    COL_LIST.접수증출력여부, COL_LIST.거래명세서출력여부, COL_LIST.세금계산서출력여부
                                str타입 = "B"
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata = "Y" Then
                                    celldata = "True"
                                Else
                                    celldata = "False"
                                End If
                                Select Case col
                                    Case COL_LIST.처리완료여부
                                        .Cells(rowcount, col).BackColor = Color.FromArgb(200, 200, 230)
                                    Case COL_LIST.선출고완료여부
                                        .Cells(rowcount, col).BackColor = Color.FromArgb(230, 200, 200)
                                    Case COL_LIST.환입완료여부
                                        If celldata = "False" And cls공통.checknull(dr.Item("선출고완료여부"), "S").ToUpper = "Y" Then
                                            .Cells(rowcount, col).BackColor = Color.FromArgb(240, 100, 100)
                                        Else
                                            .Cells(rowcount, col).BackColor = Color.FromArgb(200, 220, 200)
                                        End If
                                    Case COL_LIST.출고완료여부
                                        .Cells(rowcount, col).BackColor = Color.FromArgb(200, 230, 200)
                                    Case COL_LIST.무상AS여부
                                        If celldata = "True" Then
                                            .Cells(rowcount, col).BackColor = Color.FromArgb(210, 230, 210)
                                        End If
                                End Select

                            ' Code columns show "name=code" from the lookup class for that code
                            ' set. For example, code "1" whose lookup returns the name N shows
                            ' "N=1". An empty column or an empty lookup result leaves the cell
                            ' blank.
                            Case COL_LIST.처리장소
                                str코드 = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If str코드 <> "" Then
                                    celldata = clsAS처리장소.get명칭(str코드)
                                    If celldata <> "" Then
                                        celldata = celldata & "=" & str코드
                                    End If
                                End If
                            Case COL_LIST.처리상태
                                str코드 = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If str코드 <> "" Then
                                    celldata = clsAS처리상태.get명칭(str코드)
                                    If celldata <> "" Then
                                        celldata = celldata & "=" & str코드
                                    End If
                                End If
                            Case COL_LIST.접수일자
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata <> "" Then
                                    Dim t As Date = Date.Parse(celldata)
                                    celldata = t.ToShortDateString
                                End If
                            ' Slip types show the type name from cls전표.get전표종류명, followed by "="
                            ' and the code.
                            Case COL_LIST.접수전표종류
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata <> "" Then
                                    celldata = cls전표.get전표종류명(celldata) & "=" & celldata
                                End If
                            Case COL_LIST.접수시간
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata <> "" Then
                                    Dim t As Date = Date.Parse(celldata)
                                    celldata = t.ToShortTimeString
                                End If
                            ' 처리일시 is shown as yyyy-MM-dd HH:mm:ss only for completed rows, so a
                            ' date stored on an incomplete row stays hidden.
                            Case COL_LIST.처리일시
                                If cls공통.checknull(dr.Item("처리완료여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        Dim t As Date = Date.Parse(celldata)
                                        celldata = t.ToString("u").Replace("Z", "")
                                    End If
                                End If

                            Case COL_LIST.처리방법
                                str코드 = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If str코드 <> "" Then
                                    celldata = clsAS처리방법.get명칭(str코드)
                                    If celldata <> "" Then
                                        celldata = celldata & "=" & str코드
                                    End If
                                End If
                            Case COL_LIST.배송방법
                                str코드 = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If str코드 <> "" Then
                                    celldata = cls배송방법.get명칭(str코드)
                                    If celldata <> "" Then
                                        celldata = celldata & "=" & str코드
                                    End If
                                End If
                            Case COL_LIST.운반비부담
                                str코드 = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If str코드 <> "" Then
                                    celldata = cls운반비부담.get명칭(str코드)
                                    If celldata <> "" Then
                                        celldata = celldata & "=" & str코드
                                    End If
                                End If

                            Case COL_LIST.출고예정일시, COL_LIST.방문예정일시
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata <> "" Then
                                    Dim t As Date = Date.Parse(celldata)
                                    celldata = t.ToString("u").Replace("Z", "")
                                End If
                            ' The shipment date, time and slip type are shown only when 출고완료여부 is
                            ' "Y".
                            Case COL_LIST.출고일자
                                If cls공통.checknull(dr.Item("출고완료여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        Dim t As Date = Date.Parse(celldata)
                                        celldata = t.ToShortDateString
                                    End If
                                End If
                            Case COL_LIST.출고시간
                                If cls공통.checknull(dr.Item("출고완료여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        Dim t As Date = Date.Parse(celldata)
                                        celldata = t.ToShortTimeString
                                    End If
                                End If
                            Case COL_LIST.출고전표종류
                                If cls공통.checknull(dr.Item("출고완료여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        celldata = cls전표.get전표종류명(celldata) & "=" & celldata
                                    End If
                                End If
                            ' 선출고일자 and 환입일자 are shown only when their slip number is nonzero, the
                            ' same test write레코드's UPDATE uses when it writes them.
                            Case COL_LIST.선출고일자
                                If CInt(cls공통.checknull(dr.Item("선출고전표번호"), "N")) <> 0 Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        Dim t As Date = Date.Parse(celldata)
                                        celldata = t.ToShortDateString
                                    End If
                                End If
                            Case COL_LIST.환입일자
                                If CInt(cls공통.checknull(dr.Item("환입전표번호"), "N")) <> 0 Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        Dim t As Date = Date.Parse(celldata)
                                        celldata = t.ToShortDateString
                                    End If
                                End If
                            ' 폐기여부 is a Y/N column like those above, but it gets no background
                            ' colour.
                            Case COL_LIST.폐기여부
                                str타입 = "B"
                                celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                If celldata = "Y" Then
                                    celldata = "True"
                                Else
                                    celldata = "False"
                                End If


                            ' The discard time and user are shown only for rows flagged 'Y'.
                            Case COL_LIST.폐기일시
                                If cls공통.checknull(dr.Item("폐기여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                    If celldata <> "" Then
                                        celldata = Date.Parse(celldata).ToString("u").Replace("Z", "")
                                    End If
                                End If
                            Case COL_LIST.폐기자
                                If cls공통.checknull(dr.Item("폐기여부"), "S") = "Y" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                End If

                            ' Any other column, including slip numbers, amounts and free text, is
                            ' shown as its checknull string.
                            Case Else
                                If strFieldList(col) <> "" Then
                                    celldata = cls공통.checknull(dr.Item(strFieldList(col)), "S")
                                End If
                        End Select

                        s = str타입
                        Select Case s
                            Case Is = ("B")
                                .SetFormula(rowcount, col, celldata)
                            Case Else
                                .SetValue(rowcount, col, celldata)
                        End Select
                        col = col + 1
                    Loop
                End With
                rowcount = rowcount + 1
            Next
            dt.Clear()
            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Copies every row member, ID included, into the given object. Saving the copy with write레코드
    ''' therefore finds the same row. Search settings and results are not copied, and scrid is
    ''' shared anyway.
    ''' </summary>
    Public Sub copyTo(ByRef 대장 As clsAS관리대장)
        With 대장
            .ID = Me.ID
            .사업장코드 = Me.사업장코드
            .접수번호 = Me.접수번호
            .접수일자 = Me.접수일자
            .접수전표번호 = Me.접수전표번호
            .접수전표종류 = Me.접수전표종류
            .접수시간 = Me.접수시간
            .접수담당자 = Me.접수담당자
            .접수장소 = Me.접수장소
            .접수내용 = Me.접수내용
            .거래처코드 = Me.거래처코드
            .거래처명 = Me.거래처명
            .전화 = Me.전화
            .긴급전화 = Me.긴급전화
            .이메일 = Me.이메일
            .우편번호 = Me.우편번호
            .주소 = Me.주소
            .처리장소 = Me.처리장소
            .처리상태 = Me.처리상태
            .처리완료여부 = Me.처리완료여부
            .처리일시 = Me.처리일시
            .고장원인 = Me.고장원인
            .처리방법 = Me.처리방법
            .처리내용 = Me.처리내용
            .처리담당자 = Me.처리담당자
            .무상AS여부 = Me.무상AS여부
            .수리비 = Me.수리비
            .배송방법 = Me.배송방법
            .운반비부담 = Me.운반비부담
            .운반비 = Me.운반비
            .운송장번호 = Me.운송장번호
            .출고완료여부 = Me.출고완료여부
            .방문예정일시 = Me.방문예정일시
            .출고예정일시 = Me.출고예정일시
            .출고일자 = Me.출고일자
            .출고시간 = Me.출고시간
            .출고전표번호 = Me.출고전표번호
            .출고전표종류 = Me.출고전표종류
            .출고담당자 = Me.출고담당자
            .매출전표번호 = Me.매출전표번호
            .매출전표종류 = Me.매출전표종류
            .교체전표번호 = Me.교체전표번호
            .교체전표종류 = Me.교체전표종류
            .선출고완료여부 = Me.선출고완료여부
            .선출고일자 = Me.선출고일자
            .선출고전표번호 = Me.선출고전표번호
            .선출고전표종류 = Me.선출고전표종류
            .선출고담당자 = Me.선출고담당자
            .환입완료여부 = Me.환입완료여부
            .환입일자 = Me.환입일자
            .환입전표번호 = Me.환입전표번호
            .환입전표종류 = Me.환입전표종류
            .환입담당자 = Me.환입담당자
            .AS환입품목처리방법 = Me.AS환입품목처리방법
            .비고 = Me.비고
            .접수증출력여부 = Me.접수증출력여부
            .거래명세서출력여부 = Me.거래명세서출력여부
            .세금계산서출력여부 = Me.세금계산서출력여부
            .수정일시 = Me.수정일시
            .수정자 = Me.수정자
            .폐기여부 = Me.폐기여부
            .폐기일시 = Me.폐기일시
            .폐기자 = Me.폐기자
        End With
    End Sub

    ' Field 길이
    Public Const FLD_LEN_사업장코드 = 10
    ''' <summary>
    ''' Each length here equals the width of the same-named column in createAS관리대장, and check필드값
    ''' passes it to EStr. Change a constant and its column together.
    ''' </summary>
    Public Const FLD_LEN_접수전표종류 = 2
    Public Const FLD_LEN_접수담당자 = 32
    Public Const FLD_LEN_접수장소 = 64
    Public Const FLD_LEN_접수내용 = 255

    Public Const FLD_LEN_거래처코드 = 32
    Public Const FLD_LEN_거래처명 = 32
    Public Const FLD_LEN_전화 = 32
    Public Const FLD_LEN_긴급전화 = 32
    Public Const FLD_LEN_이메일 = 128
    Public Const FLD_LEN_우편번호 = 7
    Public Const FLD_LEN_주소 = 255

    Public Const FLD_LEN_처리장소 = 2
    Public Const FLD_LEN_처리상태 = 2
    Public Const FLD_LEN_처리완료여부 = 1
    Public Const FLD_LEN_처리방법 = 2

    Public Const FLD_LEN_고장원인 = 255
    Public Const FLD_LEN_처리내용 = 255

    Public Const FLD_LEN_처리담당자 = 32

    Public Const FLD_LEN_배송방법 = 2
    Public Const FLD_LEN_운반비부담 = 1
    Public Const FLD_LEN_운송장번호 = 64

    Public Const FLD_LEN_출고완료여부 = 1
    Public Const FLD_LEN_출고전표종류 = 2
    Public Const FLD_LEN_출고담당자 = 32

    Public Const FLD_LEN_매출전표종류 = 2

    Public Const FLD_LEN_교체전표종류 = 2

    Public Const FLD_LEN_선출고완료여부 = 1
    Public Const FLD_LEN_선출고담당자 = 32

    Public Const FLD_LEN_환입완료여부 = 1
    Public Const FLD_LEN_환입담당자 = 32

    Public Const FLD_LEN_AS환입품목처리방법 = 1
    Public Const FLD_LEN_비고 = 128
    Public Const FLD_LEN_접수증출력여부 = 1
    Public Const FLD_LEN_거래명세서출력여부 = 1
    Public Const FLD_LEN_세금계산서출력여부 = 1

    Public Const FLD_LEN_수정자 = 32

    Public Const FLD_LEN_폐기여부 = 1
    Public Const FLD_LEN_폐기자 = 32

End Class
