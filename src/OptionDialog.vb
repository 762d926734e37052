' Lets the user edit a FluteTimerConfig: the two hotkeys, a special key, their modifier flags, the
' alert sound file and a custom interval. Config must be set before ShowDialog is called, because
' ShowDialog copies each value into the controls. Each key box keeps the key's InputValue in its
' Tag and the key's readable name in its Text. Key presses and joystick buttons captured while the
' form is open replace a box's Tag and Text through SetText. Only the OK button writes the
' controls back into Config, so Cancel or closing the window leaves Config unchanged.
Option Strict On
Option Explicit On

Imports System.IO

Public Class OptionDialog
    Public Config As FluteTimerConfig
    Dim hkm As New HotKeyMap 'これはキー表示用

    ''' <summary>
    ''' Shadows the base ShowDialog so the controls are filled from Config before the modal loop
    ''' starts; a Config of Nothing fails on the first line.
    ''' </summary>
    Public Shadows Function ShowDialog() As System.Windows.Forms.DialogResult
        TextSpecialKey.Tag = Config.SpecialKey
        TextBox1.Tag = Config.ChangeViewKey
        TextBox2.Tag = Config.AllStopKey

        TextSpecialKey.Text = hkm(Config.SpecialKey)
        TextBox1.Text = hkm(Config.ChangeViewKey)
        TextBox2.Text = hkm(Config.AllStopKey)

        TextBox3.Text = Config.DefaultAlertFileName

        CheckUseAlertFile.Checked = Config.DefaultUseAlertFile
        ' Called directly because setting Checked to its current value raises no CheckedChanged
        ' event, so the buttons would otherwise keep their designer state.
        ChangeAlertFileEnable(CheckUseAlertFile.Checked) '操作を初期化

        With Config.ChangeViewKey
            CheckCtrl1.Checked = .IsCtrlDown
            CheckShift1.Checked = .IsShiftDown
            CheckAlt1.Checked = .IsAltDown
            CheckSpecial1.Checked = .IsSpecialDown
        End With

        With Config.AllStopKey
            CheckCtrl2.Checked = .IsCtrlDown
            CheckShift2.Checked = .IsShiftDown
            CheckAlt2.Checked = .IsAltDown
            CheckSpecial2.Checked = .IsSpecialDown
        End With

        CheckUseCustomInterval.Checked = Config.UseCustomInterval
        ' NumericUpDown throws if the stored Interval lies outside the control's Minimum and
        ' Maximum.
        NumInterval.Value = Config.Interval

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Raises ButtonPushed for joystick buttons; it exists only between Load and FormClosed.
    ''' </summary>
    Dim WithEvents jsw As JoystickUtils.JoystickWatcher

    Private Sub OptionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Created in Load rather than in the constructor because it needs the form's window
        ' handle.
        jsw = New JoystickUtils.JoystickWatcher(Me.Handle)
        jsw.Start()
    End Sub

    Private Sub OptionDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        jsw.Stop()
        jsw.Dispose()
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As PreviewKeyDownEventArgs) Handles TextSpecialKey.PreviewKeyDown, TextBox2.PreviewKeyDown, TextBox1.PreviewKeyDown
        ' Marks every key, including Tab and the arrows, as input so that it reaches KeyDown
        ' instead of moving focus.
        e.IsInputKey = True
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' A Nothing Tag leaves that setting as it was; modifier flags are applied after the key is
        ' copied, so the check boxes override whatever flags the captured key carried.
        If TextSpecialKey.Tag IsNot Nothing Then
            Config.SpecialKey = DirectCast(TextSpecialKey.Tag, InputValue)
        End If

        If TextBox1.Tag IsNot Nothing Then
            Config.ChangeViewKey = DirectCast(TextBox1.Tag, InputValue)
            With Config.ChangeViewKey
                .IsCtrlDown = CheckCtrl1.Checked
                .IsShiftDown = CheckShift1.Checked
                .IsAltDown = CheckAlt1.Checked
                .IsSpecialDown = CheckSpecial1.Checked
            End With
        End If

        If TextBox2.Tag IsNot Nothing Then
            Config.AllStopKey = DirectCast(TextBox2.Tag, InputValue)
            With Config.AllStopKey
                .IsCtrlDown = CheckCtrl2.Checked
                .IsShiftDown = CheckShift2.Checked
                .IsAltDown = CheckAlt2.Checked
                .IsSpecialDown = CheckSpecial2.Checked
            End With
        End If

        Config.DefaultAlertFileName = TextBox3.Text
        Config.DefaultUseAlertFile = CheckUseAlertFile.Checked

        Config.UseCustomInterval = CheckUseCustomInterval.Checked
        ' Convert.ToInt32 rounds a fractional Decimal to the nearest integer with ties to even, so
        ' 2.5 becomes 2.
        Config.Interval = Convert.ToInt32(NumInterval.Value)

        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SetText(ByVal tb As TextBox, ByVal iv As InputValue)
        Dim t As String = String.Empty
        Try
            'キーマップにこのキーがないと例外が発生する
            t = hkm(iv)
        Catch ex As Exception
            'Windowsのキーリピートっぽい状態(キーを押し続けた)で
            'Keydownが発生することがある。キーマップにはキーアップが登録してあるので
            '2回目以降のkeydownは例外が発生する。
        End Try

        ' When the lookup fails, t stays empty, so both the shown text and the stored key remain
        ' as they were.
        If t <> String.Empty Then
            tb.Text = t
            tb.Tag = New InputValue(iv) 'ディープコピー
        End If
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextSpecialKey.KeyDown, TextBox2.KeyDown, TextBox1.KeyDown
        Dim t As TextBox = TryCast(sender, TextBox)
        If t Is Nothing Then Throw New Exception("テキストボックスじゃない")

        ' The special key box ignores keyboard keys, so it can be set only by a joystick button or
        ' cleared with its clear button.
        If t IsNot TextSpecialKey Then
            Me.SetText(t, New InputValue(e.KeyCode, Nothing))
        End If

        ' Stops the key's character from being typed into the box, so the text set by SetText
        ' stays.
        e.SuppressKeyPress = True
    End Sub

    Private Sub TextBox_ButtonDown(ByVal sender As System.Object, ByVal e As JoystickUtils.ButtonEventArgs) Handles jsw.ButtonPushed
        Dim t As TextBox = Nothing
        ' A button press goes to whichever key box has focus; with none focused, the press is
        ' ignored.
        If TextBox1.Focused Then
            t = TextBox1
        ElseIf TextBox2.Focused Then
            t = TextBox2
        ElseIf TextSpecialKey.Focused Then
            t = TextSpecialKey
        End If
        If t Is Nothing Then Exit Sub

        Me.SetText(t, New InputValue(e.Button, Nothing))
    End Sub

    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        Using ofd As New OpenFileDialog
            ofd.Filter = "*.wav|*.wav"
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextBox3.Text = ofd.FileName
            End If
        End Using
    End Sub

    Private Sub ButtonTestPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTestPlay.Click
        'すでにファイルが選択してあればそれを再生する
        Dim filename As String = TextBox3.Text
        ' An empty or missing path, or a playback error, falls back to a beep.
        If Not filename.Equals("") AndAlso New FileInfo(filename).Exists Then
            Try
                My.Computer.Audio.Play(filename)
            Catch ex As Exception
                Beep()
            End Try
        Else
            Beep()
        End If
    End Sub

    Private Sub CheckUseAlertFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckUseAlertFile.CheckedChanged
        Dim cb As CheckBox = DirectCast(sender, CheckBox)
        Me.ChangeAlertFileEnable(cb.Checked)
    End Sub

    Private Sub ChangeAlertFileEnable(ByVal b As Boolean)
        ' Only the buttons are toggled; TextBox3 stays editable, and its text is saved on OK even
        ' when the alert file is unchecked.
        Me.ButtonSelectFile.Enabled = b
        Me.ButtonTestPlay.Enabled = b
    End Sub

    Private Sub ButtonClearSpecial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearSpecial.Click
        ' Stores a default InputValue and shows hkm's name for it, which clears the special key
        ' once OK is pressed.
        TextSpecialKey.Tag = New InputValue()
        TextSpecialKey.Text = hkm(New InputValue())
    End Sub

End Class
