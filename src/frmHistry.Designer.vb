<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistry
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistry))
        Me.txbHistry = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRecalc = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmNextCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmContinuity = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMplus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMminus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMemClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMemReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmViewChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCopy = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSelectRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDelSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAmsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbOption = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmFontName = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameMsuig = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameMspg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameMspm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameMsm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontNameOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSize13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontSizeOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontStile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontStyleRegular = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontStyleBold = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFontStyleItalic = New System.Windows.Forms.ToolStripMenuItem()
        Me.txbNumber = New System.Windows.Forms.TextBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txbHistry
        '
        Me.txbHistry.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbHistry.Location = New System.Drawing.Point(0, 63)
        Me.txbHistry.MaxLength = 0
        Me.txbHistry.Multiline = True
        Me.txbHistry.Name = "txbHistry"
        Me.txbHistry.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbHistry.Size = New System.Drawing.Size(234, 229)
        Me.txbHistry.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbClose, Me.ToolStripSeparator1, Me.tsbRecalc, Me.ToolStripSeparator2, Me.tsbCopy, Me.tsbOption})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(234, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(37, 22)
        Me.tsbClose.Text = "戻る"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRecalc
        '
        Me.tsbRecalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbRecalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNextCalc, Me.tsmContinuity, Me.tsmTotal, Me.ToolStripSeparator4, Me.tsmMplus, Me.tsmMminus, Me.tsmMemClear, Me.tsmMemReturn, Me.ToolStripSeparator5, Me.tsmViewChange, Me.tsmViewClear})
        Me.tsbRecalc.Image = CType(resources.GetObject("tsbRecalc.Image"), System.Drawing.Image)
        Me.tsbRecalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRecalc.Name = "tsbRecalc"
        Me.tsbRecalc.Size = New System.Drawing.Size(53, 22)
        Me.tsbRecalc.Text = "計算"
        '
        'tsmNextCalc
        '
        Me.tsmNextCalc.Name = "tsmNextCalc"
        Me.tsmNextCalc.Size = New System.Drawing.Size(164, 22)
        Me.tsmNextCalc.Text = "次計算"
        '
        'tsmContinuity
        '
        Me.tsmContinuity.Name = "tsmContinuity"
        Me.tsmContinuity.Size = New System.Drawing.Size(164, 22)
        Me.tsmContinuity.Text = "連続計算"
        '
        'tsmTotal
        '
        Me.tsmTotal.Name = "tsmTotal"
        Me.tsmTotal.Size = New System.Drawing.Size(164, 22)
        Me.tsmTotal.Text = "合計"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'tsmMplus
        '
        Me.tsmMplus.Name = "tsmMplus"
        Me.tsmMplus.Size = New System.Drawing.Size(164, 22)
        Me.tsmMplus.Text = "Ｍ＋"
        '
        'tsmMminus
        '
        Me.tsmMminus.Name = "tsmMminus"
        Me.tsmMminus.Size = New System.Drawing.Size(164, 22)
        Me.tsmMminus.Text = "Ｍ－"
        '
        'tsmMemClear
        '
        Me.tsmMemClear.Name = "tsmMemClear"
        Me.tsmMemClear.Size = New System.Drawing.Size(164, 22)
        Me.tsmMemClear.Text = "ＭＣ"
        '
        'tsmMemReturn
        '
        Me.tsmMemReturn.Name = "tsmMemReturn"
        Me.tsmMemReturn.Size = New System.Drawing.Size(164, 22)
        Me.tsmMemReturn.Text = "ＭＲ"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(161, 6)
        '
        'tsmViewChange
        '
        Me.tsmViewChange.Name = "tsmViewChange"
        Me.tsmViewChange.Size = New System.Drawing.Size(164, 22)
        Me.tsmViewChange.Text = "表示形式変更"
        '
        'tsmViewClear
        '
        Me.tsmViewClear.Name = "tsmViewClear"
        Me.tsmViewClear.Size = New System.Drawing.Size(164, 22)
        Me.tsmViewClear.Text = "表示初期化"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbCopy
        '
        Me.tsbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCut, Me.tsmPaste, Me.tsmSelectRow, Me.tsmSelectAll, Me.ToolStripSeparator3, Me.tsmDelSelect, Me.tsmDelAll, Me.ToolStripSeparator6, Me.tsmAmsCopy})
        Me.tsbCopy.Image = CType(resources.GetObject("tsbCopy.Image"), System.Drawing.Image)
        Me.tsbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCopy.Name = "tsbCopy"
        Me.tsbCopy.Size = New System.Drawing.Size(53, 22)
        Me.tsbCopy.Text = "複写"
        '
        'tsmCut
        '
        Me.tsmCut.Name = "tsmCut"
        Me.tsmCut.Size = New System.Drawing.Size(164, 22)
        Me.tsmCut.Text = "切取"
        '
        'tsmPaste
        '
        Me.tsmPaste.Name = "tsmPaste"
        Me.tsmPaste.Size = New System.Drawing.Size(164, 22)
        Me.tsmPaste.Text = "貼付"
        '
        'tsmSelectRow
        '
        Me.tsmSelectRow.Name = "tsmSelectRow"
        Me.tsmSelectRow.Size = New System.Drawing.Size(164, 22)
        Me.tsmSelectRow.Text = "行選択"
        '
        'tsmSelectAll
        '
        Me.tsmSelectAll.Name = "tsmSelectAll"
        Me.tsmSelectAll.Size = New System.Drawing.Size(164, 22)
        Me.tsmSelectAll.Text = "すべて選択"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'tsmDelSelect
        '
        Me.tsmDelSelect.Name = "tsmDelSelect"
        Me.tsmDelSelect.Size = New System.Drawing.Size(164, 22)
        Me.tsmDelSelect.Text = "選択範囲削除"
        '
        'tsmDelAll
        '
        Me.tsmDelAll.Name = "tsmDelAll"
        Me.tsmDelAll.Size = New System.Drawing.Size(164, 22)
        Me.tsmDelAll.Text = "すべて削除"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(161, 6)
        '
        'tsmAmsCopy
        '
        Me.tsmAmsCopy.Name = "tsmAmsCopy"
        Me.tsmAmsCopy.Size = New System.Drawing.Size(164, 22)
        Me.tsmAmsCopy.Text = "結果複写"
        '
        'tsbOption
        '
        Me.tsbOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFontName, Me.tsmFontSize, Me.tsmFontStile})
        Me.tsbOption.Image = CType(resources.GetObject("tsbOption.Image"), System.Drawing.Image)
        Me.tsbOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOption.Name = "tsbOption"
        Me.tsbOption.Size = New System.Drawing.Size(53, 22)
        Me.tsbOption.Text = "設定"
        '
        'tsmFontName
        '
        Me.tsmFontName.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFontNameMsuig, Me.tsmFontNameMspg, Me.tsmFontNameMspm, Me.tsmFontNameMsg, Me.tsmFontNameMsm, Me.tsmFontNameOther})
        Me.tsmFontName.Name = "tsmFontName"
        Me.tsmFontName.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontName.Text = "フォント名"
        '
        'tsmFontNameMsuig
        '
        Me.tsmFontNameMsuig.Name = "tsmFontNameMsuig"
        Me.tsmFontNameMsuig.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameMsuig.Text = "MS UI Gothic"
        '
        'tsmFontNameMspg
        '
        Me.tsmFontNameMspg.Name = "tsmFontNameMspg"
        Me.tsmFontNameMspg.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameMspg.Text = "ＭＳ Ｐゴシック"
        '
        'tsmFontNameMspm
        '
        Me.tsmFontNameMspm.Name = "tsmFontNameMspm"
        Me.tsmFontNameMspm.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameMspm.Text = "ＭＳ Ｐ明朝"
        '
        'tsmFontNameMsg
        '
        Me.tsmFontNameMsg.Name = "tsmFontNameMsg"
        Me.tsmFontNameMsg.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameMsg.Text = "ＭＳ ゴシック"
        '
        'tsmFontNameMsm
        '
        Me.tsmFontNameMsm.Name = "tsmFontNameMsm"
        Me.tsmFontNameMsm.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameMsm.Text = "ＭＳ 明朝"
        '
        'tsmFontNameOther
        '
        Me.tsmFontNameOther.Name = "tsmFontNameOther"
        Me.tsmFontNameOther.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontNameOther.Text = "その他"
        '
        'tsmFontSize
        '
        Me.tsmFontSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFontSize9, Me.tsmFontSize10, Me.tsmFontSize11, Me.tsmFontSize12, Me.tsmFontSize13, Me.tsmFontSizeOther})
        Me.tsmFontSize.Name = "tsmFontSize"
        Me.tsmFontSize.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontSize.Text = "フォントサイズ"
        '
        'tsmFontSize9
        '
        Me.tsmFontSize9.Name = "tsmFontSize9"
        Me.tsmFontSize9.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSize9.Text = "9"
        '
        'tsmFontSize10
        '
        Me.tsmFontSize10.Name = "tsmFontSize10"
        Me.tsmFontSize10.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSize10.Text = "10"
        '
        'tsmFontSize11
        '
        Me.tsmFontSize11.Name = "tsmFontSize11"
        Me.tsmFontSize11.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSize11.Text = "11"
        '
        'tsmFontSize12
        '
        Me.tsmFontSize12.Name = "tsmFontSize12"
        Me.tsmFontSize12.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSize12.Text = "12"
        '
        'tsmFontSize13
        '
        Me.tsmFontSize13.Name = "tsmFontSize13"
        Me.tsmFontSize13.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSize13.Text = "13"
        '
        'tsmFontSizeOther
        '
        Me.tsmFontSizeOther.Name = "tsmFontSizeOther"
        Me.tsmFontSizeOther.Size = New System.Drawing.Size(112, 22)
        Me.tsmFontSizeOther.Text = "その他"
        '
        'tsmFontStile
        '
        Me.tsmFontStile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFontStyleRegular, Me.tsmFontStyleBold, Me.tsmFontStyleItalic})
        Me.tsmFontStile.Name = "tsmFontStile"
        Me.tsmFontStile.Size = New System.Drawing.Size(160, 22)
        Me.tsmFontStile.Text = "フォントスタイル"
        '
        'tsmFontStyleRegular
        '
        Me.tsmFontStyleRegular.Name = "tsmFontStyleRegular"
        Me.tsmFontStyleRegular.Size = New System.Drawing.Size(104, 22)
        Me.tsmFontStyleRegular.Text = "標準"
        '
        'tsmFontStyleBold
        '
        Me.tsmFontStyleBold.Name = "tsmFontStyleBold"
        Me.tsmFontStyleBold.Size = New System.Drawing.Size(104, 22)
        Me.tsmFontStyleBold.Text = "太字"
        '
        'tsmFontStyleItalic
        '
        Me.tsmFontStyleItalic.Name = "tsmFontStyleItalic"
        Me.tsmFontStyleItalic.Size = New System.Drawing.Size(104, 22)
        Me.tsmFontStyleItalic.Text = "斜体"
        '
        'txbNumber
        '
        Me.txbNumber.BackColor = System.Drawing.Color.White
        Me.txbNumber.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txbNumber.ForeColor = System.Drawing.Color.Black
        Me.txbNumber.Location = New System.Drawing.Point(0, 28)
        Me.txbNumber.MaxLength = 1000
        Me.txbNumber.Multiline = True
        Me.txbNumber.Name = "txbNumber"
        Me.txbNumber.ReadOnly = True
        Me.txbNumber.Size = New System.Drawing.Size(234, 29)
        Me.txbNumber.TabIndex = 56
        Me.txbNumber.TabStop = False
        Me.txbNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txbNumber.WordWrap = False
        '
        'frmHistry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(234, 295)
        Me.Controls.Add(Me.txbNumber)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txbHistry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Name = "frmHistry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "履歴"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txbHistry As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbRecalc As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCopy As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmNextCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txbNumber As System.Windows.Forms.TextBox
    Friend WithEvents tsmMplus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMminus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMemClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMemReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAmsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmContinuity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbOption As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmFontName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameMspg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameMspm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameMsg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameMsm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSize13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontSizeOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontStile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontStyleRegular As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontStyleBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontStyleItalic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameMsuig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFontNameOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSelectRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelSelect As System.Windows.Forms.ToolStripMenuItem
End Class
