' PENDING PLACEHOLDERS (lead): declarations of the screens that the files use and don't hold,
' only so that the build gets past them while the screens are written. Each class leaves this file
' when its real screen lands; the file is deleted when empty.

Partial Public Class AssemblyTemplateForm
    Inherits System.Windows.Forms.Form
    Public Sub New(Optional ByVal a As Object = Nothing)
    End Sub
End Class

Partial Public Class ExcelImportForm
    Inherits System.Windows.Forms.Form
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public m_b부가세포함단가 As Boolean
    Public m_b운반비추가 As Boolean
    Public m_d운반비단가 As Decimal
    Public m_strCallerID As String
    Public m_strExcelFile As String
    Public m_strFilter As String
End Class

Partial Public Class frm6490
    Inherits System.Windows.Forms.Form
End Class

Partial Public Class frm8080
    Inherits System.Windows.Forms.Form
    Public m_strCallerID As String
End Class

Partial Public Class ImportOptionsForm
    Inherits System.Windows.Forms.Form
    Public WithEvents dt시작일자 As New System.Windows.Forms.DateTimePicker
    Public WithEvents dt종료일자 As New System.Windows.Forms.DateTimePicker
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public m_b부가세포함단가 As Boolean
    Public m_b사용적립금추가 As Boolean
    Public m_b사용쿠폰추가 As Boolean
    Public m_b운반비추가 As Boolean
    Public m_b추가할인금추가 As Boolean
    Public m_d운반비단가 As Decimal
    Public m_str거래구분 As String
    Public WithEvents spread아이디 As New FarPoint.Win.Spread.FpSpread
End Class

Partial Public Class ProductListForm6110
    Inherits System.Windows.Forms.Form
    Public m_bModified As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class PurchaseOrderForm
    Inherits System.Windows.Forms.Form
    Public m_b오류발생 As Boolean
    Public m_strCallerID As String
End Class

Partial Public Class SettlementImportForm
    Inherits System.Windows.Forms.Form
    Public WithEvents dt시작일자 As New System.Windows.Forms.DateTimePicker
    Public WithEvents dt종료일자 As New System.Windows.Forms.DateTimePicker
    Public m_bSelected As Boolean
    Public m_b기존자료갱신 As Boolean
    Public WithEvents spread아이디 As New FarPoint.Win.Spread.FpSpread
End Class

