' Records, purges and displays work-event log rows in a database table, and appends security
' messages to a text file. cls이벤트유형 holds the one-character event-type codes and turns them into
' labels; cls작업이벤트 uses those codes as its default when writing and turns them into labels when
' filling the grid. Each database method gets its command from DatabaseManager.setodbcCmd and
' hands it back through resetodbcCmd. loadSpread작업로그 is the only instance method: a caller must
' set the 검색조건 fields on the object before calling it, and it then copies the matching rows into a
' spreadsheet control.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.Odbc

Public Class cls이벤트유형

    ''' <summary>
    ''' Codes are single characters because the 이벤트유형 column is VARCHAR(1) and write레코드 passes the
    ''' type to EStr with width 1.
    ''' </summary>
    Public Const 처리 As String = "1"
    Public Const 알림 As String = "2"
    Public Const 경고 As String = "3"
    Public Const 오류 As String = "4"

    ''' <summary>
    ''' Returns the Korean label for a stored code. Any code other than "1" to "4", including an
    ''' empty string, gives an empty string, so an unknown type shows as a blank cell in the grid.
    ''' </summary>
    Public Shared Function get명칭(ByVal aVal As String) As String

        Dim r_val As String

        r_val = ""

        Select Case aVal
            Case cls이벤트유형.처리
                r_val = "처리"
            Case cls이벤트유형.알림
                r_val = "알림"
            Case cls이벤트유형.경고
                r_val = "경고"
            Case cls이벤트유형.오류
                r_val = "오류"
            Case Else
                r_val = ""
        End Select

        get명칭 = r_val

    End Function
End Class


