''' <summary>
''' Declares a class with no members, so instances carry no state or behavior.
''' </summary>
Public Class clsConfigFile
End Class
