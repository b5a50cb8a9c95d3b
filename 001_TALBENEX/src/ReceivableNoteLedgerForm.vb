''' <summary>
''' Declares a public class that has an empty body and no members.
''' </summary>
Public Class ReceivableNoteLedgerForm


End Class