Public Class cls작업이벤트
    ''' <summary>
    ''' loadSpread작업로그 reads these column names by COL_LIST position, so the order must match the
    ''' enum. Index 1 is the table column 작업날짜, even though the field below is named 작업일자.
    ''' </summary>
    Public strFieldList() As String = {"ID", "작업날짜", "화면번호", "작업자", "이벤트유형", "작업유형", "작업내용", "중요도"}
    Public Const clsName As String = "작업이벤트"

    Public ID As Integer
    Public 작업일자 As DateTime        '작업날짜
    Public 화면번호 As String   '화면번호
    Public 작업자 As String       '작업자
    Public 이벤트유형 As String '이벤트유형
    Public 작업내용 As String   '작업내용
    Public 작업유형 As String '작업유형
    Public 중요도 As Integer    '중요도
    ''' <summary>
    ''' Screen id passed to Common.disErrMsg when loadSpread작업로그 fails.
    ''' </summary>
    Public scrid As String
    ''' <summary>
    ''' Table name used by every statement here; write레코드 may put a database name in front of it.
    ''' </summary>
    Public Shared TBLNAME_작업이벤트 As String = "작업이벤트"

    '검색조건
    Public 검색조건_작업일자 As DateTime
    ''' <summary>
    ''' The end date is inclusive: loadSpread작업로그 adds one day and compares with "&lt;".
    ''' </summary>
    Public 검색조건_종료일자 As DateTime
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' A value of 0 means no row limit.
    ''' </summary>
    Public 검색조건_최대개수 As Integer

    ''' <summary>
    ''' A new object defaults to type 처리 and the current local time.
    ''' </summary>
    Public Sub New()
        With Me
            .ID = 0
            .작업일자 = Now
            .화면번호 = ""
            .작업자 = ""
            .이벤트유형 = cls이벤트유형.처리
            .작업내용 = ""
            .작업유형 = ""
            .중요도 = 0
        End With
    End Sub
    ''' <summary>
    ''' Each member is both a grid column index and an index into strFieldList. COUNT (8) gives the
    ''' number of columns to fill.
    ''' </summary>
    Enum COL_LIST
        ID = 0
        작업일자
        화면번호
        작업자
        이벤트유형
        작업유형
        작업내용
        중요도

        COUNT
    End Enum

    ''' <summary>
    ''' Returns False with a message box when g_canDoQuery refuses. Otherwise any exception from the
    ''' CREATE is caught, so the result is True whether or not the table was made.
    ''' </summary>
    Public Shared Function create작업이벤트(ByVal scrid As String) As Boolean
        Dim dbCmd As OdbcCommand : Dim dbReader As OdbcDataReader

        Dim blnResult As Boolean = True

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False

            End If

            Call DatabaseManager.setodbcCmd(dbCmd, dbReader)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_작업이벤트
            strSQL = strSQL & "("
            ' MYSQL needs AUTO_INCREMENT; any other DB종류 gets IDENTITY(1,1) syntax for the same
            ' auto-numbered ID.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드     VARCHAR (10)  NULL ,"                    '사업장코드
            strSQL = strSQL & "작업날짜       datetime NULL ,"               '작업날짜
            strSQL = strSQL & "화면번호       VARCHAR (50) NULL ,"             '화면번호
            strSQL = strSQL & "작업자         VARCHAR (50) NULL ,"               '작업자
            strSQL = strSQL & "이벤트유형     VARCHAR (1) NULL ,"               '이벤트유형
            strSQL = strSQL & "작업내용       VARCHAR (1024) NULL ,"               '작업내용
            strSQL = strSQL & "작업유형       VARCHAR (255) NULL ,"                '작업유형
            strSQL = strSQL & "중요도         int NULL DEFAULT 0,"                        '중요도
            strSQL = strSQL & "CONSTRAINT U1_작업이벤트 UNIQUE"
            strSQL = strSQL & "(ID)"
            ' g_strCHARSET goes after the closing parenthesis, where table options are written.
            strSQL = strSQL & ") " & DatabaseManager.g_strCHARSET
            dbCmd.CommandText = strSQL
            dbCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
        Return blnResult
    End Function

    ''' <summary>
    ''' Inserts one event row and never reports failure to the caller. It returns at once if there
    ''' is no connection object or the connection is not open.
    ''' </summary>
    Public Shared Sub write레코드(ByVal str화면번호 As String _
                             , ByVal str작업자 As String _
                             , ByVal str작업내용 As String _
                             , ByVal str작업유형 As String _
                             , Optional ByVal str이벤트유형 As String = cls이벤트유형.처리 _
                             , Optional ByVal strDB명 As String = "" _
                             , Optional ByVal n중요도 As Integer = 0)

        Dim dbcmd As OdbcCommand

        Dim strSQL As String
        Dim strSysDateTime As String
        Dim i As Long : Dim j As OdbcDataReader
        Dim aOdbcException As OdbcException
        Try
            If DatabaseManager.g_odbcConnection Is Nothing Then Return

            ' Connection 이 OPEN 되지 않은 상태에서 질의를 실행 시, 에러가 발생되므로
            ' CONNECTION STATE 를 체크하여 OPEN 되지 않았으면 전송하지 않는다.
            ' OPEN 되지 않은 상태에서 잠시 대기하여도, OPEN 되지 않으면 빠져나간다.

            i = 0
            ' Checks the state at i = 0 to 51, so at most 52 times, calling DoEvents between
            ' checks. Closed or Broken leaves at once; Open goes on to the insert.
            Do
                Select Case DatabaseManager.g_odbcConnection.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        Exit Sub
                    Case ConnectionState.Open
                        Exit Do
                    Case Else
                End Select

                If i > 50 Then Exit Sub
                i = i + 1
                System.Windows.Forms.Application.DoEvents()
            Loop

            '=== 이벤트로그

            Dim aNow As DateTime
            aNow = System.DateTime.Now
            ' "u" gives yyyy-MM-dd HH:mm:ssZ without converting a DateTime to UTC. Removing Z
            ' leaves plain local time text for the datetime column.
            strSysDateTime = aNow.ToString("u").Replace("Z", "")

            Call DatabaseManager.setodbcCmd(dbcmd, j)

            ' The stored screen number carries the application version, for example
            ' "screen-version". Together they must fit the width of 50 passed to EStr.
            str화면번호 = str화면번호 & "-" & System.Windows.Forms.Application.ProductVersion

            ' With the default empty strDB명 the table in the current database is used. Otherwise
            ' the caller supplies the prefix and its separator.
            strSQL = "insert into " & strDB명 & TBLNAME_작업이벤트
            strSQL = strSQL & " (작업날짜, 화면번호, 작업자, 이벤트유형, 작업내용, 작업유형,중요도)"

            strSQL = strSQL & " values('" & strSysDateTime & "'"     ' 작업날짜
            ' Each text value goes through EStr with its column's declared width (50, 1, 1024,
            ' 255).
            strSQL = strSQL & ",'" & DatabaseManager.EStr(str화면번호, 50) & "'"
            strSQL = strSQL & ",'" & DatabaseManager.EStr(str작업자, 50) & "'"
            strSQL = strSQL & ",'" & DatabaseManager.EStr(str이벤트유형, 1) & "'"
            strSQL = strSQL & ",'" & DatabaseManager.EStr(str작업내용, 1024) & "'"
            strSQL = strSQL & ",'" & DatabaseManager.EStr(str작업유형, 255) & "'"
            ' 중요도 is an integer, so it is appended without quotes.
            strSQL = strSQL & "," & n중요도
            strSQL = strSQL & ")"

            dbcmd.CommandText = strSQL
            dbcmd.ExecuteNonQuery()
        Catch d_ex As OdbcException
            aOdbcException = d_ex
            Call DatabaseManager.resetodbcCmd(dbcmd, j)
        Catch ee As Data.DataException
        Catch ex As Exception

        End Try
        Call DatabaseManager.resetodbcCmd(dbcmd, j)

    End Sub

    ''' <summary>
    ''' Appends one line, "yyyy-MM-dd HH:mm:ss : message", to a fixed file. File.AppendText creates
    ''' the file if it is missing; any error, such as a missing folder, is swallowed and the message
    ''' is lost.
    ''' </summary>
    Public Shared Sub write보안이벤트(ByVal strMsg As String)

        Dim strFilepath As String

        strFilepath = "c:\만상백업저장폴더\만상_보안이벤트.txt"

        ' create a writer and open the file

        Dim textWriter As StreamWriter

        Try

            textWriter = File.AppendText(strFilepath)

            textWriter.WriteLine(System.DateTime.Now.ToString("u").Replace("Z", "") & " : " & strMsg)

            textWriter.Close()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' 데이타베이스의 지난 로그 내용을 삭제한다
    ''' </summary>
    Public Shared Sub delete지난로그내용(ByVal scr_id As String)

        ' Deletes rows older than the retention setting, using the database server's date. Unlike
        ' the other methods, it rethrows failures.
        Dim dbCmd As OdbcCommand : Dim dbReader As OdbcDataReader

        Dim strSQL As String
        Dim n_보관일수 As Integer : Dim aToday As DateTime

        Try

            If DatabaseManager.g_canDoQuery(scr_id) = False Then
                Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
                Exit Sub
            End If
            Call DatabaseManager.setodbcCmd(dbCmd, dbReader)

            ' Allows the delete up to 1800 seconds, 30 minutes, before the command times out.
            dbCmd.CommandTimeout = 1800

            n_보관일수 = Common.g_작업환경.로그내용_보관일수
            ' A retention of zero or less falls back to 2 days.
            If n_보관일수 <= 0 Then n_보관일수 = 2

            ' The local date is used only if the server query returns no row.
            aToday = Now

            '-- 오늘날짜를 읽어온다

            strSQL = "SELECT { fn CURDATE() } as 현재날짜"
            ' The ODBC escape { fn CURDATE() } asks the server for today's date, so the cutoff
            ' follows the database clock.
            dbCmd.CommandText = strSQL
            dbReader = dbCmd.ExecuteReader()
            If dbReader.Read Then
                aToday = DateTime.Parse(cls공통.checknull(dbReader("현재날짜"), "S"))
            End If
            dbReader.Close()

            '== 오래된 로그 삭제
            Dim n_LastDate As String
            ' With 7 days kept and server date D, the cutoff is D minus 7 as a quoted short date,
            ' which means midnight. The "<=" below removes every row up to that midnight,
            ' inclusive. The text depends on the current culture's short date format.
            n_LastDate = DatabaseManager.DATE_QT & aToday.Subtract(New TimeSpan(n_보관일수, 0, 0, 0)).ToShortDateString & DatabaseManager.DATE_QT          '삭제기준 날짜.

            strSQL = "DELETE FROM " & TBLNAME_작업이벤트
            strSQL = strSQL & " WHERE 작업날짜 <= " & n_LastDate
            dbCmd.CommandText = strSQL
            dbCmd.ExecuteNonQuery()

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
            ' The command is released before the error is rethrown with the full text of the
            ' original exception.
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)

    End Sub

    ''' <summary>
    ''' Replaces the grid contents with matching rows, newest ID first. Returns True on success; on
    ''' failure it shows an error message and returns False.
    ''' </summary>
    Public Function loadSpread작업로그(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread작업로그 = False

        Dim dbAdapter As New OdbcDataAdapter

        Dim dbCmd As OdbcCommand : Dim dbReader As OdbcDataReader
        Dim datatable작업이벤트 As New DataTable
        Dim datarow작업이벤트 As DataRow

        Dim 시작날짜 As DateTime = 검색조건_작업일자      '시작날짜
        ' If 검색조건_종료일자 is day X, the query uses "< X+1", which still includes X 23:59:59.
        Dim 종료날짜 As DateTime = 검색조건_종료일자.Add(New TimeSpan(1, 0, 0, 0))   '종료날짜

        Dim r As Integer
        Dim strTotal As String : Dim strDBMS_TOP As String : Dim strLimit As String
        Dim strSQL As String : Dim c As Integer : Dim strData As String
        Dim nColCount As Integer : Dim nRowCount As Integer
        Dim cc As Integer : Dim rr As Integer
        Dim dtmVar As DateTime

        strDBMS_TOP = ""
        strLimit = ""

        Try

            ' MYSQL takes LIMIT at the end of the statement; other databases take TOP right after
            ' SELECT.
            If 검색조건_최대개수 <> 0 Then
                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        strLimit = " LIMIT " & 검색조건_최대개수
                    Case Else
                        strDBMS_TOP = " TOP " & 검색조건_최대개수
                End Select
            End If

            Call DatabaseManager.setodbcCmd(dbCmd, dbReader)

            Dim sheetView As FarPoint.Win.Spread.SheetView


            ' The row count is set to zero so rows from an earlier search do not remain.
            sheetView = spread.ActiveSheet

            '-- 디스플레이 줄수를 초기화
            sheetView.RowCount = 0

            strSQL = "SELECT " & strDBMS_TOP & " * FROM " & TBLNAME_작업이벤트
            strSQL = strSQL & " WHERE 작업날짜 >=" & DatabaseManager.DATE_QT & 시작날짜.ToShortDateString & DatabaseManager.DATE_QT
            strSQL = strSQL & " AND 작업날짜 <" & DatabaseManager.DATE_QT & 종료날짜.ToShortDateString & DatabaseManager.DATE_QT

            ' The four ? markers are positional. ODBC binds them in the order the parameters are
            ' added, not by the names p1 to p4.
            If 검색조건_검색어 <> "" Then
                strSQL = strSQL & " AND (화면번호 LIKE ?"
                strSQL = strSQL & "   OR 작업자 LIKE ?"
                strSQL = strSQL & "   OR 작업내용 LIKE ?"
                strSQL = strSQL & "   OR 작업유형 LIKE ?"
                strSQL = strSQL & ")"
            End If

            strSQL = strSQL & " ORDER BY ID DESC"
            strSQL = strSQL & strLimit
            dbCmd.CommandText = strSQL

            dbCmd.Parameters.Clear()
            If 검색조건_검색어 <> "" Then
                For c = 1 To 4
                    ' The same term, wrapped in % for a contains match, is bound once for each of
                    ' the four columns.
                    dbCmd.Parameters.AddWithValue("p" & c, "%" & 검색조건_검색어 & "%")
                Next
            End If

            datatable작업이벤트.Clear()
            dbAdapter.SelectCommand = dbCmd
            dbAdapter.Fill(datatable작업이벤트)
            ' Parameters are cleared so the shared command does not carry them into later
            ' statements.
            dbCmd.Parameters.Clear()

            nRowCount = datatable작업이벤트.Rows.Count
            nColCount = cls작업이벤트.COL_LIST.COUNT

            r = 0
            For rr = 0 To nRowCount - 1

                datarow작업이벤트 = datatable작업이벤트.Rows(rr)

                ' r rises in step with rr, so one grid row is added for each record.
                If r >= sheetView.RowCount Then                           '--행수가 증가되지 않았으면,
                    sheetView.AddRows(r, 1)
                End If

                For cc = 0 To nColCount - 1
                    strData = ""
                    Select Case cc
                        Case cls작업이벤트.COL_LIST.이벤트유형
                            ' Shows the label, not the stored code, for the event type.
                            strData = cls이벤트유형.get명칭(cls공통.checknull(datarow작업이벤트.Item(strFieldList(cc)), "S"))
                        Case cls작업이벤트.COL_LIST.작업일자
                            strData = cls공통.checknull(datarow작업이벤트.Item(strFieldList(cc)), "S")
                            If strData <> "" Then
                                dtmVar = DateTime.Parse(strData)
                                ' The date is shown in the same "yyyy-MM-dd HH:mm:ss" shape that
                                ' write레코드 stores.
                                strData = dtmVar.ToString("u").Replace("Z", "")
                            End If
                        Case Else
                            If strFieldList(cc) <> "" Then
                                strData = cls공통.checknull(datarow작업이벤트.Item(strFieldList(cc)), "S")
                            End If
                    End Select
                    sheetView.Cells(r, cc).Text = strData
                Next

                r = r + 1

            Next

            datatable작업이벤트.Clear()

            loadSpread작업로그 = True

            sheetView = Nothing

        Catch ex As Exception
            loadSpread작업로그 = False
            ' Parameters are cleared on error too, because the earlier Clear after Fill may not
            ' have run.
            If dbCmd IsNot Nothing Then dbCmd.Parameters.Clear()
            DatabaseManager.resetodbcCmd(dbCmd, dbReader)

            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try


        ' Also runs after the catch block, so the command is handed back on both paths.
        Call DatabaseManager.resetodbcCmd(dbCmd, dbReader)
    End Function

End Class
