<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimerPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.InnerTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FunctionLable = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'InnerTimer
        '
        Me.InnerTimer.Interval = 1000
        '
        'FunctionLable
        '
        Me.FunctionLable.AutoEllipsis = True
        Me.FunctionLable.AutoSize = True
        Me.FunctionLable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FunctionLable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionLable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FunctionLable.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FunctionLable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FunctionLable.Location = New System.Drawing.Point(242, 1)
        Me.FunctionLable.Name = "FunctionLable"
        Me.FunctionLable.Size = New System.Drawing.Size(11, 11)
        Me.FunctionLable.TabIndex = 2
        Me.FunctionLable.Text = "x"
        Me.FunctionLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerPanel
        '
        Me.AllowDrop = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.FunctionLable)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "TimerPanel"
        Me.Size = New System.Drawing.Size(255, 35)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents InnerTimer As System.Windows.Forms.Timer
    Protected WithEvents FunctionLable As System.Windows.Forms.Label

End Class
