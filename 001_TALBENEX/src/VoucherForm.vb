' Holds the controls of a Windows Forms voucher screen: a FarPoint Spread sheet of vouchers,
' amount text boxes, filter check boxes, a customer combo box and a context menu. It also keeps
' one field for each of five other form types, and class-wide state meant for a background thread.
' setVisible전자세금계산서 reads a single setting from Common.g_작업환경 and shows or hides a fixed group of
' sheet columns together, so the grid layout follows that setting.
Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents ed부가세율 As System.Windows.Forms.TextBox
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처 As System.Windows.Forms.ComboBox
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDisplayItems As System.Windows.Forms.Panel
    Friend WithEvents schk세부내용 As System.Windows.Forms.CheckBox
    Friend WithEvents spread전표리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread전표리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents schk현금 As System.Windows.Forms.CheckBox
    Friend WithEvents schk은행 As System.Windows.Forms.CheckBox
    Friend WithEvents schk카드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk어음 As System.Windows.Forms.CheckBox
    Friend WithEvents schk외상 As System.Windows.Forms.CheckBox
    Friend WithEvents ed계정과목 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox

#Region "Constants"
    ''' <summary>
    ''' Because this is a Const, its value is fixed at compile time and is copied into any assembly
    ''' that references it.
    ''' </summary>
    Public Const ScreenId As String = "2102-거래입력 및 조회(상품관련 거래)"
#End Region

#Region "Members"

    ''' <summary>
    ''' Each of these fields holds at most one instance of its form type per VoucherForm, and each
    ''' starts as Nothing.
    ''' </summary>
    Private m_dlg2110_last As VoucherEntryForm
    Private m_dlg2115_last As BankTransferForm
    Private m_dlg2120_last As PurchaseSalesVoucherForm2
    Private m_dlg2130_last As TransferVoucherForm
    Private m_dlg2140_last As InterBranchEntryForm
#End Region

#Region "shared field"
    ''' <summary>
    ''' Shared fields belong to the class rather than to an instance, so every VoucherForm and every
    ''' thread see the same values.
    ''' </summary>
    Private Shared _selfForm As VoucherForm
    Private Shared m_threadCheckEBStatus As System.Threading.Thread
    ''' <summary>
    ''' Starts as False when the type is initialised.
    ''' </summary>
    Private Shared m_bRunEBStatusCheckThread As Boolean = False
#End Region
    ''' <summary>
    ''' These public arrays start as Nothing, so indexing them before they are assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Public strFieldArray() As String
    Public str상품리스트FieldArray() As String
    Private _statementDialog As TradeStatementPrintForm
    Private m_bFirstRun As Boolean
    Private m_bRunning As Boolean
    Private m_이전전표 As cls전표
    Private m_계좌내역 As cls은행계좌내역
    Private m_카드내역 As cls카드내역

    ''' <summary>
    ''' Sets column visibility from one boolean, so the six columns are always either all shown or
    ''' all hidden.
    ''' </summary>
    Private Sub setVisible전자세금계산서()
        Dim bEnable이카운트 As Boolean
        ' The flag is read once, so all six columns get the same value even if the setting changes
        ' during the call.
        bEnable이카운트 = Common.g_작업환경.세금계산서_bEB사용여부
        ' The With block targets whichever sheet is active when the method runs, not a fixed
        ' sheet.
        With spread전표리스트.ActiveSheet
            ' Column indexes are zero-based positions, so inserting or reordering sheet columns
            ' shifts which columns this group affects.
            .Columns(2).Visible = bEnable이카운트
            .Columns(3).Visible = bEnable이카운트
            .Columns(4).Visible = bEnable이카운트
            .Columns(16).Visible = bEnable이카운트
            .Columns(29).Visible = bEnable이카운트
            .Columns(30).Visible = bEnable이카운트
        End With
    End Sub
#Region "Windows 폼 디자이너에 필요합니다."

    ''' <summary>
    ''' This is the designer container for disposable components that belong to the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

End Class
