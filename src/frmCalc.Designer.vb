<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalc
    Inherits System.Windows.Forms.Form

    ' フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalc))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbClose = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbHistry = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmMemView = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbCopy = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbOption = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmEndChar = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndCharComma = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndCharApos = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndNumber3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEndNumber4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRegist = New System.Windows.Forms.ToolStripMenuItem
        Me.lblMem = New System.Windows.Forms.Label
        Me.lblMark = New System.Windows.Forms.Label
        Me.btnPlusMinus = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnPercent = New System.Windows.Forms.Button
        Me.btnAllClear = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnEqual = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnPlus = New System.Windows.Forms.Button
        Me.btnMultiple = New System.Windows.Forms.Button
        Me.btnDivide = New System.Windows.Forms.Button
        Me.btnPeriod = New System.Windows.Forms.Button
        Me.btnMplus = New System.Windows.Forms.Button
        Me.btnMminus = New System.Windows.Forms.Button
        Me.btnMr = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btnMc = New System.Windows.Forms.Button
        Me.btnHms = New System.Windows.Forms.Button
        Me.txbNumber = New System.Windows.Forms.TextBox
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbClose, Me.ToolStripSeparator1, Me.tsbHistry, Me.tsbCopy, Me.ToolStripSeparator2, Me.tsbOption})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(234, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(41, 22)
        Me.tsbClose.Text = "終了"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbHistry
        '
        Me.tsbHistry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbHistry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMemView})
        Me.tsbHistry.Image = CType(resources.GetObject("tsbHistry.Image"), System.Drawing.Image)
        Me.tsbHistry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistry.Name = "tsbHistry"
        Me.tsbHistry.Size = New System.Drawing.Size(53, 22)
        Me.tsbHistry.Text = "履歴"
        '
        'tsmMemView
        '
        Me.tsmMemView.Name = "tsmMemView"
        Me.tsmMemView.Size = New System.Drawing.Size(152, 22)
        Me.tsmMemView.Text = "メモリー"
        '
        'tsbCopy
        '
        Me.tsbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPaste})
        Me.tsbCopy.Image = CType(resources.GetObject("tsbCopy.Image"), System.Drawing.Image)
        Me.tsbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCopy.Name = "tsbCopy"
        Me.tsbCopy.Size = New System.Drawing.Size(53, 22)
        Me.tsbCopy.Text = "複写"
        '
        'tsmPaste
        '
        Me.tsmPaste.Name = "tsmPaste"
        Me.tsmPaste.Size = New System.Drawing.Size(104, 22)
        Me.tsmPaste.Text = "貼付"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbOption
        '
        Me.tsbOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEndChar, Me.tsmEndNumber, Me.ToolStripSeparator3, Me.tsmRegist})
        Me.tsbOption.Image = CType(resources.GetObject("tsbOption.Image"), System.Drawing.Image)
        Me.tsbOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOption.Name = "tsbOption"
        Me.tsbOption.Size = New System.Drawing.Size(53, 19)
        Me.tsbOption.Text = "設定"
        '
        'tsmEndChar
        '
        Me.tsmEndChar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEndCharComma, Me.tsmEndCharApos})
        Me.tsmEndChar.Name = "tsmEndChar"
        Me.tsmEndChar.Size = New System.Drawing.Size(134, 22)
        Me.tsmEndChar.Text = "区切文字"
        '
        'tsmEndCharComma
        '
        Me.tsmEndCharComma.Name = "tsmEndCharComma"
        Me.tsmEndCharComma.Size = New System.Drawing.Size(166, 22)
        Me.tsmEndCharComma.Text = "コンマ(，)"
        '
        'tsmEndCharApos
        '
        Me.tsmEndCharApos.Name = "tsmEndCharApos"
        Me.tsmEndCharApos.Size = New System.Drawing.Size(166, 22)
        Me.tsmEndCharApos.Text = "アポストロフィ(’)"
        '
        'tsmEndNumber
        '
        Me.tsmEndNumber.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEndNumber3, Me.tsmEndNumber4})
        Me.tsmEndNumber.Name = "tsmEndNumber"
        Me.tsmEndNumber.Size = New System.Drawing.Size(134, 22)
        Me.tsmEndNumber.Text = "区切桁数"
        '
        'tsmEndNumber3
        '
        Me.tsmEndNumber3.Name = "tsmEndNumber3"
        Me.tsmEndNumber3.Size = New System.Drawing.Size(97, 22)
        Me.tsmEndNumber3.Text = "3桁"
        '
        'tsmEndNumber4
        '
        Me.tsmEndNumber4.Name = "tsmEndNumber4"
        Me.tsmEndNumber4.Size = New System.Drawing.Size(97, 22)
        Me.tsmEndNumber4.Text = "4桁"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(131, 6)
        '
        'tsmRegist
        '
        Me.tsmRegist.Name = "tsmRegist"
        Me.tsmRegist.Size = New System.Drawing.Size(134, 22)
        Me.tsmRegist.Text = "登録"
        '
        'lblMem
        '
        Me.lblMem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMem.ForeColor = System.Drawing.Color.Black
        Me.lblMem.Location = New System.Drawing.Point(180, 63)
        Me.lblMem.Name = "lblMem"
        Me.lblMem.Size = New System.Drawing.Size(19, 17)
        Me.lblMem.TabIndex = 29
        Me.lblMem.Text = "M"
        Me.lblMem.Visible = False
        '
        'lblMark
        '
        Me.lblMark.Font = New System.Drawing.Font("ＭＳ ゴシック", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblMark.ForeColor = System.Drawing.Color.Black
        Me.lblMark.Location = New System.Drawing.Point(180, 63)
        Me.lblMark.Name = "lblMark"
        Me.lblMark.Size = New System.Drawing.Size(45, 26)
        Me.lblMark.TabIndex = 30
        Me.lblMark.Text = "＋"
        Me.lblMark.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnPlusMinus
        '
        Me.btnPlusMinus.BackColor = System.Drawing.Color.Silver
        Me.btnPlusMinus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnPlusMinus.ForeColor = System.Drawing.Color.Blue
        Me.btnPlusMinus.Location = New System.Drawing.Point(123, 127)
        Me.btnPlusMinus.Name = "btnPlusMinus"
        Me.btnPlusMinus.Size = New System.Drawing.Size(45, 26)
        Me.btnPlusMinus.TabIndex = 47
        Me.btnPlusMinus.Text = "+/-"
        Me.btnPlusMinus.UseVisualStyleBackColor = False
        '
        'btnUndo
        '
        Me.btnUndo.BackColor = System.Drawing.Color.Silver
        Me.btnUndo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnUndo.ForeColor = System.Drawing.Color.Blue
        Me.btnUndo.Location = New System.Drawing.Point(9, 127)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(45, 26)
        Me.btnUndo.TabIndex = 45
        Me.btnUndo.Text = "→"
        Me.btnUndo.UseVisualStyleBackColor = False
        '
        'btnPercent
        '
        Me.btnPercent.BackColor = System.Drawing.Color.Silver
        Me.btnPercent.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnPercent.ForeColor = System.Drawing.Color.Blue
        Me.btnPercent.Location = New System.Drawing.Point(66, 127)
        Me.btnPercent.Name = "btnPercent"
        Me.btnPercent.Size = New System.Drawing.Size(45, 26)
        Me.btnPercent.TabIndex = 46
        Me.btnPercent.Text = "％"
        Me.btnPercent.UseVisualStyleBackColor = False
        '
        'btnAllClear
        '
        Me.btnAllClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAllClear.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAllClear.ForeColor = System.Drawing.Color.White
        Me.btnAllClear.Location = New System.Drawing.Point(9, 63)
        Me.btnAllClear.Name = "btnAllClear"
        Me.btnAllClear.Size = New System.Drawing.Size(45, 26)
        Me.btnAllClear.TabIndex = 53
        Me.btnAllClear.Text = "ＡＣ"
        Me.btnAllClear.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Gray
        Me.btnClear.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(66, 63)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(45, 26)
        Me.btnClear.TabIndex = 54
        Me.btnClear.Text = "Ｃ"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnEqual
        '
        Me.btnEqual.BackColor = System.Drawing.Color.Silver
        Me.btnEqual.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnEqual.ForeColor = System.Drawing.Color.Blue
        Me.btnEqual.Location = New System.Drawing.Point(123, 263)
        Me.btnEqual.Name = "btnEqual"
        Me.btnEqual.Size = New System.Drawing.Size(45, 26)
        Me.btnEqual.TabIndex = 31
        Me.btnEqual.Text = "＝"
        Me.btnEqual.UseVisualStyleBackColor = False
        '
        'btnMinus
        '
        Me.btnMinus.BackColor = System.Drawing.Color.Silver
        Me.btnMinus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnMinus.ForeColor = System.Drawing.Color.Blue
        Me.btnMinus.Location = New System.Drawing.Point(180, 232)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(45, 26)
        Me.btnMinus.TabIndex = 36
        Me.btnMinus.Text = "－"
        Me.btnMinus.UseVisualStyleBackColor = False
        '
        'btnPlus
        '
        Me.btnPlus.BackColor = System.Drawing.Color.Silver
        Me.btnPlus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnPlus.ForeColor = System.Drawing.Color.Blue
        Me.btnPlus.Location = New System.Drawing.Point(180, 263)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(45, 26)
        Me.btnPlus.TabIndex = 32
        Me.btnPlus.Text = "＋"
        Me.btnPlus.UseVisualStyleBackColor = False
        '
        'btnMultiple
        '
        Me.btnMultiple.BackColor = System.Drawing.Color.Silver
        Me.btnMultiple.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnMultiple.ForeColor = System.Drawing.Color.Blue
        Me.btnMultiple.Location = New System.Drawing.Point(180, 200)
        Me.btnMultiple.Name = "btnMultiple"
        Me.btnMultiple.Size = New System.Drawing.Size(45, 26)
        Me.btnMultiple.TabIndex = 40
        Me.btnMultiple.Text = "×"
        Me.btnMultiple.UseVisualStyleBackColor = False
        '
        'btnDivide
        '
        Me.btnDivide.BackColor = System.Drawing.Color.Silver
        Me.btnDivide.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnDivide.ForeColor = System.Drawing.Color.Blue
        Me.btnDivide.Location = New System.Drawing.Point(180, 168)
        Me.btnDivide.Name = "btnDivide"
        Me.btnDivide.Size = New System.Drawing.Size(45, 26)
        Me.btnDivide.TabIndex = 44
        Me.btnDivide.Text = "÷"
        Me.btnDivide.UseVisualStyleBackColor = False
        '
        'btnPeriod
        '
        Me.btnPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPeriod.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnPeriod.Location = New System.Drawing.Point(66, 263)
        Me.btnPeriod.Name = "btnPeriod"
        Me.btnPeriod.Size = New System.Drawing.Size(45, 26)
        Me.btnPeriod.TabIndex = 28
        Me.btnPeriod.Text = "．"
        Me.btnPeriod.UseVisualStyleBackColor = False
        '
        'btnMplus
        '
        Me.btnMplus.BackColor = System.Drawing.Color.Blue
        Me.btnMplus.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMplus.ForeColor = System.Drawing.Color.White
        Me.btnMplus.Location = New System.Drawing.Point(180, 95)
        Me.btnMplus.Name = "btnMplus"
        Me.btnMplus.Size = New System.Drawing.Size(45, 26)
        Me.btnMplus.TabIndex = 52
        Me.btnMplus.Text = "Ｍ＋"
        Me.btnMplus.UseVisualStyleBackColor = False
        '
        'btnMminus
        '
        Me.btnMminus.BackColor = System.Drawing.Color.Blue
        Me.btnMminus.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMminus.ForeColor = System.Drawing.Color.White
        Me.btnMminus.Location = New System.Drawing.Point(123, 95)
        Me.btnMminus.Name = "btnMminus"
        Me.btnMminus.Size = New System.Drawing.Size(45, 26)
        Me.btnMminus.TabIndex = 51
        Me.btnMminus.Text = "Ｍ－"
        Me.btnMminus.UseVisualStyleBackColor = False
        '
        'btnMr
        '
        Me.btnMr.BackColor = System.Drawing.Color.Blue
        Me.btnMr.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMr.ForeColor = System.Drawing.Color.White
        Me.btnMr.Location = New System.Drawing.Point(66, 95)
        Me.btnMr.Name = "btnMr"
        Me.btnMr.Size = New System.Drawing.Size(45, 26)
        Me.btnMr.TabIndex = 50
        Me.btnMr.Text = "ＭＲ"
        Me.btnMr.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn0.Location = New System.Drawing.Point(9, 263)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(45, 26)
        Me.btn0.TabIndex = 27
        Me.btn0.Text = "０"
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn9.Location = New System.Drawing.Point(123, 168)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(45, 26)
        Me.btn9.TabIndex = 43
        Me.btn9.Text = "９"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn8.Location = New System.Drawing.Point(66, 168)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(45, 26)
        Me.btn8.TabIndex = 42
        Me.btn8.Text = "８"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn7.Location = New System.Drawing.Point(9, 168)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(45, 26)
        Me.btn7.TabIndex = 41
        Me.btn7.Text = "７"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn6.Location = New System.Drawing.Point(123, 200)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(45, 26)
        Me.btn6.TabIndex = 39
        Me.btn6.Text = "６"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn5.Location = New System.Drawing.Point(66, 200)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(45, 26)
        Me.btn5.TabIndex = 38
        Me.btn5.Text = "５"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn4.Location = New System.Drawing.Point(9, 200)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(45, 26)
        Me.btn4.TabIndex = 37
        Me.btn4.Text = "４"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn3.Location = New System.Drawing.Point(123, 232)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(45, 26)
        Me.btn3.TabIndex = 35
        Me.btn3.Text = "３"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn2.Location = New System.Drawing.Point(66, 232)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(45, 26)
        Me.btn2.TabIndex = 34
        Me.btn2.Text = "２"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btn1.Location = New System.Drawing.Point(9, 232)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(45, 26)
        Me.btn1.TabIndex = 33
        Me.btn1.Text = "１"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnMc
        '
        Me.btnMc.BackColor = System.Drawing.Color.Blue
        Me.btnMc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMc.ForeColor = System.Drawing.Color.White
        Me.btnMc.Location = New System.Drawing.Point(9, 95)
        Me.btnMc.Name = "btnMc"
        Me.btnMc.Size = New System.Drawing.Size(45, 26)
        Me.btnMc.TabIndex = 49
        Me.btnMc.Text = "ＭＣ"
        Me.btnMc.UseVisualStyleBackColor = False
        '
        'btnHms
        '
        Me.btnHms.BackColor = System.Drawing.Color.Silver
        Me.btnHms.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnHms.ForeColor = System.Drawing.Color.Blue
        Me.btnHms.Location = New System.Drawing.Point(180, 127)
        Me.btnHms.Name = "btnHms"
        Me.btnHms.Size = New System.Drawing.Size(45, 26)
        Me.btnHms.TabIndex = 48
        Me.btnHms.Text = "："
        Me.btnHms.UseVisualStyleBackColor = False
        '
        'txbNumber
        '
        Me.txbNumber.BackColor = System.Drawing.Color.White
        Me.txbNumber.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txbNumber.ForeColor = System.Drawing.Color.Black
        Me.txbNumber.Location = New System.Drawing.Point(9, 28)
        Me.txbNumber.MaxLength = 1000
        Me.txbNumber.Multiline = True
        Me.txbNumber.Name = "txbNumber"
        Me.txbNumber.ReadOnly = True
        Me.txbNumber.Size = New System.Drawing.Size(216, 29)
        Me.txbNumber.TabIndex = 55
        Me.txbNumber.TabStop = False
        Me.txbNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txbNumber.WordWrap = False
        '
        'frmCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(234, 295)
        Me.Controls.Add(Me.lblMem)
        Me.Controls.Add(Me.lblMark)
        Me.Controls.Add(Me.btnPlusMinus)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnPercent)
        Me.Controls.Add(Me.btnAllClear)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnEqual)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.btnMultiple)
        Me.Controls.Add(Me.btnDivide)
        Me.Controls.Add(Me.btnPeriod)
        Me.Controls.Add(Me.btnMplus)
        Me.Controls.Add(Me.btnMminus)
        Me.Controls.Add(Me.btnMr)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btnMc)
        Me.Controls.Add(Me.btnHms)
        Me.Controls.Add(Me.txbNumber)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.KeyPreview = True
        Me.Name = "frmCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電卓"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblMem As System.Windows.Forms.Label
    Friend WithEvents lblMark As System.Windows.Forms.Label
    Friend WithEvents btnPlusMinus As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnPercent As System.Windows.Forms.Button
    Friend WithEvents btnAllClear As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnEqual As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents btnMultiple As System.Windows.Forms.Button
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents btnPeriod As System.Windows.Forms.Button
    Friend WithEvents btnMplus As System.Windows.Forms.Button
    Friend WithEvents btnMminus As System.Windows.Forms.Button
    Friend WithEvents btnMr As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnMc As System.Windows.Forms.Button
    Friend WithEvents btnHms As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txbNumber As System.Windows.Forms.TextBox
    Friend WithEvents tsbHistry As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmMemView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbCopy As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbOption As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmEndChar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEndCharComma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEndCharApos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEndNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEndNumber3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEndNumber4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRegist As System.Windows.Forms.ToolStripMenuItem

End Class
