''' <summary>
''' 6492 직급정보 관리, opened from the employee master (6500) as its 직급관리 tool does, against the
''' company database of StartDatabaseFixture; the modal dialog is driven from Application.Idle.
''' </summary>
Public Class PositionScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Runs before each test: it sets the Korean culture the screens' text is compared under, logs
    ''' in as tester, takes today as the work date and writes full rights on 6500 and 6492. A failed
    ''' login or rights write fails the test here, before any screen opens.
    ''' </summary>
    Public Sub New(ByVal fixture As StartDatabaseFixture)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        For Each 화면번호 As String In New String() {"6500", "6492"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
    End Sub

    ''' <summary>
    ''' Searches the whole control tree, nested containers included, and takes the first match. A
    ''' name that is not found throws on the index instead of returning Nothing.
    ''' </summary>
    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks the tool of the given key on the screen's toolbar, as the user does.</summary>
    Private Shared Sub 툴클릭(ByVal parent As Control, ByVal key As String)
        ' Tries the tool strips directly under parent first, and clicks the first item whose Name
        ' equals key. Each child is then searched the same way. A key that is found nowhere is
        ' ignored without error.
        For Each c As Control In parent.Controls
            If TypeOf c Is ToolStrip Then
                For Each item As ToolStripItem In CType(c, ToolStrip).Items
                    If item.Name = key Then item.PerformClick() : Exit Sub
                Next
            End If
        Next
        For Each c As Control In parent.Controls
            툴클릭(c, key)
        Next
    End Sub

    ''' <summary>Runs act on the first visible form of type T, once the program waits for input.</summary>
    Private Shared Sub 처리(Of T As Form)(ByVal act As Action(Of T))
        ' h is declared before the lambda is assigned so that the lambda can remove itself by
        ' reference. It detaches before act runs, so act runs once even if act pumps messages and
        ' Idle fires again.
        Dim h As EventHandler = Nothing
        h = Sub(s As Object, e As EventArgs)
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso TypeOf f Is T Then
                        RemoveHandler Application.Idle, h
                        act(CType(f, T))
                        Exit Sub
                    End If
                Next
            End Sub
        ' Must be registered before the call that shows the modal dialog, because the dialog's own
        ' message loop raises Idle and hands act its form.
        AddHandler Application.Idle, h
    End Sub

    <Fact>
    Public Sub PositionForm_AddsAPositionFromTheEmployeeMaster()
        Dim main As New frmMain
        main.launch화면("6500")
        ' The screen launched for 6500 is read back from the shared Dialog6500 field by
        ' reflection.
        Dim f6500 As EmployeeMasterForm = CType(GetType(Dialog).GetField("Dialog6500").GetValue(Nothing), EmployeeMasterForm)
        ' Filled inside the handler and read only after the modal dialog has closed.
        Dim str코드 As String = "", str격자 As String = ""
        처리(Of PositionForm)(Sub(f)
                                  툴클릭(f, "추가")
                                  ' After 추가, this box holds the code of the new position, which
                                  ' is later used to find its grid row and its stored record.
                                  str코드 = ctl(Of TextBox)(f, "ed직급코드").Text
                                  ctl(Of TextBox)(f, "ed직급명").Text = "수석연구원"
                                  ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnAppend").PerformClick()
                                  With ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread직급정보").ActiveSheet
                                      For row As Integer = 0 To .RowCount - 1
                                          ' Column 2 holds the code and column 3 the name, so the
                                          ' row matching the new code gives the name the grid
                                          ' shows.
                                          If .Cells(row, 2).Text = str코드 Then str격자 = .Cells(row, 3).Text
                                      Next
                                  End With
                                  ' Closing ends the modal loop, which lets the toolbar click
                                  ' below return.
                                  f.Close()
                              End Sub)
        툴클릭(f6500, "12010")
        Assert.NotEqual("", str코드)
        Assert.Equal("수석연구원", str격자)
        Dim 직급 As New cls직급정보("")
        ' Reading the record by workplace code and new code shows that the save reached the
        ' database and not only the grid.
        Assert.True(직급.read레코드(g_작업환경.사업장코드, str코드))
        Assert.Equal("수석연구원", 직급.직급명)
        f6500.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub EmployeeMaster_ListShowsTheBankOfTheSavedEmployee()
        ' As 6500's save adds the written employee to its list.
        Dim f6500 As New EmployeeMasterForm
        Dim 직원 As New cls직원마스터 With {.직원번호 = "E1", .직원명 = "홍길동", .직원재직여부 = "Y",
            .직원전자우편 = "hong@example.com", .직원은행코드 = "04", .직원급여통장 = "123-45"}
        ' Calls the private row-append step directly with an unsaved employee, so nothing is
        ' written to the database.
        f6500.GetType().GetMethod("appendRowSpread직원마스터", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f6500, New Object() {직원})
        With ctl(Of FarPoint.Win.Spread.FpSpread)(f6500, "spread직원마스터").ActiveSheet
            ' The appended row becomes the active row, and columns 18, 19 and 20 must show the
            ' mail address, the bank code and the account.
            Assert.Equal("hong@example.com", .Cells(.ActiveRowIndex, 18).Text)
            Assert.Equal("04", .Cells(.ActiveRowIndex, 19).Text)
            Assert.Equal("123-45", .Cells(.ActiveRowIndex, 20).Text)
        End With
        f6500.Dispose()
    End Sub
End Class
