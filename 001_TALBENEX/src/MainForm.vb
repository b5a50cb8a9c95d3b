''' <summary>
''' Declares the public class MainForm with an empty body, defining no fields, methods or events.
''' </summary>
Public Class MainForm
End Class
