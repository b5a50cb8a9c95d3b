Partial Public Class SalesOrderForm
    Inherits System.Windows.Forms.Form

    '주의: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    'Form.vb에서는 이것을 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesOrderForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType36 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType37 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType38 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType39 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType40 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType41 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType42 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType43 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType44 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType45 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.spreadProducts_Sheet1.Columns.Get(455).CellType = TextCellType1
        Me.spreadProducts_Sheet1.Columns.Get(456).CellType = TextCellType2
        Me.spreadProducts_Sheet1.Columns.Get(457).CellType = TextCellType3
        Me.spreadProducts_Sheet1.Columns.Get(458).CellType = TextCellType4
        Me.spreadProducts_Sheet1.Columns.Get(459).CellType = TextCellType5
        Me.spreadProducts_Sheet1.Columns.Get(460).CellType = TextCellType6
        Me.spreadProducts_Sheet1.Columns.Get(461).CellType = TextCellType7
        Me.spreadProducts_Sheet1.Columns.Get(462).CellType = TextCellType8
        Me.spreadProducts_Sheet1.Columns.Get(463).CellType = TextCellType9
        Me.spreadProducts_Sheet1.Columns.Get(464).CellType = TextCellType10
        Me.spreadProducts_Sheet1.Columns.Get(465).CellType = TextCellType11
        Me.spreadProducts_Sheet1.Columns.Get(466).CellType = TextCellType12
        Me.spreadProducts_Sheet1.Columns.Get(467).CellType = TextCellType13
        Me.spreadProducts_Sheet1.Columns.Get(468).CellType = TextCellType14
        Me.spreadProducts_Sheet1.Columns.Get(469).CellType = TextCellType15
        Me.spreadProducts_Sheet1.Columns.Get(470).CellType = TextCellType16
        Me.spreadProducts_Sheet1.Columns.Get(471).CellType = TextCellType17
        Me.spreadProducts_Sheet1.Columns.Get(472).CellType = TextCellType18
        Me.spreadProducts_Sheet1.Columns.Get(473).CellType = TextCellType19
        Me.spreadProducts_Sheet1.Columns.Get(474).CellType = TextCellType20
        Me.spreadProducts_Sheet1.Columns.Get(475).CellType = TextCellType21
        Me.spreadProducts_Sheet1.Columns.Get(476).CellType = TextCellType22
        Me.spreadProducts_Sheet1.Columns.Get(477).CellType = TextCellType23
        Me.spreadProducts_Sheet1.Columns.Get(478).CellType = TextCellType24
        Me.spreadProducts_Sheet1.Columns.Get(479).CellType = TextCellType25
        Me.spreadProducts_Sheet1.Columns.Get(480).CellType = TextCellType26
        Me.spreadProducts_Sheet1.Columns.Get(481).CellType = TextCellType27
        Me.spreadProducts_Sheet1.Columns.Get(482).CellType = TextCellType28
        Me.spreadProducts_Sheet1.Columns.Get(483).CellType = TextCellType29
        Me.spreadProducts_Sheet1.Columns.Get(484).CellType = TextCellType30
        Me.spreadProducts_Sheet1.Columns.Get(485).CellType = TextCellType31
        Me.spreadProducts_Sheet1.Columns.Get(486).CellType = TextCellType32
        Me.spreadProducts_Sheet1.Columns.Get(487).CellType = TextCellType33
        Me.spreadProducts_Sheet1.Columns.Get(488).CellType = TextCellType34
        Me.spreadProducts_Sheet1.Columns.Get(489).CellType = TextCellType35
        Me.spreadProducts_Sheet1.Columns.Get(490).CellType = TextCellType36
        Me.spreadProducts_Sheet1.Columns.Get(491).CellType = TextCellType37
        Me.spreadProducts_Sheet1.Columns.Get(492).CellType = TextCellType38
        Me.spreadProducts_Sheet1.Columns.Get(493).CellType = TextCellType39
        Me.spreadProducts_Sheet1.Columns.Get(494).CellType = TextCellType40
        Me.spreadProducts_Sheet1.Columns.Get(495).CellType = TextCellType41
        Me.spreadProducts_Sheet1.Columns.Get(496).CellType = TextCellType42
        Me.spreadProducts_Sheet1.Columns.Get(497).CellType = TextCellType43
        Me.spreadProducts_Sheet1.Columns.Get(498).CellType = TextCellType44
        Me.spreadProducts_Sheet1.Columns.Get(499).CellType = TextCellType45
        Me.spreadProducts_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spreadProducts_Sheet1.SheetName = "Sheet1"
        '
        'chk택배비원가재계산
        '
        Me.chk택배비원가재계산.Location = New System.Drawing.Point(856, 8)
        Me.chk택배비원가재계산.Name = "chk택배비원가재계산"
        Me.chk택배비원가재계산.Size = New System.Drawing.Size(148, 24)
        Me.chk택배비원가재계산.TabIndex = 30
        Me.chk택배비원가재계산.Text = "택배비 원가 재계산"
        Me.chk택배비원가재계산.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(860, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "택배비 명칭:"
        Me.Label10.Visible = False
        '
        'ed택배비명칭
        '
        Me.ed택배비명칭.Location = New System.Drawing.Point(948, 32)
        Me.ed택배비명칭.Name = "ed택배비명칭"
        Me.ed택배비명칭.Size = New System.Drawing.Size(96, 21)
        Me.ed택배비명칭.TabIndex = 31
        Me.ed택배비명칭.Text = "택배비"
        Me.ed택배비명칭.Visible = False
        '
        'frm2820
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1192, 713)
        Me.Controls.Add(Me.spreadProducts)
        Me.Controls.Add(Me.spread매출주문서)
        Me.Controls.Add(Me.splitterTemp)
        Me.Controls.Add(Me.spreadPreload)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.spread매출상품)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lb승인처리방법)
        Me.Controls.Add(Me._frm2820_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2820_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2820_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2820_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2820"
        Me.Text = Me.SCR_ID
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb주문상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ucb배송방법, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb거래구분, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadProducts_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
