Imports System.Reflection

''' <summary>
''' The existing screens of the menus, opened as the main menu opens them: each builds its designer
''' controls, its Load runs its initForms, and its toolbar reaches its handlers. Message boxes and
''' error dialogs are closed by a timer and counted as failures.
''' </summary>
Public Class MenuScreensTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Depth-first search of a form's control tree for a toolbar item by its Name. A ToolStrip is
    ''' searched through its Items, and any other control through its child controls. The first
    ''' match wins, and the result is Nothing when no item has that name.
    ''' </summary>
    Friend Shared Function 툴(ByVal parent As Control, ByVal key As String) As ToolStripItem
        For Each c As Control In parent.Controls
            Dim found As ToolStripItem = If(TypeOf c Is ToolStrip, 툴(CType(c, ToolStrip).Items, key), 툴(c, key))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Checks the item names at this level, then descends into the drop-down items of menus and
    ''' drop-down buttons, so a key nested in a submenu is found too.
    ''' </summary>
    Private Shared Function 툴(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Name = key Then Return item
            If TypeOf item Is ToolStripDropDownItem Then
                Dim found As ToolStripItem = 툴(CType(item, ToolStripDropDownItem).DropDownItems, key)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub MenuScreensLoadAndCloseFromTheirToolbar()
        For Each key As String In New String() {"6010", "5100", "6200", "2200", "4100", "4120", "4220", "4222", "5210", "5300", "5302",
                                                "5606", "2510", "2530", "6172"}
            권한(key, "N")
            ' A new main form for each key, disposed at the end of the pass, so no main-form state
            ' carries over from one key to the next.
            Dim main As New frmMain
            main.launch화면(key)
            대기()
            ' launch화면 leaves the opened screen in Dialog's shared field named Dialog plus the
            ' key, for example Dialog5300.
            Dim f As Form = CType(GetType(Dialog).GetField("Dialog" & key).GetValue(Nothing), Form)
            Assert.True(m_대화상자.Count = 0, key & ": " & String.Join(" | ", m_대화상자.ToArray()))
            Assert.True(f.Visible, key)
            Assert.True(f.Controls.Count > 0, key)
            ' m_b오류발생 is read by reflection because f is typed only as Form.
            Assert.False(CBool(f.GetType().GetField("m_b오류발생").GetValue(f)), key)

            툴(f, "닫기").PerformClick()
            대기()
            Assert.True(f.IsDisposed, key)
            main.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub ScreenRefusedByItsOwnRightsClosesAndIsMadeAnew()
        권한("6200", "Y")
        Assert.True(EnsureDialog6200())
        Dim refused As BankAccountForm = Dialog6200
        refused.Show()
        대기()
        Assert.True(refused.m_b오류발생)
        Assert.True(refused.IsDisposed)
        Assert.Single(m_대화상자)

        권한("6200", "N")
        Assert.True(EnsureDialog6200())
        Assert.NotSame(refused, Dialog6200)
        Dialog6200.Show()
        대기()
        Assert.True(Dialog6200.Visible)
        Dialog6200.Close()
    End Sub
End Class
