' Declares the after-sales ledger form's menu items, labels, image list and panel, a screen
' identifier constant, and fields for ledger, account, permission, bank, card and voucher objects;
' on its own it holds state and performs no work.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports merchant.clsShare
Partial Public Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form
#Region "Controls"
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new object
    ''' to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents pm거래처원장 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pm현금출납장 As System.Windows.Forms.MenuItem
    Friend WithEvents pm은행계좌잔액 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm분개장 As System.Windows.Forms.MenuItem
    Friend WithEvents pm신용카드잔액 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlDisplayItems As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
#End Region
#Region "Constants"
    ''' <summary>
    ''' Being Const, the identifier is fixed at compile time and readable as
    ''' AfterSalesLedgerForm.SCR_ID without an instance.
    ''' </summary>
    Public Const SCR_ID As String = "2200-A/S 관리대장"
#End Region
#Region "Member variables"
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean

    Private m_b인증여부 As Boolean
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until an array is assigned.
    ''' </summary>
    Public str상품리스트FieldArray() As String  '//상품리스트 Spread 필드이름 배열
    Public m_대장 As clsAS관리대장
    Private m_계정일계 As cls계정일계
    Private m_사용권한 As cls사용권한
    Private m_bDoEvents As Boolean

    ''' <summary>
    ''' Each voucher reference is Nothing until assigned, so code using one must allow for that.
    ''' </summary>
    Private m_입고전표 As cls전표
    Private m_출고전표 As cls전표
    Private m_매출전표 As cls전표
    Private m_교체전표 As cls전표
    Private m_선출고전표 As cls전표
    Private m_환입전표 As cls전표

    Private m_dlg2110_last As VoucherEntryForm
    Private m_dlg2120_last As PurchaseSalesVoucherForm2

    Private dlg2204 As ReceiptForm
    Private dlg2105 As TradeStatementPrintForm


    Private components As System.ComponentModel.IContainer
    Private m_bFirstRun As Boolean
    Private m_이전전표 As cls전표
    Private m_계좌내역 As cls은행계좌내역
    Private m_카드내역 As cls카드내역
#End Region
End Class
