' Declares fields for a partial Windows form: a screen identifier, a column layout, references to
' a voucher form and two print forms, designer-managed controls, and a shared array of field
' names.
Imports FarPoint.Win.Spread
Imports FarPoint.Win


Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form

    Public Const ScreenId As String = "1100-견적서관리"

#Region "variables"
    Private COL_LIST As cls전표.COL_LIST_견적서
    ''' <summary>
    ''' Keeps a reference to the last voucher form and is Nothing until one is assigned.
    ''' </summary>
    Private m_dlg1102_last As PurchaseSalesVoucherForm
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

#End Region

#Region "form variables"
    Private _dialog1103 As EstimatePrintForm
    Private _dialog2105 As TradeStatementPrintForm
#End Region

    ''' <summary>
    ''' New String(17) gives 18 slots, indices 0 to 17, matching the 18 initializers. The last entry
    ''' is empty. Being Public Shared, this one array is shared by every instance and can be changed
    ''' from outside the class.
    ''' </summary>
    Public Shared str상품리스트FieldArray As String() = New String(17) {"ID", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", _
                                                                         "창고명", "수량", "단가", "공급가", "부가세", "합계금액", "손익금액", _
                                                                         "비고", "상품코드", "이전단가", ""}

End Class
