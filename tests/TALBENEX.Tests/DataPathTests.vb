Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>
''' The data path: the OleDb sources as DatabaseManager opens them (the base-data .mdb,
''' an Excel 8.0 workbook, an xBase folder), and the company database that the first run creates on
''' MariaDB (127.0.0.1:3306, talbenex/talbenex, as setup.sh leaves it).
''' </summary>
Public Class DataPathTests
    Implements IDisposable

    Public Sub New()
        ' The program writes dates in the Korean culture it was made for (LANG=ko_KR.UTF-8 at run time).
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        placeProgramFiles()
    End Sub

    ''' <summary>
    ''' The program opens its base data and its icon beside the exe; under the test host that is the
    ''' host's folder, which other test runs share, so a fresh copy of the base data is renamed into place.
    ''' </summary>
    Public Shared Sub placeProgramFiles()
        Dim strMdb As String = Path.Combine(Application.StartupPath, "기본자료R2.mdb")
        Dim strTemp As String = strMdb & "." & Process.GetCurrentProcess().Id
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "기본자료R2.mdb"), strTemp, True)
        File.Delete(strMdb)
        File.Move(strTemp, strMdb)
        Dim strIcon As String = Path.Combine(Application.StartupPath, "TALBENEX.ICO")
        If Not File.Exists(strIcon) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TALBENEX.ICO"), strIcon, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DatabaseManager.closeDB도소매관리()
    End Sub

    ' The OleDb types stand in this assembly's view twice (the stand-in and System.Data's), so the
    ' tests reach them only through DatabaseManager's calls and late binding.
    Private Shared Function firstRow(ByVal cn As Object, ByVal strSQL As String) As Object
        Dim cmd As Object = Nothing, rd As Object = Nothing
        DatabaseManager.setOleCmd(cn, Nothing, cmd, rd)
        cmd.CommandText = strSQL
        rd = cmd.ExecuteReader()
        Assert.True(rd.Read())
        Return rd
    End Function

    <Fact>
    Public Sub BaseDataSettingsReadAndWriteInTheShippedFile()
        Dim env As New cls환경설정
        Dim str As String = ""
        Assert.True(env.get지역변수값("DB명", str))
        Assert.Equal("mansangr2", str)
        ' A fresh install asks for the setup screen.
        Assert.True(env.환경재설정여부())
        ' Two "?" markers bound by position: value first, then name.
        Assert.True(env.update변수값("상호", "가나다상사"))
        Assert.True(env.get지역변수값("상호", str))
        Assert.Equal("가나다상사", str)
    End Sub

    <Fact>
    Public Sub ExcelWorkbookSheetReadsAsATable()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "G마켓주문.xls")
        Dim wb As New HSSFWorkbook()
        Dim sheet = wb.CreateSheet("G마켓주문")
        Dim header = sheet.CreateRow(0)
        header.CreateCell(0).SetCellValue("주문번호")
        header.CreateCell(1).SetCellValue("주문자명")
        For i As Integer = 1 To 2
            Dim row = sheet.CreateRow(i)
            row.CreateCell(0).SetCellValue(3 - i)
            row.CreateCell(1).SetCellValue("홍길동" & i)
        Next
        Using fs As New FileStream(strFile, FileMode.Create)
            wb.Write(fs)
        End Using

        Dim cn As Object = Nothing
        Assert.True(DatabaseManager.openExcel(cn, strFile))
        Dim rd As Object = firstRow(cn, "SELECT * FROM [G마켓주문] ORDER BY 주문번호")
        Assert.Equal("홍길동2", rd("주문자명"))
        Assert.Equal(1.0, rd("주문번호"))
        Assert.True(rd.Read())
        Assert.False(rd.Read())
        cn.Close()
    End Sub

    <Fact>
    Public Sub XBaseFolderDbfFilesReadAsTables()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "장돌DBF")
        Directory.CreateDirectory(strDir)
        ' dBase III: header with 2 records, fields CODE C(4) and QTY N(5); the first record is deleted.
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(949)
        Dim bytes As New List(Of Byte)({3, 124, 1, 1, 2, 0, 0, 0, 97, 0, 10, 0})
        bytes.AddRange(New Byte(19) {})
        For Each fld In {("CODE", "C"c, 4), ("QTY", "N"c, 5)}
            Dim desc(31) As Byte
            Text.Encoding.ASCII.GetBytes(fld.Item1).CopyTo(desc, 0)
            desc(11) = AscW(fld.Item2) : desc(16) = fld.Item3
            bytes.AddRange(desc)
        Next
        bytes.Add(&HD)
        bytes.AddRange(enc.GetBytes("*A1      1" & " 사과   12"))
        File.WriteAllBytes(Path.Combine(strDir, "BGERA.DBF"), bytes.ToArray())

        ' openDBF also takes an ODBC connection: a stand-in connection object picks the OleDb one.
        Dim cn As Object = Activator.CreateInstance(GetType(cls환경설정).Assembly.GetType("System.Data.OleDb.OleDbConnection"), "")
        Assert.True(DatabaseManager.openDBF(cn, strDir))
        Dim rd As Object = firstRow(cn, "SELECT * FROM BGERA")
        Assert.Equal("사과", rd("CODE"))
        Assert.Equal(12.0, rd("QTY"))
        Assert.False(rd.Read())
        DatabaseManager.closeDBF(cn)
    End Sub

    <Fact>
    Public Sub FirstRunCreatesTheCompanyDatabaseOnMariaDB()
        Dim DB명 As String = "talbenex_test" & Process.GetCurrentProcess().Id
        With g_작업환경
            .DB종류 = "MYSQL" : .DB서버 = "127.0.0.1" : .DB포트 = "3306" : .DB_UID = "talbenex" : .DB_PWD = "talbenex" : .DB명 = ""
            DatabaseManager.g_strDBServer = .DB서버 : DatabaseManager.g_strDBPort = .DB포트
            DatabaseManager.g_strID = .DB_UID : DatabaseManager.g_strPWD = .DB_PWD
        End With
        Dim oTable As New cls데이터테이블("")
        oTable.테이블명변경("MYSQL")
        Assert.True(DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False))
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = "DROP DATABASE IF EXISTS " & DB명
        cmd.ExecuteNonQuery()
        Try
            Assert.True(cls데이터테이블.createDatabase("", DB명))
            g_작업환경.DB명 = DB명
            Assert.True(DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False))
            Assert.True(oTable.create전체(""))

            ' Settings, copied base data and a patch marker read back from the server.
            Dim str As String = ""
            Assert.True(g_작업환경.환경설정.get공용변수값("", "DB명_상품마스터", str))
            Assert.Equal(DB명, str)
            Assert.True(g_작업환경.환경설정.get공용변수값("", "패치_전표", str))
            Assert.Equal("1", str)
            Dim 계정 As New cls계정과목("")
            Assert.True(계정.read계정과목레코드("외출", 계정))
            Assert.Equal("외상매출금", 계정.계정명)

            ' A second start reads the settings and the field information from the server.
            Assert.True(g_작업환경.환경설정.get공용환경값(g_작업환경))
            Assert.Equal("products", g_작업환경.테이블명_상품마스터)

            ' Korean text saved as the settings screen saves it reads back the same.
            Assert.True(cls환경설정.write공용변수값("", "상호", "동해상사"))
            Assert.True(g_작업환경.환경설정.get공용변수값("", "상호", str))
            Assert.Equal("동해상사", str)
        Finally
            DatabaseManager.setodbcCmd(cmd, rd)
            cmd.CommandText = "DROP DATABASE IF EXISTS " & DB명
            cmd.ExecuteNonQuery()
        End Try
    End Sub

End Class
