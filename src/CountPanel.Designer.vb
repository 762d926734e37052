<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountPanel
    Inherits MHF_FluteTimer.TimerPanel

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.HotkeyLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.TimerProgress = New MHF_FluteTimer.ProgressBarEx()
        Me.SuspendLayout()
        '
        'NameLabel
        '
        Me.NameLabel.AutoEllipsis = True
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NameLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameLabel.ForeColor = System.Drawing.Color.DimGray
        Me.NameLabel.Location = New System.Drawing.Point(1, 7)
        Me.NameLabel.MaximumSize = New System.Drawing.Size(229, 11)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(15, 11)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "あ"
        '
        'HotkeyLabel
        '
        Me.HotkeyLabel.BackColor = System.Drawing.Color.Transparent
        Me.HotkeyLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HotkeyLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HotkeyLabel.Location = New System.Drawing.Point(133, 34)
        Me.HotkeyLabel.Name = "HotkeyLabel"
        Me.HotkeyLabel.Size = New System.Drawing.Size(120, 11)
        Me.HotkeyLabel.TabIndex = 2
        Me.HotkeyLabel.Text = "Fx aa"
        Me.HotkeyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CountLabel
        '
        Me.CountLabel.AutoEllipsis = True
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.DimGray
        Me.CountLabel.Location = New System.Drawing.Point(1, 34)
        Me.CountLabel.MaximumSize = New System.Drawing.Size(160, 11)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(62, 11)
        Me.CountLabel.TabIndex = 3
        Me.CountLabel.Text = "999 / 999"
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
        Me.TimerProgress.TabIndex = 6
        Me.TimerProgress.Value = 0
        '
        'CountPanel
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.HotkeyLabel)
        Me.Controls.Add(Me.TimerProgress)
        Me.Controls.Add(Me.NameLabel)
        Me.Name = "CountPanel"
        Me.Size = New System.Drawing.Size(255, 48)
        Me.Controls.SetChildIndex(Me.FunctionLable, 0)
        Me.Controls.SetChildIndex(Me.NameLabel, 0)
        Me.Controls.SetChildIndex(Me.TimerProgress, 0)
        Me.Controls.SetChildIndex(Me.HotkeyLabel, 0)
        Me.Controls.SetChildIndex(Me.CountLabel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents NameLabel As System.Windows.Forms.Label
    Private WithEvents HotkeyLabel As System.Windows.Forms.Label
    Private WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents TimerProgress As MHF_FluteTimer.ProgressBarEx

End Class
