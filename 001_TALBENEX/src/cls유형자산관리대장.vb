' Represents one fixed-asset ledger row as public fields, creates its table and stores a row by
' insert or update over ODBC. Callers reset the object with initAll, which clears the key fields
' and then calls initData for the body, fill in the fields and call write레코드 in add or update
' mode. Each database call takes the shared command from DatabaseManager.setodbcCmd and returns it
' through resetodbcCmd. The generated SQL mixes literal numbers and dates with positional ?
' parameters. The COL_ constants number the row's fields 0 to 17 for tabular display.
Imports System.Data.Odbc
Public Class cls유형자산관리대장

    ''' <summary>
    ''' The database generates this value as an identity or auto-increment column, so the insert
    ''' never sends it.
    ''' </summary>
    Public ID As Integer

    '전표목록
    Public 구입일자 As Date
    Public 전표번호 As Integer
    Public 전표종류 As String      '00: 미결전표
    Public 전표종류명 As String      '00: 미결전표
    Public 계정코드 As String
    Public 계정명 As String '참조키
    Public 계정분류 As String
    Public 계정분류명 As String

    '기 본 정 보
    Public 관리번호 As String
    Public 명칭 As String
    Public 수량 As Double
    Public 구입원가 As Double
    Public 잔존가액 As Double
    Public 내용연한 As Integer
    Public 감가상각률 As Double
    Public 비고 As String

    ''' <summary>
    ''' "Y" makes write레코드 include the three disposal columns, and any other value leaves them out.
    ''' </summary>
    Public 처분여부 As String
    Public 처분금액 As String
    Public 처분일자 As Date
    Public 처분전표번호 As Integer

    Public 폐기여부 As String

    Public 검색_계정분류 As String '참조키
    Public 검색_계정코드 As String '참조키
    Public 검색어 As String '참조키

    ' 임시 출력값
    Public 자료개수 As Integer
    Public 합계잔존가 As Double

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Resets the voucher key and management number, then clears the body through initData. It uses
    ''' 0001-01-01, which equals Date.MinValue, as the "no date" value. It leaves 전표종류명, 계정명 and
    ''' 계정분류명 untouched.
    ''' </summary>
    Public Sub initAll()
        With Me
            .ID = 0
            '전표목록
            .구입일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            .전표종류 = ""
            .계정코드 = ""
            .계정분류 = ""

            '기 본 정 보
            .관리번호 = ""
            .initData()
        End With
    End Sub
    ''' <summary>
    ''' Clears only the asset body, so callers can keep the current voucher key and enter a new
    ''' asset under it.
    ''' </summary>
    Public Sub initData()

        With Me
            .명칭 = ""
            .수량 = 0
            .구입원가 = 0
            .잔존가액 = 0
            .내용연한 = 0
            .감가상각률 = 0
            .비고 = ""

            .처분여부 = "N"
            ' 처분금액 is a String, so under implicit conversion this stores "0".
            .처분금액 = 0
            .처분일자 = Date.Parse("0001-01-01")
            .처분전표번호 = 0

            .폐기여부 = "N"
        End With

    End Sub

    Public Shared TBLNAME_유형자산관리대장 As String = "유형자산관리대장"

    Public Const COL_구입일자 As Integer = 0
    Public Const COL_전표번호 As Integer = 1
    Public Const COL_전표종류 As Integer = 2
    Public Const COL_계정과목 As Integer = 3
    Public Const COL_관리번호 As Integer = 4
    Public Const COL_명칭 As Integer = 5
    Public Const COL_수량 As Integer = 6
    Public Const COL_구입원가 As Integer = 7
    Public Const COL_잔존가액 As Integer = 8
    Public Const COL_내용연한 As Integer = 9
    Public Const COL_상각률 As Integer = 10
    Public Const COL_처분여부 As Integer = 11
    Public Const COL_비고 As Integer = 12

    Public Const COL_처분금액 As Integer = 13
    Public Const COL_처분일자 As Integer = 14
    Public Const COL_처분전표 As Integer = 15

    Public Const COL_폐기여부 As Integer = 16

    Public Const COL_ID As Integer = 17
    ''' <summary>
    ''' Equals the number of COL_ indexes, 0 through 17.
    ''' </summary>
    Public Const COL_COUNT As Integer = 18

    ''' <summary>
    ''' Returns False only when DatabaseManager.g_canDoQuery refuses the screen id. Any exception
    ''' from CREATE TABLE, for example when the table already exists, is caught silently, and the
    ''' function still returns True.
    ''' </summary>
    Public Shared Function create유형자산관리대장(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)

            Dim sql As String

            sql = "CREATE TABLE " + TBLNAME_유형자산관리대장
            sql += "("
            ' MySQL needs AUTO_INCREMENT, and the other branch uses the IDENTITY(1,1) syntax of
            ' SQL Server.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                sql += "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql += "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sql += "사업장코드     VARCHAR (10)    NULL ,"
            sql += "구입일자       datetime        NOT NULL ,"
            sql += "전표번호       integer         not null,"
            sql += "전표종류       VARCHAR (2)     not null,"
            sql += "계정코드       VARCHAR (24)    not null,"
            sql += "계정분류       VARCHAR (2)     NULL ,"
            sql += "유형자산종류   VARCHAR (32)    NULL ,"
            sql += "유형자산명칭   VARCHAR (128)   NULL ,"
            sql += "관리번호       VARCHAR (32)    NULL ,"
            sql += "명칭           VARCHAR (128)   NULL ,"
            ' g_strFloat and g_strFloatQty are appended with no separator, so they must supply the
            ' column type and the trailing comma.
            sql += "수량           " + DatabaseManager.g_strFloatQty
            sql += "구입원가       " + DatabaseManager.g_strFloat
            sql += "연가치하락율   " + DatabaseManager.g_strFloat
            sql += "현재가격       " + DatabaseManager.g_strFloat
            sql += "잔존가액       " + DatabaseManager.g_strFloat
            sql += "내용연한       int             NULL DEFAULT 0,"
            sql += "감가상각률     " + DatabaseManager.g_strFloat
            sql += "비고           VARCHAR (128)   NULL ,"
            sql += "처분여부       VARCHAR (1)     NULL DEFAULT 'N',"
            sql += "처분금액       " + DatabaseManager.g_strFloat
            sql += "처분일자       datetime        NULL ,"
            sql += "처분전표번호   int             NULL DEFAULT 0,"
            sql += "폐기여부       VARCHAR (1)     NULL DEFAULT 'N',"
            ' The key includes ID, so several assets can sit on the same date, voucher and account
            ' line. U1 also makes ID unique on its own.
            sql += "CONSTRAINT PK_유형자산관리대장 PRIMARY KEY (구입일자,전표번호,전표종류,계정코드,ID),"
            sql += "CONSTRAINT U1_유형자산관리대장 UNIQUE (ID)"
            ' The character-set clause goes after the closing parenthesis, as MySQL table options
            ' do.
            sql += ") " + DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = sql
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
        Return ret

    End Function
    ''' <summary>
    ''' str기록방법 picks INSERT or UPDATE. Any other value leaves sql unset, so execution fails and the
    ''' call takes the error path and returns False. ODBC ? markers are positional and ignore
    ''' parameter names, so each AddWithValue must come in the same order as its ? in the text.
    ''' </summary>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean

        Dim ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader
        Dim sql As String
        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)
            odbcCmd.Parameters.Clear()
            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    sql = "INSERT INTO " + TBLNAME_유형자산관리대장
                    sql += "( 구입일자, 전표번호, 전표종류, 계정코드, 계정분류"
                    sql += ", 관리번호, 명칭, 수량, 구입원가"
                    sql += ", 잔존가액, 내용연한, 감가상각률, 비고"
                    sql += ", 처분여부"
                    ' This check must match the one before the VALUES list below, or the column
                    ' count and value count differ. When it is skipped, the database defaults
                    ' apply, such as 처분전표번호 0.
                    If 처분여부 = "Y" Then
                        sql += ", 처분금액, 처분일자, 처분전표번호"
                    End If
                    sql += ", 폐기여부)"
                    sql += " values ("
                    ' 2.구입일자, 전표번호, 전표종류, 계정코드, 계정분류,   
                    sql += DatabaseManager.DATE_QT + 구입일자.ToShortDateString + DatabaseManager.DATE_QT
                    ' Numeric fields go in as literal text via &, so only the string fields use ?
                    ' parameters.
                    sql += "," & 전표번호
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("전표종류", If(전표종류, ""))
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("계정코드", If(계정코드, ""))
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("계정분류", If(계정분류, ""))
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("관리번호", If(관리번호, ""))
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("명칭", If(명칭, ""))
                    sql += "," & 수량
                    sql += "," & 구입원가
                    sql += "," & 잔존가액
                    sql += "," & 내용연한
                    sql += "," & 감가상각률
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("비고", If(비고, ""))
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("처분여부", If(처분여부, ""))
                    If 처분여부 = "Y" Then
                        sql += ",?"
                        odbcCmd.Parameters.AddWithValue("처분금액", If(처분금액, ""))
                        sql += "," + DatabaseManager.DATE_QT + 처분일자.ToShortDateString + DatabaseManager.DATE_QT
                        sql += "," & 처분전표번호
                    End If
                    sql += ",?"
                    odbcCmd.Parameters.AddWithValue("폐기여부", If(폐기여부, ""))
                    sql += " )"

                ' This matches the row by 구입일자, 전표번호, 전표종류, 계정코드 and 관리번호 rather than ID, and it
                ' never changes those fields or 계정분류. For example, with 처분여부 "N", the stored
                ' disposal amount, date and voucher stay as they were.
                Case DatabaseManager.cls기록종류.갱신
                    ' str기록방법 @
                    '   구입일자, 전표번호, 전표종류, 계정코드, 계정분류,   
                    '   명칭, 수량, 구입원가, 잔존가액, 내용연한, 감가상각률, 비고
                    '   처분여부, 처분금액, 처분일자, 처분전표번호
                    '   폐기여부, 
                    sql = "UPDATE " + TBLNAME_유형자산관리대장
                    sql += " SET 명칭=?"
                    odbcCmd.Parameters.AddWithValue("명칭", If(명칭, ""))
                    sql += ", 수량=" & 수량
                    sql += ", 구입원가=" & 구입원가
                    sql += ", 잔존가액=" & 잔존가액
                    sql += ", 내용연한=" & 내용연한
                    sql += ", 감가상각률=" & 감가상각률
                    sql += ", 비고=?"
                    odbcCmd.Parameters.AddWithValue("비고", If(비고, ""))

                    '2013-12-26 추가
                    sql += ", 처분여부=?"
                    odbcCmd.Parameters.AddWithValue("처분여부", If(처분여부, ""))
                    If 처분여부 = "Y" Then
                        sql += ", 처분금액=?"
                        odbcCmd.Parameters.AddWithValue("처분금액", If(처분금액, ""))
                        sql += ", 처분일자=" + DatabaseManager.DATE_QT + 처분일자.ToShortDateString + DatabaseManager.DATE_QT
                        sql += ", 처분전표번호=" & 처분전표번호
                    End If
                    sql += ", 폐기여부=?"
                    odbcCmd.Parameters.AddWithValue("폐기여부", If(폐기여부, ""))
                    ' The WHERE parameters are added after all SET parameters so they line up with
                    ' the later ? markers in the text.
                    sql += " WHERE 구입일자=" + DatabaseManager.DATE_QT + 구입일자.ToShortDateString + DatabaseManager.DATE_QT
                    sql += " AND 전표번호=" & 전표번호
                    sql += " AND 전표종류=?"
                    odbcCmd.Parameters.AddWithValue("전표종류", If(전표종류, ""))
                    sql += " AND 계정코드=?"
                    odbcCmd.Parameters.AddWithValue("계정코드", If(계정코드, ""))
                    sql += " AND 관리번호=?"
                    odbcCmd.Parameters.AddWithValue("관리번호", If(관리번호, ""))
            End Select

            odbcCmd.CommandText = sql
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ret = False
            If odbcCmd IsNot Nothing Then odbcCmd.Parameters.Clear()
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
            ' Shows the error for the calling screen, and the function returns False after
            ' cleanup.
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        If odbcCmd IsNot Nothing Then odbcCmd.Parameters.Clear()
        DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
        Return ret

    End Function

    Public Function loadSpread비유동자산(ByVal scrid As String, _
                                  ByRef spread비유동자산 As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim ret As Boolean = True
        Try
        Catch ex As Exception
            ret = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return ret
    End Function

End Class
