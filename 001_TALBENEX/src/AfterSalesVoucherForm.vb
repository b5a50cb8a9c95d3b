' Declares the controls and member state of a Windows Forms form, with a screen identifier
' constant and no logic of its own. Six FarPoint spreadsheets, each paired with a SheetView, sit
' beside amount text boxes, link labels, combo boxes and an Infragistics toolbar manager. Every
' control field is WithEvents, so methods of this class can bind to its events with Handles
' clauses. The remaining private fields hold voucher, ledger and dialog objects, and each one
' starts as Nothing.
Imports FarPoint.Win.Spread

Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets code anywhere in this assembly read or replace these controls, not just
    ''' the form itself.
    ''' </summary>
    Friend WithEvents btn은행금액대입 As System.Windows.Forms.Button
    Friend WithEvents btn카드금액대입 As System.Windows.Forms.Button
    Friend WithEvents btn어음금액대입 As System.Windows.Forms.Button
    Friend WithEvents cb계좌번호 As System.Windows.Forms.ComboBox
    Friend WithEvents lb은행명 As System.Windows.Forms.Label
    Friend WithEvents lb카드은행명 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each FpSpread is paired with its own SheetView field, so the sheet's rows and cells can be
    ''' reached directly without going through the spread's sheet collection.
    ''' </summary>
    Friend WithEvents spread입고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread입고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread출고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread출고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread매출 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread교체 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread교체_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread선출고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread선출고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread환입 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread환입_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cb카드번호 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This uses the older WinForms ContextMenu type, which holds MenuItem entries such as pm행추가
    ''' and pm행삭제 rather than the ToolStrip item types.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음번호 As System.Windows.Forms.TextBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' The four UltraToolbarsDockArea fields declared below are the top, bottom, left and right
    ''' regions where this manager's toolbars can dock.
    ''' </summary>
    Friend WithEvents Toolbars As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents pnl전표기준내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pm행추가 As System.Windows.Forms.MenuItem
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents pm행삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents lb카드수수료율 As System.Windows.Forms.Label
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents chk부가세계산 As System.Windows.Forms.CheckBox
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents llb은행금액 As System.Windows.Forms.LinkLabel
    Friend WithEvents llb카드금액 As System.Windows.Forms.LinkLabel
    Friend WithEvents llb어음금액 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label

#Region "상수정의"
    ''' <summary>
    ''' As a Public Const, ScreenId is readable as AfterSalesVoucherForm.ScreenId without an
    ''' instance. Its value is also embedded into any assembly that references it.
    ''' </summary>
    Public Const ScreenId As String = "2210-A/S"
#End Region
#Region "필드배열"
#End Region
#Region "전역변수"
    ''' <summary>
    ''' These are public fields with no property logic, so any caller can assign them. Until
    ''' assigned, the DateTime holds DateTime.MinValue, the Int32 holds 0 and the String holds
    ''' Nothing.
    ''' </summary>
    Public m_거래일자 As DateTime
    Public m_전표번호 As Int32
    Public m_str전표종류 As String

    ''' <summary>
    ''' m_대장 and m_이전대장 share one type but are separate references, so assigning one does not change
    ''' the other.
    ''' </summary>
    Private m_대장 As clsAS관리대장
    Private m_이전대장 As clsAS관리대장

    ''' <summary>
    ''' All eight cls전표 fields are independent references, and each stays Nothing until code in the
    ''' class assigns it.
    ''' </summary>
    Private m_전표 As cls전표
    Private m_이전전표 As cls전표
    Private m_출고전표 As cls전표
    Private m_매출전표 As cls전표
    Private m_이전매출전표 As cls전표
    Private m_교체전표 As cls전표
    Private m_선출고전표 As cls전표
    Private m_환입전표 As cls전표


    Private m_계정원장 As cls계정원장
    Private m_계좌내역 As cls은행계좌내역
    Private m_카드내역 As cls카드내역
    ''' <summary>
    ''' The type name is qualified with the 어음관련 namespace, unlike the neighbouring fields.
    ''' </summary>
    Private m_어음대장 As 어음관련.cls어음대장
    Private m_매입매출장 As cls매입매출장
    Private m_거래처원장 As cls거래처원장
    Private m_신용카드 As cls신용카드

    Private m_상품 As cls상품마스터
#End Region
#Region "Windows Form 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' components follows the designer container pattern for components that need disposal. It is
    ''' Nothing until a container is created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region
#Region "폼전역변수"

    ''' <summary>
    ''' Color is a structure, so both fields hold Color.Empty rather than Nothing until they are
    ''' assigned.
    ''' </summary>
    Private m_old배경 As Color
    Private m_old전경 As Color

    ''' <summary>
    ''' Both dialog fields start as Nothing, so code must create an instance before showing either
    ''' dialog.
    ''' </summary>
    Private _receiptDialog As ReceiptForm
    Private dlg2105 As TradeStatementPrintForm
#End Region
End Class
