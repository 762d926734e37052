<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAilmentDialog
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.TextDescript = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboMonster = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboAilment = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumResistanceValue = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumResistanceIncreaseValue = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumResistanceIncreeseCount = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumAilmentValue = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.NumAccumulationDecreaseValue = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.NumAccumulationDecreaseTime = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.NumResistanceRatio = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.NumChangedResistanceRatio = New System.Windows.Forms.NumericUpDown
        Me.CheckSpecialAttack = New System.Windows.Forms.CheckBox
        Me.CheckMagicOfSpecialAttack = New System.Windows.Forms.CheckBox
        Me.CheckMagicOfKnockout = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextStartKey = New System.Windows.Forms.TextBox
        Me.CheckShiftStart = New System.Windows.Forms.CheckBox
        Me.CheckCtrlStart = New System.Windows.Forms.CheckBox
        Me.CheckAltStart = New System.Windows.Forms.CheckBox
        Me.CheckSpecialStart = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextStopKey = New System.Windows.Forms.TextBox
        Me.CheckShiftStop = New System.Windows.Forms.CheckBox
        Me.CheckCtrlStop = New System.Windows.Forms.CheckBox
        Me.CheckAltStop = New System.Windows.Forms.CheckBox
        Me.CheckSpecialStop = New System.Windows.Forms.CheckBox
        Me.ButtonStopClear = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextChangeKey = New System.Windows.Forms.TextBox
        Me.CheckShiftChange = New System.Windows.Forms.CheckBox
        Me.CheckCtrlChange = New System.Windows.Forms.CheckBox
        Me.CheckAltChange = New System.Windows.Forms.CheckBox
        Me.CheckSpecialChange = New System.Windows.Forms.CheckBox
        Me.ButtonChangeClear = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        CType(Me.NumResistanceValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumResistanceIncreaseValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumResistanceIncreeseCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAilmentValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAccumulationDecreaseValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumAccumulationDecreaseTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumResistanceRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumChangedResistanceRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DescriptionLabel)
        Me.GroupBox2.Controls.Add(Me.TextDescript)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ComboMonster)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ComboAilment)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.NumResistanceValue)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.NumResistanceIncreaseValue)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.NumResistanceIncreeseCount)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.NumAilmentValue)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.NumAccumulationDecreaseValue)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.NumAccumulationDecreaseTime)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.NumResistanceRatio)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.NumChangedResistanceRatio)
        Me.GroupBox2.Controls.Add(Me.CheckSpecialAttack)
        Me.GroupBox2.Controls.Add(Me.CheckMagicOfSpecialAttack)
        Me.GroupBox2.Controls.Add(Me.CheckMagicOfKnockout)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(403, 225)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "設定"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(8, 23)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(39, 12)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = "ラベル："
        '
        'TextDescript
        '
        Me.TextDescript.Location = New System.Drawing.Point(110, 20)
        Me.TextDescript.Name = "TextDescript"
        Me.TextDescript.Size = New System.Drawing.Size(205, 19)
        Me.TextDescript.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "モンスター："
        '
        'ComboMonster
        '
        Me.ComboMonster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMonster.FormattingEnabled = True
        Me.ComboMonster.Location = New System.Drawing.Point(110, 45)
        Me.ComboMonster.Name = "ComboMonster"
        Me.ComboMonster.Size = New System.Drawing.Size(205, 20)
        Me.ComboMonster.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "状態異常："
        '
        'ComboAilment
        '
        Me.ComboAilment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAilment.FormattingEnabled = True
        Me.ComboAilment.Items.AddRange(New Object() {"なし", "毒", "麻痺", "睡眠", "気絶"})
        Me.ComboAilment.Location = New System.Drawing.Point(110, 70)
        Me.ComboAilment.Name = "ComboAilment"
        Me.ComboAilment.Size = New System.Drawing.Size(100, 20)
        Me.ComboAilment.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "耐性値："
        '
        'NumResistanceValue
        '
        Me.NumResistanceValue.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumResistanceValue.Location = New System.Drawing.Point(110, 95)
        Me.NumResistanceValue.Name = "NumResistanceValue"
        Me.NumResistanceValue.Size = New System.Drawing.Size(60, 19)
        Me.NumResistanceValue.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "耐性上昇値："
        '
        'NumResistanceIncreaseValue
        '
        Me.NumResistanceIncreaseValue.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumResistanceIncreaseValue.Location = New System.Drawing.Point(302, 95)
        Me.NumResistanceIncreaseValue.Name = "NumResistanceIncreaseValue"
        Me.NumResistanceIncreaseValue.Size = New System.Drawing.Size(60, 19)
        Me.NumResistanceIncreaseValue.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "上昇回数："
        '
        'NumResistanceIncreeseCount
        '
        Me.NumResistanceIncreeseCount.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumResistanceIncreeseCount.Location = New System.Drawing.Point(110, 120)
        Me.NumResistanceIncreeseCount.Name = "NumResistanceIncreeseCount"
        Me.NumResistanceIncreeseCount.Size = New System.Drawing.Size(60, 19)
        Me.NumResistanceIncreeseCount.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(200, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "蓄積値："
        '
        'NumAilmentValue
        '
        Me.NumAilmentValue.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumAilmentValue.Location = New System.Drawing.Point(302, 120)
        Me.NumAilmentValue.Name = "NumAilmentValue"
        Me.NumAilmentValue.Size = New System.Drawing.Size(60, 19)
        Me.NumAilmentValue.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 12)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "減少量："
        '
        'NumAccumulationDecreaseValue
        '
        Me.NumAccumulationDecreaseValue.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumAccumulationDecreaseValue.Location = New System.Drawing.Point(110, 145)
        Me.NumAccumulationDecreaseValue.Name = "NumAccumulationDecreaseValue"
        Me.NumAccumulationDecreaseValue.Size = New System.Drawing.Size(60, 19)
        Me.NumAccumulationDecreaseValue.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(200, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 12)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "減少間隔(秒)："
        '
        'NumAccumulationDecreaseTime
        '
        Me.NumAccumulationDecreaseTime.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumAccumulationDecreaseTime.Location = New System.Drawing.Point(302, 145)
        Me.NumAccumulationDecreaseTime.Name = "NumAccumulationDecreaseTime"
        Me.NumAccumulationDecreaseTime.Size = New System.Drawing.Size(60, 19)
        Me.NumAccumulationDecreaseTime.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 173)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "倍率(%)："
        '
        'NumResistanceRatio
        '
        Me.NumResistanceRatio.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumResistanceRatio.Location = New System.Drawing.Point(110, 170)
        Me.NumResistanceRatio.Name = "NumResistanceRatio"
        Me.NumResistanceRatio.Size = New System.Drawing.Size(60, 19)
        Me.NumResistanceRatio.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(200, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 12)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "切替倍率(%)："
        '
        'NumChangedResistanceRatio
        '
        Me.NumChangedResistanceRatio.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumChangedResistanceRatio.Location = New System.Drawing.Point(302, 170)
        Me.NumChangedResistanceRatio.Name = "NumChangedResistanceRatio"
        Me.NumChangedResistanceRatio.Size = New System.Drawing.Size(60, 19)
        Me.NumChangedResistanceRatio.TabIndex = 22
        '
        'CheckSpecialAttack
        '
        Me.CheckSpecialAttack.AutoSize = True
        Me.CheckSpecialAttack.Location = New System.Drawing.Point(10, 199)
        Me.CheckSpecialAttack.Name = "CheckSpecialAttack"
        Me.CheckSpecialAttack.Size = New System.Drawing.Size(72, 16)
        Me.CheckSpecialAttack.TabIndex = 23
        Me.CheckSpecialAttack.Text = "特殊攻撃"
        Me.CheckSpecialAttack.UseVisualStyleBackColor = True
        '
        'CheckMagicOfSpecialAttack
        '
        Me.CheckMagicOfSpecialAttack.AutoSize = True
        Me.CheckMagicOfSpecialAttack.Location = New System.Drawing.Point(110, 199)
        Me.CheckMagicOfSpecialAttack.Name = "CheckMagicOfSpecialAttack"
        Me.CheckMagicOfSpecialAttack.Size = New System.Drawing.Size(108, 16)
        Me.CheckMagicOfSpecialAttack.TabIndex = 24
        Me.CheckMagicOfSpecialAttack.Text = "特殊攻撃の魔法"
        Me.CheckMagicOfSpecialAttack.UseVisualStyleBackColor = True
        '
        'CheckMagicOfKnockout
        '
        Me.CheckMagicOfKnockout.AutoSize = True
        Me.CheckMagicOfKnockout.Location = New System.Drawing.Point(250, 199)
        Me.CheckMagicOfKnockout.Name = "CheckMagicOfKnockout"
        Me.CheckMagicOfKnockout.Size = New System.Drawing.Size(84, 16)
        Me.CheckMagicOfKnockout.TabIndex = 25
        Me.CheckMagicOfKnockout.Text = "気絶の魔法"
        Me.CheckMagicOfKnockout.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextStartKey)
        Me.GroupBox1.Controls.Add(Me.CheckShiftStart)
        Me.GroupBox1.Controls.Add(Me.CheckCtrlStart)
        Me.GroupBox1.Controls.Add(Me.CheckAltStart)
        Me.GroupBox1.Controls.Add(Me.CheckSpecialStart)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextStopKey)
        Me.GroupBox1.Controls.Add(Me.CheckShiftStop)
        Me.GroupBox1.Controls.Add(Me.CheckCtrlStop)
        Me.GroupBox1.Controls.Add(Me.CheckAltStop)
        Me.GroupBox1.Controls.Add(Me.CheckSpecialStop)
        Me.GroupBox1.Controls.Add(Me.ButtonStopClear)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextChangeKey)
        Me.GroupBox1.Controls.Add(Me.CheckShiftChange)
        Me.GroupBox1.Controls.Add(Me.CheckCtrlChange)
        Me.GroupBox1.Controls.Add(Me.CheckAltChange)
        Me.GroupBox1.Controls.Add(Me.CheckSpecialChange)
        Me.GroupBox1.Controls.Add(Me.ButtonChangeClear)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 243)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 106)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ホットキー"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "開始："
        '
        'TextStartKey
        '
        Me.TextStartKey.Location = New System.Drawing.Point(55, 25)
        Me.TextStartKey.Name = "TextStartKey"
        Me.TextStartKey.Size = New System.Drawing.Size(59, 19)
        Me.TextStartKey.TabIndex = 28
        '
        'CheckShiftStart
        '
        Me.CheckShiftStart.AutoSize = True
        Me.CheckShiftStart.Location = New System.Drawing.Point(120, 27)
        Me.CheckShiftStart.Name = "CheckShiftStart"
        Me.CheckShiftStart.Size = New System.Drawing.Size(48, 16)
        Me.CheckShiftStart.TabIndex = 29
        Me.CheckShiftStart.Text = "Shift"
        Me.CheckShiftStart.UseVisualStyleBackColor = True
        '
        'CheckCtrlStart
        '
        Me.CheckCtrlStart.AutoSize = True
        Me.CheckCtrlStart.Location = New System.Drawing.Point(174, 27)
        Me.CheckCtrlStart.Name = "CheckCtrlStart"
        Me.CheckCtrlStart.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrlStart.TabIndex = 30
        Me.CheckCtrlStart.Text = "Ctrl"
        Me.CheckCtrlStart.UseVisualStyleBackColor = True
        '
        'CheckAltStart
        '
        Me.CheckAltStart.AutoSize = True
        Me.CheckAltStart.Location = New System.Drawing.Point(223, 27)
        Me.CheckAltStart.Name = "CheckAltStart"
        Me.CheckAltStart.Size = New System.Drawing.Size(39, 16)
        Me.CheckAltStart.TabIndex = 31
        Me.CheckAltStart.Text = "Alt"
        Me.CheckAltStart.UseVisualStyleBackColor = True
        '
        'CheckSpecialStart
        '
        Me.CheckSpecialStart.AutoSize = True
        Me.CheckSpecialStart.Location = New System.Drawing.Point(268, 27)
        Me.CheckSpecialStart.Name = "CheckSpecialStart"
        Me.CheckSpecialStart.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecialStart.TabIndex = 32
        Me.CheckSpecialStart.Text = "特殊ボタン"
        Me.CheckSpecialStart.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "停止："
        '
        'TextStopKey
        '
        Me.TextStopKey.Location = New System.Drawing.Point(55, 50)
        Me.TextStopKey.Name = "TextStopKey"
        Me.TextStopKey.Size = New System.Drawing.Size(59, 19)
        Me.TextStopKey.TabIndex = 34
        '
        'CheckShiftStop
        '
        Me.CheckShiftStop.AutoSize = True
        Me.CheckShiftStop.Location = New System.Drawing.Point(120, 52)
        Me.CheckShiftStop.Name = "CheckShiftStop"
        Me.CheckShiftStop.Size = New System.Drawing.Size(48, 16)
        Me.CheckShiftStop.TabIndex = 35
        Me.CheckShiftStop.Text = "Shift"
        Me.CheckShiftStop.UseVisualStyleBackColor = True
        '
        'CheckCtrlStop
        '
        Me.CheckCtrlStop.AutoSize = True
        Me.CheckCtrlStop.Location = New System.Drawing.Point(174, 52)
        Me.CheckCtrlStop.Name = "CheckCtrlStop"
        Me.CheckCtrlStop.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrlStop.TabIndex = 36
        Me.CheckCtrlStop.Text = "Ctrl"
        Me.CheckCtrlStop.UseVisualStyleBackColor = True
        '
        'CheckAltStop
        '
        Me.CheckAltStop.AutoSize = True
        Me.CheckAltStop.Location = New System.Drawing.Point(223, 52)
        Me.CheckAltStop.Name = "CheckAltStop"
        Me.CheckAltStop.Size = New System.Drawing.Size(39, 16)
        Me.CheckAltStop.TabIndex = 37
        Me.CheckAltStop.Text = "Alt"
        Me.CheckAltStop.UseVisualStyleBackColor = True
        '
        'CheckSpecialStop
        '
        Me.CheckSpecialStop.AutoSize = True
        Me.CheckSpecialStop.Location = New System.Drawing.Point(268, 52)
        Me.CheckSpecialStop.Name = "CheckSpecialStop"
        Me.CheckSpecialStop.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecialStop.TabIndex = 38
        Me.CheckSpecialStop.Text = "特殊ボタン"
        Me.CheckSpecialStop.UseVisualStyleBackColor = True
        '
        'ButtonStopClear
        '
        Me.ButtonStopClear.Location = New System.Drawing.Point(349, 50)
        Me.ButtonStopClear.Name = "ButtonStopClear"
        Me.ButtonStopClear.Size = New System.Drawing.Size(43, 19)
        Me.ButtonStopClear.TabIndex = 39
        Me.ButtonStopClear.Text = "クリア"
        Me.ButtonStopClear.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "切替："
        '
        'TextChangeKey
        '
        Me.TextChangeKey.Location = New System.Drawing.Point(55, 75)
        Me.TextChangeKey.Name = "TextChangeKey"
        Me.TextChangeKey.Size = New System.Drawing.Size(59, 19)
        Me.TextChangeKey.TabIndex = 41
        '
        'CheckShiftChange
        '
        Me.CheckShiftChange.AutoSize = True
        Me.CheckShiftChange.Location = New System.Drawing.Point(120, 77)
        Me.CheckShiftChange.Name = "CheckShiftChange"
        Me.CheckShiftChange.Size = New System.Drawing.Size(48, 16)
        Me.CheckShiftChange.TabIndex = 42
        Me.CheckShiftChange.Text = "Shift"
        Me.CheckShiftChange.UseVisualStyleBackColor = True
        '
        'CheckCtrlChange
        '
        Me.CheckCtrlChange.AutoSize = True
        Me.CheckCtrlChange.Location = New System.Drawing.Point(174, 77)
        Me.CheckCtrlChange.Name = "CheckCtrlChange"
        Me.CheckCtrlChange.Size = New System.Drawing.Size(43, 16)
        Me.CheckCtrlChange.TabIndex = 43
        Me.CheckCtrlChange.Text = "Ctrl"
        Me.CheckCtrlChange.UseVisualStyleBackColor = True
        '
        'CheckAltChange
        '
        Me.CheckAltChange.AutoSize = True
        Me.CheckAltChange.Location = New System.Drawing.Point(223, 77)
        Me.CheckAltChange.Name = "CheckAltChange"
        Me.CheckAltChange.Size = New System.Drawing.Size(39, 16)
        Me.CheckAltChange.TabIndex = 44
        Me.CheckAltChange.Text = "Alt"
        Me.CheckAltChange.UseVisualStyleBackColor = True
        '
        'CheckSpecialChange
        '
        Me.CheckSpecialChange.AutoSize = True
        Me.CheckSpecialChange.Location = New System.Drawing.Point(268, 77)
        Me.CheckSpecialChange.Name = "CheckSpecialChange"
        Me.CheckSpecialChange.Size = New System.Drawing.Size(75, 16)
        Me.CheckSpecialChange.TabIndex = 45
        Me.CheckSpecialChange.Text = "特殊ボタン"
        Me.CheckSpecialChange.UseVisualStyleBackColor = True
        '
        'ButtonChangeClear
        '
        Me.ButtonChangeClear.Location = New System.Drawing.Point(349, 75)
        Me.ButtonChangeClear.Name = "ButtonChangeClear"
        Me.ButtonChangeClear.Size = New System.Drawing.Size(43, 19)
        Me.ButtonChangeClear.TabIndex = 46
        Me.ButtonChangeClear.Text = "クリア"
        Me.ButtonChangeClear.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(259, 358)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 47
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(340, 358)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 48
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'SelectAilmentDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(427, 393)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelectAilmentDialog"
        Me.ShowInTaskbar = False
        Me.Text = "異常タイマー設定"
        CType(Me.NumResistanceValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumResistanceIncreaseValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumResistanceIncreeseCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAilmentValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAccumulationDecreaseValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumAccumulationDecreaseTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumResistanceRatio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumChangedResistanceRatio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents TextDescript As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboMonster As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboAilment As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumResistanceValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumResistanceIncreaseValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumResistanceIncreeseCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumAilmentValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumAccumulationDecreaseValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumAccumulationDecreaseTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumResistanceRatio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NumChangedResistanceRatio As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckSpecialAttack As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMagicOfSpecialAttack As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMagicOfKnockout As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextStartKey As System.Windows.Forms.TextBox
    Friend WithEvents CheckShiftStart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrlStart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAltStart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecialStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextStopKey As System.Windows.Forms.TextBox
    Friend WithEvents CheckShiftStop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrlStop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAltStop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecialStop As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStopClear As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextChangeKey As System.Windows.Forms.TextBox
    Friend WithEvents CheckShiftChange As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCtrlChange As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAltChange As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSpecialChange As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonChangeClear As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

End Class
