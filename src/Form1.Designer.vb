<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームが Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim FlueteData As MHF_FluteTimer.FlueteData = New MHF_FluteTimer.FlueteData
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuAddFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFluteMaster = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFeature = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuPlayBeep = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTopMost = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuAutoHide = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuTransparent = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuOpacity = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPanel1 = New MHF_FluteTimer.FlueteTimerPanel
        Me.FunctionContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuFluete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuAilment = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCount = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.FunctionContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFavorite, Me.MenuAddFavorite, Me.ToolStripSeparator3, Me.MenuFluteMaster, Me.MenuFeature, Me.MenuPlayBeep, Me.MenuTopMost, Me.MenuAutoHide, Me.ToolStripSeparator1, Me.MenuTransparent, Me.MenuOpacity, Me.ToolStripSeparator2, Me.MenuOption, Me.ToolStripMenuItem2, Me.MenuExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(197, 292)
        '
        'MenuFavorite
        '
        Me.MenuFavorite.Name = "MenuFavorite"
        Me.MenuFavorite.Size = New System.Drawing.Size(196, 22)
        Me.MenuFavorite.Text = "お気に入り"
        '
        'MenuAddFavorite
        '
        Me.MenuAddFavorite.Name = "MenuAddFavorite"
        Me.MenuAddFavorite.Size = New System.Drawing.Size(196, 22)
        Me.MenuAddFavorite.Text = "お気に入りに追加"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'MenuFluteMaster
        '
        Me.MenuFluteMaster.CheckOnClick = True
        Me.MenuFluteMaster.Name = "MenuFluteMaster"
        Me.MenuFluteMaster.Size = New System.Drawing.Size(196, 22)
        Me.MenuFluteMaster.Text = "笛名人"
        '
        'MenuFeature
        '
        Me.MenuFeature.CheckOnClick = True
        Me.MenuFeature.Name = "MenuFeature"
        Me.MenuFeature.Size = New System.Drawing.Size(196, 22)
        Me.MenuFeature.Text = "フィーチャーウェポン"
        '
        'MenuPlayBeep
        '
        Me.MenuPlayBeep.CheckOnClick = True
        Me.MenuPlayBeep.Name = "MenuPlayBeep"
        Me.MenuPlayBeep.Size = New System.Drawing.Size(196, 22)
        Me.MenuPlayBeep.Text = "指定秒で警告"
        '
        'MenuTopMost
        '
        Me.MenuTopMost.CheckOnClick = True
        Me.MenuTopMost.Name = "MenuTopMost"
        Me.MenuTopMost.Size = New System.Drawing.Size(196, 22)
        Me.MenuTopMost.Text = "常に最前表示"
        '
        'MenuAutoHide
        '
        Me.MenuAutoHide.CheckOnClick = True
        Me.MenuAutoHide.Name = "MenuAutoHide"
        Me.MenuAutoHide.Size = New System.Drawing.Size(196, 22)
        Me.MenuAutoHide.Text = "自動的に隠す"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(193, 6)
        '
        'MenuTransparent
        '
        Me.MenuTransparent.CheckOnClick = True
        Me.MenuTransparent.Name = "MenuTransparent"
        Me.MenuTransparent.Size = New System.Drawing.Size(196, 22)
        Me.MenuTransparent.Text = "周りを非表示"
        '
        'MenuOpacity
        '
        Me.MenuOpacity.CheckOnClick = True
        Me.MenuOpacity.Name = "MenuOpacity"
        Me.MenuOpacity.Size = New System.Drawing.Size(196, 22)
        Me.MenuOpacity.Text = "全体を半透明にする"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(193, 6)
        '
        'MenuOption
        '
        Me.MenuOption.Name = "MenuOption"
        Me.MenuOption.Size = New System.Drawing.Size(196, 22)
        Me.MenuOption.Text = "設定"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(193, 6)
        '
        'MenuExit
        '
        Me.MenuExit.Name = "MenuExit"
        Me.MenuExit.Size = New System.Drawing.Size(196, 22)
        Me.MenuExit.Text = "終了"
        '
        'Timer1
        '
        '
        'TimerPanel1
        '
        Me.TimerPanel1.AllowDrop = True
        Me.TimerPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TimerPanel1.Data = FlueteData
        Me.TimerPanel1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TimerPanel1.FunctionMenuStrip = Nothing
        Me.TimerPanel1.FunctionType = MHF_FluteTimer.TimerPanel.FunctionButtonType.None
        Me.TimerPanel1.IsFeature = False
        Me.TimerPanel1.IsFluteMaseter = False
        Me.TimerPanel1.IsPlayedBeep = False
        Me.TimerPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TimerPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TimerPanel1.Name = "TimerPanel1"
        Me.TimerPanel1.Size = New System.Drawing.Size(255, 50)
        Me.TimerPanel1.TabIndex = 7
        Me.TimerPanel1.View = MHF_FluteTimer.TimerPanel.TimerStyle.Advance
        Me.TimerPanel1.Visible = False
        '
        'FunctionContextMenuStrip
        '
        Me.FunctionContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFluete, Me.MenuAilment, Me.MenuCount})
        Me.FunctionContextMenuStrip.Name = "FunctionContextMenuStrip"
        Me.FunctionContextMenuStrip.Size = New System.Drawing.Size(185, 70)
        '
        'MenuFluete
        '
        Me.MenuFluete.Name = "MenuFluete"
        Me.MenuFluete.Size = New System.Drawing.Size(184, 22)
        Me.MenuFluete.Text = "笛タイマーを追加"
        '
        'MenuAilment
        '
        Me.MenuAilment.Name = "MenuAilment"
        Me.MenuAilment.Size = New System.Drawing.Size(184, 22)
        Me.MenuAilment.Text = "異常タイマーを追加"
        '
        'MenuCount
        '
        Me.MenuCount.Name = "MenuCount"
        Me.MenuCount.Size = New System.Drawing.Size(184, 22)
        Me.MenuCount.Text = "素材カウンタを追加"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(261, 56)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.TimerPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = ApplicationName
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.FunctionContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerPanel1 As MHF_FluteTimer.FlueteTimerPanel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuFluteMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPlayBeep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuTransparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOpacity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuAutoHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuAddFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FunctionContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuFluete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAilment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFeature As System.Windows.Forms.ToolStripMenuItem

End Class
