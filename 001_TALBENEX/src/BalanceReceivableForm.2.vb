#Region " imports "
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Drawing
Imports System.Windows.Forms
#End Region
Partial Public Class BalanceReceivableForm
    Inherits System.Windows.Forms.Form

End Class
