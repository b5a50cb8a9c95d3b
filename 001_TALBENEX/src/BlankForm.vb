''' <summary>
''' Declares the public class BlankForm with an empty body, adding no members or behaviour.
''' </summary>
Public Class BlankForm
End Class
