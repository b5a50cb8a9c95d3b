''' <summary>
''' Declares a public class with an empty body, defining no fields, properties or methods.
''' </summary>
Public Class NoteLedgerForm


End Class
