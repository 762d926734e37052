' A modal dialog that edits one count: its description, numerator, denominator, unit, and an
' increase key and a decrease key taken from the keyboard or a joystick button. The caller fills
' IncKey, DecKey, CountData and TimerKeys before showing it, and Form_Load copies them into the
' controls. Each key text box keeps its chosen InputValue in its Tag, and GetInputValue merges
' that Tag with the modifier check boxes. On OK the keys are checked against TimerKeys, written
' back, and used to build a new CountData, while the joystick watcher runs only between Load and
' FormClosing.
Imports JoystickUtils

Public Class CountOptionDialog

    Private hkm As New HotKeyMap()

    ''' <summary>
    ''' 設定されたカウントデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public CountData As CountData

    ''' <summary>
    ''' 増加キー
    ''' </summary>
    ''' <remarks></remarks>
    Private _IncKey As InputValue
    ''' <summary>
    ''' 減少キー
    ''' </summary>
    ''' <remarks></remarks>
    Private _DecKey As InputValue

    Public Property IncKey As InputValue
        Get
            Return Me._IncKey
        End Get
        Set(ByVal value As InputValue)
            Me._IncKey = value
        End Set
    End Property

    Public Property DecKey As InputValue
        Get
            Return Me._DecKey
        End Get
        Set(ByVal value As InputValue)
            Me._DecKey = value
        End Set
    End Property

    ''' <summary>
    ''' キータイマーに登録されているキー
    ''' </summary>
    ''' <remarks></remarks>
    Public TimerKeys As New Dictionary(Of InputValue, IExecutable)

    'キャンセル時の復元用
    Private oldIncKey As InputValue
    Private oldDecKey As InputValue

    ''' <summary>
    ''' Stops and disposes the joystick watcher that Form_Load created, on both OK and Cancel.
    ''' </summary>
    Private Sub CountOptionDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.jsw.Stop()
        Me.jsw.Dispose()
    End Sub

    ''' <summary>
    ''' テキストボックスでPreviewKeyDownイベント発生時にキー入力を強制的に行う
    ''' </summary>
    ''' <param name="sender">入力のコントロール</param>
    ''' <param name="e">イベント引数　IsInputKeyをTrueにする</param>
    ''' <remarks></remarks>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextBox1.PreviewKeyDown, TextBox2.PreviewKeyDown
        ' Without this, keys such as arrows or Tab would be treated as navigation and never reach
        ' TextBox_KeyDown.
        e.IsInputKey = True
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown, TextBox2.KeyDown
        Dim targetBox As TextBox = TryCast(sender, TextBox)
        If targetBox Is Nothing Then
            Throw New Exception("テキストボックスじゃない")
        End If

        Me.SetText(targetBox, New InputValue(e.KeyCode))
        ' Keeps the typed character out of the box, so it shows only the key name that SetText
        ' wrote.
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' A joystick button goes to whichever key box has focus; if neither has focus the press is
    ''' ignored.
    ''' </summary>
    Private Sub TextBox_ButtonDown(ByVal sender As Object, ByVal e As ButtonEventArgs) Handles jsw.ButtonPushed
        Dim targetBox As TextBox = Nothing

        If Me.TextBox1.Focused Then
            targetBox = Me.TextBox1
        ElseIf Me.TextBox2.Focused Then
            targetBox = Me.TextBox2
        End If

        If targetBox Is Nothing Then
            Return
        End If

        Me.SetText(targetBox, New InputValue(e.Button))

    End Sub

    ''' <summary>
    ''' If the HotKeyMap lookup throws or gives an empty name, the box's text and Tag stay as they
    ''' were, so an unmappable input never replaces a key.
    ''' </summary>
    Private Sub SetText(ByVal tb As TextBox, ByVal iv As InputValue)
        Dim keyText As String = String.Empty

        Try
            keyText = Me.hkm(iv)
        Catch ex As Exception

        End Try

        If (keyText <> String.Empty) Then
            tb.Text = keyText
            tb.Tag = New InputValue(iv)
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click


        ' The numerator may equal the denominator but not exceed it: 3 of 3 passes, 5 of 3 is
        ' rejected.
        If NumericUpDown2.Value < NumericUpDown1.Value Then
            MsgBox("カウントの値が最大値を超えています", MsgBoxStyle.Exclamation)
            Return
        End If


        Dim inc As InputValue = GetInputValue(TextBox1.Tag, Me.CheckShiftInc.Checked, Me.CheckCtrlInc.Checked, Me.CheckAltInc.Checked, Me.CheckSpecialInc.Checked)
        ' Keeping the key this dialog opened with never counts as a clash, even if TimerKeys
        ' already holds it.
        If Me.oldIncKey.Equals(inc) = False Then
            If Me.TimerKeys.ContainsKey(inc) = True Then
                MsgBox(String.Format("'{0}'は使用中です", (inc.GetModifiedKeyString)))
                Exit Sub
            End If
        End If

        Dim dec As InputValue = GetInputValue(TextBox2.Tag, Me.CheckShiftDec.Checked, Me.CheckCtrlDec.Checked, Me.CheckAltDec.Checked, Me.CheckSpecialDec.Checked)

        If dec Is Nothing = False Then
            ' A decrease key is optional, so a missing original key means any new key must be
            ' checked.
            If Me.oldDecKey Is Nothing OrElse Not Me.oldDecKey.Equals(dec) Then
                If Me.TimerKeys.ContainsKey(dec) Then
                    MsgBox(String.Format("'{0}'は使用中です", (dec.GetModifiedKeyString)))
                    Exit Sub
                End If
            End If
        End If

        ' With no Tag, GetInputValue returns Nothing, so IncKey keeps its earlier value instead of
        ' being cleared.
        If TextBox1.Tag Is Nothing = False Then
            'タグが不正のまま抜けるのを防止
            Me.IncKey = inc
        End If


        ' Unlike IncKey, DecKey may become Nothing, for example after ButtonDecClear.
        Me.DecKey = dec

        'カウントデータ設定
        Me.CountData = New CountData(TextDescript.Text, CInt(NumericUpDown1.Value), CInt(NumericUpDown2.Value), Me.TextUnit.Text)

        ' The increase key becomes the count's StartKey and the decrease key its StopKey.
        Me.CountData.StartKey = Me.IncKey
        Me.CountData.StopKey = Me.DecKey

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCansel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCansel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' IncKey and CountData are dereferenced here without a check, so the caller must set both
    ''' before showing the form.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetText(TextBox1, Me.IncKey)
        If (Not Me.DecKey Is Nothing) Then
            SetText(TextBox2, Me.DecKey)
        End If

        ' These Tags are the caller's own instances, but GetInputValue copies a Tag before setting
        ' modifiers, so OK never changes them.
        TextBox1.Tag = Me.IncKey
        TextBox2.Tag = Me.DecKey

        With Me.IncKey
            CheckCtrlInc.Checked = .IsCtrlDown
            CheckShiftInc.Checked = .IsShiftDown
            CheckAltInc.Checked = .IsAltDown
            CheckSpecialInc.Checked = .IsSpecialDown
        End With

        If Me.DecKey Is Nothing = False Then
            With Me.DecKey
                CheckCtrlDec.Checked = .IsCtrlDown
                CheckShiftDec.Checked = .IsShiftDown
                CheckAltDec.Checked = .IsAltDown
                CheckSpecialDec.Checked = .IsSpecialDown
            End With
        End If

        Me.TextDescript.Text = Me.CountData.Descript
        Me.NumericUpDown2.Value = Me.CountData.Denominator
        Me.NumericUpDown1.Value = Me.CountData.Numerator
        Me.TextUnit.Text = Me.CountData.Unit

        ' Snapshot used by ButtonOK_Click to exempt unchanged keys from the in-use check.
        oldIncKey = IncKey
        oldDecKey = DecKey

        ' The watcher is bound to this form's handle and starts only after all controls are
        ' filled.
        jsw = New JoystickUtils.JoystickWatcher(Me.Handle)
        jsw.Start()

    End Sub

    ''' <summary>
    ''' 引数objにより新しいInputValueを生成する
    ''' </summary>
    ''' <param name="obj">InputValueオブジェクト</param>
    ''' <param name="isShift">シフトを押しているならTrue</param>
    ''' <param name="isCtrl">コントロールを押しているならTrue</param>
    ''' <param name="isAlt">Altを押しているならTrue</param>
    ''' <param name="isSp">特殊ボタンを押しているならTrue</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInputValue(ByVal obj As Object, ByVal isShift As Boolean, ByVal isCtrl As Boolean, ByVal isAlt As Boolean, ByVal isSp As Boolean) As InputValue
        ' Returns Nothing when the Tag is empty or not an InputValue; otherwise a copy whose four
        ' modifier flags come only from the check boxes.
        Dim cmp As InputValue = Nothing
        Dim source As InputValue

        If obj Is Nothing Then
            Return Nothing
        End If

        source = TryCast(obj, InputValue)

        If source Is Nothing Then
            Return Nothing
        End If

        cmp = New InputValue(source)

        With cmp
            .IsCtrlDown = isCtrl
            .IsShiftDown = isShift
            .IsAltDown = isAlt
            .IsSpecialDown = isSp
        End With

        Return cmp
    End Function

    ''' <summary>
    ''' Empties the decrease box and its modifiers, so the next OK stores Nothing as DecKey.
    ''' </summary>
    Private Sub ButtonDecClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDecClear.Click
        TextBox2.Text = ""
        TextBox2.Tag = Nothing
        CheckCtrlDec.Checked = False
        CheckShiftDec.Checked = False
        CheckAltDec.Checked = False
        CheckSpecialDec.Checked = False
    End Sub
End Class
