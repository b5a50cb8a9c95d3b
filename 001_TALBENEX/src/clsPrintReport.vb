' Declares no members, and the private constructor stops code outside the class from creating
' instances.
Option Strict Off
Option Explicit On 
Public Class clsPrintReport
  Private Sub New()
  End Sub

End Class
