#Region " import "


Imports Microsoft.Win32
Imports System.Drawing.Printing

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListBar
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.CalcEngine

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim TextCellType87 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType88 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType89 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType90 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType91 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType92 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType93 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextCellType94 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType95 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType96 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType97 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType98 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType99 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'spread시재_Sheet1
        '
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_유동부채합계, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_유동부채합계, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_유동부채합계, 0).Text = "(유동부채 합계)"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_비유동부채, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_비유동부채, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_비유동부채, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_비유동부채, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_비유동부채, 0).Text = "비유동부채"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 0).Text = "(부채 총계)"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채총계, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본금, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본금, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본금, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본금, 0).Text = "자본금"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본잉여금, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본잉여금, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본잉여금, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본잉여금, 0).Text = "자본잉여금"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_이익잉여금, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_이익잉여금, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_이익잉여금, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_이익잉여금, 0).Text = "이익잉여금"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본조정, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본조정, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본조정, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본조정, 0).Text = "자본조정"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 0).Text = "(자본 총계)"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 1).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 2).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 3).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_자본총계, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 0).Text = "(부채와 자본 총계)"
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 1).ForeColor = System.Drawing.Color.Green
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 2).ForeColor = System.Drawing.Color.Green
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 3).ForeColor = System.Drawing.Color.Green
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(ROW_시재_부채와자본총계, 4).ForeColor = System.Drawing.Color.Green
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "당일"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전일"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "증감"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비고"
        Me.spread시재_Sheet1.Columns.Get(0).Label = "항목"
        Me.spread시재_Sheet1.Columns.Get(0).Locked = False
        Me.spread시재_Sheet1.Columns.Get(0).Width = 116.0!
        Me.spread시재_Sheet1.Columns.Get(1).Label = "당일"
        Me.spread시재_Sheet1.Columns.Get(1).Width = 104.0!
        Me.spread시재_Sheet1.Columns.Get(2).Label = "전일"
        Me.spread시재_Sheet1.Columns.Get(2).Width = 108.0!
        Me.spread시재_Sheet1.Columns.Get(3).Label = "증감"
        Me.spread시재_Sheet1.Columns.Get(3).Width = 104.0!
        Me.spread시재_Sheet1.Columns.Get(4).Label = "비고"
        Me.spread시재_Sheet1.Columns.Get(4).Width = 111.0!
        Me.spread시재_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread시재_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread시재_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_단기차입금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_선수금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_예수금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_가수금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_기타유동부채).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_유동부채합계).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_비유동부채).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_부채총계).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_자본금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_자본잉여금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_이익잉여금).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_자본조정).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_자본총계).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_부채와자본총계).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.Rows.Get(ROW_시재_COUNT).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시재_Sheet1.SheetName = "Sheet1"
        '
        'tp작업상태
        '
        Me.tp작업상태.Controls.Add(Me.spread작업상태)
        Me.tp작업상태.Controls.Add(Me.pnl작업상태_검색조건)
        Me.tp작업상태.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp작업상태.Name = "tp작업상태"
        Me.tp작업상태.Size = New System.Drawing.Size(826, 518)
        Me.tp작업상태.Tag = "작업상태"
        '
        'spread작업상태
        '
        Me.spread작업상태.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업상태.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread작업상태.Location = New System.Drawing.Point(0, 76)
        Me.spread작업상태.Name = "spread작업상태"
        Me.spread작업상태.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업상태_Sheet1})
        Me.spread작업상태.Size = New System.Drawing.Size(826, 442)
        Me.spread작업상태.TabIndex = 2
        Me.spread작업상태.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread작업상태_Sheet1
        '
        Me.spread작업상태_Sheet1.Reset()
        Me.spread작업상태_Sheet1.ColumnCount = 7
        Me.spread작업상태_Sheet1.RowCount = 1
        Me.spread작업상태_Sheet1.Cells.Get(0, 6).ParseFormatString = "G"
        Me.spread작업상태_Sheet1.Cells.Get(0, 6).Text = "99:99:99"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사업장"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "아이디"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "사용자명"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "현재작업"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "로그인일시"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "로그아웃일시"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "작업시간"
        Me.spread작업상태_Sheet1.Columns.Get(0).CellType = TextCellType87
        Me.spread작업상태_Sheet1.Columns.Get(0).Label = "사업장"
        Me.spread작업상태_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(1).CellType = TextCellType88
        Me.spread작업상태_Sheet1.Columns.Get(1).Label = "아이디"
        Me.spread작업상태_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(2).CellType = TextCellType89
        Me.spread작업상태_Sheet1.Columns.Get(2).Label = "사용자명"
        Me.spread작업상태_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(3).CellType = TextCellType90
        Me.spread작업상태_Sheet1.Columns.Get(3).Label = "현재작업"
        Me.spread작업상태_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(3).Width = 113.0!
        Me.spread작업상태_Sheet1.Columns.Get(4).CellType = TextCellType91
        Me.spread작업상태_Sheet1.Columns.Get(4).Label = "로그인일시"
        Me.spread작업상태_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(4).Width = 155.0!
        Me.spread작업상태_Sheet1.Columns.Get(5).CellType = TextCellType92
        Me.spread작업상태_Sheet1.Columns.Get(5).Label = "로그아웃일시"
        Me.spread작업상태_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(5).Width = 157.0!
        Me.spread작업상태_Sheet1.Columns.Get(6).CellType = TextCellType93
        Me.spread작업상태_Sheet1.Columns.Get(6).Label = "작업시간"
        Me.spread작업상태_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.Columns.Get(6).Width = 107.0!
        Me.spread작업상태_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread작업상태_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread작업상태_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업상태_Sheet1.SheetName = "Sheet1"
        '
        'pnl작업상태_검색조건
        '
        Me.pnl작업상태_검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl작업상태_검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl작업상태_검색조건.Controls.Add(Me.UltraLabel9)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lb서버상태)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lb서버종류)
        Me.pnl작업상태_검색조건.Controls.Add(Me.UltraLabel11)
        Me.pnl작업상태_검색조건.Controls.Add(Me.UltraLabel10)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lb서버버전)
        Me.pnl작업상태_검색조건.Controls.Add(Me.UltraLabel12)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lb드라이버)
        Me.pnl작업상태_검색조건.Controls.Add(Me.btn검색)
        Me.pnl작업상태_검색조건.Controls.Add(Me.ed검색어)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label3)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label1)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lbClientName)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label18)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label19)
        Me.pnl작업상태_검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl작업상태_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl작업상태_검색조건.Location = New System.Drawing.Point(0, 0)
        Me.pnl작업상태_검색조건.Name = "pnl작업상태_검색조건"
        Me.pnl작업상태_검색조건.Size = New System.Drawing.Size(826, 76)
        Me.pnl작업상태_검색조건.TabIndex = 1
        '
        'dt시작일자
        '
        Me.dt시작일자.Enabled = False
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(52, 48)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 1
        '
        'UltraLabel9
        '
        Appearance7.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel9.Appearance = Appearance7
        Me.UltraLabel9.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel9.FlatMode = True
        Me.UltraLabel9.Location = New System.Drawing.Point(172, 28)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(64, 16)
        Me.UltraLabel9.TabIndex = 12
        Me.UltraLabel9.Text = "서버상태:"
        '
        'lb서버상태
        '
        Appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.ForeColor = System.Drawing.Color.Blue
        Me.lb서버상태.Appearance = Appearance8
        Me.lb서버상태.BackColor = System.Drawing.Color.Transparent
        Me.lb서버상태.FlatMode = True
        Me.lb서버상태.Location = New System.Drawing.Point(236, 28)
        Me.lb서버상태.Name = "lb서버상태"
        Me.lb서버상태.Size = New System.Drawing.Size(88, 16)
        Me.lb서버상태.TabIndex = 11
        '
        'lb서버종류
        '
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.lb서버종류.Appearance = Appearance9
        Me.lb서버종류.BackColor = System.Drawing.Color.Transparent
        Me.lb서버종류.FlatMode = True
        Me.lb서버종류.Location = New System.Drawing.Point(76, 8)
        Me.lb서버종류.Name = "lb서버종류"
        Me.lb서버종류.Size = New System.Drawing.Size(268, 16)
        Me.lb서버종류.TabIndex = 14
        '
        'UltraLabel11
        '
        Appearance10.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel11.Appearance = Appearance10
        Me.UltraLabel11.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel11.FlatMode = True
        Me.UltraLabel11.Location = New System.Drawing.Point(12, 8)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(64, 16)
        Me.UltraLabel11.TabIndex = 13
        Me.UltraLabel11.Text = "서버종류:"
        '
        'UltraLabel10
        '
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel10.Appearance = Appearance11
        Me.UltraLabel10.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel10.FlatMode = True
        Me.UltraLabel10.Location = New System.Drawing.Point(12, 28)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(64, 16)
        Me.UltraLabel10.TabIndex = 8
        Me.UltraLabel10.Text = "서버버전:"
        '
        'lb서버버전
        '
        Appearance12.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.lb서버버전.Appearance = Appearance12
        Me.lb서버버전.BackColor = System.Drawing.Color.Transparent
        Me.lb서버버전.FlatMode = True
        Me.lb서버버전.Location = New System.Drawing.Point(76, 28)
        Me.lb서버버전.Name = "lb서버버전"
        Me.lb서버버전.Size = New System.Drawing.Size(88, 16)
        Me.lb서버버전.TabIndex = 7
        '
        'UltraLabel12
        '
        Appearance13.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel12.Appearance = Appearance13
        Me.UltraLabel12.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel12.FlatMode = True
        Me.UltraLabel12.Location = New System.Drawing.Point(368, 8)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(52, 16)
        Me.UltraLabel12.TabIndex = 10
        Me.UltraLabel12.Text = "Driver:"
        '
        'lb드라이버
        '
        Appearance14.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.lb드라이버.Appearance = Appearance14
        Me.lb드라이버.BackColor = System.Drawing.Color.Transparent
        Me.lb드라이버.FlatMode = True
        Me.lb드라이버.Location = New System.Drawing.Point(424, 8)
        Me.lb드라이버.Name = "lb드라이버"
        Me.lb드라이버.Size = New System.Drawing.Size(124, 16)
        Me.lb드라이버.TabIndex = 9
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn검색.Location = New System.Drawing.Point(424, 48)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 4
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(312, 48)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어.TabIndex = 3
        Me.ed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(260, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "검색어:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(336, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Client Name:"
        '
        'lbClientName
        '
        Me.lbClientName.Location = New System.Drawing.Point(424, 28)
        Me.lbClientName.Name = "lbClientName"
        Me.lbClientName.Size = New System.Drawing.Size(208, 16)
        Me.lbClientName.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 20)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "기간:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label19.Location = New System.Drawing.Point(144, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 20)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Enabled = False
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(156, 48)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 2
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Splitter3)
        Me.UltraTabPageControl1.Controls.Add(Me.spread작업로그)
        Me.UltraTabPageControl1.Controls.Add(Me.ed작업내용_작업로그)
        Me.UltraTabPageControl1.Controls.Add(Me.pnl작업로그_검색조건)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(826, 518)
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Location = New System.Drawing.Point(0, 356)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(826, 6)
        Me.Splitter3.TabIndex = 15
        Me.Splitter3.TabStop = False
        '
        'spread작업로그
        '
        Me.spread작업로그.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업로그.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread작업로그.Location = New System.Drawing.Point(0, 36)
        Me.spread작업로그.Name = "spread작업로그"
        Me.spread작업로그.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업로그_Sheet1})
        Me.spread작업로그.Size = New System.Drawing.Size(826, 326)
        Me.spread작업로그.TabIndex = 13
        Me.spread작업로그.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread작업로그_Sheet1
        '
        Me.spread작업로그_Sheet1.Reset()
        Me.spread작업로그_Sheet1.ColumnCount = 8
        Me.spread작업로그_Sheet1.RowCount = 1
        Me.spread작업로그_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
        Me.spread작업로그_Sheet1.Cells.Get(0, 1).Text = "'2006-03-28 00:00:00"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "작업일자"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "화면번호"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "작업자"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "이벤트유형"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "작업종류"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "작업내용"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "중요도"
        Me.spread작업로그_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread작업로그_Sheet1.Columns.Get(0).CellType = TextCellType94
        Me.spread작업로그_Sheet1.Columns.Get(0).Label = "ID"
        Me.spread작업로그_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(1).CellType = TextCellType95
        Me.spread작업로그_Sheet1.Columns.Get(1).Label = "작업일자"
        Me.spread작업로그_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(1).Width = 135.0!
        Me.spread작업로그_Sheet1.Columns.Get(2).CellType = TextCellType96
        Me.spread작업로그_Sheet1.Columns.Get(2).Label = "화면번호"
        Me.spread작업로그_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(3).CellType = TextCellType97
        Me.spread작업로그_Sheet1.Columns.Get(3).Label = "작업자"
        Me.spread작업로그_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(4).CellType = TextCellType98
        Me.spread작업로그_Sheet1.Columns.Get(4).Label = "이벤트유형"
        Me.spread작업로그_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(4).Width = 47.0!
        Me.spread작업로그_Sheet1.Columns.Get(5).Label = "작업종류"
        Me.spread작업로그_Sheet1.Columns.Get(5).Width = 68.0!
        Me.spread작업로그_Sheet1.Columns.Get(6).CellType = TextCellType99
        Me.spread작업로그_Sheet1.Columns.Get(6).Label = "작업내용"
        Me.spread작업로그_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.Columns.Get(6).Width = 307.0!
        Me.spread작업로그_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread작업로그_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread작업로그_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread작업로그_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업로그_Sheet1.SheetName = "Sheet1"
        '
        'ed작업내용_작업로그
        '
        Me.ed작업내용_작업로그.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ed작업내용_작업로그.Location = New System.Drawing.Point(0, 362)
        Me.ed작업내용_작업로그.Name = "ed작업내용_작업로그"
        Me.ed작업내용_작업로그.Size = New System.Drawing.Size(826, 156)
        Me.ed작업내용_작업로그.TabIndex = 14
        Me.ed작업내용_작업로그.Text = "RichTextBox1"
        '
        'pnl작업로그_검색조건
        '
        Me.pnl작업로그_검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl작업로그_검색조건.Controls.Add(Me.dt시작일자_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.btn검색_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.ed검색어_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label23)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label26)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label27)
        Me.pnl작업로그_검색조건.Controls.Add(Me.dt종료일자_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.ed최대개수_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label20)
        Me.pnl작업로그_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl작업로그_검색조건.Location = New System.Drawing.Point(0, 0)
        Me.pnl작업로그_검색조건.Name = "pnl작업로그_검색조건"
        Me.pnl작업로그_검색조건.Size = New System.Drawing.Size(826, 36)
        Me.pnl작업로그_검색조건.TabIndex = 12
        '
        'dt시작일자_작업로그
        '
        Me.dt시작일자_작업로그.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자_작업로그.Location = New System.Drawing.Point(52, 8)
        Me.dt시작일자_작업로그.Name = "dt시작일자_작업로그"
        Me.dt시작일자_작업로그.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자_작업로그.TabIndex = 1
        '
        'btn검색_작업로그
        '
        Me.btn검색_작업로그.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn검색_작업로그.Location = New System.Drawing.Point(424, 8)
        Me.btn검색_작업로그.Name = "btn검색_작업로그"
        Me.btn검색_작업로그.Size = New System.Drawing.Size(75, 24)
        Me.btn검색_작업로그.TabIndex = 4
        Me.btn검색_작업로그.Text = "검색"
        '
        'ed검색어_작업로그
        '
        Me.ed검색어_작업로그.Location = New System.Drawing.Point(312, 8)
        Me.ed검색어_작업로그.Name = "ed검색어_작업로그"
        Me.ed검색어_작업로그.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어_작업로그.TabIndex = 3
        Me.ed검색어_작업로그.Text = "TextBox1"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(260, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 20)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "검색어:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(12, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(36, 20)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "기간:"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label27.Location = New System.Drawing.Point(144, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(12, 20)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "~"
        '
        'dt종료일자_작업로그
        '
        Me.dt종료일자_작업로그.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자_작업로그.Location = New System.Drawing.Point(156, 8)
        Me.dt종료일자_작업로그.Name = "dt종료일자_작업로그"
        Me.dt종료일자_작업로그.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자_작업로그.TabIndex = 2
        '
        'ed최대개수_작업로그
        '
        Me.ed최대개수_작업로그.Location = New System.Drawing.Point(568, 8)
        Me.ed최대개수_작업로그.Name = "ed최대개수_작업로그"
        Me.ed최대개수_작업로그.Size = New System.Drawing.Size(56, 21)
        Me.ed최대개수_작업로그.TabIndex = 10
        Me.ed최대개수_작업로그.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(508, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 20)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "최대개수:"
        '
        'tp인증키
        '
        Me.tp인증키.Controls.Add(Me.llb인증키요청)
        Me.tp인증키.Controls.Add(Me.btn인증키확인)
        Me.tp인증키.Controls.Add(Me.ed인증키)
        Me.tp인증키.Controls.Add(Me.UltraLabel5)
        Me.tp인증키.Controls.Add(Me.lb인증키설명)
        Me.tp인증키.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp인증키.Name = "tp인증키"
        Me.tp인증키.Size = New System.Drawing.Size(826, 518)
        '
        'llb인증키요청
        '
        Me.llb인증키요청.BackColor = System.Drawing.Color.Transparent
        Me.llb인증키요청.Location = New System.Drawing.Point(16, 88)
        Me.llb인증키요청.Name = "llb인증키요청"
        Me.llb인증키요청.Size = New System.Drawing.Size(104, 16)
        Me.llb인증키요청.TabIndex = 15
        Me.llb인증키요청.TabStop = True
        Me.llb인증키요청.Text = "개인인증키 요청"
        '
        'btn인증키확인
        '
        Me.btn인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn인증키확인.Location = New System.Drawing.Point(508, 80)
        Me.btn인증키확인.Name = "btn인증키확인"
        Me.btn인증키확인.Size = New System.Drawing.Size(108, 24)
        Me.btn인증키확인.TabIndex = 12
        Me.btn인증키확인.Text = "인증키 확인"
        Me.ToolTip1.SetToolTip(Me.btn인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'ed인증키
        '
        Me.ed인증키.Location = New System.Drawing.Point(16, 44)
        Me.ed인증키.Multiline = True
        Me.ed인증키.Name = "ed인증키"
        Me.ed인증키.Size = New System.Drawing.Size(600, 36)
        Me.ed인증키.TabIndex = 10
        Me.ed인증키.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed인증키, "부여 받은 인증키는 설정 메뉴의 환경설정 화면에서 등록할 수 있습니다.")
        '
        'UltraLabel5
        '
        Appearance15.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel5.Appearance = Appearance15
        Me.UltraLabel5.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel5.FlatMode = True
        Me.UltraLabel5.Location = New System.Drawing.Point(16, 20)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel5.TabIndex = 9
        Me.UltraLabel5.Text = "인증키:"
        '
        'lb인증키설명
        '
        Appearance16.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance16.ForeColor = System.Drawing.Color.White
        Appearance16.TextVAlign = Infragistics.Win.VAlign.Middle
        Me.lb인증키설명.Appearance = Appearance16
        Me.lb인증키설명.BackColor = System.Drawing.Color.RoyalBlue
        Me.lb인증키설명.FlatMode = True
        Me.lb인증키설명.Location = New System.Drawing.Point(80, 8)
        Me.lb인증키설명.Name = "lb인증키설명"
        Me.lb인증키설명.Size = New System.Drawing.Size(536, 32)
        Me.lb인증키설명.TabIndex = 8
        Me.lb인증키설명.Text = "인증키를 등록하지 않으면 [엑셀파일저장] 기능을 사용할 수  없으며, 인증키가 없거나 사업자용 인증키가 아닌 경우 출력물에 " & Chr(34) & "만상" & Chr(34) & " 스탬프가 표시됩니다."
        '
        'tpTest
        '
        Me.tpTest.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTest.Name = "tpTest"
        Me.tpTest.Size = New System.Drawing.Size(826, 518)
        Me.tpTest.Tag = "Test"
        '
        'tpDebug
        '
        Me.tpDebug.Controls.Add(Me.lboDebug)
        Me.tpDebug.Controls.Add(Me.Panel2)
        Me.tpDebug.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDebug.Name = "tpDebug"
        Me.tpDebug.Size = New System.Drawing.Size(826, 518)
        Me.tpDebug.Tag = "Debug"
        '
        'lboDebug
        '
        Me.lboDebug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboDebug.HorizontalScrollbar = True
        Me.lboDebug.ItemHeight = 12
        Me.lboDebug.Location = New System.Drawing.Point(0, 0)
        Me.lboDebug.Name = "lboDebug"
        Me.lboDebug.ScrollAlwaysVisible = True
        Me.lboDebug.Size = New System.Drawing.Size(826, 424)
        Me.lboDebug.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRQLOGOUT)
        Me.Panel2.Controls.Add(Me.btnRQCHKANO)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 430)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(826, 88)
        Me.Panel2.TabIndex = 2
        '
        'btnRQLOGOUT
        '
        Me.btnRQLOGOUT.Location = New System.Drawing.Point(20, 16)
        Me.btnRQLOGOUT.Name = "btnRQLOGOUT"
        Me.btnRQLOGOUT.TabIndex = 0
        Me.btnRQLOGOUT.Text = "RQLOGOUT"
        '
        'btnRQCHKANO
        '
        Me.btnRQCHKANO.Location = New System.Drawing.Point(108, 16)
    End Sub

#End Region


End Class
