' Holds one 계정원장 row as public fields, along with query conditions and running totals, and
' provides shared helpers that create the table and fit string values to its column sizes.
' create계정원장 builds the CREATE TABLE statement, choosing the identity-column syntax from
' g_작업환경.DB종류, and then adds a second index. loadSpread계정기초잔액 reads the rows stored at the 기초
' reference date for one 계정코드. It writes one spread row per record and adds each record's amounts
' to the three 결과_ totals on the instance. The FLDLEN_ constants match the column sizes declared
' in create계정원장, and verifyFieldValue trims strings to those sizes.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports FarPoint.CalcEngine
Imports System.Windows.Forms

Partial Public Class cls계정원장

    ''' <summary>
    ''' Set by the constructor; loadSpread계정기초잔액 takes its own scrid argument instead of reading
    ''' this field.
    ''' </summary>
    public scrid as String

    Public Const className As String = "계정원장"

    '-----정보------------------------
    Public DB명 As String
    Public DB소유자 As String

    '-----질의조건-----------------------------
    Public 조건_사업장코드 As String = ""
    Public 조건_b통합집계 As Boolean = False

    '-----DB------
    Public Id As long
    Public 사업장코드 As String
    Public 거래일자 as DateTime
    ''' <summary>
    ''' The "0" initializer is replaced by an empty string, because the constructor always calls
    ''' initData.
    ''' </summary>
    Public 자료종류 as String = "0"
    Public 전표번호 as Integer
    Public 전표종류 As String
    Public 전표종류명 as String
    Public 표시전표종류 As String
    Public 거래처코드 As String
    Public 계정코드 As String
    Public 적요 As String
    Public 차변금액 As Double
    Public 대변금액 As Double
    Public 잔액 as Double
    Public 상대계정코드 As String
    Public 비고 As String
    Public 폐기여부 As String
    Public 고객담당자 As String


    '필드길이
    Public Const FLDLEN_사업장코드 As Integer = 10
    ''' <summary>
    ''' Each length equals the VARCHAR or char size of the same column in create계정원장, so the two
    ''' must change together.
    ''' </summary>
    Public Const FLDLEN_자료종류 as Integer  = 1
    Public Const FLDLEN_전표종류 As Integer = 2
    Public Const FLDLEN_표시전표종류 As Integer = 10
    Public Const FLDLEN_거래처코드 As Integer = 32
    Public Const FLDLEN_계정코드 As Integer = 24
    Public Const FLDLEN_적요 As Integer = 1024
    Public Const FLDLEN_상대계정코드 As Integer = 24
    Public Const FLDLEN_비고 As Integer = 255
    Public Const FLDLEN_고객담당자 as Integer = 32
    Public Const FLDLEN_폐기여부 As Integer = 1

    '-----결과--------------------------------------------------
    Public 결과_차변합계 As Double
    Public 결과_대변합계 As Double
    Public 결과_잔액합계 As Double

    '*************************************************************************************************
    'DB명				TEXT		사용하는 DB명
    'DB소유자			TEXT		사용하는 DB소유자

    '**************************************************************************************************

    Private _dbCommand As OdbcCommand
    Private _dbReader As OdbcDataReader
    Private odbcAdt As New System.Data.Odbc.OdbcDataAdapter
    Private dset As New DataSet

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    Public Sub initData()
        With Me
            .Id = 0
            .사업장코드 = ""
            ' Parses to the same value as DateTime.MinValue.
            .거래일자 = DateTime.Parse("0001-01-01")
            .자료종류 = ""
            .전표번호 = 0
            .전표종류 = ""
            .표시전표종류 = ""
            .거래처코드 = ""
            .계정코드 = ""
            .적요 = ""
            .차변금액 = 0
            .대변금액 = 0
            .상대계정코드 = ""
            .비고 = ""
            .고객담당자 = ""
            .폐기여부 = "N"

            .결과_차변합계 = 0
            .결과_대변합계 = 0
            .결과_잔액합계 = 0
        End With
    End Sub

    ''' <summary>
    ''' Shared, so it needs no instance; it returns False with a message when g_canDoQuery refuses,
    ''' before any SQL is built.
    ''' </summary>
    Public Shared Function create계정원장(ByVal scrid as String) As Boolean

        Dim bRtn As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' Fills the ByRef command and reader, which resetodbcCmd releases at the end.
            setodbcCmd(odbcCmd, odbcRd)


            Dim strSql As String


            strSql = "CREATE TABLE " & TBLNAME_계정원장
            strSql = strSql & "("
            ' Only the exact string "MYSQL" gets AUTO_INCREMENT; every other DB종류 gets
            ' IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSql = strSql & "사업장코드     VARCHAR (10)  NULL ,"
            strSql = strSql & "거래일자       datetime    NOT NULL ,"
            strSql = strSql & "자료종류       char (1)    NOT NULL  DEFAULT '0',"
            strSql = strSql & "전표번호       int         NOT NULL  DEFAULT 0,"
            strSql = strSql & "전표종류       VARCHAR (2)  NOT NULL  DEFAULT '',"
            strSql = strSql & "표시전표종류   VARCHAR (10)  NULL ,"
            strSql = strSql & "거래처코드     VARCHAR (32)  NOT NULL DEFAULT '',"
            strSql = strSql & "계정코드       VARCHAR (24)  NOT NULL ,"
            strSql = strSql & "적요           VARCHAR (1024)  NULL ,"
            ' No comma is added here, so the g_strFloat text must supply the full column type and
            ' its trailing separator.
            strSql = strSql & "차변금액       " & g_strFloat
            strSql = strSql & "대변금액       " & g_strFloat
            strSql = strSql & "상대계정코드   VARCHAR (24)  NULL ,"
            strSql = strSql & "비고           VARCHAR (255)  NULL ,"
            strSql = strSql & "고객담당자     VARCHAR(32) NULL,"
            strSql = strSql & "폐기여부       VARCHAR (1)  NULL  DEFAULT 'N',"
            ' ID is the last key column and also has its own UNIQUE constraint, so two rows can
            ' never share an ID.
            strSql = strSql & "CONSTRAINT PK_계정원장 PRIMARY KEY (거래일자,자료종류,계정코드,거래처코드,ID),"
            strSql = strSql & "CONSTRAINT U1_계정원장 UNIQUE (ID)"
            strSql = strSql & ") " & g_strCHARSET


            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()


            ' Runs only if the CREATE TABLE above succeeded, because an exception there skips
            ' straight to the Catch.
            strSql = "CREATE INDEX I1_계정원장 ON " & TBLNAME_계정원장 & " (거래일자, 전표번호)"
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        ' Runs after success and after a caught exception alike; bRtn is set to False only by the
        ' busy check.
        resetodbcCmd(odbcCmd, odbcRd)
        Return bRtn

    End Function

    ''' <summary>
    ''' Works ByRef on the given object, so the truncated values replace its fields in place.
    ''' </summary>
    Public Shared Sub verifyFieldValue(ByRef 계정원장 As cls계정원장)

        With 계정원장
            .사업장코드 = EStr(.사업장코드, FLDLEN_사업장코드)
            .자료종류 = EStr(.자료종류, FLDLEN_자료종류)
            .전표종류 = EStr(.전표종류, FLDLEN_전표종류)
            .표시전표종류 = EStr(.표시전표종류, FLDLEN_표시전표종류)
            .거래처코드 = EStr(.거래처코드, FLDLEN_거래처코드)
            .계정코드 = EStr(.계정코드, FLDLEN_계정코드)
            .적요 = EStr(.적요, FLDLEN_적요)
            .상대계정코드 = EStr(.상대계정코드, FLDLEN_상대계정코드)
            .비고 = EStr(.비고, FLDLEN_비고)
            .고객담당자 = EStr(.고객담당자, FLDLEN_고객담당자)
            .폐기여부 = EStr(.폐기여부, FLDLEN_폐기여부)
        End With

    End Sub

    public function loadSpread계정기초잔액( ByVal scrid as string, ByRef spread계정기초잔액 as FpSpread, ByVal strFieldsArray() As String, _
                                    	    ByVal COL_COUNT As Integer, ByVal str계정코드 As String) As Boolean

        ' Wraps the 기초 value in DATE_QT so it can be placed directly into the SQL as a date
        ' literal.
        Dim str기초 As String = DATE_QT & cls기준일자종류.기초 & DATE_QT



        Dim bRtn As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim I As Integer
        Dim strSql As String
        Dim str질의필드명 As String
        Dim i_row As Integer

        Dim nRetryCnt As Integer
        nRetryCnt = 0

' OdbcException handling jumps back here, and the Try then clears the totals and the sheet again
' before requerying.
Retry:
        Try

            결과_차변합계 = 0
            결과_대변합계 = 0
            결과_잔액합계 = 0

            spread계정기초잔액.ActiveSheet.RowCount = 0


            ' An empty account code leaves the sheet empty and the totals at zero, and the method
            ' returns True.
            If str계정코드 = "" Then

                Exit Try

            End If

            Dim strFd As String
            Dim str거래처명필드 as String
            Dim str거래처코드필드 as String

            '거래처마스터 필드
            With g_작업환경.m_cls거래처마스터_필드정보
                ' If no mapped field name is set, the join falls back to a column literally named
                ' 거래처코드.
                If .거래처코드 <> "" Then
                    str거래처코드필드 = .거래처코드
                Else
                    str거래처코드필드 = "거래처코드"
                End If
                If .거래처명 <> "" Then
                    ' Both branches define a 거래처명 column, so the reader lookup below never fails
                    ' for a missing name.
                    str거래처명필드 = ", 거래처." & .거래처명 & " as 거래처명"
                Else
                    str거래처명필드 = ", '' as 거래처명"
                End If

            End With

            setodbcCmd(odbcCmd, odbcRd)

            strSql = "SELECT 원장.거래처코드, 원장.차변금액, 원장.대변금액, "
            ' If 차대변구분 is '차', 차변 100 and 대변 30 give 잔액 70; any other value, or no matching 계정
            ' row, gives -70.
            strSql = strSql & "(case when 계정.차대변구분='차' then 원장.차변금액-원장.대변금액  "
            strSql = strSql & "else 원장.대변금액-원장.차변금액 end) as 잔액" & str거래처명필드 & " FROM "
            strSql = strSql & TBLNAME_계정원장 & " 원장"
            strSql = strSql & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정"
            strSql = strSql & " ON 원장.계정코드=계정.계정코드"
            strSql = strSql & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
            strSql = strSql & " ON 원장.거래처코드=거래처." & str거래처코드필드
            strSql = strSql & " WHERE 원장.거래일자=" & str기초
            strSql = strSql & " AND 원장.자료종류='" & "1" & "'"
            strSql = strSql & " AND 원장.계정코드=?"
            strSql = strSql & " AND 원장.폐기여부='" & "N" & "'"

            ' Rows with a null or blank 거래처코드 get sort key 0 and come first; the others follow in
            ' ID order.
            strSql = strSql & " ORDER BY CASE WHEN 원장.거래처코드 IS NULL OR 원장.거래처코드='' THEN 0 ELSE 원장.ID END"

            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            ' ODBC binds parameters by position, so this value fills the single ? in the
            ' statement.
            odbcCmd.Parameters.AddWithValue("계정코드", str계정코드)
            odbcRd = odbcCmd.ExecuteReader()

            i_row = 0
            While odbcRd.Read

                ' i_row always equals the current row count, so each call adds a row at the end.
                spread계정기초잔액.ActiveSheet.AddRows(i_row, 1)

                결과_차변합계 = 결과_차변합계 + CDbl(cls공통.checknull(odbcRd("차변금액"), "D"))
                결과_대변합계 = 결과_대변합계 + CDbl(cls공통.checknull(odbcRd("대변금액"), "D"))
                결과_잔액합계 = 결과_잔액합계 + CDbl(cls공통.checknull(odbcRd("잔액"), "D"))

                For I = 0 To COL_COUNT - 1

                    strFd = ""

                    str질의필드명 = strFieldsArray(I)

                    If str질의필드명 = "거래처" Then
                        ' For example, name "A" with code "01" gives "A=01"; a blank code leaves
                        ' the cell empty.
                        If Trim(cls공통.checknull(odbcRd("거래처코드"), "S")) <> "" Then
                            strFd = Trim(cls공통.checknull(odbcRd("거래처명"), "S")) & "=" & Trim(cls공통.checknull(odbcRd("거래처코드"), "S"))
                        End If
                    ElseIf str질의필드명 = "차변금액" _
                            Or str질의필드명 = "대변금액" _
                            Or str질의필드명 = "잔액" Then
                        ' The three amount columns are formatted as numbers, and null values are
                        ' read through checknull with "D".
                        strFd = cls작업환경.format_internal(CDbl(cls공통.checknull(odbcRd(strFieldsArray(I)), "D")))
                    ElseIf strFieldsArray(I) <> "" Then
                        ' An empty field name leaves the cell blank and does not read from the
                        ' reader.
                        strFd = cls공통.checknull(odbcRd(strFieldsArray(I)), "S")
                    End If

                    spread계정기초잔액.ActiveSheet.Cells(i_row, I).Text = strFd

                Next

                i_row = i_row + 1

            End While

            odbcRd.Close()
            odbcCmd.Parameters.Clear()

        Catch odbcEx As OdbcException
            resetodbcCmd(odbcCmd, odbcRd)
            bRtn = False

            ' nRetryCnt goes 1, 2, 3 with a retry after each; the fourth failure shows the
            ' message, so there are at most four attempts.
            nRetryCnt = nRetryCnt + 1
            If nRetryCnt > 3 Then
                disErrMsg(scrid, "네트워크 또는 DB관련 오류가 발생되었습니다.", odbcEx, 0)
                Exit Try
            Else
                If checkDB도소매관리(scrid) = False Then
                    Exit Try
                Else
                    ' bRtn returns to True before the retry, so a later successful attempt reports
                    ' success.
                    bRtn = True
                    GoTo Retry
                End If
            End If

        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcRd)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try


        ' Runs on every path, including after a catch block has already called it.
        resetodbcCmd(odbcCmd, odbcRd)

        Return bRtn

    End function

    ''' <summary>
    ''' Shared table name that every SQL statement in this class builds on.
    ''' </summary>
    Public Shared TBLNAME_계정원장 As String = "계정원장"

End Class
