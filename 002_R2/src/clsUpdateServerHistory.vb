''' <summary>
''' Maps one row of the UpdateServerHistory table to public fields and moves it to and from the
''' database over ODBC. read레코드 loads the row whose id equals the ID field, while write레코드 and the
''' single-column update methods locate a row by the pair ConnectionTime and ClientEndPoint, so
''' those two fields must be set before calling them. write레코드 inserts when no such row exists and
''' otherwise updates it; each single-column method only changes a row that already exists. Every
''' database method first asks DatabaseManager.g_canDoQuery with scrid, takes its command from
''' DatabaseManager.setodbcCmd, reports success as True or False instead of throwing, and hands the
''' command back through resetodbcCmd.
''' </summary>
Public Class clsUpdateServerHistory
    Public Const m_strClassName As String = "UpdateServerHistory"

    ''' <summary>
    ''' Passed to DatabaseManager.g_canDoQuery before every query; only the constructor assigns it
    ''' here.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' Shared, so changing it redirects the queries of every instance; it is concatenated into the
    ''' SQL text rather than bound as a parameter.
    ''' </summary>
    Public Shared DB_TBLNAME As String = "UpdateServerHistory"
    ''' <summary>
    ''' Only read레코드 uses ID, as its lookup key; write레코드 never sends it, so the ID of an inserted
    ''' row is not set from here.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Written into the SQL as a quoted literal built from ToString("u") with the trailing Z
    ''' removed, giving yyyy-MM-dd HH:mm:ss with no fractional seconds; together with ClientEndPoint
    ''' it identifies the row for every write and update.
    ''' </summary>
    Public ConnectionTime As DateTime
    Public ClientIP As String
    Public ClientPort As String
    Public ClientHostName As String
    ''' <summary>
    ''' The INSERT in write레코드 leaves this column out, so it reaches the table only through
    ''' updateCompanyName.
    ''' </summary>
    Public CompanyName As String
    Public ProductName As String
    Public ProductVersion As String
    Public Updated As String
    Public Status As String
    Public LastCommand As String
    ''' <summary>
    ''' Bound as a parameter in every existence check and WHERE clause; the UPDATE in write레코드 never
    ''' changes it, nor ConnectionTime, ClientIP or ClientPort.
    ''' </summary>
    Public ClientEndPoint As String
    Public Remark As String

    ''' <summary>
    ''' An omitted scr_id leaves scrid as an empty string; initData then gives every string field a
    ''' non-Nothing value.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initData()
    End Sub

    Public Sub initData()
        With Me
            .ID = 0
            ' Parses to the smallest DateTime value; read레코드 substitutes the same date for an
            ' empty column, so a blank column and a fresh object hold the same time.
            .ConnectionTime = Date.Parse("0001-01-01")
            .ClientIP = ""
            .ClientPort = ""
            .ClientHostName = ""
            .CompanyName = ""
            .ProductName = ""
            .ProductVersion = ""
            ' The only field with a non-empty default, so updateUpdated called with no argument
            ' writes N on a fresh object.
            .Updated = "N"
            .Status = ""
            .LastCommand = ""
            .ClientEndPoint = ""
            .Remark = ""
        End With
    End Sub

    Private Shared Sub addParameter(ByVal cmd As Odbc.OdbcCommand, ByVal name As String, ByVal value As String)
        ' Nothing becomes an empty string, so an unset field is bound as an empty value rather
        ' than a null. OdbcCommand binds ? markers by position, not by name, so callers must add
        ' parameters in the order their markers appear in the SQL.
        cmd.Parameters.AddWithValue(name, If(value, ""))
    End Sub

    ''' <summary>
    ''' Looks up the row whose id equals ID; on a match it copies every column into the fields and
    ''' returns True, and with no match it returns False and leaves the fields as they were.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim read_result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim odbcA As New Odbc.OdbcDataAdapter
        Dim dr As DataRow
        Dim odbcds As New DataTable

        Try
            ' When g_canDoQuery refuses, Exit Try jumps to the cleanup after the Try and the
            ' function returns False without querying.
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            Dim query As String = "SELECT * FROM " & DB_TBLNAME
            ' ID is an Integer, so its concatenated text is only digits and a sign; with the
            ' default ID of 0 the query looks for a row whose id is 0.
            query &= " WHERE id=" & ID

            odbcCmd.CommandText = query
            odbcA.SelectCommand = odbcCmd

            odbcds.Clear()
            odbcA.Fill(odbcds)
            If odbcds.Rows.Count > 0 Then
                dr = odbcds.Rows(0) '한건이므로.

                ' CLng yields a Long that is narrowed into the Integer field; a value beyond the
                ' Integer range throws, and the Catch returns False before any other field is
                ' assigned.
                Me.ID = CLng(cls공통.checknull(dr.Item("ID"), "L"))

                Dim strConnectionTime As String = cls공통.checknull(dr.Item("ConnectionTime"), "S")
                ' Date.Parse throws on an empty string, so an empty column is mapped to the same
                ' minimum date initData uses.
                If strConnectionTime = "" Then strConnectionTime = "0001-01-01"
                Me.ConnectionTime = Date.Parse(strConnectionTime)
                Me.ClientIP = cls공통.checknull(dr.Item("ClientIP"), "S")
                Me.ClientPort = cls공통.checknull(dr.Item("ClientPort"), "S")
                Me.ClientHostName = cls공통.checknull(dr.Item("ClientHostName"), "S")
                Me.CompanyName = cls공통.checknull(dr.Item("CompanyName"), "S")
                Me.ProductName = cls공통.checknull(dr.Item("ProductName"), "S")
                Me.ProductVersion = cls공통.checknull(dr.Item("ProductVersion"), "S")
                Me.Updated = cls공통.checknull(dr.Item("Updated"), "S")
                Me.Status = cls공통.checknull(dr.Item("Status"), "S")
                Me.LastCommand = cls공통.checknull(dr.Item("LastCommand"), "S")
                Me.ClientEndPoint = cls공통.checknull(dr.Item("ClientEndPoint"), "S")
                Me.Remark = cls공통.checknull(dr.Item("Remark"), "S")
                read_result = True
            End If
            odbcds.Clear()
        Catch ex As Exception
            ' Any exception, from the query or from parsing a column, becomes a False result;
            ' fields assigned before the failure keep their new values.
            read_result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        ' Runs on every path, including after Exit Try and after the Catch.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return read_result
    End Function

    ''' <summary>
    ''' Saves the fields as an upsert keyed on ConnectionTime plus ClientEndPoint: a SELECT checks
    ''' whether a row with that pair exists, then either an INSERT or an UPDATE runs on the same
    ''' command. ID and CompanyName are never written here.
    ''' </summary>
    Public Function write레코드() As Boolean
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            ' For a ConnectionTime of 13:05:09 on some day, ToString("u") gives yyyy-MM-dd
            ' 13:05:09Z, the Replace drops the Z, and the result goes between two
            ' DatabaseManager.DATE_QT quotes; any fraction of a second is not in the literal.
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            ' Only whether rows exist matters; the reader is closed before the command runs again
            ' below, because the same command object is reused for the write.
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            If isInsert = True Then
                strQuery = "INSERT INTO " & DB_TBLNAME
                strQuery &= "("
                strQuery &= "ConnectionTime, ClientIP, ClientPort, ClientHostName, ProductName, ProductVersion"
                strQuery &= ", Updated, Status, LastCommand, ClientEndPoint, Remark"
                strQuery &= ")"
                strQuery &= " VALUES ("
                ' ConnectionTime is the one value written as a literal; the ten ? markers that
                ' follow take the ten parameters added below, in the same order as the column
                ' list.
                strQuery &= " " & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ",?"
                strQuery &= ")"
                ' Clearing drops the @ClientEndPoint bound for the existence check; left in place
                ' it would take the first marker and shift every value by one column.
                odbcCmd.Parameters.Clear()
                addParameter(odbcCmd, "@ClientIP", Me.ClientIP)
                addParameter(odbcCmd, "@ClientPort", Me.ClientPort)
                addParameter(odbcCmd, "@ClientHostName", Me.ClientHostName)
                addParameter(odbcCmd, "@ProductName", Me.ProductName)
                addParameter(odbcCmd, "@ProductVersion", Me.ProductVersion)
                addParameter(odbcCmd, "@Updated", Me.Updated)
                addParameter(odbcCmd, "@Status", Me.Status)
                addParameter(odbcCmd, "@LastCommand", Me.LastCommand)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
                addParameter(odbcCmd, "@Remark", Me.Remark)
            Else
                ' Only the seven columns named in SET change; the key pair, ClientIP and
                ' ClientPort keep their stored values.
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " ClientHostName=?"
                strQuery &= ", ProductName=?"
                strQuery &= ", ProductVersion=?"
                strQuery &= ", Updated=?"
                strQuery &= ", Status=?"
                strQuery &= ", LastCommand=?"
                strQuery &= ", Remark=?"
                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                addParameter(odbcCmd, "@ClientHostName", Me.ClientHostName)
                addParameter(odbcCmd, "@ProductName", Me.ProductName)
                addParameter(odbcCmd, "@ProductVersion", Me.ProductVersion)
                addParameter(odbcCmd, "@Updated", Me.Updated)
                addParameter(odbcCmd, "@Status", Me.Status)
                addParameter(odbcCmd, "@LastCommand", Me.LastCommand)
                addParameter(odbcCmd, "@Remark", Me.Remark)
                ' Added last because its marker sits in the WHERE clause, after the seven SET
                ' markers.
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            ' True only means the statement ran without an exception; how many rows it affected is
            ' not checked.
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '마지막명령을 경신
    Public Function updateLastCommand(Optional ByVal strLastCommand As String = "") As Boolean
        ' Changes LastCommand alone on the row matched by ConnectionTime and ClientEndPoint, using
        ' the argument or, when that is empty, the LastCommand field; the field itself is not
        ' modified. There is no INSERT branch, so when no row matches nothing is created and the
        ' command text left from the existence check is what runs.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' An omitted argument and an empty string look the same, so this method cannot set
            ' LastCommand to an empty value in the table.
            If strLastCommand = "" Then strLastCommand = Me.LastCommand

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " LastCommand=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                ' Added before @ClientEndPoint because the SET marker precedes the WHERE marker.
                addParameter(odbcCmd, "@LastCommand", strLastCommand)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '상태를 경신
    Public Function updateStatus(Optional ByVal strStatus As String = "") As Boolean
        ' Same pattern as updateLastCommand applied to the Status column: the existence check on
        ' ConnectionTime plus ClientEndPoint decides whether an UPDATE is built, and no row is
        ' created when none matches.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' With no argument the current Status field is written, so setting the field and then
            ' calling with no argument also updates the table.
            If strStatus = "" Then strStatus = Me.Status

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " Status=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                ' Positional binding: the Status value fills the first marker and ClientEndPoint
                ' the second.
                addParameter(odbcCmd, "@Status", strStatus)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '회사명을 경신
    Public Function updateCompanyName(Optional ByVal strCompanyName As String = "") As Boolean
        ' Same existence check and single-column UPDATE, for CompanyName. Because the INSERT in
        ' write레코드 omits CompanyName, this is the only way the column gets a value, and it only
        ' works once write레코드 has created the row.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' An empty argument falls back to the CompanyName field, which is empty after initData
            ' unless set or loaded by read레코드.
            If strCompanyName = "" Then strCompanyName = Me.CompanyName

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " CompanyName=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                addParameter(odbcCmd, "@CompanyName", strCompanyName)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '버전을 경신
    Public Function updateProductVersion(Optional ByVal strProductVersion As String = "") As Boolean
        ' Same existence check and single-column UPDATE, for ProductVersion; the stored value
        ' changes only if a row with this ConnectionTime and ClientEndPoint already exists.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' Empty or omitted argument means the ProductVersion field is written instead.
            If strProductVersion = "" Then strProductVersion = Me.ProductVersion

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " ProductVersion=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                addParameter(odbcCmd, "@ProductVersion", strProductVersion)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '제품명을 경신
    Public Function updateProductName(Optional ByVal strProductName As String = "") As Boolean
        ' Same existence check and single-column UPDATE, for ProductName; nothing is inserted when
        ' the key pair is not found.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' Empty or omitted argument means the ProductName field is written instead.
            If strProductName = "" Then strProductName = Me.ProductName

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " ProductName=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                addParameter(odbcCmd, "@ProductName", strProductName)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

    '업데이트여부를 경신
    Public Function updateUpdated(Optional ByVal strUpdated As String = "") As Boolean
        ' Same existence check and single-column UPDATE, for the Updated column; on a failed query
        ' or a refused g_canDoQuery it returns False.
        Dim result As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcdr As Odbc.OdbcDataReader
        Dim isInsert As Boolean = True

        Dim strQuery As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then Exit Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcdr)

            strQuery = "SELECT ID FROM " & DB_TBLNAME
            strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQuery &= " AND ClientEndPoint=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            odbcdr = odbcCmd.ExecuteReader
            If odbcdr.HasRows Then
                isInsert = False
            End If
            odbcdr.Close()

            ' With no argument the Updated field is written, which is N after initData unless
            ' changed or loaded by read레코드.
            If strUpdated = "" Then strUpdated = Me.Updated

            If isInsert = False Then    ' 기존에 존재하는경우 Update
                strQuery = "UPDATE " & DB_TBLNAME
                strQuery &= " SET "
                strQuery &= " Updated=?"

                strQuery &= " WHERE ConnectionTime=" & DatabaseManager.DATE_QT & Me.ConnectionTime.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQuery &= " AND ClientEndPoint=?"
                odbcCmd.Parameters.Clear()
                ' The value goes first and ClientEndPoint second, matching the order of the two ?
                ' markers.
                addParameter(odbcCmd, "@Updated", strUpdated)
                addParameter(odbcCmd, "@ClientEndPoint", Me.ClientEndPoint)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
            result = True
        Catch ex As Exception
            result = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcdr)
        Return result
    End Function

End Class
