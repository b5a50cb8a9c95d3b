''' <summary>
''' Declares a public class whose empty body adds no state or behavior.
''' </summary>
Public Class PayableNoteLedgerForm


End Class
