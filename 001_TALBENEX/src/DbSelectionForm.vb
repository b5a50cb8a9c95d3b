''' <summary>
''' Declares a public class that adds no members or behavior here.
''' </summary>
Public Class DbSelectionForm

End Class
