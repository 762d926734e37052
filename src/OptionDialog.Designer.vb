<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionDialog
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
        Me.components = New System.ComponentModel.Container()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.DummyContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonClearSpecial = New System.Windows.Forms.Button()
        Me.CheckSpecial2 = New System.Windows.Forms.CheckBox()
        Me.CheckSpecial1 = New System.Windows.Forms.CheckBox()
        Me.CheckAlt2 = New System.Windows.Forms.CheckBox()
        Me.CheckAlt1 = New System.Windows.Forms.CheckBox()
        Me.CheckCtrl2 = New System.Windows.Forms.CheckBox()
        Me.CheckCtrl1 = New System.Windows.Forms.CheckBox()
        Me.CheckShift2 = New System.Windows.Forms.CheckBox()
        Me.CheckShift1 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextSpecialKey = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckUseAlertFile = New System.Windows.Forms.CheckBox()
        Me.ButtonSelectFile = New System.Windows.Forms.Button()
        Me.ButtonTestPlay = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckUseCustomInterval = New System.Windows.Forms.CheckBox()
        Me.NumInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.ContextMenuStrip = Me.DummyContextMenu
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox1.Location = New System.Drawing.Point(67, 43)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(54, 19)
        Me.TextBox1.TabIndex = 0
        '
        'DummyContextMenu
        '
        Me.DummyContextMenu.Name = "DummyContextMenu"
        Me.DummyContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'TextBox2
        '
        Me.TextBox2.ContextMenuStrip = Me.DummyContextMenu
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox2.Location = New System.Drawing.Point(67, 68)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(54, 19)
        Me.TextBox2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "表示切替"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "全停止"
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(233, 253)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(314, 253)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonClearSpecial)
        Me.GroupBox1.Controls.Add(Me.CheckSpecial2)
        Me.GroupBox1.Controls.Add(Me.CheckSpecial1)
        Me.GroupBox1.Controls.Add(Me.CheckAlt2)
        Me.GroupBox1.Controls.Add(Me.CheckAlt1)
        Me.GroupBox1.Controls.Add(Me.CheckCtrl2)
        Me.GroupBox1.Controls.Add(Me.CheckCtrl1)
        Me.GroupBox1.Controls.Add(Me.CheckShift2)
        Me.GroupBox1.Controls.Add(Me.CheckShift1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextSpecialKey)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 114)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "特殊キー/ボタン"
        '
        'ButtonClearSpecial
        '
        Me.ButtonClearSpecial.Location = New System.Drawing.Point(127, 18)
        Me.ButtonClearSpecial.Name = "ButtonClearSpecial"
        Me.ButtonClearSpecial.Size = New System.Drawing.Size(47, 19)
        Me.ButtonClearSpecial.TabIndex = 9
        Me.ButtonClearSpecial.Text = "クリア"
        Me.ButtonClearSpecial.UseVisualStyleBackColor = True
        '
        'CheckSpecial2
        '
        Me.CheckSpecial2.AutoSize = True
        Me.CheckSpecial2.Location = New System.Drawing.Point(275, 70)
        Me.CheckSpecial2.Name = "CheckSpecial2"
        Me.CheckSpecial2.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecial2.TabIndex = 8
        Me.CheckSpecial2.Text = "特殊ボタン"
        Me.CheckSpecial2.UseVisualStyleBackColor = True
        '
        'CheckSpecial1
        '
        Me.CheckSpecial1.AutoSize = True
        Me.CheckSpecial1.Location = New System.Drawing.Point(275, 45)
        Me.CheckSpecial1.Name = "CheckSpecial1"
        Me.CheckSpecial1.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecial1.TabIndex = 8
        Me.CheckSpecial1.Text = "特殊ボタン"
        Me.CheckSpecial1.UseVisualStyleBackColor = True
        '
        'CheckAlt2
        '
        Me.CheckAlt2.AutoSize = True
        Me.CheckAlt2.Location = New System.Drawing.Point(230, 70)
        Me.CheckAlt2.Name = "CheckAlt2"
        Me.CheckAlt2.Size = New System.Drawing.Size(39, 16)
        Me.CheckAlt2.TabIndex = 7
        Me.CheckAlt2.Text = "Alt"
        Me.CheckAlt2.UseVisualStyleBackColor = True
        '
        'CheckAlt1
        '
        Me.CheckAlt1.AutoSize = True
        Me.CheckAlt1.Location = New System.Drawing.Point(230, 45)
        Me.CheckAlt1.Name = "CheckAlt1"
        Me.CheckAlt1.Size = New System.Drawing.Size(39, 16)
        Me.CheckAlt1.TabIndex = 7
        Me.CheckAlt1.Text = "Alt"
        Me.CheckAlt1.UseVisualStyleBackColor = True
        '
        'CheckCtrl2
        '
        Me.CheckCtrl2.AutoSize = True
        Me.CheckCtrl2.Location = New System.Drawing.Point(181, 70)
        Me.CheckCtrl2.Name = "CheckCtrl2"
        Me.CheckCtrl2.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrl2.TabIndex = 6
        Me.CheckCtrl2.Text = "Ctrl"
        Me.CheckCtrl2.UseVisualStyleBackColor = True
        '
        'CheckCtrl1
        '
        Me.CheckCtrl1.AutoSize = True
        Me.CheckCtrl1.Location = New System.Drawing.Point(181, 45)
        Me.CheckCtrl1.Name = "CheckCtrl1"
        Me.CheckCtrl1.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrl1.TabIndex = 6
        Me.CheckCtrl1.Text = "Ctrl"
        Me.CheckCtrl1.UseVisualStyleBackColor = True
        '
        'CheckShift2
        '
        Me.CheckShift2.AutoSize = True
        Me.CheckShift2.Location = New System.Drawing.Point(127, 70)
        Me.CheckShift2.Name = "CheckShift2"
        Me.CheckShift2.Size = New System.Drawing.Size(48, 16)
        Me.CheckShift2.TabIndex = 5
        Me.CheckShift2.Text = "Shift"
        Me.CheckShift2.UseVisualStyleBackColor = True
        '
        'CheckShift1
        '
        Me.CheckShift1.AutoSize = True
        Me.CheckShift1.Location = New System.Drawing.Point(127, 45)
        Me.CheckShift1.Name = "CheckShift1"
        Me.CheckShift1.Size = New System.Drawing.Size(48, 16)
        Me.CheckShift1.TabIndex = 5
        Me.CheckShift1.Text = "Shift"
        Me.CheckShift1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(198, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "※新しいキー/ボタンを押してください"
        '
        'TextSpecialKey
        '
        Me.TextSpecialKey.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextSpecialKey.Location = New System.Drawing.Point(67, 18)
        Me.TextSpecialKey.Name = "TextSpecialKey"
        Me.TextSpecialKey.Size = New System.Drawing.Size(54, 19)
        Me.TextSpecialKey.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "特殊ボタン"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.NumInterval)
        Me.GroupBox2.Controls.Add(Me.CheckUseCustomInterval)
        Me.GroupBox2.Controls.Add(Me.CheckUseAlertFile)
        Me.GroupBox2.Controls.Add(Me.ButtonSelectFile)
        Me.GroupBox2.Controls.Add(Me.ButtonTestPlay)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(377, 113)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "タイマーの初期値"
        '
        'CheckUseAlertFile
        '
        Me.CheckUseAlertFile.AutoSize = True
        Me.CheckUseAlertFile.Location = New System.Drawing.Point(7, 18)
        Me.CheckUseAlertFile.Name = "CheckUseAlertFile"
        Me.CheckUseAlertFile.Size = New System.Drawing.Size(163, 16)
        Me.CheckUseAlertFile.TabIndex = 3
        Me.CheckUseAlertFile.Text = "警告にwavファイルを使用する"
        Me.CheckUseAlertFile.UseVisualStyleBackColor = True
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Location = New System.Drawing.Point(330, 38)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(41, 21)
        Me.ButtonSelectFile.TabIndex = 2
        Me.ButtonSelectFile.Text = "参照"
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'ButtonTestPlay
        '
        Me.ButtonTestPlay.Location = New System.Drawing.Point(309, 38)
        Me.ButtonTestPlay.Name = "ButtonTestPlay"
        Me.ButtonTestPlay.Size = New System.Drawing.Size(19, 21)
        Me.ButtonTestPlay.TabIndex = 1
        Me.ButtonTestPlay.Text = "♪"
        Me.ButtonTestPlay.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(7, 39)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(296, 19)
        Me.TextBox3.TabIndex = 0
        '
        'CheckUseCustomInterval
        '
        Me.CheckUseCustomInterval.AutoSize = True
        Me.CheckUseCustomInterval.Location = New System.Drawing.Point(8, 64)
        Me.CheckUseCustomInterval.Name = "CheckUseCustomInterval"
        Me.CheckUseCustomInterval.Size = New System.Drawing.Size(140, 16)
        Me.CheckUseCustomInterval.TabIndex = 4
        Me.CheckUseCustomInterval.Text = "タイマーの1秒を変更する"
        Me.CheckUseCustomInterval.UseVisualStyleBackColor = True
        '
        'NumInterval
        '
        Me.NumInterval.Location = New System.Drawing.Point(45, 81)
        Me.NumInterval.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumInterval.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumInterval.Name = "NumInterval"
        Me.NumInterval.Size = New System.Drawing.Size(51, 19)
        Me.NumInterval.TabIndex = 5
        Me.NumInterval.Value = New Decimal(New Integer() {3000, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "1秒は"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(102, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "ミリ秒"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(161, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 24)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "WinVista以降のOSだと" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MHF1秒=983ミリ秒前後になります"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(161, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "※注意"
        '
        'OptionDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(401, 288)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "OptionDialog"
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents DummyContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents ButtonTestPlay As System.Windows.Forms.Button
    Friend WithEvents CheckUseAlertFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAlt1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrl1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShift1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAlt2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrl2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShift2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecial2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecial1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextSpecialKey As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonClearSpecial As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckUseCustomInterval As System.Windows.Forms.CheckBox
End Class
