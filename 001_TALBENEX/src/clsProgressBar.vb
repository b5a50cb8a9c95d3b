Option Strict Off
Option Explicit On 
''' <summary>
''' Declares a public class with no members, state or behaviour beyond Object's.
''' </summary>
Public Class clsProgressBar

End Class
