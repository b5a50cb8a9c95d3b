Option Strict Off
Option Explicit On

Partial Public Class ProductPriceGradeForm
    Inherits System.Windows.Forms.Form

#Region "Windows 폼 디자이너에 필요한 변수"
#End Region
End Class
