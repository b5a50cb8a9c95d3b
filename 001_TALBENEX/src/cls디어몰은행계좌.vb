''' <summary>
''' Keeps one bank-account row per 상점명/은행명/계좌번호 in the 디어몰은행계좌 table, holding its 만상_ link fields
''' and 매칭여부 flag, and shows all rows in a FarPoint spread. The public fields act as a record
''' buffer: callers set the three key fields, then call read레코드 to fill the data fields, or set the
''' data fields and call write레코드 or update만상계좌정보 to store them. Every query binds values
''' positionally through addParam, so parameter order must follow the "?" order in each SQL string.
''' Each method opens its ODBC command through DatabaseManager.setodbcCmd and releases it through
''' resetodbcCmd; errors go to disErrMsg and the method returns False.
''' </summary>
Public Class cls디어몰은행계좌
    Public scrid As String
    Public Const clsName As String = "디어몰은행계좌"
    ''' <summary>
    ''' Shared table name used by createDB테이블 and by every query, including the join in loadSpread.
    ''' </summary>
    Public Shared TBLNAME_디어몰은행계좌 As String = "디어몰은행계좌"


    ''' <summary>
    ''' Identity column value; only read레코드 fills it, and initKey resets it to 0.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Together these form the table's primary key, and every WHERE clause matches on all three.
    ''' </summary>
    Public 상점명, 은행명, 계좌번호 As String
    ''' <summary>
    ''' 매칭여부 is stored as "Y" or "N"; loadSpread treats any value other than "Y" (case-insensitive)
    ''' as not matched.
    ''' </summary>
    Public 매칭여부, 만상_은행코드, 만상_개설번호, 만상_계좌번호, 만상_은행명, 만상_계좌명 As String
    ''' <summary>
    ''' Spread column indices; COUNT equals the number of columns before it (11) and is not a column
    ''' itself.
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
    ''' Indexed by COL_LIST, so entry j is the table column for spread column j; 만상_계좌 has no table
    ''' column and is built in loadSpread, and the final "" maps 수정여부 to a blank cell.
    ''' </summary>
    Public strFieldList() As String = {"상점명", "은행명", "계좌번호" _
                                    , "매칭여부", "만상_계좌" _
                                    , "만상_은행코드", "만상_개설번호", "만상_계좌번호", "만상_은행명", "만상_계좌명", ""}


    ''' <summary>
    ''' Row count of the last loadSpread query; it is set to 0 before the query, so it stays 0 if
    ''' the query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub
    ''' <summary>
    ''' Clears only the key fields and ID; initData clears the rest.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        상점명 = ""
        은행명 = ""
        계좌번호 = ""
    End Sub


    ''' <summary>
    ''' 매칭여부 starts as "N", the same default the table definition uses.
    ''' </summary>
    Public Sub initData()

        매칭여부 = "N"
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""

    End Sub

    Private Shared Sub addParam(ByVal cmd As System.Data.Odbc.OdbcCommand, ByVal value As String)
        ' ODBC uses positional "?" markers, so a Nothing field is bound as "" instead of being
        ' left without a value.
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    ''' <summary>
    ''' Returns False, after showing a message, when DatabaseManager.g_canDoQuery refuses the
    ''' request; otherwise the result stays True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim rscode As System.Data.Odbc.OdbcDataReader

        Try

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            DatabaseManager.setodbcCmd(cmd, rscode)

            Dim strSQL As String
            strSQL = "CREATE TABLE " + TBLNAME_디어몰은행계좌
            strSQL += "("
            ' MySQL uses AUTO_INCREMENT for the ID column; every other DB종류 gets the IDENTITY(1,1)
            ' form.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL += "상점명          varchar(32) not NULL default '',"
            strSQL += "은행명          varchar(64) not NULL default '',"
            strSQL += "계좌번호        varchar(32) not NULL default '',"
            strSQL += "매칭여부        char(1) NULL default 'N' ,"
            strSQL += "만상_은행코드   char(2) NULL ,"
            strSQL += "만상_개설번호   char(2) NULL ,"
            strSQL += "만상_계좌번호   varchar(50) NULL ,"
            strSQL += "만상_은행명     varchar(50) NULL ,"
            strSQL += "만상_계좌명     varchar(255) NULL ,"

            ' The database rejects a duplicate 상점명/은행명/계좌번호 triple, and the unique constraint
            ' keeps ID distinct.
            strSQL += "constraint p1_디어몰은행계좌 primary key (상점명, 은행명, 계좌번호),"
            strSQL += "constraint u1_디어몰은행계좌 unique (id)"
            ' DatabaseManager.g_strCHARSET is appended after the closing parenthesis, so it must
            ' be a valid table option for the target database.
            strSQL += ") " + DatabaseManager.g_strCHARSET

            cmd.CommandText = strSQL

            cmd.ExecuteNonQuery()

        Catch ex As Exception
            '2015-11-06 통신오류시 프로그램 죽는것 방지
        End Try

        DatabaseManager.resetodbcCmd(cmd, rscode)


    End Function


    ''' <summary>
    ''' Checks whether the key triple exists, then inserts, updates, or refuses. Example: when the
    ''' row already exists and str기록방법 is 추가, b중복오류표시 = True raises an error that the Catch below
    ''' reports (result False), while False returns True and writes nothing. When the row exists and
    ''' the method is anything else, only the 만상_ fields are updated. A new key is always inserted,
    ''' whatever str기록방법 says.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False
        Dim blnNew As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand, rs As System.Data.Odbc.OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(cmd, rs)

            '---------------------------------------------
            '레코드 존재 유무 파악
            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_디어몰은행계좌
            strSQL += " WHERE 상점명=? and 은행명=?"
            strSQL += " AND 계좌번호=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 상점명)
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            ' Only HasRows is used here; the reader must be closed before the same command runs
            ' the INSERT or UPDATE.
            rs = cmd.ExecuteReader
            blnNew = True
            If rs.HasRows Then
                blnNew = False
            End If
            rs.Close()
            '---------------------------------------------

            If str기록방법 = DatabaseManager.cls기록종류.추가 And blnNew = False Then
                '기존 자료에 대해서 '추가'인 경우 => 중복 오류 표시

                If b중복오류표시 Then
                    ' This exception is caught by this method's own Catch, so the caller sees
                    ' False plus a message, not a thrown error.
                    Throw (New Exception("상점명 [" & 상점명 & "], 은행계좌 [은행명='" & 은행명 & "', 계좌번호='" & 계좌번호 & "']이" _
                                         & "이미 존재하여 은행계좌를 추가할 수 없습니다"))
                Else
                    write레코드 = True
                End If

                ' Exit Try skips the shared ExecuteNonQuery, so the existing row is left
                ' unchanged.
                Exit Try
            ElseIf blnNew Then
                '새자료 추가
                strSQL = "INSERT INTO " & TBLNAME_디어몰은행계좌
                ' 매칭여부 is not inserted, so a new row takes the column default 'N'; use
                ' update만상계좌정보 to set it.
                strSQL += "(상점명, 은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호"
                strSQL += ", 만상_은행명, 만상_계좌명"
                strSQL += ")"
                strSQL += " VALUES ("

                strSQL += " ?"
                strSQL += ",?"
                strSQL += ",?"
                strSQL += ",?"
                strSQL += ",?"
                strSQL += ",?"
                strSQL += ",?"
                strSQL += ",?"

                strSQL += ")"

                cmd.Parameters.Clear()
                addParam(cmd, 상점명)
                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)
                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)

            Else
                '기존 자료 업데이트
                strSQL = "UPDATE " & TBLNAME_디어몰은행계좌
                strSQL += " SET "
                ' This update leaves 매칭여부 unchanged.
                strSQL += "  만상_은행코드=?"
                strSQL += ", 만상_개설번호=?"
                strSQL += ", 만상_계좌번호=?"
                strSQL += ", 만상_은행명=?"
                strSQL += ", 만상_계좌명=?"

                strSQL += " WHERE 상점명=? and 은행명=?"
                strSQL += " AND 계좌번호=?"

                cmd.Parameters.Clear()
                ' The five SET values are bound first and the three key values after them, in the
                ' order of the "?" markers.
                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)
                addParam(cmd, 상점명)
                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, rs)
            write레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Updates 매칭여부 and the 만상_ fields for the key triple without checking that the row exists.
    ''' When no row matches, nothing changes and the result is still True, because the affected-row
    ''' count is ignored.
    ''' </summary>
    Public Function update만상계좌정보() As Boolean
        update만상계좌정보 = False

        Dim blnNew As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand, rs As System.Data.Odbc.OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL As String

            '기존 자료 업데이트
            strSQL = "UPDATE " & TBLNAME_디어몰은행계좌
            strSQL += " SET "
            strSQL += "  매칭여부=?"
            strSQL += ", 만상_은행코드=?"
            strSQL += ", 만상_개설번호=?"
            strSQL += ", 만상_계좌번호=?"
            strSQL += ", 만상_은행명=?"
            strSQL += ", 만상_계좌명=?"

            strSQL += " WHERE 상점명=? and 은행명=?"
            strSQL += " AND 계좌번호=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 매칭여부)
            addParam(cmd, 만상_은행코드)
            addParam(cmd, 만상_개설번호)
            addParam(cmd, 만상_계좌번호)
            addParam(cmd, 만상_은행명)
            addParam(cmd, 만상_계좌명)
            addParam(cmd, 상점명)
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            cmd.ExecuteNonQuery()

            update만상계좌정보 = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, rs)
            update만상계좌정보 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rs)

    End Function

    Public Function read레코드() As Boolean
        read레코드 = False
        Dim blnNew As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand, rs As System.Data.Odbc.OdbcDataReader

        Try
            ' Data fields are reset first, so a key with no stored row leaves them at their
            ' defaults ("N" and blanks). ID is not reset, and the method still returns True.
            initData()

            DatabaseManager.setodbcCmd(cmd, rs)

            '---------------------------------------------
            '레코드 존재 유무 파악
            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_디어몰은행계좌
            strSQL += " WHERE 상점명=? and 은행명=?"
            strSQL += " AND 계좌번호=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 상점명)
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            rs = cmd.ExecuteReader

            If rs.HasRows Then
                ' Only the first row is read; the primary key allows at most one match.
                rs.Read()

                ID = CLng(cls공통.checknull(rs("id"), "L"))
                매칭여부 = cls공통.checknull(rs("매칭여부"), "S")
                만상_은행코드 = cls공통.checknull(rs("만상_은행코드"), "S")
                만상_개설번호 = cls공통.checknull(rs("만상_개설번호"), "S")
                만상_계좌번호 = cls공통.checknull(rs("만상_계좌번호"), "S")
                만상_은행명 = cls공통.checknull(rs("만상_은행명"), "S")
                만상_계좌명 = cls공통.checknull(rs("만상_계좌명"), "S")

            End If

            rs.Close()

            read레코드 = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, rs)
            read레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Fills the active sheet with every account row, ordered by 은행명 then 계좌번호. A LEFT JOIN to the
    ''' 디어몰신용카드 table on 은행명 = 카드명 adds 카드_매칭여부, and each matching card row produces its own output
    ''' row.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        loadSpread = False

        Dim cmd As System.Data.Odbc.OdbcCommand, rsc As System.Data.Odbc.OdbcDataReader

        Dim da As New System.Data.Odbc.OdbcDataAdapter  ' 정보를 담는 DA
        Dim dt As New DataTable
        Dim dr As DataRow

        Try

            DatabaseManager.setodbcCmd(cmd, rsc)
            Me.검색결과_n자료개수 = 0


            With spread
                .ActiveSheet.RowCount = 0

                Dim strSQL As String
                strSQL = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 FROM " & cls디어몰은행계좌.TBLNAME_디어몰은행계좌 & " A"
                strSQL += " LEFT JOIN " & cls디어몰신용카드.TBLNAME_디어몰신용카드 & " B"
                strSQL += "    ON A.은행명=B.카드명"
                strSQL += " ORDER BY A.은행명, A.계좌번호"
                cmd.CommandText = strSQL

                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)

                Dim n_total As Integer = dt.Rows.Count

                Me.검색결과_n자료개수 = n_total

                With .ActiveSheet
                    .RowCount = n_total

                    Dim row As Integer = 0
                    Dim strTemp As String

                    Dim i, j As Integer

                    For i = 0 To n_total - 1
                        dr = dt.Rows(i)

                        If row >= .RowCount Then
                            .AddRows(row, 1)
                        End If

                        ' Rows whose joined card record is matched are locked and grayed so they
                        ' cannot be edited.
                        If cls공통.checknull(dr("카드_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(row).Locked = True
                            .Rows(row).BackColor = Color.LightGray
                        End If


                        ' Walks columns 0 through 10; each index selects its source field through
                        ' strFieldList.
                        For j = COL_LIST.상점명 To COL_LIST.수정여부
                            strTemp = ""
                            Select Case j
                                Case COL_LIST.매칭여부
                                    strTemp = Trim$(cls공통.checknull(dr(strFieldList(j)), "S"))
                                    ' The stored flag becomes "True" or "False" text, and a
                                    ' matched card record forces "True" whatever the account's own
                                    ' flag is.
                                    If strTemp.ToUpper = "Y" Then strTemp = "True" Else strTemp = "False"

                                    If cls공통.checknull(dr("카드_매칭여부"), "S").ToUpper = "Y" Then
                                        strTemp = "True"
                                    End If

                                    ' This column is written through Formula, while the others are
                                    ' written through Text.
                                    .Cells(row, j).Formula = strTemp

                                Case COL_LIST.만상_계좌
                                    strTemp = ""
                                    ' Joins five fields with "=" in a fixed order, for example
                                    ' "acct=name=bank=code=no". The cell stays blank when 만상_계좌번호
                                    ' is blank after trimming, even if the other four fields have
                                    ' values.
                                    If Trim$(cls공통.checknull(dr("만상_계좌번호"), "S")) <> "" Then
                                        strTemp = Trim$(cls공통.checknull(dr("만상_계좌번호"), "S")) & "=" _
                                                    & Trim$(cls공통.checknull(dr("만상_계좌명"), "S")) & "=" _
                                                    & Trim$(cls공통.checknull(dr("만상_은행명"), "S")) & "=" _
                                                    & Trim$(cls공통.checknull(dr("만상_은행코드"), "S")) & "=" _
                                                    & Trim$(cls공통.checknull(dr("만상_개설번호"), "S"))
                                    End If
                                    .Cells(row, j).Text = strTemp

                                ' 수정여부 has an empty strFieldList entry, so its cell is set to "".
                                Case Else
                                    If strFieldList(j) <> "" Then
                                        strTemp = cls공통.checknull(dr(strFieldList(j)), "S")
                                    End If
                                    .Cells(row, j).Text = strTemp
                            End Select
                        Next
                        row = row + 1
                    Next
                End With

                ' The DataTable is only used for this fill, so it is cleared once the rows have
                ' been copied into the sheet.
                dt.Clear()
            End With

            loadSpread = True

        Catch ex As Exception

            DatabaseManager.resetodbcCmd(cmd, rsc)
            loadSpread = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex)
        End Try

        DatabaseManager.resetodbcCmd(cmd, rsc)

    End Function


End Class
