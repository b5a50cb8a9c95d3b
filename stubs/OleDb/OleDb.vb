' Stand-in for System.Data.OleDb, whose Mono build throws NotImplementedException. It is compiled
' into TALBENEX (TALBENEX.vbproj), so these types are bound before System.Data's, and it holds only
' the members the program calls. From the connection string the program builds it reads the Data
' Source and the Extended Properties, and opens:
'   - a folder (the xBase source): each .DBF file in it, read directly, as a table named after the file;
'   - a workbook with "Excel" Extended Properties: each sheet, read through NPOI, as a table "Name$"
'     (also "Name"), its first row naming the columns;
'   - any other path (the Jet .mdb): that file as an SQLite database (Mono.Data.Sqlite). Other parts
'     of the string, such as a database password, are not used.
' Sheets and DBF files are loaded into an in-memory SQLite database, so every source takes the same SQL.
' Commands bind their "?" markers by position, as OLE DB does.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly m_strConnect As String
        Friend m_conn As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            m_strConnect = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If m_conn Is Nothing Then Return ConnectionState.Closed
                Return m_conn.State
            End Get
        End Property

        ''' <summary>
        ''' Nothing checks whether the connection is already open, so a second call opens a new
        ''' SQLite connection in place of the first; the real OleDbConnection.Open throws
        ''' InvalidOperationException in that case.
        ''' </summary>
        Public Sub Open()
            Dim csb As New DbConnectionStringBuilder()
            Dim objSource As Object = Nothing, objExtended As Object = Nothing
            csb.ConnectionString = m_strConnect
            csb.TryGetValue("Data Source", objSource)
            csb.TryGetValue("Extended Properties", objExtended)
            Dim strPath As String = CStr(objSource).Replace("\"c, Path.DirectorySeparatorChar)

            If Directory.Exists(strPath) Then
                openMemory()
                For Each strFile As String In Directory.GetFiles(strPath)
                    If Path.GetExtension(strFile).ToUpper() = ".DBF" Then loadDBF(strFile)
                Next
            ElseIf Not File.Exists(strPath) Then
                ' A missing file raises FileNotFoundException here, while the real provider
                ' reports the same message as an OleDbException.
                Throw New FileNotFoundException("Could not find file '" & strPath & "'.", strPath)
            ElseIf CStr(objExtended) Like "*Excel*" Then
                openMemory()
                Using fs As New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Dim wb As IWorkbook = WorkbookFactory.Create(fs)
                    For i As Integer = 0 To wb.NumberOfSheets - 1
                        loadSheet(wb.GetSheetAt(i))
                    Next
                End Using
            Else
                Dim scsb As New SqliteConnectionStringBuilder()
                scsb.DataSource = strPath
                m_conn = New SqliteConnection(scsb.ToString())
                m_conn.Open()
            End If
        End Sub

        Private Sub openMemory()
            m_conn = New SqliteConnection("Data Source=:memory:")
            m_conn.Open()
        End Sub

        ' Creates a table with the given columns and declared types, and inserts the rows.
        Private Sub loadTable(ByVal strTable As String, ByVal strColumns As List(Of String), ByVal strTypes As List(Of String), ByVal rows As List(Of Object()))
            Dim strDefs As New List(Of String)
            For i As Integer = 0 To strColumns.Count - 1
                strDefs.Add("""" & strColumns(i).Replace("""", """""") & """ " & strTypes(i))
            Next
            Using cmd As SqliteCommand = m_conn.CreateCommand(), trans As SqliteTransaction = m_conn.BeginTransaction()
                cmd.CommandText = "CREATE TABLE """ & strTable & """(" & String.Join(",", strDefs) & ")"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO """ & strTable & """ VALUES(" & String.Join(",", Linq.Enumerable.Repeat("?", strColumns.Count)) & ")"
                For Each row As Object() In rows
                    cmd.Parameters.Clear()
                    For Each value As Object In row
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = If(value, DBNull.Value)})
                    Next
                    cmd.ExecuteNonQuery()
                Next
                trans.Commit()
            End Using
        End Sub

        ' A sheet's column is typed as Jet types it: numbers, dates, or else text.
        Private Sub loadSheet(ByVal sheet As ISheet)
            Dim header As IRow = sheet.GetRow(sheet.FirstRowNum)
            If header Is Nothing Then Exit Sub
            Dim fmt As New DataFormatter()
            Dim eval As IFormulaEvaluator = sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator()
            Dim strColumns As New List(Of String), strTypes As New List(Of String), cells As New List(Of ICell()), rows As New List(Of Object())
            For c As Integer = 0 To header.LastCellNum - 1
                Dim strName As String = fmt.FormatCellValue(header.GetCell(c), eval).Trim()
                strColumns.Add(If(strName = "", "F" & (c + 1), strName))
                strTypes.Add("")
            Next
            For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                Dim rowCells(strColumns.Count - 1) As ICell
                For c As Integer = 0 To strColumns.Count - 1
                    Dim cell As ICell = If(row Is Nothing, Nothing, row.GetCell(c))
                    If cell Is Nothing OrElse fmt.FormatCellValue(cell, eval) = "" Then Continue For
                    Dim kind As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Dim strType As String = If(kind <> CellType.Numeric, "TEXT", If(DateUtil.IsCellDateFormatted(cell), "DATETIME", "DOUBLE"))
                    ' Every data row is scanned, and a column whose non-empty cells disagree on
                    ' type becomes TEXT. Jet instead guesses from the first rows (TypeGuessRows)
                    ' and returns null for values that do not fit the guessed type.
                    If strTypes(c) <> "" AndAlso strTypes(c) <> strType Then strType = "TEXT"
                    strTypes(c) = strType
                    rowCells(c) = cell
                Next
                cells.Add(rowCells)
            Next
            For Each rowCells As ICell() In cells
                Dim values(strColumns.Count - 1) As Object
                For c As Integer = 0 To strColumns.Count - 1
                    If rowCells(c) Is Nothing Then Continue For
                    Select Case strTypes(c)
                        Case "DATETIME" : values(c) = rowCells(c).DateCellValue
                        Case "DOUBLE" : values(c) = rowCells(c).NumericCellValue
                        Case Else : values(c) = fmt.FormatCellValue(rowCells(c), eval)
                    End Select
                Next
                rows.Add(values)
            Next
            loadTable(sheet.SheetName & "$", strColumns, strTypes, rows)
            Using cmd As SqliteCommand = m_conn.CreateCommand()
                cmd.CommandText = "CREATE VIEW """ & sheet.SheetName & """ AS SELECT * FROM """ & sheet.SheetName & "$"""
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ' dBase file: a header with the record count, header and record lengths, 32-byte field
        ' descriptors up to &H0D, then fixed-width records whose first byte marks a deleted one.
        Private Sub loadDBF(ByVal strFile As String)
            Dim bytes As Byte() = File.ReadAllBytes(strFile)
            Dim enc As Text.Encoding = Text.Encoding.GetEncoding(949)
            Dim nRecords As Integer = BitConverter.ToInt32(bytes, 4)
            Dim nHeader As Integer = BitConverter.ToInt16(bytes, 8)
            Dim nRecord As Integer = BitConverter.ToInt16(bytes, 10)
            Dim strColumns As New List(Of String), strTypes As New List(Of String), rows As New List(Of Object())
            Dim kinds As New List(Of Char), lengths As New List(Of Integer)
            Dim p As Integer = 32
            While bytes(p) <> &HD
                strColumns.Add(Text.Encoding.ASCII.GetString(bytes, p, 11).TrimEnd(ChrW(0)))
                kinds.Add(ChrW(bytes(p + 11)))
                lengths.Add(bytes(p + 16))
                strTypes.Add(If("NFIBY".Contains(kinds.Last()), "DOUBLE", If(kinds.Last() = "D"c, "DATETIME", "TEXT")))
                p += 32
            End While
            For r As Integer = 0 To nRecords - 1
                p = nHeader + r * nRecord
                If bytes(p) = AscW("*"c) Then Continue For
                p += 1
                Dim values(strColumns.Count - 1) As Object
                For c As Integer = 0 To strColumns.Count - 1
                    Dim strValue As String = enc.GetString(bytes, p, lengths(c)).Trim()
                    Select Case kinds(c)
                        Case "I"c : values(c) = BitConverter.ToInt32(bytes, p)
                        Case "N"c, "F"c : If strValue <> "" Then values(c) = Double.Parse(strValue, Globalization.CultureInfo.InvariantCulture)
                        Case "D"c : If strValue <> "" Then values(c) = Date.ParseExact(strValue, "yyyyMMdd", Nothing)
                        Case "L"c : values(c) = "TtYy".Contains(strValue)
                        Case Else : values(c) = strValue
                    End Select
                    p += lengths(c)
                Next
                rows.Add(values)
            Next
            loadTable(Path.GetFileNameWithoutExtension(strFile), strColumns, strTypes, rows)
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function

        Public Sub Close()
            If m_conn IsNot Nothing Then m_conn.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_conn IsNot Nothing Then m_conn.Dispose()
            m_conn = Nothing
        End Sub
    End Class

    ' The program only passes it on; Jet work here runs without transactions.
    Public Class OleDbTransaction
    End Class

    ' Values in the order of the "?" markers; the names the program gives are labels only.
    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ''' <summary>
        ''' This is a Sub, so it returns nothing, whereas the real AddWithValue returns the
        ''' OleDbParameter it adds. The value is stored as it is, not wrapped in a parameter object.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandTimeout As Integer = 30
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Friend Function newCommand() As SqliteCommand
            Dim cmd As SqliteCommand = Connection.m_conn.CreateCommand()
            cmd.CommandText = CommandText
            cmd.CommandTimeout = CommandTimeout
            For Each value As Object In Parameters
                cmd.Parameters.Add(New SqliteParameter() With {.Value = If(value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(newCommand().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = newCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The body is empty, so disposing releases nothing, unlike the real OleDbCommand, whose
        ''' Dispose frees its resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' This reader does not implement IDisposable, unlike the real OleDbDataReader, so it cannot be
    ''' used in a Using block and must be closed with Close.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly m_rd As SqliteDataReader

        Friend Sub New(ByVal rd As SqliteDataReader)
            m_rd = rd
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return m_rd(name)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return m_rd.HasRows
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return m_rd.IsClosed
            End Get
        End Property

        Public Function Read() As Boolean
            Return m_rd.Read()
        End Function

        Public Sub Close()
            m_rd.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using cmd As SqliteCommand = SelectCommand.newCommand(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(dataSet, srcTable)
            End Using
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using cmd As SqliteCommand = SelectCommand.newCommand(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(dataTable)
            End Using
        End Function
    End Class

End Namespace
