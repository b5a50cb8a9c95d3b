' Manages a table of product classification levels, where each row holds a level number (the
' primary key), a code length, a level name and a discard flag. A shared method creates the table.
' Instance methods sum the code lengths of lower levels, delete a level, insert or update a level,
' seed three default levels and fill a combo box. Shared methods fill a grid and find the highest
' active level. Each method takes its command from DatabaseManager.setodbcCmd and returns it
' through resetodbcCmd. Most methods report errors in a MsgBox and return False, while get최종분류단계
' rethrows.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Odbc
Public Class cls상품분류단계
    Public ID As Long
    Public 상품분류단계 As Integer
    Public 상품분류코드길이 As Integer
    Public 상품분류단계명 As String
    Public 상품분류단계폐기여부 As String
    ''' <summary>
    ''' Column list for the INSERT in write상품분류단계레코드; the VALUES clause there must follow this
    ''' order: level, name, code length, discard flag.
    ''' </summary>
    Public Const 상품분류단계레코드필드 = "상품분류단계,상품분류단계명,상품분류코드길이,상품분류단계폐기여부"

    Public Shared TBLNAME_상품분류단계 As String = "상품분류단계"

    Public Shared Function create상품분류단계(ByVal scrid As String) As Boolean
        create상품분류단계 = True

        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                create상품분류단계 = False
                Exit Function
            End If

            Dim SQL As String
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            SQL = "CREATE TABLE " & TBLNAME_상품분류단계 & "("

            If Common.g_작업환경.DB종류 = "MYSQL" Then
                SQL = SQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                SQL = SQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            SQL = SQL & "상품분류단계       INTEGER DEFAULT 0,"
            SQL = SQL & "상품분류코드길이     INTEGER DEFAULT 0,"
            SQL = SQL & "상품분류단계명       VARCHAR(128),"
            SQL = SQL & "상품분류단계폐기여부 VARCHAR(1)  DEFAULT 'N',"
            ' Because the level number is the primary key, a level lookup returns at most one row;
            ' write상품분류단계레코드 relies on this both for its existence check and for reading back the
            ' ID.
            SQL = SQL & "CONSTRAINT 상품분류단계_PK PRIMARY KEY (상품분류단계),"
            SQL = SQL & "CONSTRAINT 상품분류단계_U1 UNIQUE (ID)"

            SQL = SQL & ")" & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = SQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function


    ''' <summary>
    ''' Adds up 상품분류코드길이 for every non-discarded level below the given one, which gives the length
    ''' of the code prefix inherited from higher levels. With the defaults (three levels of length
    ''' 2), n=3 gives 2+2=4 and n=1 gives 0. On error it shows the message and returns 0.
    ''' </summary>
    Public Function getParentLength상품분류단계(ByVal n상품분류단계 As Integer) As Integer
        getParentLength상품분류단계 = 0

        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            odbcCmd.CommandText = "select * from " & cls상품분류단계.TBLNAME_상품분류단계 & " where 상품분류단계 < " & n상품분류단계 & " and 상품분류단계폐기여부='N'"
            rd = odbcCmd.ExecuteReader()

            If rd.HasRows Then
                Do While rd.Read()

                    getParentLength상품분류단계 = getParentLength상품분류단계 + CInt(cls공통.checknull(rd.GetValue(rd.GetOrdinal("상품분류코드길이")), "N"))
                Loop
            End If
            rd.Close()
            odbcCmd.Dispose()
        Catch ex As System.Exception
            getParentLength상품분류단계 = 0
            MsgBox(ex.ToString, 16)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function
    ''' <summary>
    ''' Removes the row for the given level with a DELETE; it does not change that row's 상품분류단계폐기여부
    ''' column.
    ''' </summary>
    Public Function update상품분류단계폐기(ByVal str상품분류단계 As String) As Boolean
        update상품분류단계폐기 = True

        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            odbcCmd.CommandText = "DELETE FROM " & TBLNAME_상품분류단계 & " where 상품분류단계=?"
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@상품분류단계", If(str상품분류단계, ""))

            odbcCmd.ExecuteNonQuery()
        Catch ex As System.Exception

            update상품분류단계폐기 = False
            MsgBox(ex.ToString, 16)
        End Try


        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' Looks up the level first. If strMethod is "추가" and the level already exists, it warns and
    ''' returns False. Otherwise a missing level is inserted and an existing one is updated, so any
    ''' other strMethod value acts as insert-or-update. After an insert, the generated ID is read
    ''' back into the ByRef object.
    ''' </summary>
    Public Function write상품분류단계레코드(ByRef 상품분류단계 As cls상품분류단계, ByVal strMethod As String) As Boolean

        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim bAddnew As Boolean

        write상품분류단계레코드 = True

        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)

            odbcCmd.CommandText = "select * from " & TBLNAME_상품분류단계 & " where 상품분류단계=" & 상품분류단계.상품분류단계

            rd = odbcCmd.ExecuteReader()

            bAddnew = True
            If rd.HasRows Then
                bAddnew = False
            End If
            rd.Close()


            If strMethod = "추가" And (bAddnew = False) Then
                MsgBox("추가할 자료가 이미 존재합니다" & vbCrLf & "상품분류단계를 확인하여 주십시오", 16)
                write상품분류단계레코드 = False
                ' The label below still releases the command, so this early exit does not leave
                ' the command open.
                GoTo write상품분류단계레코드Err
            End If

            odbcCmd.Parameters.Clear()
            If bAddnew Then
                With 상품분류단계
                    ' Level and code length are joined into the SQL text as integers, while only
                    ' the name is a parameter. New rows always start with a discard flag of 'N'.
                    odbcCmd.CommandText = "insert into " & TBLNAME_상품분류단계 & " (" & 상품분류단계레코드필드 & ")" & _
                         "  values(" & _
                            .상품분류단계 & ",?," & .상품분류코드길이 & ",'" & "N" & "')"
                    odbcCmd.Parameters.AddWithValue("@상품분류단계명", If(.상품분류단계명, ""))
                End With
            Else
                With 상품분류단계
                    ' An update changes only the name and the code length; the discard flag keeps
                    ' its stored value.
                    odbcCmd.CommandText = "update " & TBLNAME_상품분류단계 & " set " & _
                        "상품분류단계명=?" & _
                        ",상품분류코드길이=" & .상품분류코드길이 & _
                        " where 상품분류단계=" & .상품분류단계
                    odbcCmd.Parameters.AddWithValue("@상품분류단계명", If(.상품분류단계명, ""))
                End With
            End If
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()

            If bAddnew Then
                odbcCmd.CommandText = "select ID from " & TBLNAME_상품분류단계 & " where 상품분류단계=" & 상품분류단계.상품분류단계
                rd = odbcCmd.ExecuteReader()
                If rd.HasRows Then
                    rd.Read()
                    상품분류단계.ID = CInt(cls공통.checknull(rd.GetValue(rd.GetOrdinal("ID")), "N"))
                End If
                rd.Close()
            End If

            odbcCmd.Dispose()

        Catch ex As Exception
            write상품분류단계레코드 = False
            MsgBox(ex.ToString, 16)

        End Try
write상품분류단계레코드Err:
        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function
    ''' <summary>
    ''' Seeds levels 1, 2 and 3 (대분류, 중분류, 소분류), each with a code length of 2, using one INSERT per
    ''' level; the discard flag comes from the column default 'N'. If an insert fails (for example,
    ''' because the level already exists), the remaining inserts are skipped, the earlier ones stay
    ''' in the table and False is returned.
    ''' </summary>
    Public Function writeDefault상품분류단계() As Boolean
        Dim str상품분류단계(2) As String
        Dim str상품분류코드길이(2) As String
        Dim str상품분류단계명(2) As String
        Dim ret As Boolean
        Dim i As Integer

        str상품분류단계(0) = "1"
        str상품분류단계(1) = "2"
        str상품분류단계(2) = "3"

        str상품분류코드길이(0) = "2"
        str상품분류코드길이(1) = "2"
        str상품분류코드길이(2) = "2"

        str상품분류단계명(0) = "대분류"
        str상품분류단계명(1) = "중분류"
        str상품분류단계명(2) = "소분류"

        ret = True
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim SQL As String
        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            SQL = "insert into " & TBLNAME_상품분류단계 & _
                     "(상품분류단계,상품분류코드길이,상품분류단계명)" & _
                     " values"
            For i = 0 To 2
                odbcCmd.CommandText = SQL & "(" & str상품분류단계(i) & "," & str상품분류코드길이(i) & ",'" & str상품분류단계명(i) & "')"
                odbcCmd.ExecuteNonQuery()

            Next
            odbcCmd.Dispose()

        Catch ex As Exception
            ret = False
            MsgBox(ex.ToString, 16)
        End Try
        writeDefault상품분류단계 = ret
        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' Clears the combo box and lists the active levels in level order as "name=level" items, for
    ''' example "중분류=2". If the table has no active rows, it seeds the defaults and runs the same
    ''' query again.
    ''' </summary>
    Public Function load상품분류단계(ByRef cb As ComboBox) As Boolean
        load상품분류단계 = True
        Dim SQL As String
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Try
            cb.Items.Clear()
            SQL = "select * from " & TBLNAME_상품분류단계 & " where 상품분류단계폐기여부='N'" & " order by 상품분류단계"
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            odbcCmd.CommandText = SQL
            rd = odbcCmd.ExecuteReader()
            If rd.HasRows = False Then
                ' The open reader must be closed before writeDefault상품분류단계 runs its own inserts.
                rd.Close()

                Call writeDefault상품분류단계()

                odbcCmd.CommandText = SQL
                rd = odbcCmd.ExecuteReader()
            End If

            If rd.HasRows Then

                Do While rd.Read()
                    Dim str상품분류단계명 As String
                    Dim str상품분류단계 As String
                    str상품분류단계명 = cls공통.checknull(rd.GetValue(rd.GetOrdinal("상품분류단계명")), "S")
                    str상품분류단계 = cls공통.checknull(rd.GetValue(rd.GetOrdinal("상품분류단계")), "N")
                    cb.Items.Add(str상품분류단계명 & "=" & str상품분류단계)
                Loop
            End If
            rd.Close()
            odbcCmd.Dispose()
        Catch ex As Exception
            load상품분류단계 = False
            MsgBox(ex.ToString, 16)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' b폐기여부 selects whether discarded ('Y') or active ('N') levels are shown. Each record fills
    ''' columns 0 to col_count-1 from the fields named in strFieldArray, so the array needs at least
    ''' col_count existing column names; otherwise GetOrdinal throws and the error is shown. For
    ''' example, the array {상품분류단계, 상품분류단계명} with col_count 2 puts the level in column 0 and the
    ''' name in column 1.
    ''' </summary>
    Public Shared Function loadSpread상품분류단계(ByRef spread상품분류단계 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader

        Dim cntRecord As Integer
        Dim j As Integer
        Dim str상품분류단계명, strSQL, str폐기여부 As String

        str폐기여부 = "N"
        If b폐기여부 = True Then
            str폐기여부 = "Y"
        End If


        loadSpread상품분류단계 = True
        Try

            spread상품분류단계.ActiveSheet.RowCount = 0
            DatabaseManager.setodbcCmd(odbcCmd, rd)

            strSQL = "select * from " & TBLNAME_상품분류단계 & " where 상품분류단계폐기여부='" & str폐기여부 & "'"
            strSQL = strSQL & " order by 상품분류단계"
            odbcCmd.CommandText = strSQL
            rd = odbcCmd.ExecuteReader()

            If rd.HasRows Then

                cntRecord = 0
                Do While rd.Read()
                    ' cntRecord always equals the current row count, so each record is added as a
                    ' new last row.
                    spread상품분류단계.ActiveSheet.Rows.Add(cntRecord, 1)

                    For j = 0 To col_count - 1

                        str상품분류단계명 = cls공통.checknull(rd.GetValue(rd.GetOrdinal(strFieldArray(j))), "S")
                        spread상품분류단계.ActiveSheet.Cells(cntRecord, j).Text = str상품분류단계명

                    Next
                    cntRecord = cntRecord + 1

                Loop
            End If

            rd.Close()
            odbcCmd.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, 16)
            loadSpread상품분류단계 = False
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' Sets n최종단계 to 0 first, then stores MAX(상품분류단계) over the active levels; with the three
    ''' default levels the result is 3. Errors are rethrown, and the Finally block releases the
    ''' command on both paths.
    ''' </summary>
    Public Shared Function get최종분류단계(ByRef n최종단계 As Integer) As Boolean
        get최종분류단계 = True
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim strSQL As String

        n최종단계 = 0
        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            strSQL = "SELECT MAX(상품분류단계) AS 최종단계 FROM " & TBLNAME_상품분류단계
            strSQL = strSQL & " WHERE 상품분류단계폐기여부='N'"
            odbcCmd.CommandText = strSQL
            rd = odbcCmd.ExecuteReader()
            If rd.HasRows Then
                rd.Read()
                n최종단계 = CInt(cls공통.checknull(rd("최종단계"), "N"))
            End If
            rd.Close()
            get최종분류단계 = True
        Catch ex As System.Exception
            get최종분류단계 = False
            Throw New System.Exception(ex.ToString)
        Finally
            DatabaseManager.resetodbcCmd(odbcCmd, rd)
        End Try
    End Function

End Class
