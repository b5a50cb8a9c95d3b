Imports System.IO

''' <summary>
''' The 장돌뷰어 screens read another program's DBF files over the ODBC driver
''' {Microsoft Visual FoxPro Driver} (stubs/dbf-odbc, registered by setup.sh). The test writes a
''' folder of such files as that program keeps them (&lt;데이터폴더&gt;\&lt;회계연도&gt;\BGERA.DBF) and
''' searches it through the 9520 class.
''' </summary>
Public Class JangdolDbfTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
    End Sub

    ''' <summary>
    ''' A dBase file: header (record count, header and record length, code page 949), a 32-byte
    ''' descriptor per field ("NAME C 10"), &amp;H0D, then blank-padded records behind a delete flag.
    ''' </summary>
    Private Shared Sub writeDBF(ByVal strFile As String, ByVal fields As String(), ByVal rows As String()())
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(949)
        Dim lengths As New List(Of Integer)
        Using w As New BinaryWriter(File.Create(strFile))
            For Each f As String In fields
                lengths.Add(CInt(f.Split(" "c)(2)))
            Next
            w.Write(CByte(3)) : w.Write(New Byte() {126, 1, 1}) : w.Write(rows.Length)
            w.Write(CShort(32 + 32 * fields.Length + 1)) : w.Write(CShort(1 + lengths.Sum()))
            w.Write(New Byte(16) {}) : w.Write(CByte(&H79)) : w.Write(New Byte(1) {})
            For Each f As String In fields
                Dim part As String() = f.Split(" "c)
                w.Write(Text.Encoding.ASCII.GetBytes(part(0).PadRight(11, ChrW(0))))
                w.Write(CByte(AscW(part(1)))) : w.Write(0) : w.Write(CByte(CInt(part(2)))) : w.Write(New Byte(14) {})
            Next
            w.Write(CByte(&HD))
            For Each row As String() In rows
                w.Write(CByte(AscW(" "c)))
                For i As Integer = 0 To fields.Length - 1
                    Dim bytes As Byte() = enc.GetBytes(row(i))
                    Dim pad As Byte() = Enumerable.Repeat(CByte(32), lengths(i) - bytes.Length).ToArray()
                    If fields(i).Split(" "c)(1) = "N" Then w.Write(pad) : w.Write(bytes) Else w.Write(bytes) : w.Write(pad)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ClientBalanceSearchReadsTheDbfFolder()
        Dim str폴더 As String = Path.Combine(Path.GetTempPath(), "jangdol" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Path.Combine(str폴더, "2026"))
        writeDBF(Path.Combine(str폴더, "2026", "BGERA.DBF"),
                 {"FCIDNO C 10", "FCOIDNO C 10", "FCCODE C 10", "FCNAME C 30", "FCTEL1 C 15", "FCTEL2 C 15", "FCFAX1 C 15", "FCSAUPNO C 12",
                  "FCDAENAME C 20", "FCDAMNAME C 20", "FCADDR1 C 40", "FCADDR2 C 40", "FCUPTAE C 20", "FCJONGMOK C 20",
                  "FNBEGJAN N 12", "FNCURJAN N 12", "FNDCYUL N 5", "FCBIGO1 C 30", "FCBIGO2 C 30", "FCRESDATE C 10", "FCDELDATE C 10"},
                 {New String() {"001", "", "DH", "동해상사", "02-123-4567", "", "", "", "김동해", "", "서울 중구", "", "", "", "0", "-15000", "0", "", "", "", ""},
                  New String() {"002", "", "SU", "서울상회", "031-222-3333", "", "", "", "이서울", "", "수원 팔달구", "", "", "", "0", "20000", "0", "", "", "", ""}})
        ' As 9590 keeps the folder: the program adds "\" and the year to it. 9520 checks it first.
        Dim 환경 As New cls장돌환경("", str폴더, "2026")
        Assert.True(환경.valid환경설정())
        Dim 거래처 As New cls장돌거래처정보(환경) With {.조건_거래처구분 = 1, .조건_외상구분 = 0}
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.ActiveSheet.ColumnCount = cls장돌거래처정보.COL_LIST.COUNT
        Try
            Assert.True(거래처.loadSpread(spread))
            Assert.Equal(2, spread.ActiveSheet.RowCount)
            Assert.Equal("동해상사", spread.ActiveSheet.Cells(0, cls장돌거래처정보.COL_LIST.거래처명).Text)

            거래처.조건_검색어 = "서울상"
            Assert.True(거래처.loadSpread(spread))
            Assert.Equal(1, spread.ActiveSheet.RowCount)
            Assert.Equal("002", spread.ActiveSheet.Cells(0, cls장돌거래처정보.COL_LIST.거래처코드).Text)
            Assert.Equal(20000.0, CDbl(spread.ActiveSheet.Cells(0, cls장돌거래처정보.COL_LIST.외상잔액).Text))
        Finally
            환경.closeConn()
            Directory.Delete(str폴더, True)
        End Try
        Assert.Empty(m_대화상자)
    End Sub
End Class
