Imports System.Data.OleDb
Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>
''' The data path (issue 11): the OleDb sources as DatabaseManager opens them (the base-data .mdb,
''' an Excel 8.0 workbook, an xBase folder), and the company database that the first run creates on
''' MariaDB (127.0.0.1:3306, talbenex/talbenex, as setup.sh leaves it).
''' </summary>
Public Class DataPathTests
    Implements IDisposable

    ' The program opens its base data beside the exe; under the test host that is the host's folder.
    Private ReadOnly m_strMdb As String = Path.Combine(Application.StartupPath, "기본자료R2.mdb")

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "기본자료R2.mdb"), m_strMdb, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DatabaseManager.closeDB도소매관리()
        File.Delete(m_strMdb)
    End Sub

    Private Shared Function query(ByVal cn As OleDbConnection, ByVal strSQL As String) As DataTable
        Dim cmd As OleDbCommand = Nothing, rd As OleDbDataReader = Nothing
        Dim dt As New DataTable
        DatabaseManager.setOleCmd(cn, Nothing, cmd, rd)
        cmd.CommandText = strSQL
        Dim da As New OleDbDataAdapter With {.SelectCommand = cmd}
        da.Fill(dt)
        Return dt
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

        Dim cn As OleDbConnection = Nothing
        Assert.True(DatabaseManager.openExcel(cn, strFile))
        Dim dt As DataTable = query(cn, "SELECT * FROM [G마켓주문] ORDER BY 주문번호")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("홍길동2", dt.Rows(0)("주문자명"))
        Assert.Equal(1.0, dt.Rows(0)("주문번호"))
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

        Dim cn As OleDbConnection = Nothing
        Assert.True(DatabaseManager.openDBF(cn, strDir))
        Dim dt As DataTable = query(cn, "SELECT * FROM BGERA")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("사과", dt.Rows(0)("CODE"))
        Assert.Equal(12.0, dt.Rows(0)("QTY"))
        DatabaseManager.closeDBF(cn)
    End Sub

    <Fact>
    Public Sub FirstRunCreatesTheCompanyDatabaseOnMariaDB()
        Const DB명 As String = "talbenex_test"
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

            ' A user made through the employee master and the rights table logs in; Korean text reads back.
            Dim 직원 As New cls직원마스터 With {.사용자아이디 = "tester", .사용자암호 = "pw", .직원번호 = "1", .직원명 = "홍길동"}
            직원.필드값검사(직원)
            Assert.True(직원.write직원마스터레코드(직원, DatabaseManager.cls작업종류.추가))
            Assert.True(New frmLogin().login("tester", "pw"))
            Assert.Equal("홍길동", g_작업환경.작업자명)
            Dim 권한 As New cls사용권한("") With {.화면번호 = "2100", .사용자아이디 = "tester", .사용권한조회 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
            Dim 권한읽기 As New cls사용권한("") With {.화면번호 = "2100", .사용자아이디 = "tester"}
            Assert.True(권한읽기.read사용권한레코드())
            Assert.True(권한읽기.have조회권한())
            Assert.False(권한읽기.have추가권한())
        Finally
            DatabaseManager.setodbcCmd(cmd, rd)
            cmd.CommandText = "DROP DATABASE IF EXISTS " & DB명
            cmd.ExecuteNonQuery()
        End Try
    End Sub

End Class
