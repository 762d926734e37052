<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AilmentsTimerPanel
    Inherits TimerPanel

    'Control は、 コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.NameLable = New System.Windows.Forms.Label()
        Me.TimerProgress = New MHF_FluteTimer.ProgressBarEx()
        Me.TimerLable = New System.Windows.Forms.Label()
        Me.HotKeyLabel = New System.Windows.Forms.Label()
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
        Me.TimerLable.Size = New System.Drawing.Size(38, 11)
        Me.TimerLable.TabIndex = 2
        Me.TimerLable.Text = "100秒"
        '
        'HotKeyLabel
        '
        Me.HotKeyLabel.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.HotKeyLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HotKeyLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HotKeyLabel.Location = New System.Drawing.Point(133, 34)
        Me.HotKeyLabel.Name = "HotKeyLabel"
        Me.HotKeyLabel.Size = New System.Drawing.Size(120, 11)
        Me.HotKeyLabel.TabIndex = 3
        Me.HotKeyLabel.Text = "Fx"
        Me.HotKeyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AilmentsTimerPanel
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.TimerProgress)
        Me.Controls.Add(Me.TimerLable)
        Me.Controls.Add(Me.HotKeyLabel)
        Me.Controls.Add(Me.NameLable)
        Me.Name = "AilmentsTimerPanel"
        Me.Size = New System.Drawing.Size(255, 48)
        Me.Controls.SetChildIndex(Me.FunctionLable, 0)
        Me.Controls.SetChildIndex(Me.NameLable, 0)
        Me.Controls.SetChildIndex(Me.HotKeyLabel, 0)
        Me.Controls.SetChildIndex(Me.TimerLable, 0)
        Me.Controls.SetChildIndex(Me.TimerProgress, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents NameLable As System.Windows.Forms.Label
    Private WithEvents TimerProgress As MHF_FluteTimer.ProgressBarEx
    Private WithEvents TimerLable As System.Windows.Forms.Label
    Private WithEvents HotKeyLabel As System.Windows.Forms.Label

End Class
