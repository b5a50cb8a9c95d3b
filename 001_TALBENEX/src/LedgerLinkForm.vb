''' <summary>
''' Builds its components at construction; its Load event handler performs no work.
''' </summary>
Public Class LedgerLinkForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub LedgerLinkForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
