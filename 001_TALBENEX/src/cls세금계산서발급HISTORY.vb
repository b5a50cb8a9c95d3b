' Defines record classes and CREATE TABLE builders for tax-invoice issue history, received invoice
' status, status history, National Tax Service processing history and received XML text. Each
' class holds one row as public fields, with key fields cleared by initKey and data fields by
' initData; the constructor runs both. The static create functions first ask g_canDoQuery whether
' a query may run. They then build the DDL through setodbcCmd, switching the identity column
' syntax on g_작업환경.DB종류. The two history classes also write rows with write레코드, which checks for
' existing rows and then inserts or updates through positional ODBC parameters.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

''' <summary>
''' One row of the Pub_Hist table, which holds issue status entries for a publish code. Only the
''' table definition is built here; no read or write code is shown.
''' </summary>
Public Class cls세금계산서발급HISTORY

    Public Const clsName As String = "세금계산서발급HISTORY"
    ''' <summary>
    ''' Table name used by the DDL below; it is Shared rather than Const, so it can be reassigned at
    ''' run time.
    ''' </summary>
    Public Shared TBLNAME_세금계산서발급HISTORY As String = "Pub_Hist"

    ''' <summary>
    ''' Screen id handed to g_canDoQuery before any statement runs.
    ''' </summary>
    Public scrid As String

    '키
    Public 발행코드_PubCode As String

    '데이터1
    Public 발급상태_PubStatus As String
    ''' <summary>
    ''' Matches a VARCHAR(12) column, so longer values will not fit the schema.
    ''' </summary>
    Public 발급일_PubDate As String
    Public 문서종류_DocKind As String


    ''' <summary>
    ''' An empty scr_id is accepted and passed unchanged to g_canDoQuery.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        발행코드_PubCode = ""
    End Sub

    Public Sub initData()

        발급상태_PubStatus = ""
        발급일_PubDate = ""
        문서종류_DocKind = ""

    End Sub

    ''' <summary>
    ''' Runs a single CREATE TABLE for Pub_Hist. False comes only from the g_canDoQuery check, after
    ''' an information box ("please try again shortly"); any error from the statement itself is
    ''' caught and discarded, and True is returned.
    ''' </summary>
    Public Shared Function create세금계산서발급HISTORY(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Try
            ' A single-line If: the message box and the Return both run only when the query is
            ' refused, so setodbcCmd is never reached in that case.
            If Not g_canDoQuery(scrid) Then MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information) : Return False
            setodbcCmd(cmd, dr)
            Dim sql As String = ""
            sql = "CREATE TABLE " & TBLNAME_세금계산서발급HISTORY
            sql = sql & "("
            ' MySQL gets AUTO_INCREMENT and every other database type gets IDENTITY(1,1), so the
            ' same text serves both dialects.
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "발행코드_PubCode                VARCHAR (64)    NOT NULL ,"

            sql = sql & "발급상태_PubStatus              CHAR (1)        NOT NULL ,"
            sql = sql & "발급일_PubDate                  VARCHAR (12)    NOT NULL ,"

            sql = sql & "문서종류_DocKind                CHAR (02)       NOT NULL ,"

            ' The key is code plus status plus date, so one code can hold many entries but not two
            ' with the same status on the same date; ID is only a unique surrogate.
            sql = sql & "CONSTRAINT PK_세금계산서발급HISTORY PRIMARY KEY (발행코드_PubCode, 발급상태_PubStatus, 발급일_PubDate),"
            sql = sql & "CONSTRAINT U1_세금계산서발급HISTORY UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as table options.
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Runs after the Try block on both the success path and the caught-error path.
        resetodbcCmd(cmd, dr)
        Return bReturn

    End Function

End Class


''' <summary>
''' One row of EB_Status, the latest received state of an invoice, keyed by publish code alone.
''' </summary>
Public Class cls세금계산서상태수신
    Public Const clsName As String = "세금계산서상태수신"
    Public scrid As String

    ' 키
    Public 발행코드_PubCode As String


    ' 데이터1
    Public 증서코드_DocCode As String
    Public 과세구분_Customs As String
    Public 발행구분_PubType As String
    Public 전표번호_TaxSNum As String
    Public 발행일_PubDate As String
    Public 서명일_SignDate As String
    Public 거래처회사명_CoName As String
    Public 거래처사업자번호_CoRegNo As String
    ''' <summary>
    ''' Amounts are Double here, and their column types come from g_strFloat in the DDL.
    ''' </summary>
    Public 공급가액_SupPrice As Double
    Public 세액_Tax As Double
    Public 품목_ItemName1 As String
    Public 기타문서첨부여부_EtcAdd As String



    ''' <summary>
    ''' Table name used by the DDL.
    ''' </summary>
    Public Shared TBLNAME_세금계산서상태수신 As String = "EB_Status"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        발행코드_PubCode = ""
    End Sub

    Public Sub initData()
        증서코드_DocCode = ""
        과세구분_Customs = ""
        발행구분_PubType = ""
        전표번호_TaxSNum = ""
        발행일_PubDate = ""
        서명일_SignDate = ""
        거래처회사명_CoName = ""
        거래처사업자번호_CoRegNo = ""
        공급가액_SupPrice = 0.0
        세액_Tax = 0.0
        품목_ItemName1 = ""
        기타문서첨부여부_EtcAdd = ""

    End Sub
    ''' <summary>
    ''' Same pattern as the Pub_Hist builder: False only when g_canDoQuery refuses, otherwise True
    ''' even if the CREATE fails.
    ''' </summary>
    Public Shared Function create세금계산서상태수신(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information) : Return False
            setodbcCmd(cmd, dr)
            Dim sql As String = ""
            sql = "CREATE TABLE " & TBLNAME_세금계산서상태수신
            sql = sql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "발행코드_PubCode                VARCHAR (64)    NOT NULL ,"
            sql = sql & "증서코드_DocCode                CHAR (02)       NOT NULL ,"
            ' Only the code, document code and publish type columns are NOT NULL; all the other
            ' data columns allow NULL.
            sql = sql & "과세구분_Customs                CHAR (01)       NULL ,"
            sql = sql & "발행구분_PubType                CHAR (02)       NOT NULL ,"

            sql = sql & "전표번호_TaxSNum                VARCHAR (24)    NULL ,"

            sql = sql & "발행일_PubDate                  VARCHAR (08)    NULL ,"

            sql = sql & "서명일_SignDate                 VARCHAR (08)    NULL ,"
            sql = sql & "거래처회사명_CoName             VARCHAR (70)    NULL ,"
            sql = sql & "거래처사업자번호_CoRegNo        VARCHAR (13)    NULL ,"

            ' No comma follows here, so g_strFloat must supply both the column type and the
            ' trailing comma for the statement to parse.
            sql = sql & "공급가액_SupPrice               " & g_strFloat
            sql = sql & "세액_Tax                        " & g_strFloat
            sql = sql & "품목_ItemName1                  VARCHAR (100)   NULL ,"
            sql = sql & "기타문서첨부여부_EtcAdd         CHAR (02)       NULL ,"


            ' Because the key is the publish code alone, each invoice can have only one status
            ' row.
            sql = sql & "CONSTRAINT PK_세금계산서상태수신 PRIMARY KEY (발행코드_PubCode),"
            sql = sql & "CONSTRAINT U1_세금계산서상태수신 UNIQUE (ID)"
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn

    End Function

