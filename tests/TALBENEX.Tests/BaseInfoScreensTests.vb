''' <summary>
''' The base-info screens 6010 and 6170 save what their 추가/수정 buttons are given, and
''' answer 엑셀파일로저장 behind the licence gate with the gate's own message. The asset register
''' (3110) and the product category levels (6120) work from the row that their grid holds.
''' </summary>
Public Class BaseInfoScreensTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Controls.Find with True searches every nested container, and the (0) index throws when no
    ''' control has that name, so a renamed control fails the test here rather than later; CType
    ''' throws if the control found is of another type.
    ''' </summary>
    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Every tool click in this class goes through here, so each one is followed by 대기 before the
    ''' test reads the form or the database.
    ''' </summary>
    Private Shared Sub 툴클릭(ByVal f As Form, ByVal key As String)
        MenuScreensTests.툴(f, key).PerformClick()
        대기()
    End Sub

    <Fact>
    Public Sub BusinessPlaceInfoForm_AddsAndEditsASiteAndKeepsOpenBehindTheExcelGate()
        Dim f As Form = 메뉴("6010")
        툴클릭(f, "추가")
        ' The code B01 set here is the key that the queries after both 추가 and 수정 select by.
        ctl(Of TextBox)(f, "ed사업장코드").Text = "B01"
        ctl(Of TextBox)(f, "ed사업장명").Text = "부산지점"
        ctl(Of TextBox)(f, "ed사업자번호").Text = "605-81-12345"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnAppend").PerformClick()
        Assert.Equal("부산지점", StartDatabaseFixture.값("select 사업장명 from " & cls사업장정보.TBLNAME_사업장정보 & " where 사업장코드='B01'"))
        ' The grid's active row must already show the new name, so the added site becomes the
        ' active row and not just a database row.
        Assert.Equal("부산지점", Dialog6010.spread사업장정보.ActiveSheet.Cells(Dialog6010.spread사업장정보.ActiveSheet.ActiveRowIndex, cls사업장정보.COL_LIST.사업장명).Text)

        툴클릭(f, "수정")
        ' Only the name changes; the code stays B01, so the query below reads the same row that 추가
        ' wrote.
        ctl(Of TextBox)(f, "ed사업장명").Text = "부산영업소"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnWrite").PerformClick()
        Assert.Equal("부산영업소", StartDatabaseFixture.값("select 사업장명 from " & cls사업장정보.TBLNAME_사업장정보 & " where 사업장코드='B01'"))
        ' No dialog text may have been recorded by either the add or the edit; the gate's message
        ' is checked separately after this.
        Assert.Empty(m_대화상자)

        툴클릭(f, "엑셀파일로저장")
        ' Exactly one message, and it is the licence gate's own text, so the Excel export stops at
        ' the gate instead of failing some other way.
        Assert.Single(m_대화상자)
        Assert.StartsWith("사용자 인증을 받지 않아", m_대화상자(0))
        ' The gate answers with a message and leaves the screen open.
        Assert.False(f.IsDisposed)
        f.Close()
    End Sub

    <Fact>
    Public Sub DialogForm6170_AddsAPriceGrade()
        Dim f As Form = 메뉴("6170")
        툴클릭(f, "추가")
        ctl(Of TextBox)(f, "ed가격등급명").Text = "VIP가격"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnAppend").PerformClick()
        ' count(*) is compared as text: "1" means exactly one row with that name, so a double save
        ' would give "2" and fail.
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls상품가격등급.TBLNAME_상품가격등급 & " where 가격등급명='VIP가격'"))
        Assert.Empty(m_대화상자)
        f.Close()
    End Sub

    <Fact>
    Public Sub WarehouseForm_ListsTheDiscardedWarehousesFromItsContextMenu()
        ' The warehouse is written and then discarded before the form opens, so the form's first
        ' load already sees it as discarded.
        Dim 창고 As New cls창고정보("") With {.창고명 = "폐기창고"}
        Assert.True(창고.write레코드(DatabaseManager.cls기록종류.추가))
        Assert.True(창고.update폐기여부("Y"))
        Dim f As WarehouseForm = CType(메뉴("6012"), WarehouseForm)
        ' The grid's context menu item shows the discarded warehouses, as the check box does, and
        ' turns the discard tool into restore.
        f.pm폐기된자료.PerformClick()
        대기()
        Dim s = f.spread창고.ActiveSheet
        ' One row means the discarded view lists the discarded warehouse and none of the live
        ' ones; column 2 is the name column, the same one edited in the next test.
        Assert.Equal(1, s.RowCount)
        Assert.Equal("폐기창고", s.Cells(0, 2).Text)
        Assert.Equal("복원", MenuScreensTests.툴(f, "폐기").Text)
        ' Restore reads the row's dates back from the grid.
        툴클릭(f, "폐기")
        ' After the menu item the tool reads 복원, so the same 폐기 key now restores: 폐기여부 goes from Y
        ' back to N.
        Assert.Equal("N", StartDatabaseFixture.값("select 폐기여부 from " & cls창고정보.TBLNAME_창고정보 & " where 창고명='폐기창고'"))
        Assert.Empty(m_대화상자)
        f.Close()
    End Sub

    <Fact>
    Public Sub WarehouseForm_FlagsANamedRowAndAddsARowAfterTheLastColumnOfTheLastRow()
        Dim f As WarehouseForm = CType(메뉴("6012"), WarehouseForm)
        툴클릭(f, "추가")
        Dim s = f.spread창고.ActiveSheet
        ' 추가 appends the new row at the end, so the last index is the row being typed.
        Dim row As Integer = s.RowCount - 1
        ' Finishing the name marks the row modified and moves on to the next column.
        s.Cells(row, 2).Text = "부산창고"
        ' Turning EditMode off ends the edit on column 2, which sets column 16 to "Y" and moves
        ' the active column from 2 to 3.
        f.spread창고.EditMode = False
        Assert.Equal("Y", s.Cells(row, 16).Text)
        Assert.Equal(3, s.ActiveColumnIndex)
        ' Finishing the last column of the last row adds a row and moves to it.
        s.SetActiveCell(row, 8)
        ' Turning edit mode on and off on column 8 finishes the last column; with one row before
        ' (row 0), RowCount becomes 2 and the active row becomes 1.
        f.spread창고.EditMode = True
        f.spread창고.EditMode = False
        Assert.Equal(row + 2, s.RowCount)
        Assert.Equal(row + 1, s.ActiveRowIndex)
        f.Close()
    End Sub

    <Fact>
    Public Sub AssetLedgerForm_ShowsAndOpensTheVoucherOfTheRowMovedTo()
        권한("3110") : 권한("2110")
        ' The screen lists the account classes under 15; write계정대분류레코드 writes no 상위분류.
        StartDatabaseFixture.execute("insert into " & cls계정대분류.TBLNAME_계정대분류 & " (계정대분류, 계정대분류명, 상위분류) values ('19', '유형자산', '15')")
        ' The form is built directly rather than opened through the menu, so the screen codes are
        ' granted beforehand with 권한.
        Dim f As New AssetLedgerForm
        f.Show()
        대기()
        Dim s = f.spread비유동자산.ActiveSheet
        ' Two rows are typed straight into the grid: 전표번호 31 for row 0 and 32 for row 1, each 전표종류
        ' written in the grid's "name=code" form.
        s.RowCount = 2
        For r As Integer = 0 To 1
            s.Cells(r, cls유형자산관리대장.COL_구입일자).Text = Today.ToShortDateString()
            s.Cells(r, cls유형자산관리대장.COL_전표번호).Text = CStr(31 + r)
            s.Cells(r, cls유형자산관리대장.COL_전표종류).Text = cls전표종류명.입금 & "=" & cls전표종류.입금
            s.Cells(r, cls유형자산관리대장.COL_명칭).Text = "자산" & r
        Next
        ' UserMovedTo is non-public, so it is invoked by reflection with row 1, column 0, as if
        ' the user had moved there; the form then fills its edit boxes from that row.
        f.spread비유동자산.GetType().GetMethod("UserMovedTo", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.spread비유동자산, New Object() {1, 0})
        Assert.Equal("자산1", f.ed명칭.Text)
        ' 32 belongs to row 1, not row 0's 31, which shows the boxes follow the row moved to.
        Assert.Equal("32", f.ed전표번호.Text)
        ' Space opens the row's voucher.
        Dim 전표번호 As Integer = 0
        ' Runs on each idle pass while the key handler is working, records the voucher number of
        ' any open VoucherEntryForm and closes it; OpenForms is copied first because closing a
        ' form changes that collection during the loop.
        Dim h As EventHandler = Sub(o As Object, e As EventArgs)
                                   For Each v As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                       If TypeOf v Is VoucherEntryForm Then 전표번호 = CType(v, VoucherEntryForm).m_전표번호 : v.Close()
                                   Next
                               End Sub
        AddHandler Application.Idle, h
        Try
            ' The key handler is called directly with a Nothing sender and a Space key.
            f.GetType().GetMethod("spread비유동자산_keydown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, New KeyEventArgs(Keys.Space)})
        Finally
            ' Removed in Finally so the handler cannot fire in later tests even if the invoke
            ' throws.
            RemoveHandler Application.Idle, h
        End Try
        ' 32 is row 1's voucher, so Space opens the voucher of the row moved to.
        Assert.Equal(32, 전표번호)
        f.Close()
    End Sub

    <Fact>
    Public Sub AssetRegister_WritesAndUpdatesARowInTheTableItsCreateMakes()
        ' initAll runs before the fields are set, so any field the test leaves out keeps its
        ' initialised value.
        Dim 자산 As New cls유형자산관리대장
        자산.initAll()
        With 자산
            .구입일자 = Today : .전표번호 = 1 : .전표종류 = cls전표종류.매입 : .계정코드 = "212" : .계정분류 = "15"
            .관리번호 = "A-1" : .명칭 = "복합기" : .수량 = 1 : .구입원가 = 500000
        End With
        Assert.True(자산.write레코드("", DatabaseManager.cls기록종류.추가))
        자산.처분여부 = "Y" : 자산.처분금액 = "100000" : 자산.처분일자 = Today : 자산.처분전표번호 = 2
        ' The same object is written again with 갱신 after its 처분 fields change, so the update finds
        ' the row that the 추가 just wrote.
        Assert.True(자산.write레코드("", DatabaseManager.cls기록종류.갱신))
        Assert.Equal("Y", StartDatabaseFixture.값("select 처분여부 from " & cls유형자산관리대장.TBLNAME_유형자산관리대장 & " where 관리번호='A-1'"))
        Assert.Empty(m_대화상자)
    End Sub

    <Fact>
    Public Sub QuickProductEntryForm_KeepsTheCodeOfTheCategoryChosenByName()
        권한("6140")
        Dim f As New QuickProductEntryForm
        f.Show()
        대기()
        ' The typed text "임시" is not in "name=code" form; pressing Enter has to resolve it through
        ' the category dialog.
        f.cb상품분류.Text = "임시"
        ' The category dialog returns the name of the category chosen.
        Dim 선택 As EventHandler = Sub(o As Object, e As EventArgs)
                                     ' Acts only on a visible ProductCategoryForm: it sets the
                                     ' chosen name and the selected flag, as a user's choice
                                     ' would, and then closes the dialog.
                                     For Each d As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                         If TypeOf d Is ProductCategoryForm AndAlso d.Visible Then
                                             CType(d, ProductCategoryForm).m_str상품분류명 = cls상품분류.임시분류명
                                             CType(d, ProductCategoryForm).m_bSelected = True
                                             d.Close()
                                         End If
                                     Next
                                 End Sub
        AddHandler Application.Idle, 선택
        Try
            호출(f, "cb상품분류_KeyDown", f.cb상품분류, New KeyEventArgs(Keys.Enter))
        Finally
            RemoveHandler Application.Idle, 선택
        End Try
        ' The combo ends up holding "name=code", so the code is looked up from the name that the
        ' dialog returned.
        Assert.Equal(cls상품분류.임시분류명 & "=" & cls상품분류.임시분류코드, f.cb상품분류.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub OpenMarketProductForm_ShowsTheErrorOfAFailedUnlink()
        권한("2721")
        Dim f As New OpenMarketProductForm With {.m_str오픈마켓번호 = "01"}
        f.Show()
        대기()
        ' Cleared after the form has loaded, so only messages from the unlink are counted.
        m_대화상자.Clear()
        ' A product master field name that the database does not have: the update fails.
        Dim 필드정보 = g_작업환경.m_cls상품마스터_필드정보
        ' The real field name is kept so that the Finally can put it back; the shared setting
        ' would otherwise stay broken for every later test.
        Dim 상품코드 As String = 필드정보.상품코드
        필드정보.상품코드 = "없는상품코드"
        Try
            호출(f, "process전체매칭해제")
        Finally
            필드정보.상품코드 = 상품코드
        End Try
        대기()
        ' Exactly one message: the failed update is reported once.
        Assert.Single(m_대화상자)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProductCategoryLevelForm_NumbersANewLevelPastTheHighestWhenSortedDescending()
        Assert.True(New cls상품분류단계().writeDefault상품분류단계())
        Dim f As New ProductCategoryLevelForm
        f.Show()
        대기()
        Dim s = f.spread상품분류단계.ActiveSheet
        ' writeDefault상품분류단계 leaves three levels in the grid.
        Assert.Equal(3, s.RowCount)
        ' After a descending sort the last row holds level 1, so numbering from the last row would
        ' give 2; the new row gets 4, one past the highest level, 3.
        s.SortRows(ProductCategoryLevelForm.COL_상품분류단계, False, True)
        툴클릭(f, "추가")
        Assert.Equal("4", s.Cells(3, ProductCategoryLevelForm.COL_상품분류단계).Text)
        f.Close()
    End Sub
End Class

''' <summary>
''' 6320, opened from 3030's 기초잔액등록 for a card, discards the row chosen. Its question is answered
''' Yes here, without LoggedInScreenTests' timer, which closes a message box unanswered.
''' </summary>
Public Class CardOpeningBalanceTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        ' The constructor runs before each test of this class, because xUnit creates a new
        ' instance per test; it sets the culture, opens the database, logs in and sets the work
        ' date.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        g_작업환경.DB명 = StartDatabaseFixture.DB명
        DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False)
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
    End Sub

    <Fact>
    Public Sub Frm6320_DiscardsTheChosenOpeningRowNotTheLastOne()
        Dim 카드 As New cls신용카드("") With {.카드구분 = cls카드구분.판매, .카드번호 = "9410-6320", .카드명 = "법인카드", .카드소유자 = "", .거래은행코드 = "",
                                             .거래개설번호 = "", .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        For n As Integer = 1 To 2
            ' Two opening rows with vouchers 6321 and 6322 and amounts 1,000 and 2,000, so the
            ' discard can be told apart from one that takes the last row.
            Dim 내역 As New cls카드내역("") With {.거래일자 = Today, .전표번호 = 6320 + n, .전표종류 = cls전표종류.매출, .거래처코드 = "C" & n,
                .카드구분 = cls카드구분.판매, .카드번호 = "9410-6320", .적요 = "기초", .거래금액 = 1000 * n, .비고 = ""}
            Assert.True(내역.write기초잔액2(""))
        Next
        Dim f As New frm6320 With {.m_카드구분 = cls카드구분.판매, .m_카드번호 = "9410-6320", .m_카드명 = "법인카드", .m_은행명 = ""}
        f.Show()
        ' DoEvents lets the form's load run so the grid is filled before the test reads it.
        Application.DoEvents()
        Dim s = f.spread기초카드미입금내역.ActiveSheet
        Assert.Equal(2, s.RowCount)
        s.ActiveRowIndex = 0
        ' The ID of row 0 is kept so the discarded row can be looked up in the database
        ' afterwards.
        Dim id As String = s.Cells(0, frm6320.COL_ID).Text
        ' The question "폐기 하시겠습니까?" is answered Yes.
        Dim 예 As EventHandler = Sub(o As Object, e As EventArgs)
                                    ' Finds the message box by its type name, answers Yes and
                                    ' closes it; OpenForms is copied because closing changes that
                                    ' collection.
                                    For Each mb As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                        If mb.Visible AndAlso mb.GetType().Name = "MessageBoxForm" Then mb.DialogResult = DialogResult.Yes : mb.Close()
                                    Next
                                End Sub
        AddHandler Application.Idle, 예
        Try
            MenuScreensTests.툴(f, "폐기").PerformClick()
        Finally
            RemoveHandler Application.Idle, 예
        End Try
        ' The row chosen (row 0) is discarded.
        Assert.Equal("Y", StartDatabaseFixture.값("select 폐기여부 from " & cls카드내역.TBLNAME_카드내역 & " where ID=" & id))
        ' One discarded row for the card means row 1, the last one, was left alone.
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls카드내역.TBLNAME_카드내역 & " where 카드번호='9410-6320' and 폐기여부='Y'"))
        f.Close()
    End Sub
End Class
