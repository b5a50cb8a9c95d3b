Imports System.Resources

Partial Public Class AfterSalesVoucherForm : Inherits System.Windows.Forms.Form
End Class
