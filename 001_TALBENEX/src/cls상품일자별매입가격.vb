' Keeps one row per product per trade date and slip in the 상품일자별매입가격 table, holding sale and
' purchase prices, a running lowest and highest purchase price, quantity and stock quantity, all
' through ODBC commands. The public fields mirror the columns: exist레코드 and get이전레코드 fill them
' from a row, and write매입가격레코드 upserts them back keyed on 거래일자, 전표번호 and 상품코드. get이전레코드 and
' get부분매입합계 both walk backwards from a reference date and slip to find earlier prices, and
' update매입가격 overwrites one row's price directly. Every method takes its command and reader from
' setodbcCmd and hands them back through resetodbcCmd. SQL dialect switches on g_작업환경.DB종류, with
' MYSQL getting AUTO_INCREMENT and LIMIT and every other value getting IDENTITY, TOP and dbo
' syntax.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports TALBENEX.DatabaseManager
Imports TALBENEX.Common
Imports TALBENEX.cls공통

''' <summary>
''' Row object for one (거래일자, 전표번호, 상품코드) entry; it extends cls상품마스터, whose 기초매입가격 is used elsewhere
''' as the fallback price when no earlier row exists.
''' </summary>
Public Class cls상품일자별매입가격
    Inherits cls상품마스터
    ''' <summary>
    ''' Auto-numbered surrogate column; it is unique but not part of the primary key, so lookups
    ''' never use it.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' First part of the composite key; it is written into SQL as ToShortDateString wrapped in
    ''' DATE_QT, so its time part is dropped.
    ''' </summary>
    Public 거래일자 As Date
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 상품코드 As String
    Public 매출가격 As Double
    Public 매출가격세액미분리 As Double
    Public 매입가격 As Double
    Public 매입가격세액미분리 As Double
    ''' <summary>
    ''' Running minimum; updates only ever lower it, never raise it, via a CASE expression.
    ''' </summary>
    Public 매입최저가격 As Double
    ''' <summary>
    ''' Running maximum; updates only ever raise it, via a CASE expression.
    ''' </summary>
    Public 매입최고가격 As Double
    Public 수량 As Double
    ''' <summary>
    ''' Stock quantity stored with the row; get부분매입합계 treats a negative value as stock that later
    ''' purchases must cover.
    ''' </summary>
    Public 재고수량 As Double
    Public 등록일시 As Date
    Public 등록자 As String

    ''' <summary>
    ''' Shared table name, used by every statement in the class.
    ''' </summary>
    Public Shared TBLNAME_상품일자별매입가격 As String = "상품일자별매입가격"
    '-----------------------------------------------------------------------------------
    '   기본적인 reset
    '-----------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New("")

    End Sub
    '-----------------------------------------------------------------------------------
    '   기본적인 reset
    '-----------------------------------------------------------------------------------
    Public Sub initData()
        전표종류 = ""
        매출가격 = 0
        매출가격세액미분리 = 0
        매입가격 = 0
        매입가격세액미분리 = 0
        매입최저가격 = 0
        매입최고가격 = 0
        수량 = 0
        재고수량 = 0
        등록일시 = Date.Parse("0001-01-01")
        등록자 = ""
    End Sub

    '-----------------------------------------------------------------------------------
    '   테이블 생성. 테이블 없으면 생성
    '-----------------------------------------------------------------------------------
    Public Shared Function create상품일자별매입가격(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim bRtn As Boolean = True

        Try
            ' Gate checked before any DDL; when it refuses, the user is told to retry and False is
            ' returned without touching the database.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(cmd, rs)

            '상품일자별매입가격 테이블 신규생성
            sql = "CREATE TABLE " & TBLNAME_상품일자별매입가격
            sql = sql & "("
            ' Only the identity column syntax differs between the two dialects; the rest of the
            ' column list is shared.
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sql = sql & "사업장코드         VARCHAR (10)  NULL ,"
            sql = sql & "거래일자           DATETIME NOT NULL,"
            sql = sql & "전표번호           INTEGER NOT NULL DEFAULT 0,"
            sql = sql & "전표종류           VARCHAR(2) NULL DEFAULT '',"
            sql = sql & "상품코드           VARCHAR (128)  NOT NULL ,"
            sql = sql & "매출가격           " & g_strFloat
            sql = sql & "매출가격세액미분리 " & g_strFloat
            sql = sql & "매입가격           " & g_strFloat
            sql = sql & "매입가격세액미분리 " & g_strFloat
            ' Column created here but not mapped to any field, so inserts leave it at its default
            ' 'N'.
            sql = sql & "매입가격재계산가능 CHAR(1) NULL DEFAULT 'N',"
            sql = sql & "매입최저가격       " & g_strFloat
            sql = sql & "매입최고가격       " & g_strFloat
            sql = sql & "수량               " & g_strFloat
            sql = sql & "재고수량           " & g_strFloat
            sql = sql & "등록일시           DATETIME NULL,"
            sql = sql & "등록자             VARCHAR(32) NULL,"
            ' Key is date, slip and product; one slip can therefore hold many products, but a
            ' product appears at most once per slip.
            sql = sql & "CONSTRAINT PK_상품일자별매입가격 PRIMARY KEY (거래일자,전표번호,상품코드)," '사업장코드 때문에,
            ' Keeps the auto-numbered ID unique even though it is not the key.
            sql = sql & "CONSTRAINT U1_상품일자별매입가격 UNIQUE (ID)"
            sql = sql & ") " & g_strCHARSET
            cmd.commandText = sql
            ' If the table already exists the statement throws, the catch below ignores it and
            ' True is still returned, which makes this callable on every start-up.
            cmd.executeNonQuery()
        Catch ex As Exception
            '에러처리
        End Try
        resetodbcCmd(cmd, rs)
        Return bRtn
    End Function

    '-----------------------------------------------------------------------------------
    ' 레코드 존재유무. lock없음
    '-----------------------------------------------------------------------------------
    Public Function exist레코드(ByVal scrid As String, ByRef bExist As Boolean) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String

        Dim bReturn As Boolean = True
        ' Cleared first so a failed or empty lookup never leaves a stale True.
        bExist = False
        Try
            setodbcCmd(cmd, rs)
            sql = "SELECT * FROM " & TBLNAME_상품일자별매입가격
            sql = sql & " WHERE 거래일자=" & DATE_QT & 거래일자.ToShortDateString & DATE_QT
            sql = sql & " AND 전표번호=" & 전표번호
            ' ODBC uses positional ? markers, so the single parameter added below binds here.
            sql = sql & " AND 상품코드=?"
            cmd.commandText = sql
            cmd.Parameters.Clear()
            ' A Nothing product code is sent as an empty string rather than a null parameter.
            cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            rs = cmd.executeReader()
            ' The key is unique, so at most one row can match and only the first is read.
            If rs.hasRows Then
                rs.Read()
                ID = CLng(checknull(rs.Item("ID"), "L"))
                전표종류 = checknull(rs.Item("전표종류"), "S")
                매출가격 = CDbl(checknull(rs.Item("매출가격"), "D"))
                매출가격세액미분리 = CDbl(checknull(rs.Item("매출가격세액미분리"), "D"))
                매입가격 = CDbl(checknull(rs.Item("매입가격"), "D"))
                매입가격세액미분리 = CDbl(checknull(rs.Item("매입가격세액미분리"), "D"))
                매입최저가격 = CDbl(checknull(rs.Item("매입최저가격"), "D"))
                매입최고가격 = CDbl(checknull(rs.Item("매입최고가격"), "D"))
                수량 = CDbl(checknull(rs.Item("수량"), "D"))
                재고수량 = CDbl(checknull(rs.Item("재고수량"), "D"))
                등록일시 = CDate(rs.Item("등록일시"))
                등록자 = checknull(rs.Item("등록자"), "S")
                ' Set only after all fields are loaded; the key fields themselves are not
                ' overwritten.
                bExist = True
            End If
            rs.Close()

        Catch ex As Exception
            ' False here means the query failed, which is distinct from bExist = False meaning no
            ' row.
            bReturn = False
            resetodbcCmd(cmd, rs)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

    '-----------------------------------------------------------------------------------
    ' 레코드 write
    '   매입가격관련 내용만
    '-----------------------------------------------------------------------------------
    Public Function write매입가격레코드(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        ' Starts as insert; flipped to update only when the probe query finds the key.
        Dim bInsert As Boolean = True
        Dim bReturn As Boolean = True

        Try
            setodbcCmd(cmd, rs)
            ' Probes with the same key conditions used by the UPDATE below, so the insert/update
            ' choice matches what the UPDATE will hit.
            sql = "SELECT * FROM " & TBLNAME_상품일자별매입가격
            sql = sql & " WHERE 거래일자=" & DATE_QT & 거래일자.ToShortDateString & DATE_QT
            sql = sql & " AND 전표번호=" & 전표번호
            sql = sql & " AND 상품코드=?"
            cmd.commandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            rs = cmd.executeReader()
            If rs.hasRows Then
                bInsert = False 'update
            End If
            ' The reader must be closed before the same command is reused for the non-query.
            rs.Close()
            '---------------------------------------------------------------
            If bInsert Then
                sql = "INSERT INTO " & TBLNAME_상품일자별매입가격
                sql = sql & "(거래일자, 전표번호, 전표종류, 상품코드, 매출가격, 매출가격세액미분리, 매입가격, 매입가격세액미분리, 매입최저가격, 매입최고가격, 수량, 재고수량, 등록일시, 등록자)"
                sql = sql & "VALUES ("
                sql = sql & DATE_QT & 거래일자.ToShortDateString & DATE_QT ' 거래일자
                sql = sql & "," & 전표번호 ' 전표번호
                ' This marker and the next take 전표종류 and 상품코드, in the order the parameters are
                ' added below.
                sql = sql & ",?"
                sql = sql & ",?"
                sql = sql & "," & 매출가격 ' 매출가격
                sql = sql & "," & 매출가격세액미분리 ' 매출가격세액미분리
                sql = sql & "," & 매입가격 ' 매입가격
                sql = sql & "," & 매입가격세액미분리 ' 매입가격세액미분리
                sql = sql & "," & 매입최저가격 ' 매입최저가격
                sql = sql & "," & 매입최고가격 ' 매입최고가격
                sql = sql & "," & 수량 ' 수량
                sql = sql & "," & 재고수량 ' 재고수량
                ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ"; stripping Z leaves a plain timestamp in
                ' local time, because Now is local.
                sql = sql & "," & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
                sql = sql & ",?"
                sql = sql & ")"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@전표종류", If(전표종류, ""))
                cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
                ' 등록자 is taken from the current operator in g_작업환경, not from the 등록자 field.
                cmd.Parameters.AddWithValue("@등록자", If(g_작업환경.작업자아이디, ""))
            Else
                sql = "UPDATE " & TBLNAME_상품일자별매입가격
                sql = sql & " SET 전표종류=?"
                sql = sql & ", 매출가격=" & 매출가격 ' 매출가격
                sql = sql & ", 매출가격세액미분리=" & 매출가격세액미분리 ' 매출가격세액미분리
                sql = sql & ", 매입가격=" & 매입가격 ' 매입가격
                sql = sql & ", 매입가격세액미분리=" & 매입가격세액미분리 ' 매입가격세액미분리
                ' Keeps the lower value: stored 1200 and incoming 1000 gives 1000, while stored
                ' 1200 and incoming 1500 keeps 1200.
                sql = sql & ", 매입최저가격=CASE WHEN 매입최저가격 > " & 매입최저가격 & " THEN " & 매입최저가격 & " ELSE 매입최저가격 END " ' 매입최저가격
                ' Keeps the higher value: stored 1200 and incoming 1500 gives 1500, while incoming
                ' 1000 keeps 1200.
                sql = sql & ", 매입최고가격=CASE WHEN 매입최고가격 < " & 매입최고가격 & " THEN " & 매입최고가격 & " ELSE 매입최고가격 END " ' 매입최고가격
                sql = sql & ", 수량=" & 수량 ' 수량
                sql = sql & ", 재고수량=" & 재고수량 ' 재고수량
                sql = sql & ", 등록일시=" & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
                sql = sql & ", 등록자=?"
                sql = sql & " WHERE 거래일자=" & DATE_QT & 거래일자.ToShortDateString & DATE_QT
                sql = sql & " AND 전표번호=" & 전표번호
                sql = sql & " AND 상품코드=?"
                ' Parameters must be added in marker order, 전표종류 then 등록자 then 상품코드; reordering
                ' these lines would bind values to the wrong columns.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@전표종류", If(전표종류, ""))
                cmd.Parameters.AddWithValue("@등록자", If(g_작업환경.작업자아이디, ""))
                cmd.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            End If
            cmd.commandText = sql
            cmd.executeNonQuery()
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, rs)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

    '-----------------------------------------------------------------------------------
    '   패치모듈 - 버전 2012년 6월 27일 이전버전인 경우에 해당. 전표번호
    '-----------------------------------------------------------------------------------
    Public Function 패치_상품일자별매입가격_전표번호(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim bReturn As Boolean = True

        Try
            setodbcCmd(cmd, rs)

            ' Adds 전표번호 to tables created before it existed and rebuilds the primary key to
            ' include it.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    ' On MySQL the column add, key drop and key re-add run as one statement, so if
                    ' the column already exists the whole statement fails and the outer catch
                    ' reports it.
                    sql = "ALTER TABLE " & TBLNAME_상품일자별매입가격 & " ADD COLUMN `전표번호` INTEGER DEFAULT 0 AFTER `거래일자`, "
                    sql = sql & " DROP PRIMARY KEY,"
                    sql = sql & " ADD PRIMARY KEY  USING BTREE(`거래일자`, `전표번호`, `상품코드`) "
                    cmd.commandText = sql
                    cmd.executeNonQuery()
                Case Else
                    Try
                        ' Existing rows get 전표번호 0, so the new three-column key stays as unique as
                        ' the old one.
                        sql = "ALTER TABLE " & TBLNAME_상품일자별매입가격 & " ADD 전표번호 INTEGER NOT NULL DEFAULT 0"
                        cmd.commandText = sql
                        cmd.executeNonQuery()
                    Catch ex As Exception
                        '이미있으면 에러. 무시
                    End Try
                    Try
                        ' Dropped separately and tolerated, so a missing constraint does not stop
                        ' the key from being re-added.
                        sql = "ALTER TABLE " & TBLNAME_상품일자별매입가격 & " DROP CONSTRAINT PK_상품일자별매입가격"
                        cmd.commandText = sql
                        cmd.executeNonQuery()
                    Catch ex As Exception
                        '삭제에러시 계속 진행. 무시
                    End Try
                    ' Unlike the two steps above, a failure here reaches the outer catch and
                    ' returns False.
                    sql = "ALTER TABLE dbo." & TBLNAME_상품일자별매입가격 & " ADD CONSTRAINT " & _
                        " PK_상품일자별매입가격 PRIMARY KEY CLUSTERED (" & _
                        "   거래일자," & _
                        "   전표번호," & _
                        "   상품코드" & _
                        ") ON [PRIMARY]"
                    cmd.commandText = sql
                    cmd.executeNonQuery()
            End Select
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, rs)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

    '-----------------------------------------------------------------------------------
    '   거래일자, 전표번호에 해당하는 모든 상품 삭제하기
    '-----------------------------------------------------------------------------------
    Public Function delete레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim bReturn As Boolean = True

        Try
            setodbcCmd(cmd, rs)
            sql = "DELETE FROM " & TBLNAME_상품일자별매입가격
            ' Deletes every product row of the slip, not a single product.
            sql = sql & " WHERE 거래일자=" & getStrDate(dt거래일자, True)
            sql = sql & " AND 전표번호=" & n전표번호
            cmd.commandText = sql
            cmd.executeNonQuery()

        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, rs)
            ' Errors are rethrown with the original text, so callers see either True or an
            ' exception.
            Throw New Exception(ex.toString)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function


    '-----------------------------------------------------------------------------------
    '   이전레코드 가져오기. 이레코드에서 호출. 해당 상품코드에 대한 이전 단가
    '       거래일자 내림차순. 전표번호 내림차순
    '-----------------------------------------------------------------------------------
    Public Function get이전레코드(ByVal dt기준거래일자 As Date, ByVal n기준전표번호 As Integer, ByVal str상품코드 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        ' Stays False only when the query gate refuses; any row or no row returns True.
        Dim bReturn As Boolean = False
        Dim sql As String = ""
        Dim sqlLimit As String
        Dim sqlTop As String = ""
        sqlLimit = ""

        Try
            ' Exit Try skips the query entirely, leaving every field as it was.
            If Not g_canDoQuery("") Then Exit Try
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlLimit = " LIMIT 1 "
            Else
                sqlTop = " TOP 1 "
            End If

            setodbcCmd(cmd, rs)

            sql = "SELECT " & sqlTop & " * FROM " & TBLNAME_상품일자별매입가격 & " A"
            sql = sql & " WHERE "
            ' Lower bound comes from getStr기초일자 for the reference date, so rows older than that
            ' are never considered.
            sql = sql & " 거래일자 >= " & getStr기초일자(dt기준거래일자)
            ' Strictly earlier than the reference: for reference date D and slip 5, rows dated
            ' before D count, and rows dated D count only for slips 1 to 4.
            sql = sql & " AND (거래일자 < " & getStrDate(dt기준거래일자, True) & " OR (거래일자 = " & getStrDate(dt기준거래일자, True) & " AND 전표번호 < " & n기준전표번호 & "))"
            sql = sql & " AND 상품코드=?"
            ' Newest first, so the single row returned is the one immediately preceding the
            ' reference.
            sql = sql & " ORDER BY 거래일자 DESC, 전표번호 DESC"
            sql = sql & sqlLimit
            cmd.commandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            rs = cmd.executeReader()
            ' With no earlier row the fields keep their previous values and True is still
            ' returned, so callers cannot tell from the result alone.
            If rs.read Then
                거래일자 = Date.Parse(checknull(rs.Item("거래일자"), "S"))
                전표번호 = CInt(checknull(rs.Item("전표번호"), "N"))
                전표종류 = checknull(rs.Item("전표종류"), "S")
                상품코드 = checknull(rs.Item("상품코드"), "S")
                매출가격 = CDbl(checknull(rs.Item("매출가격"), "D"))
                매출가격세액미분리 = CDbl(checknull(rs.Item("매출가격세액미분리"), "D"))
                매입가격 = CDbl(checknull(rs.Item("매입가격"), "D"))
                매입가격세액미분리 = CDbl(checknull(rs.Item("매입가격세액미분리"), "D"))
                매입최저가격 = CDbl(checknull(rs.Item("매입최저가격"), "D"))
                매입최고가격 = CDbl(checknull(rs.Item("매입최고가격"), "D"))
                수량 = CDbl(checknull(rs.Item("수량"), "D"))
                재고수량 = CDbl(checknull(rs.Item("재고수량"), "D"))
            End If
            rs.Close()

            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(ex.toString)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function
    '-----------------------------------------------------------------------------------
    '   - 매입가격을 구하기 위하여, 기초 이후 매입계산할 것들을 순차적으로 가져온다.
    '   - 그 계산할 레코드중에서, 첫번째 재고수량이 0초과인경우임.
    '-----------------------------------------------------------------------------------
    Public Function get부분매입합계( _
                                                ByVal dt기준거래일자 As Date, _
                                                ByVal n기준전표번호 As Integer, _
                                                ByVal str상품코드 As String, _
                                                ByRef d부분매입금액합계 As Double, _
                                                ByRef d부분매입수량합계 As Double, _
                                                ByRef list부분매출거래일자 As ArrayList, _
                                                ByRef list부분매출전표번호 As ArrayList _
                                                ) As Boolean
        ' False is returned when the gate refuses or the master lookup fails; errors are rethrown
        ' instead.
        Dim bReturn As Boolean = False
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim adapter As OdbcDataAdapter = New OdbcDataAdapter()
        Dim dataRow As DataRow
        Dim dataTable As DataTable = New DataTable()
        Dim row As Integer
        Dim sql As String = ""
        Dim sqlTop As String = ""
        Dim sqlLimit As String = ""
        Dim dbl단가 As Double
        Dim d수량 As Double
        Dim n실재고수량 As Double
        Dim s전표종류 As String
        Dim reObj As New cls상품마스터("")

        Try
            If Not g_canDoQuery("") Then Exit Try
            ' Only the two sums are reset; the two ArrayLists are appended to, so callers must
            ' pass existing, suitably cleared lists.
            d부분매입금액합계 = 0
            d부분매입수량합계 = 0
            If g_작업환경.DB종류 = "MYSQL" Then
                ' The backward walk covers at most 100 earlier rows; if all are still negative,
                ' the loop simply ends after them.
                sqlLimit = " LIMIT 100"
            Else
                sqlTop = " TOP 100 "
            End If
            setodbcCmd(cmd, rs)

            sql = "SELECT " & sqlTop & " * FROM " & TBLNAME_상품일자별매입가격 & " A"
            sql = sql & " WHERE 거래일자 >= " & getStr기초일자(dt기준거래일자)
            ' Same strictly-earlier window and ordering as get이전레코드, so index 0 is the row just
            ' before the reference.
            sql = sql & " AND (거래일자 < " & getStrDate(dt기준거래일자, True) & " OR (거래일자=" & getStrDate(dt기준거래일자, True) & " AND 전표번호 < " & n기준전표번호 & "))"
            sql = sql & " AND 상품코드=?"
            sql = sql & " ORDER BY 거래일자 DESC, 전표번호 DESC" & sqlLimit
            cmd.commandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            adapter.selectCommand = cmd
            ' Fill loads the rows into a DataTable up front, which lets the loop read ahead to row
            ' + 1 freely.
            adapter.Fill(dataTable)
            ' Starts at -1 because the loop increments before reading.
            row = -1
            Do
                row = row + 1
                If row >= dataTable.Rows.Count Then Exit Do
                dataRow = dataTable.Rows(row)
                n실재고수량 = CDbl(checknull(dataRow.Item("재고수량"), "D"))
                d수량 = CDbl(checknull(dataRow.Item("수량"), "D"))
                s전표종류 = checknull(dataRow.Item("전표종류"), "S")
                ' For purchase-type rows the walk continues while stock is still negative and
                ' accumulates 수량 × price; the first one with 재고수량 >= 0 ends it.
                If s전표종류 = cls전표종류.매입 Or s전표종류 = cls전표종류.재고조정 Or s전표종류 = cls전표종류.사업장입고 Then
                    If n실재고수량 >= 0 Then Exit Do
                    dbl단가 = CDbl(checknull(dataRow.Item("매입가격"), "D"))
                    ' Chooses the VAT-inclusive price column when the environment stores purchase
                    ' prices with VAT.
                    If g_작업환경.b부가세포함매입단가 Then dbl단가 = CDbl(checknull(dataRow.Item("매입가격세액미분리"), "D"))
                    d부분매입금액합계 = d부분매입금액합계 + d수량 * dbl단가 '마이너스
                    d부분매입수량합계 = d부분매입수량합계 + d수량 '마이너스
                ElseIf s전표종류 = cls전표종류.매출 Or s전표종류 = cls전표종류.AS선출고 Or _
                    s전표종류 = cls전표종류.자체소모 Or _
                    s전표종류 = cls전표종류.사업장출고 Or _
                    s전표종류 = cls전표종류.견적서 Then
                    ' A sale-type row with non-negative stock ends the walk; otherwise its date
                    ' and slip are recorded for the caller.
                    If n실재고수량 >= 0 Then Exit Do
                    list부분매출거래일자.Add(Date.Parse(checknull(dataRow.Item("거래일자"), "S")))
                    list부분매출전표번호.Add(CInt(checknull(dataRow.Item("전표번호"), "N")))
                    ' Here 재고수량 + 수량 is the stock before this sale; if positive, this sale drove
                    ' stock negative. Example: 재고수량 -2, 수량 5 gives 3, so 3 units are priced and
                    ' the walk stops.
                    If (n실재고수량 + d수량) > 0 Then '음수물량 매출을 완전히 매입하는경우.
                        ' The price comes from the next older row, whatever its 전표종류.
                        If (row + 1) < dataTable.Rows.Count Then
                            row = row + 1
                            dataRow = dataTable.Rows(row)
                            dbl단가 = CDbl(checknull(dataRow.Item("매입가격"), "D"))
                            If g_작업환경.b부가세포함매입단가 Then dbl단가 = CDbl(checknull(dataRow.Item("매입가격세액미분리"), "D"))
                        Else '이전 매입이 없는때. 제일 기초재고 단가로
                            ' With no older row, the product master's 기초매입가격 is used; if that
                            ' lookup fails, Exit Try returns False with the sums partly built.
                            reObj.상품코드 = str상품코드
                            If Not reObj.get레코드(False) Then Exit Try
                            dbl단가 = reObj.기초매입가격
                        End If
                        ' Continuing the example, 3 units at 1000 add 3000 to the amount sum and 3
                        ' to the quantity sum.
                        d부분매입금액합계 = d부분매입금액합계 + (n실재고수량 + d수량) * dbl단가 '마이너스
                        d부분매입수량합계 = d부분매입수량합계 + (n실재고수량 + d수량)
                        Exit Do
                    End If
                End If
            Loop
            dataTable.Clear()

            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString())
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

    '-----------------------------------------------------------------------------------
    '   매입단가 직접 입력
    '       매입가격(매입가격세액미분리), 매입최저가격, 매입최고가격
    '-----------------------------------------------------------------------------------
    Public Function update매입가격( _
                                        ByVal dt거래일자 As Date, _
                                        ByVal n전표번호 As Integer, _
                                        ByVal str상품코드 As String, _
                                        ByVal d단가 As Double _
                                        ) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim bReturn As Boolean = False
        Dim sql As String = ""
        Dim dbl매입가격 As Double
        Dim dbl매입가격세액미분리 As Double
        ' Multiplier from the VAT percent, for example a rate of 10 gives 1.1.
        Dim dblVAT As Double = (g_작업환경.d부가세율 + 100) / 100

        Try
            If Not g_canDoQuery("") Then Exit Try
            setodbcCmd(cmd, rs)
            ' The entered price is taken as VAT-inclusive or VAT-exclusive per the environment
            ' setting, and the other column is derived from it.
            If g_작업환경.b부가세포함매입단가 Then
                dbl매입가격세액미분리 = d단가
                ' Example at 1.1: an entered 11000 stores 매입가격 as the rounded 10000 and 매입가격세액미분리
                ' as 11000.
                dbl매입가격 = cls작업환경.round_internal_단가(dbl매입가격세액미분리 / dblVAT)
            Else
                dbl매입가격 = d단가
                ' Example at 1.1: an entered 10000 stores 매입가격세액미분리 as the rounded 11000.
                dbl매입가격세액미분리 = cls작업환경.round_internal_단가(dbl매입가격 * dblVAT)
            End If
            sql = "UPDATE " & TBLNAME_상품일자별매입가격
            sql = sql & " SET 매입가격=" & dbl매입가격
            sql = sql & " , 매입가격세액미분리=" & dbl매입가격세액미분리
            ' Min and max are compared against d단가 as entered, so they follow the same VAT basis
            ' as the setting.
            sql = sql & " , 매입최저가격=CASE WHEN 매입최저가격 > " & d단가 & " THEN " & d단가 & " ELSE 매입최저가격 END "
            sql = sql & " , 매입최고가격=CASE WHEN 매입최고가격 < " & d단가 & " THEN " & d단가 & " ELSE 매입최고가격 END "
            ' Only the price columns change; quantity, stock and registration columns are left as
            ' they are.
            sql = sql & " WHERE 거래일자=" & getStrDate(dt거래일자, True)
            sql = sql & " AND 전표번호=" & n전표번호
            sql = sql & " AND 상품코드=?"
            cmd.commandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            ' If no row matches the key, nothing changes and True is still returned.
            cmd.executeNonQuery()
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString())
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

End Class
