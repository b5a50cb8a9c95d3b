''' <summary>
''' Two classes share the same "1" and "0" string flag values.
''' </summary>
Public Class cls여부
    Public Shared 여 As String = "1"
    Public Shared 부 As String = "0"
End Class
Public Class cls사용여부
    ''' <summary>
    ''' These are shared, not constant, so reassigning one changes it everywhere.
    ''' </summary>
    Public Shared 사용 As String = "1"
    Public Shared 사용안함 As String = "0"
End Class
