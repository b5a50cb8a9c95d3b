' Part of a Windows Forms voucher list screen: it declares the screen's controls, a screen ID
' constant, slots for the last-opened entry dialogs, shared fields for a background thread and its
' run flag, and a routine that shows or hides the electronic tax invoice columns in the voucher
' grid. The column routine reads one flag from Common.g_작업환경 and applies it to fixed column
' indexes of spread전표리스트's active sheet, so those indexes must match the grid's column layout.
Imports dll만상
Imports dll2011
Imports dll영업
Imports dll회계
Imports System.Threading
Imports Nostaware.EB
Imports Infragistics.Win

Partial Public Class VoucherListForm
    Inherits Form

    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed부가세율 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents schk세부내용 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlDisplayItems As System.Windows.Forms.Panel

    ''' <summary>
    ''' Declared Const and Public, so other code can read the screen identifier without an instance
    ''' of the form.
    ''' </summary>
    Public Const SCR_ID As String = "2100-거래입력 및 조회" ' 화면ID


    '--------------------------------------------------------------------------------
    ' UI 노출용 속성
    '--------------------------------------------------------------------------------

    Private m_dlg2110_last As VoucherEntryForm
    Private m_dlg2115_last As BankTransferForm
    Private m_dlg2120_last As PurchaseSalesVoucherForm2
    Private m_dlg2130_last As TransferVoucherForm
    Private m_dlg2140_last As InterBranchEntryForm

    ' mdi form code
    Private Shared m_frmMe As VoucherListForm

    ' 문서 수신 스레드 관련 변수 -----------------------------------------------------
    Private Shared m_threadCheckEBStatus As Threading.Thread

    ' ---------------------------------------------------------------------------------

    Private Shared m_bRunEBStatusCheckThread As Boolean = False

    '---------------------------------------------------------------------------------
    Private _statementDialog As TradeStatementPrintForm
    ''' <summary>
    ''' Designer container for components such as ImageList1 and ContextMenu1.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ' 세금계산서 관련 -------------------------------------------------------------
    Private Sub setVisible전자세금계산서()
        ' The flag is read once, so every toggled column gets the same state in a single pass.
        Dim visible As Boolean = Common.g_작업환경.세금계산서_bEB사용여부

        ' Columns are addressed by position, so inserting or removing a grid column before index
        ' 30 makes this hide the wrong ones. With the flag False, columns 2, 3, 4, 16, 29 and 30
        ' are hidden. No other column is touched, so their visibility is whatever it was before.
        With Me.spread전표리스트.ActiveSheet
            .Columns(2).Visible = visible                   '계산서
            .Columns(3).Visible = visible                   '이메일
            .Columns(4).Visible = visible                   '재전송
            .Columns(16).Visible = visible                  '단위금액
            .Columns(29).Visible = visible                  '카드여부
            .Columns(30).Visible = visible                  '카드승인번호
        End With

    End Sub
End Class
