<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlueteTimerPanel
    Inherits TimerPanel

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
        Me.NameLable = New System.Windows.Forms.Label()
        Me.TimerProgress = New MHF_FluteTimer.ProgressBarEx()
        Me.TimerLable = New System.Windows.Forms.Label()
        Me.HotKeyLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameLable
        '
        Me.NameLable.AutoSize = True
        Me.NameLable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NameLable.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLable.ForeColor = System.Drawing.Color.DimGray
        Me.NameLable.Location = New System.Drawing.Point(1, 7)
        Me.NameLable.Name = "NameLable"
        Me.NameLable.Size = New System.Drawing.Size(35, 11)
        Me.NameLable.TabIndex = 0
        Me.NameLable.Text = "あああ"
        '
        'TimerProgress
        '
        Me.TimerProgress.BackColor = System.Drawing.Color.White
        Me.TimerProgress.BorderColor = System.Drawing.Color.DarkGray
        Me.TimerProgress.BrushType = MHF_FluteTimer.BrushType.Gradient
        Me.TimerProgress.ForeColor = System.Drawing.Color.LimeGreen
        Me.TimerProgress.Location = New System.Drawing.Point(3, 19)
        Me.TimerProgress.Maximum = 100
        Me.TimerProgress.Minimum = 0
        Me.TimerProgress.Name = "TimerProgress"
        Me.TimerProgress.Padding = New System.Windows.Forms.Padding(1)
        Me.TimerProgress.Size = New System.Drawing.Size(229, 12)
        Me.TimerProgress.Style = MHF_FluteTimer.ProgressBarStyleEx.Block
        Me.TimerProgress.TabIndex = 1
        Me.TimerProgress.Value = 0
        '
        'TimerLable
        '
        Me.TimerLable.AutoEllipsis = True
        Me.TimerLable.AutoSize = True
        Me.TimerLable.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimerLable.ForeColor = System.Drawing.Color.DimGray
        Me.TimerLable.Location = New System.Drawing.Point(1, 34)
        Me.TimerLable.Name = "TimerLable"
        Me.TimerLable.Size = New System.Drawing.Size(118, 11)
        Me.TimerLable.TabIndex = 2
        Me.TimerLable.Text = "残り 100 秒 / 250 秒"
        '
        'HotKeyLabel
        '
        Me.HotKeyLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HotKeyLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HotKeyLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HotKeyLabel.Location = New System.Drawing.Point(133, 34)
        Me.HotKeyLabel.Name = "HotKeyLabel"
        Me.HotKeyLabel.Size = New System.Drawing.Size(120, 11)
        Me.HotKeyLabel.TabIndex = 3
        Me.HotKeyLabel.Text = "Fx"
        Me.HotKeyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.b
        Me.PictureBox1.Location = New System.Drawing.Point(149, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 17)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.r
        Me.PictureBox2.Location = New System.Drawing.Point(166, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(18, 17)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.a
        Me.PictureBox3.Location = New System.Drawing.Point(183, 1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(18, 17)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.g
        Me.PictureBox4.Location = New System.Drawing.Point(200, 1)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 17)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'FlueteTimerPanel
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.TimerLable)
        Me.Controls.Add(Me.NameLable)
        Me.Controls.Add(Me.TimerProgress)
        Me.Controls.Add(Me.HotKeyLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Name = "FlueteTimerPanel"
        Me.Size = New System.Drawing.Size(255, 48)
        Me.Controls.SetChildIndex(Me.PictureBox4, 0)
        Me.Controls.SetChildIndex(Me.PictureBox3, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.HotKeyLabel, 0)
        Me.Controls.SetChildIndex(Me.TimerProgress, 0)
        Me.Controls.SetChildIndex(Me.NameLable, 0)
        Me.Controls.SetChildIndex(Me.FunctionLable, 0)
        Me.Controls.SetChildIndex(Me.TimerLable, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents NameLable As System.Windows.Forms.Label
    Private WithEvents TimerProgress As ProgressBarEx
    Private WithEvents TimerLable As System.Windows.Forms.Label
    Private WithEvents HotKeyLabel As System.Windows.Forms.Label
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Private WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Private WithEvents PictureBox4 As System.Windows.Forms.PictureBox

End Class
