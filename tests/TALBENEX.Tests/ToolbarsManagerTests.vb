Imports System.Linq
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The toolbars manager: the main screen's designer code builds its menu bar on a
''' MenuStrip, and a click on a menu entry raises ToolClick with that tool's key.
''' </summary>
Public Class ToolbarsManagerTests

    <Fact>
    Public Sub MenuEntryOfTheMainScreenRaisesToolClickWithItsKey()
        Using frm As New frmMain()
            Dim manager = frm.components.Components.OfType(Of UltraToolbarsManager)().Single()
            Dim menu = frm.Controls.OfType(Of UltraToolbarsDockArea)().SelectMany(Function(a) a.Controls.OfType(Of MenuStrip)()).Single()
            Dim keys As New List(Of String)
            AddHandler manager.ToolClick, Sub(sender, e) keys.Add(e.Tool.Key)

            ' 수.발주관리(&Q) › 수주관리(1100): an instance in the popup menu "1000".
            Dim entry = CType(menu.Items("1000"), ToolStripMenuItem).DropDownItems("1100")
            Assert.Equal(manager.Tools("1100").SharedProps.Caption, entry.Text)
            entry.PerformClick()

            Assert.Equal({"1100"}, keys.ToArray())
        End Using
    End Sub
End Class
