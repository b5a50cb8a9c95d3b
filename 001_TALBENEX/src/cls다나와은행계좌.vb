' Keeps one bank-account record of the 다나와은행계좌 table in public fields and moves it between those
' fields, the database and an FpSpread grid over ODBC. Callers set the key fields 은행명 and 계좌번호,
' then call read레코드 to fill the other fields, or write레코드 or update만상계좌정보 to store them. Every
' query binds its values by position through addParam. createDB테이블 builds the table, and
' loadSpread lists all accounts joined with the 다나와신용카드 table, using the column order in COL_LIST,
' which must stay aligned with strFieldList. Each database method gets its command from setodbcCmd
' and releases it with resetodbcCmd; the read, write, update and grid methods report failures with
' disErrMsg and return False.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc

Public Class cls다나와은행계좌
    ''' <summary>
    ''' Screen id given to the constructor and passed to disErrMsg, so error messages name the
    ''' calling screen.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "다나와은행계좌"
    '------------------------------------------------------------------------------------------------------
    '   CLASS 변수 정의
    '------------------------------------------------------------------------------------------------------
    Public RecordId As Integer
    Public 은행명 As String
    Public 계좌번호 As String
    Public 매칭여부 As String
    Public 만상_은행코드 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_은행명 As String
    Public 만상_계좌명 As String

    ''' <summary>
    ''' Shared so the static createDB테이블 and every instance query use the same table name.
    ''' </summary>
    Public Shared TBLNAME_다나와은행계좌 As String = "다나와은행계좌"

    ''' <summary>
    ''' Indexed by COL_LIST position, so entry j is the database column shown in grid column j.
    ''' 만상_계좌 is not a table column and is built separately in loadSpread, and the trailing empty
    ''' entry matches 수정여부, which loadSpread leaves blank.
    ''' </summary>
    Public strFieldList() As String = New String() _
                {"은행명", "계좌번호", _
                 "매칭여부" _
                 , "만상_계좌" _
                , "만상_은행코드" _
                , "만상_개설번호" _
                , "만상_계좌번호" _
                 , "만상_은행명" _
                 , "만상_계좌명" _
                , ""}

    '------------------------------------------------------------------------------------------------------
    '   Common 처리 부분
    '------------------------------------------------------------------------------------------------------
    ' spread 표시 컬럼정의
    Public Enum COL_LIST
        은행명
        계좌번호
        매칭여부
        만상_계좌
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        만상_은행명
        만상_계좌명
        수정여부
        ''' <summary>
        ''' Gives the number of grid columns (10), and loadSpread's column loop runs from 0 to COUNT
        ''' - 1.
        ''' </summary>
        COUNT
    End Enum

    ' 조회결과 자료개수
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Clears every field so a new instance never carries values from another record before the
    ''' caller sets the key.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Resets only the primary-key fields and RecordId. read레코드 leaves these alone because it looks
    ''' rows up by them.
    ''' </summary>
    Public Sub initKey()
        RecordId = 0
        은행명 = ""
        계좌번호 = ""
    End Sub


    ''' <summary>
    ''' Resets the non-key fields, with 매칭여부 set to "N" to match the column default in createDB테이블.
    ''' </summary>
    Public Sub initData()
        매칭여부 = "N"
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""
    End Sub

    ' 쿼리 매개변수 추가
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        ' ODBC placeholders are positional "?" markers, so every caller must add values in the
        ' same order the markers appear in its SQL. A Nothing value is sent as an empty string
        ' rather than a null.
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub


    ' 다나와은행계좌 테이블 생성 
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Stays True unless the query gate refuses, so callers cannot tell a successful CREATE
        ' from one that raised an exception.
        Dim ret As Boolean = True
        Dim objODBCCmd As OdbcCommand
        Dim objODBCData As OdbcDataReader

        Try
            ' 테이블 조회가능여부 확인
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' Returns before any command is created, which is why resetodbcCmd is not reached
                ' on this path.
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(objODBCCmd, objODBCData)

            Dim strSQL As String
            ' create table

            strSQL = "CREATE TABLE " & TBLNAME_다나와은행계좌
            strSQL = strSQL & "("
            ' Only the identity syntax differs by database type. MySQL uses AUTO_INCREMENT, and
            ' every other type gets the IDENTITY(1,1) form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "은행명     varchar(64) not NULL default '',"
            strSQL = strSQL & "계좌번호   varchar(32) not NULL default '',"
            strSQL = strSQL & "매칭여부   char(1) NULL default 'N' ,"
            strSQL = strSQL & "만상_은행코드  char(2) NULL ,"
            strSQL = strSQL & "만상_개설번호  char(2) NULL ,"
            strSQL = strSQL & "만상_계좌번호  varchar(50) NULL ,"
            strSQL = strSQL & "만상_은행명    varchar(50) NULL ,"
            strSQL = strSQL & "만상_계좌명    varchar(255) NULL ,"
            ' The natural key is the bank name plus account number, so one bank cannot hold the
            ' same account number twice. ID is only unique and is read back into RecordId.
            strSQL = strSQL & "constraint p1_다나와은행계좌 primary key (은행명, 계좌번호),"
            strSQL = strSQL & "constraint u1_다나와은행계좌 unique (id)"
            strSQL = strSQL & ") " & g_strCHARSET

            objODBCCmd.CommandText = strSQL
            ' Any exception here, including one from a table that already exists, is caught and
            ' ignored below, so the function still returns True.
            objODBCCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        resetodbcCmd(objODBCCmd, objODBCData)
        Return ret
    End Function

    Public Function write레코드(ByVal str기록방법 As String _
                            , Optional ByVal b중복오류표시 As Boolean = True _
                            ) As Boolean

        ' Starts as False, so any exception, including the duplicate-key one thrown below, ends
        ' with False after the error message.
        Dim ret As Boolean = False
        Dim b추가 As Boolean = False

        Dim objODBCCmd As OdbcCommand
        Dim objODBCData As OdbcDataReader

        Try
            setodbcCmd(objODBCCmd, objODBCData)

            Dim strSQL As String
            ' SELECT

            strSQL = "SELECT * FROM " & TBLNAME_다나와은행계좌
            strSQL = strSQL & " WHERE 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            objODBCCmd.CommandText = strSQL
            objODBCCmd.Parameters.Clear()
            addParam(objODBCCmd, 은행명)
            addParam(objODBCCmd, 계좌번호)
            objODBCData = objODBCCmd.ExecuteReader

            b추가 = True
            ' If a row already has this key, the method updates instead of inserting. No data is
            ' read from the reader; it only tests whether a row exists.
            If objODBCData.HasRows Then b추가 = False
            objODBCData.Close()

            ' Only an add request treats an existing row as a conflict. With b중복오류표시 False, the
            ' duplicate is skipped silently and the call counts as a success without writing
            ' anything.
            If str기록방법 = cls기록종류.추가 And b추가 = False Then
                If b중복오류표시 Then
                    Throw New Exception("은행계좌 [은행명='" & 은행명 & "', 계좌번호='" & 계좌번호 & "']이" _
                                       & "이미 존재하여 은행계좌를 추가할 수 없습니다")
                Else
                    ret = True
                    Exit Try
                End If
            End If

            If b추가 Then
                ' 매칭여부 is not in the column list, so a new row takes the table default 'N' no
                ' matter what the field holds.
                strSQL = "INSERT INTO " & TBLNAME_다나와은행계좌
                strSQL = strSQL & "(은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호"
                strSQL = strSQL & ", 만상_은행명, 만상_계좌명"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"

                objODBCCmd.Parameters.Clear()
                addParam(objODBCCmd, 은행명)
                addParam(objODBCCmd, 계좌번호)
                addParam(objODBCCmd, 만상_은행코드)
                addParam(objODBCCmd, 만상_개설번호)
                addParam(objODBCCmd, 만상_계좌번호)
                addParam(objODBCCmd, 만상_은행명)
                addParam(objODBCCmd, 만상_계좌명)
            Else

                ' This update leaves 매칭여부 untouched. Only update만상계좌정보 changes the matching flag.
                strSQL = "UPDATE " & TBLNAME_다나와은행계좌
                strSQL = strSQL & " SET "

                strSQL = strSQL & " 만상_은행코드=?"
                strSQL = strSQL & ", 만상_개설번호=?"
                strSQL = strSQL & ", 만상_계좌번호=?"
                strSQL = strSQL & ", 만상_은행명=?"
                strSQL = strSQL & ", 만상_계좌명=?"

                strSQL = strSQL & " WHERE 은행명=?"
                strSQL = strSQL & " AND 계좌번호=?"

                ' The SET values come first and the two key values last, matching the order of the
                ' markers in the SQL above.
                objODBCCmd.Parameters.Clear()
                addParam(objODBCCmd, 만상_은행코드)
                addParam(objODBCCmd, 만상_개설번호)
                addParam(objODBCCmd, 만상_계좌번호)
                addParam(objODBCCmd, 만상_은행명)
                addParam(objODBCCmd, 만상_계좌명)
                addParam(objODBCCmd, 은행명)
                addParam(objODBCCmd, 계좌번호)
            End If
            objODBCCmd.CommandText = strSQL
            objODBCCmd.ExecuteNonQuery()


            ret = True
        Catch ex As Exception
            resetodbcCmd(objODBCCmd, objODBCData)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        resetodbcCmd(objODBCCmd, objODBCData)
        Return ret
    End Function

    ' 다나와은행계좌 만상계좌정보 update
    Public Function update만상계좌정보() As Boolean
        ' Returns True even when no row matches the key, because the UPDATE simply affects zero
        ' rows.
        Dim ret As Boolean = False

        Dim b추가 As Boolean = False

        Dim objODBCCmd As OdbcCommand
        Dim objODBCData As OdbcDataReader

        Try


            setodbcCmd(objODBCCmd, objODBCData)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_다나와은행계좌
            strSQL = strSQL & " SET "

            ' Unlike write레코드, this writes 매칭여부 as well, so it is the method to use when the
            ' matching state changes.
            strSQL = strSQL & " 매칭여부=?"
            strSQL = strSQL & ", 만상_은행코드=?"
            strSQL = strSQL & ", 만상_개설번호=?"
            strSQL = strSQL & ", 만상_계좌번호=?"
            strSQL = strSQL & ", 만상_은행명=?"
            strSQL = strSQL & ", 만상_계좌명=?"

            strSQL = strSQL & " WHERE 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            objODBCCmd.CommandText = strSQL
            objODBCCmd.Parameters.Clear()
            addParam(objODBCCmd, 매칭여부)
            addParam(objODBCCmd, 만상_은행코드)
            addParam(objODBCCmd, 만상_개설번호)
            addParam(objODBCCmd, 만상_계좌번호)
            addParam(objODBCCmd, 만상_은행명)
            addParam(objODBCCmd, 만상_계좌명)
            addParam(objODBCCmd, 은행명)
            addParam(objODBCCmd, 계좌번호)
            objODBCCmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception
            resetodbcCmd(objODBCCmd, objODBCData)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try
        resetodbcCmd(objODBCCmd, objODBCData)
        Return ret

    End Function

    ' 다나와은행계좌 read by 은행명, 계좌번호
    Public Function read레코드() As Boolean
        Dim ret As Boolean = False
        Dim b존재여부 As Boolean = False

        Dim objODBCCmd As OdbcCommand
        Dim objODBCData As OdbcDataReader

        Try
            ' Clears the data fields first, so a key with no row leaves defaults ("N" and empty
            ' strings) rather than values from a previous read.
            initData()

            setodbcCmd(objODBCCmd, objODBCData)

            Dim strSQL As String
            ' SELECT

            strSQL = "SELECT * FROM " & TBLNAME_다나와은행계좌
            strSQL = strSQL & " WHERE 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            objODBCCmd.CommandText = strSQL
            objODBCCmd.Parameters.Clear()
            addParam(objODBCCmd, 은행명)
            addParam(objODBCCmd, 계좌번호)
            objODBCData = objODBCCmd.ExecuteReader

            ' With no matching row the fields keep their defaults and the method still returns
            ' True. Callers must check RecordId or the fields to tell whether a row was found,
            ' although RecordId itself is not reset here.
            If objODBCData.HasRows Then
                objODBCData.Read()

                ' Column lookup by "id" relies on the reader matching the ID column without regard
                ' to case.
                RecordId = CLng(cls공통.checknull(objODBCData("id"), "L"))
                매칭여부 = cls공통.checknull(objODBCData("매칭여부"), "S")
                만상_은행코드 = cls공통.checknull(objODBCData("만상_은행코드"), "S")
                만상_개설번호 = cls공통.checknull(objODBCData("만상_개설번호"), "S")
                만상_계좌번호 = cls공통.checknull(objODBCData("만상_계좌번호"), "S")
                만상_은행명 = cls공통.checknull(objODBCData("만상_은행명"), "S")
                만상_계좌명 = cls공통.checknull(objODBCData("만상_계좌명"), "S")

            End If
            objODBCData.Close()

            ret = True

        Catch ex As Exception

            resetodbcCmd(objODBCCmd, objODBCData)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        resetodbcCmd(objODBCCmd, objODBCData)

        Return ret
    End Function

    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim ret As Boolean = False

        Dim objAdapter As OdbcDataAdapter

        objAdapter = New OdbcDataAdapter

        Dim objODBCCmd As OdbcCommand
        Dim objRS As DataTable
        Dim objRow As DataRow
        Dim objODBCData As OdbcDataReader

        Dim nRows As Integer = 0
        Dim strSQL As String
        Dim str값 As String

        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Try

            setodbcCmd(objODBCCmd, objODBCData)

            ' 자료개수 초기화
            검색결과_n자료개수 = 0

            ' spread 초기화

            With spread
                ' Empties the grid before querying, so a failed load leaves it blank rather than
                ' showing stale rows.
                .ActiveSheet.RowCount = 0
            End With


            '' SELECT

            strSQL = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 FROM " & TBLNAME_다나와은행계좌 & " A"
            ' This is a left join, so accounts with no matching card row still appear with a null
            ' 카드_매칭여부. An account whose 은행명 matches several 카드명 rows appears once per match.
            strSQL = strSQL & " LEFT JOIN " & cls다나와신용카드.TBLNAME_다나와신용카드 & " B"
            strSQL = strSQL & "    ON A.은행명=B.카드명"

            strSQL = strSQL & " ORDER BY A.은행명, A.계좌번호"

            objODBCCmd.CommandText = strSQL
            objAdapter.SelectCommand = objODBCCmd

            '-- 데이타 읽기
            objRS = New DataTable
            objRS.Clear()
            ' The whole result is loaded into a DataTable before the grid is filled, so the reader
            ' is not held open during the cell loop.
            objAdapter.Fill(objRS)

            '-- recordcount check
            m = objRS.Rows.Count

            검색결과_n자료개수 = m

            With spread.ActiveSheet
                ' The row count is set to the full result size first, so nRows always stays below
                ' RowCount and the AddRows branch below is never taken in this flow.
                .RowCount = m

                nRows = 0

                '-- record 만큼 loop
                For i = 0 To m - 1
                    objRow = objRS.Rows(i)

                    If nRows >= .RowCount Then
                        .AddRows(nRows, 1)
                    End If

                    ' A row whose joined card is already matched is locked and shaded gray, so it
                    ' cannot be edited in the grid.
                    If cls공통.checknull(objRow("카드_매칭여부"), "S").ToUpper = "Y" Then
                        .Rows(nRows).Locked = True
                        .Rows(nRows).BackColor = Color.LightGray
                    End If

                    ' column 만큼 loop
                    For j = 0 To COL_LIST.COUNT - 1
                        ' Reset for each column so a value from the previous column never carries
                        ' over.
                        str값 = ""
                        Select Case j
                            ' The flag is written as the text "True" or "False" through Formula.
                            ' An account counts as matched if its own flag is "Y" or, failing
                            ' that, the joined card's flag is "Y".
                            Case COL_LIST.매칭여부
                                str값 = Trim(cls공통.checknull(objRow(strFieldList(j)), "S"))
                                If str값.ToUpper = "Y" Then
                                    str값 = "True"
                                Else
                                    str값 = "False"
                                    ' 신용카드 계좌인 경우 true
                                    If cls공통.checknull(objRow("카드_매칭여부"), "S").ToUpper = "Y" Then
                                        str값 = "True"
                                    End If
                                End If
                                .Cells(nRows, j).Formula = str값
                            ' Joins the 만상 fields with "=" separators. For example, account number
                            ' 123, account name A, bank name B, bank code 01 and branch number 02
                            ' give "123=A=B=01=02". The cell stays empty when the 만상 account
                            ' number is blank.
                            Case COL_LIST.만상_계좌
                                str값 = ""
                                If Not Trim(cls공통.checknull(objRow("만상_계좌번호"), "S")) = "" Then
                                    str값 = Trim(cls공통.checknull(objRow("만상_계좌번호"), "S")) _
                                        & "=" & Trim(cls공통.checknull(objRow("만상_계좌명"), "S")) _
                                        & "=" & Trim(cls공통.checknull(objRow("만상_은행명"), "S")) _
                                        & "=" & Trim(cls공통.checknull(objRow("만상_은행코드"), "S")) _
                                        & "=" & Trim(cls공통.checknull(objRow("만상_개설번호"), "S"))
                                End If
                                .Cells(nRows, j).Text = str값
                            Case Else
                                ' Guards the blank 수정여부 entry in strFieldList so no lookup is
                                ' tried for a column that the query does not return.
                                If Not strFieldList(j) = "" Then
                                    str값 = cls공통.checknull(objRow(strFieldList(j)), "S")
                                End If
                                .Cells(nRows, j).Text = str값
                        End Select
                    Next j
                    nRows = nRows + 1
                Next i

            End With


            ' 검색결과_n자료개수 keeps the row count after this clear; it counts joined rows, so accounts
            ' repeated by the join are counted more than once.
            objRS.Clear()

            ret = True

        Catch ex As Exception
            resetodbcCmd(objODBCCmd, objODBCData)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        resetodbcCmd(objODBCCmd, objODBCData)
        Return ret

    End Function

End Class
