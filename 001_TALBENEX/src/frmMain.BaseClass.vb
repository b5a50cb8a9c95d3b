Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
