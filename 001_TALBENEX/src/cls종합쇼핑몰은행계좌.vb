' Stores one row of a table that links a shopping mall's bank account (keyed by 상점명, 은행명, 계좌번호) to
' 만상 account details and a matching flag. It can also show every such row in a spread grid.
' Callers set the three key fields first. read레코드 then fills the data fields, write레코드 inserts or
' updates the five 만상 columns, and update만상계좌정보 also writes 매칭여부. Each read/write method gets its
' command and reader from setodbcCmd and releases them with resetodbcCmd. On an exception it
' reports through disErrMsg with the instance scrid and returns False.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class cls종합쇼핑몰은행계좌
    ''' <summary>
    ''' Screen id given to the constructor; error messages from the instance methods are reported
    ''' under it.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "종합쇼핑몰은행계좌"
    ''' <summary>
    ''' Filled from the id column by read레코드 and reset to 0 by initKey. The write methods never send
    ''' it, because the database generates it.
    ''' </summary>
    Public ID As Integer

    '- key 필드
    Public 상점명 As String
    Public 은행명 As String
    Public 계좌번호 As String
    ''' <summary>
    ''' Defaults to "N" through initData. Only update만상계좌정보 writes it, so an insert from write레코드
    ''' leaves the column at its table default.
    ''' </summary>
    Public 매칭여부 As String
    Public 만상_은행코드 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_은행명 As String
    Public 만상_계좌명 As String

    ''' <summary>
    ''' Member order is the spread column order used by loadSpread. 만상_계좌 is a combined display
    ''' column with no table field of its own, and 수정여부 is a blank grid column. COUNT is 11 and
    ''' sizes strFieldList.
    ''' </summary>
    Public Enum COL_LIST
        상점명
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
        COUNT
    End Enum
    ''' <summary>
    ''' Upper bound COUNT - 1 gives 11 slots, indexed 0 through 10, one for each column before
    ''' COUNT.
    ''' </summary>
    Public strFieldList(COL_LIST.COUNT - 1) As String
    ''' <summary>
    ''' Row count of the last loadSpread call; it is set to 0 before the query runs.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    Public Sub New(Optional ByVal scr_id As String = "")
        strFieldList(COL_LIST.상점명) = "상점명"
        strFieldList(COL_LIST.은행명) = "은행명"
        strFieldList(COL_LIST.계좌번호) = "계좌번호"
        strFieldList(COL_LIST.매칭여부) = "매칭여부"
        strFieldList(COL_LIST.만상_계좌) = "만상_계좌"
        strFieldList(COL_LIST.만상_은행코드) = "만상_은행코드"
        strFieldList(COL_LIST.만상_개설번호) = "만상_개설번호"
        strFieldList(COL_LIST.만상_계좌번호) = "만상_계좌번호"
        strFieldList(COL_LIST.만상_은행명) = "만상_은행명"
        strFieldList(COL_LIST.만상_계좌명) = "만상_계좌명"
        ' The empty name makes loadSpread leave this cell blank instead of reading a table column.
        strFieldList(COL_LIST.수정여부) = ""

        scrid = scr_id

        ' Key fields are cleared first, then the data fields get their defaults.
        initKey()
        initData()

    End Sub
    Public Sub initKey()
        ID = 0

        '- key 필드
        상점명 = ""
        은행명 = ""
        계좌번호 = ""
    End Sub
    ''' <summary>
    ''' Resets only the non-key fields, so read레코드 can call it without losing the key it is about to
    ''' search on.
    ''' </summary>
    Public Sub initData()
        매칭여부 = "N"
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""
    End Sub
    Public Shared TBLNAME_종합쇼핑몰은행계좌 As String = "종합쇼핑몰은행계좌"

    '- 테이블을 Create하는 프로시저
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            ' If g_canDoQuery refuses, the user gets a retry message and the table is not created.
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call cls데이터테이블.initFirst()
            setodbcCmd(cmd, dr)
            Dim sql As String = ""


            sql = "CREATE TABLE " & TBLNAME_종합쇼핑몰은행계좌
            sql = sql & "("
            ' Auto-numbering syntax depends on g_작업환경.DB종류: AUTO_INCREMENT for MYSQL,
            ' IDENTITY(1,1) for any other value.
            If (g_작업환경.DB종류 = "MYSQL") Then
                sql = sql & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sql = sql & "상점명          varchar(32) not NULL default '',"
            sql = sql & "은행명          varchar(64) not NULL default '',"
            sql = sql & "계좌번호        varchar(32) not NULL default '',"
            sql = sql & "매칭여부        char(1) NULL default 'N' ,"
            sql = sql & "만상_은행코드   char(2) NULL ,"
            sql = sql & "만상_개설번호   char(2) NULL ,"
            sql = sql & "만상_계좌번호   varchar(50) NULL ,"
            sql = sql & "만상_은행명     varchar(50) NULL ,"
            sql = sql & "만상_계좌명     varchar(255) NULL ,"
            ' The three key fields form the primary key, which matches the WHERE clause every
            ' other method uses. ID is only required to be unique.
            sql = sql & "constraint p1_종합쇼핑몰은행계좌 primary key (상점명, 은행명, 계좌번호),"
            sql = sql & "constraint u1_종합쇼핑몰은행계좌 unique (id)"
            ' g_strCHARSET is appended after the closing parenthesis as table options.
            sql = sql & ") " & g_strCHARSET

            cmd.CommandText = sql
            ' An exception here is caught without a message, and ret keeps its True value.
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    '- 테이블에 레코드를 기록하는 프로시저
    ' 입력인수: str기록방법
    '   추가: 새로운 레코드로 간주, 만약 동일 키가 존재하면, 오류처리한다
    '   수정: 존재하는 키이면 수정하고, 없으면 추가한다
    ' 출력인수: 실행 결과
    Public Function write레코드(ByVal str기록방법 As String, _
                                Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        Dim ret As Boolean = False
        Dim insertFlag As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim sql As String

        Try
            Call setodbcCmd(cmd, dr)

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰은행계좌

            ' The lengths passed to EStr, 32, 64 and 32, equal the varchar sizes of the key
            ' columns.
            sql = sql & " WHERE 상점명='" & EStr(상점명, 32) & "' and " & _
            "은행명='" & EStr(은행명, 64) & "'"
            sql = sql & " AND 계좌번호='" & EStr(계좌번호, 32) & "'"

            cmd.CommandText = sql
            dr = cmd.ExecuteReader
            ' insertFlag stays True only when no row matches the key.
            insertFlag = True ' 새로운 레코드이다
            If dr.HasRows Then insertFlag = False
            dr.Close()

            ' Adding over an existing key throws when b중복오류표시 is True. The Catch block then shows
            ' the message and the function returns False. With False, it returns True and writes
            ' nothing. Any str기록방법 other than 추가 inserts when the key is missing and updates when
            ' it exists.
            If (str기록방법 = cls기록종류.추가 And insertFlag = False) Then
                If b중복오류표시 = True Then
                    Throw New Exception("상점명 [" & 상점명 & _
                        "], 은행계좌 [은행명='" & 은행명 & _
                        "', 계좌번호='" & 계좌번호 & "']이" & _
                        "이미 존재하여 은행계좌를 추가할 수 없습니다")
                End If
                ret = True
                GoTo TREAD_EXIT
            End If


            ' The insert leaves out ID and 매칭여부, so the table supplies the new id and the 'N'
            ' default.
            If (insertFlag = True) Then
                sql = "INSERT INTO " & TBLNAME_종합쇼핑몰은행계좌

                sql = sql & "(상점명, 은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호" _
                    & ", 만상_은행명, 만상_계좌명" _
                    & ")"
                sql = sql & " VALUES ("
                sql = sql & " '" & EStr(상점명, 32) & "'"
                sql = sql & ",'" & EStr(은행명, 64) & "'"
                sql = sql & ",'" & EStr(계좌번호, 32) & "'"
                ' The five ? placeholders are positional under ODBC. The AddWithValue calls below
                ' bind them in order, and the parameter names are not used for matching. INSERT
                ' and UPDATE list the 만상 columns in the same order, so one parameter list serves
                ' both.
                sql = sql & ",?"
                sql = sql & ",?"
                sql = sql & ",?"
                sql = sql & ",?"
                sql = sql & ",?"
                sql = sql & ")"
            Else
                '- 존재하는 record이면 update로 처리
                sql = "UPDATE " & TBLNAME_종합쇼핑몰은행계좌
                sql = sql & " SET "
                sql = sql & "  만상_은행코드=?"
                sql = sql & ", 만상_개설번호=?"
                sql = sql & ", 만상_계좌번호=?"
                sql = sql & ", 만상_은행명=?"
                sql = sql & ", 만상_계좌명=?"

                sql = sql & " WHERE 상점명='" & EStr(상점명, 32) & "' and " & _
                    "은행명='" & EStr(은행명, 64) & "'"
                sql = sql & " AND 계좌번호='" & EStr(계좌번호, 32) & "'"
            End If

            cmd.CommandText = sql
            ' If(x, "") turns a Nothing field into an empty string before it is bound.
            cmd.Parameters.AddWithValue("만상_은행코드", If(만상_은행코드, ""))
            cmd.Parameters.AddWithValue("만상_개설번호", If(만상_개설번호, ""))
            cmd.Parameters.AddWithValue("만상_계좌번호", If(만상_계좌번호, ""))
            cmd.Parameters.AddWithValue("만상_은행명", If(만상_은행명, ""))
            cmd.Parameters.AddWithValue("만상_계좌명", If(만상_계좌명, ""))
            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo TREAD_EXIT
        End Try

TREAD_EXIT:
        Call resetodbcCmd(cmd, dr)
        Return ret

    End Function

    '- 만상계좌 update
    ' 출력인수: 실행 결과
    Public Function update만상계좌정보() As Boolean
        Dim ret As Boolean = False
        Dim insertFlag As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim sql As String

        Try
            Call setodbcCmd(cmd, dr)

            '- 존재하는 record이면 update로 처리
            sql = "UPDATE " & TBLNAME_종합쇼핑몰은행계좌
            sql = sql & " SET "
            sql = sql & "  매칭여부=?"
            sql = sql & ", 만상_은행코드=?"
            sql = sql & ", 만상_개설번호=?"
            sql = sql & ", 만상_계좌번호=?"
            sql = sql & ", 만상_은행명=?"
            sql = sql & ", 만상_계좌명=?"

            sql = sql & " WHERE 상점명='" & EStr(상점명, 32) & "' and " & _
                "은행명='" & EStr(은행명, 64) & "'"
            sql = sql & " AND 계좌번호='" & EStr(계좌번호, 32) & "'"

            cmd.CommandText = sql
            ' Six parameters bound in the SET order, with 매칭여부 first.
            cmd.Parameters.AddWithValue("매칭여부", If(매칭여부, ""))
            cmd.Parameters.AddWithValue("만상_은행코드", If(만상_은행코드, ""))
            cmd.Parameters.AddWithValue("만상_개설번호", If(만상_개설번호, ""))
            cmd.Parameters.AddWithValue("만상_계좌번호", If(만상_계좌번호, ""))
            cmd.Parameters.AddWithValue("만상_은행명", If(만상_은행명, ""))
            cmd.Parameters.AddWithValue("만상_계좌명", If(만상_계좌명, ""))
            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo TREAD_EXIT
        End Try

TREAD_EXIT:
        Call resetodbcCmd(cmd, dr)
        Return ret

    End Function
    '- 단일 레코드를 읽는 프로시저
    ' 입력인수: 상점명, 은행명, 계좌번호
    ' 출력인수: 실행 결과
    '《주의사항》 이 클래스의 key를 먼저 설정하여야 한다
    Public Function read레코드() As Boolean

        Dim ret As Boolean = False
        Dim bFound As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim sql As String

        Try
            ' Data fields are reset before the query. If no row matches, they keep initData's
            ' defaults and the function still returns True.
            initData()
            Call setodbcCmd(cmd, dr)

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰은행계좌

            sql = sql & " WHERE 상점명='" & EStr(상점명, 32) & "' and " & _
                "은행명='" & EStr(은행명, 64) & "'"
            sql = sql & " AND 계좌번호='" & EStr(계좌번호, 32) & "'"

            cmd.CommandText = sql
            dr = cmd.ExecuteReader

            If dr.HasRows Then 'Record가 존재하면
                dr.Read()
                ID = CLng(cls공통.checknull(dr("id"), "L"))
                매칭여부 = cls공통.checknull(dr("매칭여부"), "S")
                만상_은행코드 = cls공통.checknull(dr("만상_은행코드"), "S")
                만상_개설번호 = cls공통.checknull(dr("만상_개설번호"), "S")
                만상_계좌번호 = cls공통.checknull(dr("만상_계좌번호"), "S")
                만상_은행명 = cls공통.checknull(dr("만상_은행명"), "S")
                만상_계좌명 = cls공통.checknull(dr("만상_계좌명"), "S")

            End If

            dr.Close()

            ret = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo TREAD_EXIT
        End Try

TREAD_EXIT:
        Call resetodbcCmd(cmd, dr)
        Return ret

    End Function

    ''' <summary>
    ''' Loads every table row, ignoring the instance key fields, and returns False on any error.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim ret As Boolean = False
        Dim da As OdbcDataAdapter
        Dim row As DataRow
        Dim dt As New DataTable
        da = New OdbcDataAdapter

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim sql As String
        Dim value As String
        Dim nRow As Integer
        Dim cindex, i As Integer
        Dim nTotalCount As Integer

        Try
            Call setodbcCmd(cmd, dr)

            검색결과_n자료개수 = 0

            With spread
                .ActiveSheet.RowCount = 0


                ' The LEFT JOIN pairs each account with a credit-card row whose 카드명 equals its 은행명
                ' and adds that row's flag as 카드_매칭여부. Accounts with no matching card get NULL
                ' there.
                sql = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 FROM " & TBLNAME_종합쇼핑몰은행계좌 & " A"
                sql = sql & " LEFT JOIN " & cls종합쇼핑몰신용카드.TBLNAME_종합쇼핑몰신용카드 & " B"
                sql = sql & "    ON A.은행명=B.카드명"

                sql = sql & " ORDER BY A.은행명, A.계좌번호"
                cmd.CommandText = sql
                da.SelectCommand = cmd

                dt.Clear()
                da.Fill(dt)

                nTotalCount = dt.Rows.Count
                검색결과_n자료개수 = nTotalCount
                With .ActiveSheet
                    ' RowCount is preset to the total, so the AddRows guard below adds rows only
                    ' if the count is ever smaller than the loop index.
                    .RowCount = nTotalCount
                    nRow = 0
                    For i = 0 To nTotalCount - 1
                        row = dt.Rows.Item(i)

                        If nRow >= .RowCount Then Call .AddRows(nRow, 1)
                        ' A row whose linked card is already matched is locked and shaded light
                        ' gray so it cannot be edited.
                        If cls공통.checknull(row.Item("카드_매칭여부"), "S").ToUpper() = "Y" Then
                            .Rows(nRow).Locked = True
                            .Rows(nRow).BackColor = Color.LightGray
                        End If
                        ' Walks columns 0 through 수정여부, which is 11 cells per row.
                        For cindex = 0 To COL_LIST.수정여부
                            value = ""
                            Select Case cindex
                                ' The cell shows "True" when the account's own flag is "Y" in any
                                ' case, or when its card flag is "Y". For example, own "n" with
                                ' card "Y" gives "True", and own "N" with card NULL gives "False".
                                ' The value is set through Formula rather than Text.
                                Case COL_LIST.매칭여부
                                    value = Trim(cls공통.checknull(row.Item(strFieldList(cindex)), "S"))
                                    If value.ToUpper() = "Y" Then
                                        value = "True"
                                    Else
                                        value = "False"
                                        If cls공통.checknull(row.Item("카드_매칭여부"), "S").ToUpper() = "Y" Then
                                            value = "True"
                                        End If
                                    End If
                                    .Cells(nRow, cindex).Formula = value
                                ' Joins the five 만상 fields with "=" in the order 계좌번호, 계좌명, 은행명,
                                ' 은행코드, 개설번호. For example, "123", "A", "B", "04", "01" gives
                                ' "123=A=B=04=01". The cell is left empty when 만상_계좌번호 is blank.
                                Case COL_LIST.만상_계좌
                                    value = ""
                                    If Trim(cls공통.checknull(row.Item("만상_계좌번호"), "S")) <> "" Then
                                        value = Trim(cls공통.checknull(row.Item("만상_계좌번호"), "S")) + "=" + _
                                            Trim(cls공통.checknull(row.Item("만상_계좌명"), "S")) + "=" + _
                                            Trim(cls공통.checknull(row.Item("만상_은행명"), "S")) + "=" + _
                                            Trim(cls공통.checknull(row.Item("만상_은행코드"), "S")) + "=" + _
                                            Trim(cls공통.checknull(row.Item("만상_개설번호"), "S"))
                                    End If
                                    .Cells(nRow, cindex).Text = value
                                ' Other columns are read by the names in strFieldList. 수정여부 has no
                                ' name, so its cell is set to "".
                                Case Else
                                    If strFieldList(cindex) <> "" Then
                                        value = cls공통.checknull(row.Item(strFieldList(cindex)), "S")
                                    End If
                                    .Cells(nRow, cindex).Text = value
                            End Select
                        Next cindex
                        nRow = nRow + 1
                    Next i
                End With
                ' The table is cleared once all rows have been copied to the sheet.
                dt.Clear()
            End With 'end of with
            ret = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            ret = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo TREAD_EXIT
        End Try

TREAD_EXIT:
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

End Class
