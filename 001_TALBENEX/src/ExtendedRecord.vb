''' <summary>
''' Declares a record with a numeric code and a label, which ExtendedRecord inherits without adding
''' anything.
''' </summary>
Public Class RecordBase
    Public Code As Int32

    Public Label As String
End Class

Public Class ExtendedRecord
    Inherits RecordBase

End Class
