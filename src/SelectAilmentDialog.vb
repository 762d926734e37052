Imports System.IO

''' <summary>
''' Edits one AilmentsData record in a modal dialog, and AilmentsData must be set before the form
''' loads. Load fills the monster list from monster.csv in DataFilePath, copies the record into the
''' controls, shows its three keys with their modifier checks, and starts a joystick watcher that
''' FormClosing stops and disposes. A key typed into a key box, or a joystick button pushed while a
''' key box has focus, is stored in that box's Tag as an InputValue. On OK each Tag is joined with
''' its modifier checks and tested against TimerKeys, and AilmentsData is replaced only when every
''' key passes.
''' </summary>
Public Class SelectAilmentDialog

    ''' <summary>
    ''' SetText looks up the display name of an InputValue here, and an InputValue with no name is
    ''' never taken into a key box.
    ''' </summary>
    Private hkm As New HotKeyMap()

    ''' <summary>
    ''' 設定する異常データ。OKで新しいAilmentsDataに置き換わる
    ''' </summary>
    Public AilmentsData As AilmentsData

    ''' <summary>
    ''' monster.csvのあるフォルダ
    ''' </summary>
    Public DataFilePath As String = "."

    ''' <summary>
    ''' キータイマーに登録されているキー
    ''' </summary>
    Public TimerKeys As New Dictionary(Of InputValue, IExecutable)

    ''' <summary>
    ''' Declared WithEvents so that TextBox_ButtonDown can handle ButtonPushed; it is created in
    ''' Load with this form's handle and released in FormClosing.
    ''' </summary>
    Private WithEvents jsw As JoystickUtils.JoystickWatcher

    Private Sub SelectAilmentDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'モンスター一覧読み込み
        Dim st As New StreamReader(DataFilePath & "\monster.csv", System.Text.Encoding.GetEncoding(932))
        While st.Peek() > -1
            Dim data As String = st.ReadLine()
            ' Any line that is not skipped here must hold at least two comma-separated fields, or
            ' strs(1) throws; an empty line also throws.
            If data.StartsWith("#") Then
                Continue While
            End If
            Dim strs() As String = data.Split(","c)
            Dim m As New Monster(strs(0), strs(1))
            ComboMonster.Items.Add(m)
            ' The IDs are compared as strings, so a MonsterID of 3 matches an ID of "3" but not
            ' "03"; if several lines match, the last one stays selected.
            If m.ID = CStr(AilmentsData.MonsterID) Then
                ComboMonster.SelectedItem = m
            End If
        End While
        st.Close()

        With AilmentsData
            TextDescript.Text = .Descript
            ' The enum value is used as the list index, so the combo items must follow the order
            ' of AilmentType; the tests expect index 2 to be Paralysis.
            ComboAilment.SelectedIndex = .AilmentType
            ' Each NumericUpDown throws if the stored value falls outside its Minimum to Maximum
            ' range.
            NumResistanceValue.Value = .ResistanceValue
            NumResistanceIncreaseValue.Value = .ResistanceIncreaseValue
            NumResistanceIncreeseCount.Value = .ResistanceIncreeseCount
            NumAilmentValue.Value = .AilmentValue
            NumAccumulationDecreaseValue.Value = .AccumulationDecreaseValue
            NumAccumulationDecreaseTime.Value = .AccumulationDecreaseTime
            NumResistanceRatio.Value = .ResistanceRatio
            NumChangedResistanceRatio.Value = .ChangedResistanceRatio
            CheckSpecialAttack.Checked = .IsSpecialAttack
            CheckMagicOfSpecialAttack.Checked = .IsMagicOfSpecialAttack
            CheckMagicOfKnockout.Checked = .IsMagicOfKnockout
        End With

        ' SetKey goes through SetText, so a stored key that is shown here is also in the Tag and
        ' counts on OK without being typed again.
        SetKey(TextStartKey, AilmentsData.StartKey, CheckShiftStart, CheckCtrlStart, CheckAltStart, CheckSpecialStart)
        SetKey(TextStopKey, AilmentsData.StopKey, CheckShiftStop, CheckCtrlStop, CheckAltStop, CheckSpecialStop)
        SetKey(TextChangeKey, AilmentsData.ChangeKey, CheckShiftChange, CheckCtrlChange, CheckAltChange, CheckSpecialChange)

        jsw = New JoystickUtils.JoystickWatcher(Me.Handle)
        jsw.Start()
    End Sub

    Private Sub SelectAilmentDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This also runs after ButtonOK and ButtonCancel, because both of them call Close.
        jsw.Stop()
        jsw.Dispose()
    End Sub

    ''' <summary>
    ''' キーとその修飾キーのチェックを表示する。Nothingのキーは空欄のまま
    ''' </summary>
    Private Sub SetKey(ByVal tb As TextBox, ByVal iv As InputValue, ByVal shift As CheckBox, ByVal ctrl As CheckBox, ByVal alt As CheckBox, ByVal sp As CheckBox)
        If iv Is Nothing Then
            Return
        End If
        SetText(tb, iv)
        shift.Checked = iv.IsShiftDown
        ctrl.Checked = iv.IsCtrlDown
        alt.Checked = iv.IsAltDown
        sp.Checked = iv.IsSpecialDown
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextStartKey.PreviewKeyDown, TextStopKey.PreviewKeyDown, TextChangeKey.PreviewKeyDown
        ' Without this, keys such as Tab and the arrows would move focus and never reach KeyDown.
        e.IsInputKey = True
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextStartKey.KeyDown, TextStopKey.KeyDown, TextChangeKey.KeyDown
        ' Only KeyCode is taken, so modifiers come from the check boxes on OK; SuppressKeyPress
        ' keeps the key's character out of the box, leaving only the text that SetText wrote.
        SetText(DirectCast(sender, TextBox), New InputValue(e.KeyCode))
        e.SuppressKeyPress = True
    End Sub

    Private Sub TextBox_ButtonDown(ByVal sender As Object, ByVal e As JoystickUtils.ButtonEventArgs) Handles jsw.ButtonPushed
        Dim tb As TextBox = Nothing
        ' The watcher's event names no box, so focus picks the target, tested in the order start,
        ' stop, change; a button pushed while no key box has focus is ignored.
        If TextStartKey.Focused Then
            tb = TextStartKey
        ElseIf TextStopKey.Focused Then
            tb = TextStopKey
        ElseIf TextChangeKey.Focused Then
            tb = TextChangeKey
        End If
        If tb Is Nothing Then
            Return
        End If
        SetText(tb, New InputValue(e.Button))
    End Sub

    ''' <summary>
    ''' 名前のないキーは無視し、テキストとTagをそのままにする
    ''' </summary>
    Private Sub SetText(ByVal tb As TextBox, ByVal iv As InputValue)
        Dim str As String = String.Empty
        ' A lookup that throws leaves str empty, so it is handled the same way as a key with no
        ' name.
        Try
            str = hkm(iv)
        Catch ex As Exception
        End Try
        If str <> String.Empty Then
            tb.Text = str
            ' A copy is stored, so the Tag does not share an object with the caller's InputValue.
            tb.Tag = New InputValue(iv)
        End If
    End Sub

    Private Function GetInputValue(ByVal obj As Object, ByVal isShift As Boolean, ByVal isCtrl As Boolean, ByVal isAlt As Boolean, ByVal isSp As Boolean) As InputValue
        ' A Tag that was never set, or that ClearKey emptied, yields Nothing, and the record then
        ' gets no key.
        Dim iv As InputValue = TryCast(obj, InputValue)
        If iv Is Nothing Then
            Return Nothing
        End If
        ' Working on a copy leaves the Tag's InputValue without modifier flags, so a second OK
        ' after a refusal starts from the same base.
        Dim newiv As New InputValue(iv)
        With newiv
            .IsShiftDown = isShift
            .IsCtrlDown = isCtrl
            .IsAltDown = isAlt
            .IsSpecialDown = isSp
        End With
        Return newiv
    End Function

    ''' <summary>
    ''' 他で使っているキーならメッセージを出してTrueを返す。元のキーのままなら使用中としない
    ''' </summary>
    Private Function IsUsedKey(ByVal newKey As InputValue, ByVal oldKey As InputValue) As Boolean
        ' A missing key is never in use, and a key equal to the one the record already holds
        ' passes even when TimerKeys contains it.
        If newKey Is Nothing OrElse newKey.Equals(oldKey) Then
            Return False
        End If
        If Not TimerKeys.ContainsKey(newKey) Then
            Return False
        End If
        MsgBox(String.Format("'{0}'は使用中です", newKey.GetModifiedKeyString()))
        Return True
    End Function

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim newStartKey As InputValue = GetInputValue(TextStartKey.Tag, CheckShiftStart.Checked, CheckCtrlStart.Checked, CheckAltStart.Checked, CheckSpecialStart.Checked)
        ' The keys are checked in the order start, stop, change; the first key in use returns
        ' before the rest are built, so at most one message appears and the dialog stays open.
        If IsUsedKey(newStartKey, AilmentsData.StartKey) Then Return
        Dim newStopKey As InputValue = GetInputValue(TextStopKey.Tag, CheckShiftStop.Checked, CheckCtrlStop.Checked, CheckAltStop.Checked, CheckSpecialStop.Checked)
        If IsUsedKey(newStopKey, AilmentsData.StopKey) Then Return
        Dim newChangeKey As InputValue = GetInputValue(TextChangeKey.Tag, CheckShiftChange.Checked, CheckCtrlChange.Checked, CheckAltChange.Checked, CheckSpecialChange.Checked)
        If IsUsedKey(newChangeKey, AilmentsData.ChangeKey) Then Return

        ' パネルは古いキーと新しいデータのキーを比べて登録し直すので、新しいインスタンスを返す
        Dim data As New AilmentsData
        With data
            .StartKey = newStartKey
            .StopKey = newStopKey
            .ChangeKey = newChangeKey
            .Descript = TextDescript.Text
            ' The old MonsterID is kept when no monster is selected; otherwise CInt throws if the
            ' selected ID is not numeric.
            .MonsterID = AilmentsData.MonsterID
            If ComboMonster.SelectedItem IsNot Nothing Then
                .MonsterID = CInt(DirectCast(ComboMonster.SelectedItem, Monster).ID)
            End If
            ' MonsterType is carried over from the old record unchanged.
            .MonsterType = AilmentsData.MonsterType
            .AilmentType = ComboAilment.SelectedIndex
            .ResistanceValue = NumResistanceValue.Value
            .ResistanceIncreaseValue = NumResistanceIncreaseValue.Value
            .ResistanceIncreeseCount = NumResistanceIncreeseCount.Value
            .AilmentValue = NumAilmentValue.Value
            .AccumulationDecreaseValue = NumAccumulationDecreaseValue.Value
            .AccumulationDecreaseTime = NumAccumulationDecreaseTime.Value
            .ResistanceRatio = NumResistanceRatio.Value
            .ChangedResistanceRatio = NumChangedResistanceRatio.Value
            .IsSpecialAttack = CheckSpecialAttack.Checked
            .IsMagicOfSpecialAttack = CheckMagicOfSpecialAttack.Checked
            .IsMagicOfKnockout = CheckMagicOfKnockout.Checked
        End With
        AilmentsData = data

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonStopClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStopClear.Click
        ClearKey(TextStopKey, CheckShiftStop, CheckCtrlStop, CheckAltStop, CheckSpecialStop)
    End Sub

    Private Sub ButtonChangeClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeClear.Click
        ClearKey(TextChangeKey, CheckShiftChange, CheckCtrlChange, CheckAltChange, CheckSpecialChange)
    End Sub

    ''' <summary>
    ''' Tagを消すとOKでそのキーはNothingになる
    ''' </summary>
    Private Sub ClearKey(ByVal tb As TextBox, ByVal shift As CheckBox, ByVal ctrl As CheckBox, ByVal alt As CheckBox, ByVal sp As CheckBox)
        ' GetInputValue returns Nothing for an empty Tag before it reads the checks, so clearing
        ' them only resets what is shown.
        tb.Text = ""
        tb.Tag = Nothing
        shift.Checked = False
        ctrl.Checked = False
        alt.Checked = False
        sp.Checked = False
    End Sub
End Class
