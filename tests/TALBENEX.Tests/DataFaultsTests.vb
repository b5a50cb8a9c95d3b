Imports System.Reflection

''' <summary>
''' The data side of the menus on a new company database: the shared settings the start loads (the
''' purchase and sale tables they name), the sale list of 2020 and the customer balances of 5300.
''' Message boxes and error dialogs are closed by a timer and kept.
''' </summary>
Public Class DataFaultsTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>Opens the screen of key from the main menu and returns it.</summary>
    Private Shared Function 열기(ByVal key As String) As Form
        Dim 권한 As New cls사용권한("") With {.화면번호 = key, .사용자아이디 = "tester", .사용권한모든권한 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
        Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Call New frmMain().launch화면(key)
        대기()
        Return CType(GetType(Dialog).GetField("Dialog" & key).GetValue(Nothing), Form)
    End Function

    Private Shared Function 필드(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f)
    End Function

    <Fact>
    Public Sub SettingsNameThePurchaseAndSaleTablesInTheCompanyDatabase()
        Dim DB명 As String = StartDatabaseFixture.DB명
        Assert.Equal(DB명 & ".buy", clsBuy.TBLNAME_buy)
        Assert.Equal(DB명 & ".buy_item", clsBuyItem.TBLNAME_buy_item)
        Assert.Equal(DB명 & ".sale", clsSale.TBLNAME_sale)
        Assert.Equal(DB명 & ".sale_item", clsSaleItem.TBLNAME_sale_item)
    End Sub

    <Fact>
    Public Sub Menu2020ListsTheSalesOfTheDay()
        Dim f As Form = 열기("2020")
        f.GetType().GetMethod("process검색", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        대기()
        f.Close()
        Assert.True(m_대화상자.Count = 0, String.Join(" | ", m_대화상자.ToArray()))
    End Sub

    <Fact>
    Public Sub Menu5300ShowsACustomersBalanceOnCredit()
        Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = "C5300", .거래처명 = "가나상사", .상호 = "가나상사", .거래처구분 = "3"}
        Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.매출, .전표종류명 = cls전표종류명.매출, .전표보조종류 = "1",
            .거래처코드 = "C5300", .계정코드 = cls계정코드.상품매출, .공급가액 = 1000, .부가세 = 100, .합계금액 = 1100, .외상금액 = 1100, .폐기여부 = "N"}
        Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        Assert.True(New cls자동분개().거래처관련자료기록("", 전표))
        Dim f As Form = 열기("5300")
        f.GetType().GetMethod("process검색", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        대기()
        Dim 행수 As Integer = CType(필드(f, "_spread거래처외상잔액"), FarPoint.Win.Spread.FpSpread).ActiveSheet.RowCount
        f.Close()
        Assert.True(m_대화상자.Count = 0, String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal(1, 행수)
    End Sub

    <Fact>
    Public Sub ThePatchAddsTheVatFlagToTheDanawaOrderTable()
        ' On MySQL the character set clause must come before NULL DEFAULT 'N'.
        Dim str컬럼 As String = "SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='" & StartDatabaseFixture.DB명 &
            "' AND TABLE_NAME='" & cls다나와매출주문서.TBLNAME_다나와매출주문서.Split("."c).Last() & "' AND COLUMN_NAME='부가세포함여부'"
        Assert.Equal("0", StartDatabaseFixture.값(str컬럼))
        ' As the start runs its patches: on the MySQL connection it opens first.
        Dim cDB As New cls데이터테이블("")
        Assert.True(cDB.openMySQL(""))
        Try
            Assert.True(cDB.alterTable다나와매출주문서(""), String.Join(" | ", m_대화상자.ToArray()))
        Finally
            cDB.closeMySQL()
        End Try
        Assert.Equal("1", StartDatabaseFixture.값(str컬럼))
    End Sub

    <Fact>
    Public Sub TheSaleSlipListLoadsWithTheCustomerMasterInTheCompanyDatabase()
        ' The usual setting: the customer master in the company database. One slip of 라마상사 today.
        Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = "C2020", .거래처명 = "라마상사", .상호 = "라마상사", .거래처구분 = "3"}
        Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
        StartDatabaseFixture.execute("insert into " & clsSale.TBLNAME_sale & " (sale_date, sale_no, cust_code) values ('" & Today.ToString("yyyyMMdd") & "', 1, 'C2020')")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 7})
        Dim b분리 As Boolean = g_작업환경.DB분리여부_거래처마스터
        g_작업환경.DB분리여부_거래처마스터 = False
        Try
            Assert.True(New clsSale("").loadspread매출전표리스트(spread, {"", "", "sale_date", "sale_no", "", "", ""}, 7,
                New cls전표검색조건 With {.거래일자 = Today, .종료일자 = Today, .str검색어 = ""}, True, False, False, False))
        Finally
            g_작업환경.DB분리여부_거래처마스터 = b분리
            StartDatabaseFixture.execute("delete from " & clsSale.TBLNAME_sale & " where cust_code='C2020'")
            StartDatabaseFixture.execute("delete from " & cls거래처마스터.TBLNAME_거래처마스터 & " where 거래처코드='C2020'")
        End Try
        Assert.Equal("라마상사", spread.ActiveSheet.Cells(0, 4).Text)
    End Sub

    <Fact>
    Public Sub AReceiptSetAgainstThePayableBooksTheOffsetOnce()
        ' 입금 of 1,000 on 마바상사's receivable: 700 in cash, 300 set against what is owed to it.
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금, .전표보조종류 = "1",
            .거래처코드 = "C5310", .계정코드 = cls계정코드.외상매출금, .합계금액 = 1000, .현금금액 = 700,
            .상대계정코드 = cls계정코드.외상매입금, .상대계정금액 = 300, .폐기여부 = "N"}
        Dim str원장 As String = " from " & cls거래처원장.TBLNAME_거래처원장 & " where 거래처코드='C5310'"
        Try
            Assert.True(New cls자동분개().거래처관련자료기록("", 전표))
            ' The ledger and the customer's balance hold the 300 once.
            Assert.Equal(300.0, CDbl(StartDatabaseFixture.값("select sum(외상매입차변)" & str원장 & " and 자료종류='0'")))
            Assert.Equal(300.0, CDbl(StartDatabaseFixture.값("select 외상매입차변" & str원장 & " and 자료종류='4'")))
        Finally
            StartDatabaseFixture.execute("delete" & str원장)
        End Try
    End Sub

    <Fact>
    Public Sub ImportedCategoriesKeepTheirNamesAndLevels()
        ' A source table in the same database, under its own name, mapped with the local column names.
        StartDatabaseFixture.execute("CREATE TABLE 분류가져오기(상품분류코드 VARCHAR(32), 상품분류명 VARCHAR(128), 상품분류단계 INTEGER)" & DatabaseManager.g_strCHARSET)
        StartDatabaseFixture.execute("INSERT INTO 분류가져오기 VALUES ('T40', '가져온분류', 2)")
        Dim old As cls상품분류_필드정보_가져오기 = g_작업환경.m_cls상품분류_필드정보_가져오기
        Dim old테이블 As String = cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기
        g_작업환경.m_cls상품분류_필드정보_가져오기 = New cls상품분류_필드정보_가져오기("") With {.DB명 = StartDatabaseFixture.DB명, .테이블명 = "분류가져오기",
            .분류코드 = "상품분류코드", .분류명 = "상품분류명", .분류단계 = "상품분류단계"}
        cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = StartDatabaseFixture.DB명 & ".분류가져오기"
        Try
            Assert.True(New cls상품분류("").getNewDataFromExternalDB(False))
        Finally
            g_작업환경.m_cls상품분류_필드정보_가져오기 = old
            cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = old테이블
        End Try
        Assert.Equal("가져온분류/2", StartDatabaseFixture.값("SELECT CONCAT(상품분류명, '/', 상품분류단계) FROM " & cls상품분류.TBLNAME_상품분류 & " WHERE 상품분류코드='T40'"))
    End Sub

    <Fact>
    Public Sub AddingSettingsRefreshesTheirDefaultValues()
        ' A base data patch newer than the database's makes the start add settings and refresh their defaults.
        StartDatabaseFixture.execute("UPDATE " & cls환경설정.TBLNAME_환경설정 & " SET var_value_default='7' WHERE var_name='로그내용_보관일수'")
        StartDatabaseFixture.execute("UPDATE " & cls환경설정.TBLNAME_환경설정 & " SET var_value='0' WHERE var_name='패치_ID'")
        Try
            Assert.True(New cls데이터테이블("").기본환경설정추가및기본값갱신(""), String.Join(" | ", m_대화상자.ToArray()))
        Finally
            StartDatabaseFixture.execute("UPDATE " & cls환경설정.TBLNAME_환경설정 & " SET var_value='1' WHERE var_name='패치_ID'")
        End Try
        Assert.Equal("30", StartDatabaseFixture.값("SELECT var_value_default FROM " & cls환경설정.TBLNAME_환경설정 & " WHERE var_name='로그내용_보관일수'"))
    End Sub

    <Fact>
    Public Sub AFailedScreenInfoCopyLeavesTheScreenTableAsItWas()
        ' The copy empties the table first; a row it cannot write rolls the whole copy back.
        Dim str건수 As String = "SELECT COUNT(*) FROM " & cls화면정보.TBLNAME_화면정보
        Dim n As String = StartDatabaseFixture.값(str건수)
        StartDatabaseFixture.execute("ALTER TABLE " & cls화면정보.TBLNAME_화면정보 & " CHANGE 비고 비고x varchar(128) NULL")
        Try
            Assert.False(New cls데이터테이블("").기본화면정보복사(""))
        Finally
            StartDatabaseFixture.execute("ALTER TABLE " & cls화면정보.TBLNAME_화면정보 & " CHANGE 비고x 비고 varchar(128) NULL")
        End Try
        Assert.Equal(n, StartDatabaseFixture.값(str건수))
    End Sub

    <Fact>
    Public Sub TheCreditLimitTableKeepsTheOrderSmsFlag()
        Dim 여신 As New cls거래처여신한도("") With {.거래처코드 = "C47"}
        Assert.True(여신.update발주SMS발송여부("1"))
        Assert.True(여신.update발주SMS발송여부("0"))
        Assert.Equal("0", StartDatabaseFixture.값("SELECT 발주SMS발송여부 FROM " & cls거래처여신한도.TBLNAME_거래처여신한도 & " WHERE 거래처코드='C47'"))
    End Sub
End Class