End Class


''' <summary>
''' One row of EB_History, the timeline of status changes for an invoice; write레코드 appends or
''' updates entries.
''' </summary>
Public Class cls세금계산서상태수신HISTORY
    Public Const clsName As String = "세금계산서상태수신HISTORY"
    Public scrid As String

    ' 키
    Public ID As Long

    ' 키
    Public 발행코드_PubCode As String
    ''' <summary>
    ''' Together with the publish code, these fields form the primary key, but initKey clears only
    ''' the code; initData resets these two.
    ''' </summary>
    Public 상태값변경날짜_StatusDate As String
    Public 상태값_Status As String

    ' 데이터1
    Public 취소사유_Reason As String

    ''' <summary>
    ''' Table name shared by the DDL and every statement in write레코드.
    ''' </summary>
    Public Shared TBLNAME_세금계산서상태수신HISTORY As String = "EB_History"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        발행코드_PubCode = ""
    End Sub

    Public Sub initData()
        상태값변경날짜_StatusDate = ""
        상태값_Status = ""
        취소사유_Reason = ""

    End Sub

    ''' <summary>
    ''' Builds EB_History; it returns False only when g_canDoQuery refuses, and swallows errors from
    ''' the statement itself.
    ''' </summary>
    Public Shared Function create세금계산서상태수신HISTORY(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information) : Return False
            setodbcCmd(cmd, dr)
            Dim sql As String = ""
            sql = "CREATE TABLE " & TBLNAME_세금계산서상태수신HISTORY
            sql = sql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "발행코드_PubCode                VARCHAR (64)    NOT NULL ,"
            sql = sql & "상태값변경날짜_StatusDate       VARCHAR (14)    NOT NULL ,"
            sql = sql & "상태값_Status                   CHAR (02)       NOT NULL ,"
            sql = sql & "취소사유_Reason                 VARCHAR (200)   NULL ,"

            ' One row per code, change timestamp and status, so the same status may recur at a
            ' different timestamp.
            sql = sql & "CONSTRAINT PK_세금계산서상태수신HISTORY PRIMARY KEY (발행코드_PubCode, 상태값변경날짜_StatusDate, 상태값_Status),"
            sql = sql & "CONSTRAINT U1_세금계산서상태수신HISTORY UNIQUE (ID)"
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn

    End Function

    ''' <summary>
    ''' ODBC parameters bind by position, so the call order must match the order of ? markers;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' Returns True only when the final insert or update executes. It returns False when
    ''' g_canDoQuery refuses or a duplicate insert is skipped. Failures release the command and are
    ''' thrown again as a new Exception whose message is the full ex.ToString text.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim bRet As Boolean = False

        ' Set to False when the key lookup finds a row, so False here means the row already
        ' exists.
        Dim bExist As Boolean = True
        Dim sql As String, sqlhead As String, sqltail As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        '시작/상태코드_Status를 제외한 상태코드만 저장 
        Dim sPreStatus As String = ""

        Try

            ' Unlike the create functions, a refused query exits quietly with False and shows no
            ' message.
            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(cmd, dr)
            sqlhead = "" : sqltail = ""
            ' Limits the newest-status query to one row: for example, MySQL yields "select
            ' 상태값_Status ... desc limit 1" and other databases yield "select  top 1 상태값_Status ...
            ' desc".
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                sqltail = " limit 1"
            Else
                sqlhead = " top 1"
            End If
            ' The latest-status check runs only when adding, so updates skip it.
            If str기록방법 = cls기록종류.추가 Then
                sql = "select " & sqlhead & " 상태값_Status from " & TBLNAME_세금계산서상태수신HISTORY
                sql = sql & " where 발행코드_PubCode=?"
                ' Sorting the timestamp text descending picks the newest entry, which assumes a
                ' fixed-width date-time string such as the 14-character column allows.
                sql = sql & " order by 상태값변경날짜_StatusDate desc"
                sql = sql & sqltail
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                addParam(cmd, 발행코드_PubCode)
                dr = cmd.ExecuteReader()
                sPreStatus = ""
                If dr.HasRows = True Then
                    dr.Read()
                    ' The column is read through cls공통.checknull with "S" before the comparison.
                    sPreStatus = cls공통.checknull(dr("상태값_Status"), "S")
                End If
                ' The reader is closed before the same command object is reused for the next
                ' query.
                dr.Close()
                '이미 최종데이터가 수신되었으면 추가하지 않는다.
                If 상태값_Status = sPreStatus Then
                    ' For example, if the newest stored status is "03" and this record also
                    ' carries "03", nothing is written and the function returns False.
                    Exit Try
                End If
            End If
            ' This exact-key lookup runs for both add and update; its result only changes the
            ' outcome for add.
            sql = "select 발행코드_PubCode from " & TBLNAME_세금계산서상태수신HISTORY
            sql = sql & " where 발행코드_PubCode=?"
            sql = sql & " and 상태값변경날짜_StatusDate=?"
            sql = sql & " and 상태값_Status=?"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            addParam(cmd, 발행코드_PubCode)
            addParam(cmd, 상태값변경날짜_StatusDate)
            addParam(cmd, 상태값_Status)
            dr = cmd.ExecuteReader()
            ' HasRows is enough here; the row contents are not read.
            If dr.HasRows = True Then
                bExist = False
            End If
            dr.Close()

            '이미 최종데이터가 수신되었으면 추가하지 않는다.
            If str기록방법 = cls기록종류.추가 And bExist = False Then Exit Try

            ' Add inserts all four columns. Update changes only the cancel reason, because the
            ' other three columns are the key that picks the row.
            Select Case str기록방법
                Case cls기록종류.추가
                    sql = "insert into " & TBLNAME_세금계산서상태수신HISTORY
                    sql = sql & "("
                    sql = sql & " 발행코드_PubCode"
                    sql = sql & ",상태값변경날짜_StatusDate"
                    sql = sql & ",상태값_Status"

                    sql = sql & ",취소사유_Reason"

                    sql = sql & ")"
                    sql = sql & " values "
                    sql = sql & "("
                    sql = sql & " ?"
                    sql = sql & ",?"
                    sql = sql & ",?"

                    sql = sql & ",?"

                    sql = sql & ")"
                    ' Parameters are bound in the same order as the four ? markers.
                    cmd.Parameters.Clear()
                    addParam(cmd, 발행코드_PubCode)
                    addParam(cmd, 상태값변경날짜_StatusDate)
                    addParam(cmd, 상태값_Status)
                    addParam(cmd, 취소사유_Reason)
                ' The affected-row count is not checked, so an update that matches no row still
                ' returns True.
                Case cls기록종류.갱신
                    sql = "update " & TBLNAME_세금계산서상태수신HISTORY
                    sql = sql & " set "
                    sql = sql & " 취소사유_Reason=?"

                    sql = sql & " where 발행코드_PubCode=?"
                    sql = sql & " and 상태값변경날짜_StatusDate=?"
                    sql = sql & " and 상태값_Status=?"
                    cmd.Parameters.Clear()
                    addParam(cmd, 취소사유_Reason)
                    addParam(cmd, 발행코드_PubCode)
                    addParam(cmd, 상태값변경날짜_StatusDate)
                    addParam(cmd, 상태값_Status)
            End Select
            ' The SQL text is assigned only after the Select, since both branches build into the
            ' same variable.
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            bRet = True
        Catch ex As Exception
            ' The command is released here before rethrowing, because the trailing resetodbcCmd is
            ' not reached on this path.
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bRet
    End Function

End Class

''' <summary>
''' One row of EB_NTS_HIST, the tax-office processing result for an invoice and approval number,
''' written by write레코드.
''' </summary>
Public Class cls국세청처리상태수신HISTORY
    Public Const clsName As String = "국세청처리상태수신HISTORY"
    Public scrid As String

    ' 키
    Public 발행코드_PubCode As String
    ''' <summary>
    ''' Together with the publish code, these form the primary key; initData, not initKey, clears
    ''' them.
    ''' </summary>
    Public 승인번호_NTS_ISSUEID As String
    Public 국세청연계처리순번_NTS_SEQ As String

    ' 데이터1
    Public 발급일자_PubDate As String
    ''' <summary>
    ''' Column widths are VARCHAR 2, 6, 14 and 512 for status, result, date-time and message.
    ''' </summary>
    Public 국세청전송상태_NTS_STAT As String
    Public 국세청전송결과_NTS_RESULT As String
    Public 국세청연계일시_NTS_DATETIME As String
    Public 전송결과메세지_NTS_MSG As String

    ''' <summary>
    ''' Table name shared by the DDL and write레코드.
    ''' </summary>
    Public Shared TBLNAME_국세청처리상태수신HISTORY As String = "EB_NTS_HIST"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        발행코드_PubCode = ""
    End Sub

    Public Sub initData()
        승인번호_NTS_ISSUEID = ""
        국세청연계처리순번_NTS_SEQ = ""
        발급일자_PubDate = ""
        국세청전송상태_NTS_STAT = ""
        국세청전송결과_NTS_RESULT = ""
        국세청연계일시_NTS_DATETIME = ""
        전송결과메세지_NTS_MSG = ""

    End Sub

    ''' <summary>
    ''' Builds EB_NTS_HIST; False only on a refused g_canDoQuery, errors from the statement are
    ''' swallowed.
    ''' </summary>
    Public Shared Function create국세청처리상태수신HISTORY(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information) : Return False
            setodbcCmd(cmd, dr)
            Dim sql As String = ""
            sql = "CREATE TABLE " & TBLNAME_국세청처리상태수신HISTORY
            sql = sql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "발행코드_PubCode                VARCHAR (64)    NOT NULL ,"
            sql = sql & "승인번호_NTS_ISSUEID            VARCHAR (24)    NOT NULL ,"
            sql = sql & "국세청연계처리순번_NTS_SEQ      VARCHAR (24)    NOT NULL ,"
            sql = sql & "발급일자_PubDate                VARCHAR (08)    NULL ,"
            sql = sql & "국세청전송상태_NTS_STAT         VARCHAR (02)    NULL ,"
            sql = sql & "국세청전송결과_NTS_RESULT       VARCHAR (06)    NULL ,"
            sql = sql & "국세청연계일시_NTS_DATETIME     VARCHAR (14)    NULL ,"
            sql = sql & "전송결과메세지_NTS_MSG          VARCHAR (512)   NULL ,"

            sql = sql & "CONSTRAINT PK_국세청처리상태수신HISTORY PRIMARY KEY (발행코드_PubCode, 승인번호_NTS_ISSUEID, 국세청연계처리순번_NTS_SEQ),"
            sql = sql & "CONSTRAINT U1_국세청처리상태수신HISTORY UNIQUE (ID)"
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn

    End Function

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' Forces the sequence to "00000001" before the lookup, so each code and approval number pair
    ''' keeps at most one row. Add skips an existing row and returns False, while update rewrites
    ''' the data columns of that row. Errors are rethrown after the command is released.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim bRet As Boolean = False

        Dim bExist As Boolean = True
        Dim sql As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try

            ' Exits before the sequence assignment below, so a refused call leaves the field as it
            ' was.
            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(cmd, dr)

            국세청연계처리순번_NTS_SEQ = "00000001"

            ' The lookup uses the forced sequence value, so a caller's own sequence never reaches
            ' the database.
            sql = "select 발행코드_PubCode from " & TBLNAME_국세청처리상태수신HISTORY
            sql = sql & " where 발행코드_PubCode=?"
            sql = sql & " and 승인번호_NTS_ISSUEID=?"
            sql = sql & " and 국세청연계처리순번_NTS_SEQ=?"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            addParam(cmd, 발행코드_PubCode)
            addParam(cmd, 승인번호_NTS_ISSUEID)
            addParam(cmd, 국세청연계처리순번_NTS_SEQ)
            dr = cmd.ExecuteReader()
            ' A found row sets bExist to False, which makes an add return without writing.
            If dr.HasRows = True Then
                bExist = False
            End If
            dr.Close()

            '이미 최종데이터가 수신되었으면 추가하지 않는다.
            If str기록방법 = cls기록종류.추가 And bExist = False Then Exit Try

            ' The update sets the sequence column to the value it is also matched on, so the key
            ' does not change.
            Select Case str기록방법
                Case cls기록종류.추가
                    sql = "insert into " & TBLNAME_국세청처리상태수신HISTORY
                    sql = sql & "("
                    sql = sql & " 발행코드_PubCode"
                    sql = sql & ",승인번호_NTS_ISSUEID"
                    sql = sql & ",국세청연계처리순번_NTS_SEQ"
                    sql = sql & ",발급일자_PubDate"
                    sql = sql & ",국세청전송상태_NTS_STAT"
                    sql = sql & ",국세청전송결과_NTS_RESULT"
                    sql = sql & ",국세청연계일시_NTS_DATETIME"
                    sql = sql & ",전송결과메세지_NTS_MSG"

                    sql = sql & ")"
                    sql = sql & " values "
                    sql = sql & "("
                    sql = sql & " ?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"
                    sql = sql & ",?"

                    sql = sql & ")"
                    cmd.Parameters.Clear()
                    addParam(cmd, 발행코드_PubCode)
                    addParam(cmd, 승인번호_NTS_ISSUEID)
                    addParam(cmd, 국세청연계처리순번_NTS_SEQ)
                    addParam(cmd, 발급일자_PubDate)
                    addParam(cmd, 국세청전송상태_NTS_STAT)
                    addParam(cmd, 국세청전송결과_NTS_RESULT)
                    addParam(cmd, 국세청연계일시_NTS_DATETIME)
                    addParam(cmd, 전송결과메세지_NTS_MSG)
                Case cls기록종류.갱신
                    sql = "update " & TBLNAME_국세청처리상태수신HISTORY
                    sql = sql & " set "
                    sql = sql & " 발급일자_PubDate=?"
                    ' This parameter and the where-clause sequence below are the same "00000001".
                    sql = sql & ",국세청연계처리순번_NTS_SEQ=?"
                    sql = sql & ",국세청전송상태_NTS_STAT=?"
                    sql = sql & ",국세청전송결과_NTS_RESULT=?"
                    sql = sql & ",국세청연계일시_NTS_DATETIME=?"
                    sql = sql & ",전송결과메세지_NTS_MSG=?"

                    sql = sql & " where 발행코드_PubCode=?"
                    sql = sql & " and 승인번호_NTS_ISSUEID=?"
                    sql = sql & " and 국세청연계처리순번_NTS_SEQ=?"
                    cmd.Parameters.Clear()
                    addParam(cmd, 발급일자_PubDate)
                    addParam(cmd, 국세청연계처리순번_NTS_SEQ)
                    addParam(cmd, 국세청전송상태_NTS_STAT)
                    addParam(cmd, 국세청전송결과_NTS_RESULT)
                    addParam(cmd, 국세청연계일시_NTS_DATETIME)
                    addParam(cmd, 전송결과메세지_NTS_MSG)
                    addParam(cmd, 발행코드_PubCode)
                    addParam(cmd, 승인번호_NTS_ISSUEID)
                    addParam(cmd, 국세청연계처리순번_NTS_SEQ)
            End Select
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            ' Set only after ExecuteNonQuery returns without throwing; the row count is not
            ' inspected.
            bRet = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
        Return bRet
    End Function

End Class
''' <summary>
''' One row of EBILLXMLVALUE, the received XML text of a document; only the table definition is
''' built here.
''' </summary>
Public Class cls세금계산서XML원문수신
    Public Const clsName As String = "세금계산서XML원문수신"
    Public scrid As String

    ' 키
    Public 발행코드_PubCode As String
    ''' <summary>
    ''' These are key columns in the DDL, yet initData clears them rather than initKey.
    ''' </summary>
    Public 문서종류_DocKind As String
    Public 첨부주체구분_ATTACHTYPE As String


    ' 데이터1
    Public XML원문_XMLVALUE As String

    ' 데이터2
    Public 최종변경일시_LASTCHGDT As String


    Public Shared TBLNAME_세금계산서XML원문수신 As String = "EBILLXMLVALUE"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        발행코드_PubCode = ""
    End Sub

    Public Sub initData()
        문서종류_DocKind = ""
        첨부주체구분_ATTACHTYPE = ""
        ' Stored in a TEXT column, so its length is not bounded by the VARCHAR limits used
        ' elsewhere.
        XML원문_XMLVALUE = ""
        최종변경일시_LASTCHGDT = ""
    End Sub
    ''' <summary>
    ''' Builds EBILLXMLVALUE with the same dialect switch; errors from CREATE are swallowed, and
    ''' False comes only from g_canDoQuery.
    ''' </summary>
    Public Shared Function create세금계산서XML원문수신(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As OdbcCommand, dr As OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information) : Return False
            setodbcCmd(cmd, dr)
            Dim sql As String = ""
            sql = "CREATE TABLE " & TBLNAME_세금계산서XML원문수신
            sql = sql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "발행코드_PubCode                VARCHAR (64)    NOT NULL ,"
            sql = sql & "문서종류_DocKind                CHAR (02)       NOT NULL ,"
            sql = sql & "첨부주체구분_ATTACHTYPE         CHAR (01)       NOT NULL ,"
            sql = sql & "XML원문_XMLVALUE                TEXT            NULL ,"
            sql = sql & "최종변경일시_LASTCHGDT          VARCHAR (14)    NULL ,"

            ' One XML text per code, document kind and attachment-party type, so an invoice can
            ' hold several documents.
            sql = sql & "CONSTRAINT PK_세금계산서XML원문수신 PRIMARY KEY (발행코드_PubCode, 문서종류_DocKind, 첨부주체구분_ATTACHTYPE),"
            sql = sql & "CONSTRAINT U1_세금계산서XML원문수신 UNIQUE (ID)"
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn

    End Function

End Class
