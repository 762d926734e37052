<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountOptionDialog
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCansel = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TextDescript = New System.Windows.Forms.TextBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.TextUnit = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonDecClear = New System.Windows.Forms.Button
        Me.CheckShiftDec = New System.Windows.Forms.CheckBox
        Me.CheckCtrlDec = New System.Windows.Forms.CheckBox
        Me.CheckSpecialDec = New System.Windows.Forms.CheckBox
        Me.CheckSpecialInc = New System.Windows.Forms.CheckBox
        Me.CheckAltDec = New System.Windows.Forms.CheckBox
        Me.CheckAltInc = New System.Windows.Forms.CheckBox
        Me.CheckCtrlInc = New System.Windows.Forms.CheckBox
        Me.CheckShiftInc = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(259, 189)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCansel
        '
        Me.ButtonCansel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCansel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCansel.Location = New System.Drawing.Point(340, 189)
        Me.ButtonCansel.Name = "ButtonCansel"
        Me.ButtonCansel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCansel.TabIndex = 5
        Me.ButtonCansel.Text = "キャンセル"
        Me.ButtonCansel.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox1.Location = New System.Drawing.Point(55, 25)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(59, 19)
        Me.TextBox1.TabIndex = 3
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'TextDescript
        '
        Me.TextDescript.Location = New System.Drawing.Point(90, 23)
        Me.TextDescript.Name = "TextDescript"
        Me.TextDescript.Size = New System.Drawing.Size(205, 19)
        Me.TextDescript.TabIndex = 0
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(8, 25)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(39, 12)
        Me.DescriptionLabel.TabIndex = 7
        Me.DescriptionLabel.Text = "ラベル："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "カウント/単位："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(153, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "/"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "増やす："
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(90, 48)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(57, 19)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(170, 48)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(59, 19)
        Me.NumericUpDown2.TabIndex = 2
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextUnit
        '
        Me.TextUnit.Location = New System.Drawing.Point(235, 48)
        Me.TextUnit.Name = "TextUnit"
        Me.TextUnit.Size = New System.Drawing.Size(60, 19)
        Me.TextUnit.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonDecClear)
        Me.GroupBox1.Controls.Add(Me.CheckShiftDec)
        Me.GroupBox1.Controls.Add(Me.CheckCtrlDec)
        Me.GroupBox1.Controls.Add(Me.CheckSpecialDec)
        Me.GroupBox1.Controls.Add(Me.CheckSpecialInc)
        Me.GroupBox1.Controls.Add(Me.CheckAltDec)
        Me.GroupBox1.Controls.Add(Me.CheckAltInc)
        Me.GroupBox1.Controls.Add(Me.CheckCtrlInc)
        Me.GroupBox1.Controls.Add(Me.CheckShiftInc)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 99)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 81)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ホットキー"
        '
        'ButtonDecClear
        '
        Me.ButtonDecClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ButtonDecClear.Location = New System.Drawing.Point(349, 50)
        Me.ButtonDecClear.Name = "ButtonDecClear"
        Me.ButtonDecClear.Size = New System.Drawing.Size(43, 19)
        Me.ButtonDecClear.TabIndex = 19
        Me.ButtonDecClear.Text = "クリア"
        Me.ButtonDecClear.UseVisualStyleBackColor = True
        '
        'CheckShiftDec
        '
        Me.CheckShiftDec.AutoSize = True
        Me.CheckShiftDec.Location = New System.Drawing.Point(120, 52)
        Me.CheckShiftDec.Name = "CheckShiftDec"
        Me.CheckShiftDec.Size = New System.Drawing.Size(48, 16)
        Me.CheckShiftDec.TabIndex = 8
        Me.CheckShiftDec.Text = "Shift"
        Me.CheckShiftDec.UseVisualStyleBackColor = True
        '
        'CheckCtrlDec
        '
        Me.CheckCtrlDec.AutoSize = True
        Me.CheckCtrlDec.Location = New System.Drawing.Point(174, 52)
        Me.CheckCtrlDec.Name = "CheckCtrlDec"
        Me.CheckCtrlDec.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrlDec.TabIndex = 8
        Me.CheckCtrlDec.Text = "Ctrl"
        Me.CheckCtrlDec.UseVisualStyleBackColor = True
        '
        'CheckSpecialDec
        '
        Me.CheckSpecialDec.AutoSize = True
        Me.CheckSpecialDec.Location = New System.Drawing.Point(268, 52)
        Me.CheckSpecialDec.Name = "CheckSpecialDec"
        Me.CheckSpecialDec.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecialDec.TabIndex = 8
        Me.CheckSpecialDec.Text = "特殊ボタン"
        Me.CheckSpecialDec.UseVisualStyleBackColor = True
        '
        'CheckSpecialInc
        '
        Me.CheckSpecialInc.AutoSize = True
        Me.CheckSpecialInc.Location = New System.Drawing.Point(268, 27)
        Me.CheckSpecialInc.Name = "CheckSpecialInc"
        Me.CheckSpecialInc.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecialInc.TabIndex = 8
        Me.CheckSpecialInc.Text = "特殊ボタン"
        Me.CheckSpecialInc.UseVisualStyleBackColor = True
        '
        'CheckAltDec
        '
        Me.CheckAltDec.AutoSize = True
        Me.CheckAltDec.Location = New System.Drawing.Point(223, 52)
        Me.CheckAltDec.Name = "CheckAltDec"
        Me.CheckAltDec.Size = New System.Drawing.Size(39, 16)
        Me.CheckAltDec.TabIndex = 8
        Me.CheckAltDec.Text = "Alt"
        Me.CheckAltDec.UseVisualStyleBackColor = True
        '
        'CheckAltInc
        '
        Me.CheckAltInc.AutoSize = True
        Me.CheckAltInc.Location = New System.Drawing.Point(223, 27)
        Me.CheckAltInc.Name = "CheckAltInc"
        Me.CheckAltInc.Size = New System.Drawing.Size(39, 16)
        Me.CheckAltInc.TabIndex = 8
        Me.CheckAltInc.Text = "Alt"
        Me.CheckAltInc.UseVisualStyleBackColor = True
        '
        'CheckCtrlInc
        '
        Me.CheckCtrlInc.AutoSize = True
        Me.CheckCtrlInc.Location = New System.Drawing.Point(174, 27)
        Me.CheckCtrlInc.Name = "CheckCtrlInc"
        Me.CheckCtrlInc.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrlInc.TabIndex = 8
        Me.CheckCtrlInc.Text = "Ctrl"
        Me.CheckCtrlInc.UseVisualStyleBackColor = True
        '
        'CheckShiftInc
        '
        Me.CheckShiftInc.AutoSize = True
        Me.CheckShiftInc.Location = New System.Drawing.Point(120, 27)
        Me.CheckShiftInc.Name = "CheckShiftInc"
        Me.CheckShiftInc.Size = New System.Drawing.Size(48, 16)
        Me.CheckShiftInc.TabIndex = 8
        Me.CheckShiftInc.Text = "Shift"
        Me.CheckShiftInc.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox2.Location = New System.Drawing.Point(55, 50)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(59, 19)
        Me.TextBox2.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "減らす："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextUnit)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextDescript)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.DescriptionLabel)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(403, 81)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "設定"
        '
        'CountOptionDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCansel
        Me.ClientSize = New System.Drawing.Size(427, 224)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCansel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "CountOptionDialog"
        Me.Text = "素材カウンタ設定"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCansel As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TextDescript As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextUnit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckShiftDec As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrlDec As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecialDec As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecialInc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAltDec As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAltInc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrlInc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShiftInc As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonDecClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents jsw As JoystickUtils.JoystickWatcher
End Class
