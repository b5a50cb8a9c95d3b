''' <summary>
''' The tax-invoice register: cls계산서발행대장 writes its records and reads them back on
''' MariaDB (127.0.0.1:3306, talbenex/talbenex, as setup.sh leaves it), through the program's own
''' DatabaseManager connection, the MYSQL kind over ODBC.
''' </summary>
Public Class TaxInvoiceRegisterTests

    <Fact>
    Public Sub RegisterRecordWritesAndReadsBackByKeyAndByVoucher()
        Dim DB명 As String = "talbenex_register_test" & Process.GetCurrentProcess().Id
        With g_작업환경
            .DB종류 = "MYSQL" : .DB서버 = "127.0.0.1" : .DB포트 = "3306" : .DB_UID = "talbenex" : .DB_PWD = "talbenex" : .DB명 = ""
            DatabaseManager.g_strDBServer = .DB서버 : DatabaseManager.g_strDBPort = .DB포트
            DatabaseManager.g_strID = .DB_UID : DatabaseManager.g_strPWD = .DB_PWD
        End With
        Call New cls데이터테이블("").테이블명변경("MYSQL")
        Assert.True(DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False))
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = "DROP DATABASE IF EXISTS " & DB명
        cmd.ExecuteNonQuery()
        Try
            Assert.True(cls데이터테이블.createDatabase("", DB명))
            g_작업환경.DB명 = DB명
            Assert.True(DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False))
            Assert.True(cls계산서발행대장.create계산서발행대장(""))
            Assert.True(cls계산서품목리스트.create계산서품목리스트(""))

            ' 등록번호 0 takes the next number of the day, so two invoices of one day get 1 and 2.
            For Each n전표번호 As Integer In {7, 8}
                Dim 대장 As New cls계산서발행대장("") With {.등록일자 = #3/15/2024#, .계산서종류 = cls계산서종류.세금계산서,
                    .자료종류 = "1", .거래일자 = #3/14/2024#, .전표번호 = n전표번호, .상호 = "가나다상사", .사업자번호 = "123-45-67890",
                    .합계공급가액 = 10000, .합계세액 = 1000, .합계금액 = 11000, .일련번호 = "000001", .발행코드_PubCode = "KF02" & n전표번호}
                Assert.True(대장.write레코드("", DatabaseManager.cls기록종류.추가))
                Assert.Equal(n전표번호 - 6, 대장.등록번호)
            Next

            Dim 읽기 As New cls계산서발행대장("") With {.등록일자 = #3/15/2024#, .등록번호 = 2}
            Assert.True(읽기.read레코드(""))
            Assert.Equal("가나다상사", 읽기.상호)
            Assert.Equal(11000.0, 읽기.합계금액)
            Assert.Equal("KF028", 읽기.발행코드_PubCode)
            Assert.Equal(#3/14/2024#, 읽기.거래일자)

            ' The voucher screens find the invoice by its voucher, and it goes with the voucher.
            Dim 전표 As New cls계산서발행대장("")
            Assert.True(전표.read레코드("", #3/14/2024#, 7))
            Assert.Equal(1, 전표.등록번호)
            Assert.True(전표.delete레코드BY전표번호(#3/14/2024#, 7))
            Assert.False(전표.exist레코드BY전표번호(#3/14/2024#, 7))
            Assert.True(전표.read레코드("", "KF028"))
            Assert.Equal(2, 전표.등록번호)
        Finally
            DatabaseManager.setodbcCmd(cmd, rd)
            cmd.CommandText = "DROP DATABASE IF EXISTS " & DB명
            cmd.ExecuteNonQuery()
        End Try
    End Sub

End Class
