''' <summary>
''' 6172 상품별 가격등급: the class chosen in the tree lists its products, and 등급자동추가
''' gives the product chosen in the list the class's grades; 추가 with no product chosen writes nothing.
''' 수정 -> 기록 saves with no error, and 등급자동삭제 deletes the grades and clears the 설정 tick.
''' 등급자동추가 sets the chosen product's 설정 tick at once; not for a class with no grades.
''' </summary>
Public Class ProductPriceGradeTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    <Fact>
    Public Sub TheChosenProductGetsItsClassGrades()
        Dim 분류단계 As New cls상품분류단계 With {.상품분류단계 = 1, .상품분류단계명 = "대분류", .상품분류코드길이 = 3, .상품분류단계폐기여부 = "N"}
        분류단계.write상품분류단계레코드(분류단계, DatabaseManager.cls기록종류.추가)
        Dim 분류 As New cls상품분류("") With {.상품분류명 = "필기구", .상품분류단계 = 1, .상품분류상위코드 = "", .상품분류폐기여부 = "N"}
        Assert.True(분류.write상품분류레코드(분류, DatabaseManager.cls기록종류.추가))
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .상품분류코드 = 분류.상품분류코드, .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        Assert.True(New cls상품가격등급("") With {.가격등급코드 = 1, .가격등급명 = "도매", .기준항목 = "1", .사용여부 = "1"}.write레코드())
        Assert.True(New cls상품분류별가격등급("").append가격등급(분류.상품분류코드))
        Dim 빈분류 As New cls상품분류("") With {.상품분류명 = "사무가구", .상품분류단계 = 1, .상품분류상위코드 = "", .상품분류폐기여부 = "N"}
        Assert.True(빈분류.write상품분류레코드(빈분류, DatabaseManager.cls기록종류.추가))
        Assert.True(New cls상품마스터("").write상품마스터레코드(New cls상품마스터("") With {.상품코드 = "P002", .상품명 = "의자", .상품분류코드 = 빈분류.상품분류코드, .창고번호 = 1}, DatabaseManager.cls기록종류.추가, False, False, False, False))

        Dim f As Form = 메뉴("6172")
        Try
            Dim 칸 = Function(name As String) f.Controls.Find(name, True)(0)
            Dim tree = CType(칸("utree1"), TreeView)
            tree.SelectedNode = tree.Nodes.Find(분류.상품분류코드, True)(0)
            Dim 상품목록 = CType(칸("spread상품"), FarPoint.Win.Spread.FpSpread)
            Assert.Equal("볼펜", 상품목록.ActiveSheet.Cells(0, 3).Text)
            CType(칸("btnAppend"), Button).PerformClick()
            대기()
            Assert.Equal("0", StartDatabaseFixture.값("SELECT COUNT(*) FROM " & cls상품별가격등급.TBLNAME_상품별가격등급))
            Assert.StartsWith("상품을 선택하지 않았습니다.", m_대화상자.Single())
            ' The user clicks the product's name, then 등급자동추가.
            Dim grid As DataGridView = 상품목록.Controls.OfType(Of DataGridView)().First()
            grid.CurrentCell = grid(3, 0)
            CType(칸("btn등급자동추가"), Button).PerformClick()
            Assert.Equal("True", 상품목록.ActiveSheet.Cells(0, 0).Text)
            Assert.Equal("P001|1", StartDatabaseFixture.값("SELECT CONCAT(상품코드, '|', 가격등급코드) FROM " & cls상품별가격등급.TBLNAME_상품별가격등급))
            Assert.Equal("도매", CType(칸("spread가격등급"), FarPoint.Win.Spread.FpSpread).ActiveSheet.Cells(0, 2).Text)
            MenuScreensTests.툴(f, "수정").PerformClick()
            CType(칸("ed금액"), TextBox).Text = "1500"
            CType(칸("btnWrite"), Button).PerformClick()
            Assert.Equal("1500", StartDatabaseFixture.값("SELECT ROUND(금액) FROM " & cls상품별가격등급.TBLNAME_상품별가격등급))
            Assert.Single(m_대화상자)
            ' The class chosen again shows the product's tick; 등급자동삭제 clears it with the grades.
            tree.SelectedNode = Nothing
            tree.SelectedNode = tree.Nodes.Find(분류.상품분류코드, True)(0)
            Assert.Equal("True", 상품목록.ActiveSheet.Cells(0, 0).Text)
            grid.CurrentCell = grid(3, 0)
            CType(칸("btn등급자동삭제"), Button).PerformClick()
            Assert.Equal("0", StartDatabaseFixture.값("SELECT COUNT(*) FROM " & cls상품별가격등급.TBLNAME_상품별가격등급))
            Assert.Equal("False", 상품목록.ActiveSheet.Cells(0, 0).Text)
            ' A class with no grades: 등급자동추가 adds nothing and leaves the tick off.
            tree.SelectedNode = tree.Nodes.Find(빈분류.상품분류코드, True)(0)
            grid.CurrentCell = grid(2, 0)
            grid.CurrentCell = grid(3, 0)
            CType(칸("btn등급자동추가"), Button).PerformClick()
            Assert.Equal("0", StartDatabaseFixture.값("SELECT COUNT(*) FROM " & cls상품별가격등급.TBLNAME_상품별가격등급))
            Assert.Equal("False", 상품목록.ActiveSheet.Cells(0, 0).Text)
            Assert.Single(m_대화상자)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AChildWithNoParentCodeGoesUnderTheLastClassOfTheLevelAbove()
        ' Two classes of level 1 in a row; the level-2 class after them has no stored
        ' parent code and belongs under the second.
        StartDatabaseFixture.execute("INSERT INTO " & cls상품분류.TBLNAME_상품분류 & " (상품분류코드, 상품분류명, 상품분류단계, 상품분류상위코드, 상품분류폐기여부)" &
                                     " VALUES ('901', '가구', 1, '', 'N'), ('902', '문구', 1, '', 'N'), ('902001', '연필', 2, '', 'N')")
        Dim tree As New Infragistics.Win.UltraWinTree.UltraTree
        Dim images As New ImageList
        images.Images.Add(New Drawing.Bitmap(4, 4))
        Assert.True(New cls상품분류별가격등급("").loadTree상품분류(tree, images, 0, False))
        Assert.Equal("902", tree.GetNodeByKey("902001").Parent.Name)
    End Sub
End Class
