' Declares part of a Windows Forms form: its controls as event-bound fields, a public screen
' identifier, fixed size constants, a few layout state fields, and one helper that shows or hides
' a fixed set of columns on a FarPoint Spread grid. The helper writes a single Boolean to every
' column in its set, so callers switch the whole group with one call.
Option Strict On

Imports MySql.Data.MySqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinTabControl
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events through Handles
    ''' clauses, and Friend makes the fields reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents scb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label

    ''' <summary>
    ''' Being a public constant, this identifier can be read from outside the form without creating
    ''' an instance.
    ''' </summary>
    Public Const ScreenId As String = "5100-거래처정보 관리"
    '거래처 배열관리 변수들...

    Private Const FSIZE_제목 As Integer = 5
    ''' <summary>
    ''' These constants mix Double and Integer types, and under Option Strict On a Double one needs
    ''' an explicit conversion before it can be stored in an Integer.
    ''' </summary>
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    ''' <summary>
    ''' These fields have no initializer, so they hold 0 until some code assigns them.
    ''' </summary>
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    ''' <summary>
    ''' Holds Nothing until a Font is assigned, so code that reads it must run after that
    ''' assignment.
    ''' </summary>
    Private font자료 As System.Drawing.Font
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Passing False hides columns 3 through 8 and 18 through 21, ten in all, and True shows them
    ''' again; every other column keeps its current visibility.
    ''' </summary>
    Private Sub view사업자항목(ByVal bVal As Boolean)
        ' Acts on whichever sheet is active at the time of the call, so it changes that sheet's
        ' columns only.
        With spread거래처마스터.ActiveSheet
            .Columns(3).Visible = bVal
            .Columns(4).Visible = bVal
            .Columns(5).Visible = bVal
            .Columns(6).Visible = bVal
            .Columns(7).Visible = bVal
            .Columns(8).Visible = bVal

            ' Columns 9 through 17 sit between the two groups and are never touched here.
            .Columns(18).Visible = bVal
            .Columns(19).Visible = bVal
            .Columns(20).Visible = bVal
            .Columns(21).Visible = bVal
        End With
    End Sub

End Class
