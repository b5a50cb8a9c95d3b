''' <summary>
''' Handles its own Load event with a handler that runs no code.
''' </summary>
Public Class frm7012

    Private Sub frm7012_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
