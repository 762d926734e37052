''' <summary>
''' Tracks an ailment build-up meter on a progress bar. The start key adds accumulation, each
''' InnerTimer tick counts down to a decay step, and reaching the bar's maximum counts one proc and
''' raises the next threshold. Assigning AilmentsData resets all state through InitTimer, and
''' Execute sends each incoming key to Start, Stop or ChangeResistanceRatio. The bar itself holds
''' the live accumulation and threshold, while the private fields hold the decay countdown, the proc
''' count and the active resistance percentage. Clicking the name label opens a dialog that swaps in
''' new data and re-registers hotkeys through FormControler while key hooking is off.
''' </summary>
Public Class AilmentsTimerPanel
    Inherits TimerPanel
    Implements ITimer

#Region "プロパティ"

    Private Property LabelText As String
        Get
            Return NameLable.Text
        End Get
        Set(ByVal value As String)
            NameLable.Text = value
        End Set
    End Property

    Private Property CountText As String
        Get
            Return TimerLable.Text
        End Get
        Set(ByVal value As String)
            TimerLable.Text = value
        End Set
    End Property

    Private Property CountValue As Integer
        Get
            Return TimerProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' Writes only when the value differs, so repeated assignments from Tick and Start
            ' leave the control alone when nothing moved.
            If value <> TimerProgress.Value Then TimerProgress.Value = value
        End Set
    End Property

    Private Property CountMaximum As Integer
        Get
            Return TimerProgress.Maximum
        End Get
        Set(ByVal value As Integer)
            If value <> TimerProgress.Maximum Then TimerProgress.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Number of procs since the last InitTimer; Start multiplies it, capped at
    ''' ResistanceIncreeseCount, into the threshold increase.
    ''' </summary>
    Private AilmentsCount As Integer = 0
    ''' <summary>
    ''' Ticks left before the next decay step; reset to AccumulationDecreaseTime on every start or
    ''' reload and zeroed by InitTimer.
    ''' </summary>
    Private RemainingTime As Integer = 0
    ''' <summary>
    ''' Percentage applied to AilmentValue in GetAddValue, switched between the data's two ratios by
    ''' the change key.
    ''' </summary>
    Private ResistanceRatio As Integer
    ''' <summary>
    ''' True while ChangedResistanceRatio is active; InitTimer clears it through
    ''' ResetResistanceRatio.
    ''' </summary>
    Private IsRatioChanged As Boolean = False

    Private _AilmentsData As AilmentsData
    Public Property AilmentsData() As AilmentsData
        Get
            Return _AilmentsData
        End Get
        Set(ByVal value As AilmentsData)
            ' Nothing is ignored and the previous data stays in place.
            If value Is Nothing Then Exit Property

            ' Only different data resets the meter; _AilmentsData must be assigned first because
            ' InitTimer and TimerReflesh read it.
            If Not value.Equals(_AilmentsData) Then
                _AilmentsData = value
                InitTimer()
                TimerReflesh()
                HotKeyText = (New HotKeyMap).GetModifiedString(_AilmentsData.StartKey)
            End If
        End Set
    End Property

    Public Overrides Function GetData() As TimerData
        Return _AilmentsData
    End Function

#End Region

#Region "イベントハンドラ"

    ''' <summary>
    ''' Decays one step every AccumulationDecreaseTime ticks. With time 5, decrease 10 and value 25,
    ''' the value drops to 15 after 5 ticks, then 5, then Max(0, -5) = 0, which stops and resets the
    ''' meter.
    ''' </summary>
    Protected Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InnerTimer.Tick
        If CountValue > 0 Then
            RemainingTime = RemainingTime - 1
            If RemainingTime = 0 Then
                RemainingTime = _AilmentsData.AccumulationDecreaseTime
                CountValue = Math.Max(0, CountValue - _AilmentsData.AccumulationDecreaseValue)
                If CountValue = 0 Then
                    [Stop]()
                    InnerTimer.Enabled = False
                End If
            End If
        Else
            ' Reached when Start ran with an add value of 0, leaving the bar at 0 with the timer
            ' running; the next tick resets everything.
            [Stop]()
        End If
        TimerReflesh()
    End Sub

    Protected Overrides Sub Execute(ByVal iv As InputValue)
        ' Keys are checked in start, stop, change order, so a key shared by two roles only ever
        ' acts as the first.
        If iv.Equals(Me.AilmentsData.StartKey) Then
            Start()
        ElseIf iv.Equals(Me.AilmentsData.StopKey) Then
            [Stop]()
        ElseIf iv.Equals(Me.AilmentsData.ChangeKey) Then
            ChangeResistanceRatio()
        End If
    End Sub

    Private Sub TimerProgress_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerProgress.ValueChanged
        Dim DoBurning As Boolean
        Dim AddValue As Integer

        AddValue = GetAddValue(_AilmentsData)
        ' Blue means the next start press would reach the threshold. For example, maximum 100,
        ' value 80 and add 20 gives blue, while add 19 gives green.
        DoBurning = CountMaximum <= CountValue + AddValue

        If DoBurning Then
            TimerProgress.ForeColor = Color.CornflowerBlue
        Else
            TimerProgress.ForeColor = Color.LimeGreen
        End If
    End Sub

#End Region

    Public Overloads Sub Start() Implements ITimer.Start
        Dim AddValue As Integer

        AddValue = GetAddValue(_AilmentsData)

        If CountValue > 0 Then
            ' Already start
            If AddValue <= 0 Then Exit Sub
            ' A proc empties the bar, stops decay and raises the threshold. With ResistanceValue
            ' 150, ResistanceIncreaseValue 50 and ResistanceIncreeseCount 2, successive thresholds
            ' are 200, 250, 250 and so on. The next Start then takes the not-started branch.
            If CountMaximum <= (CountValue + AddValue) Then
                ' Burning
                InnerTimer.Enabled = False

                AilmentsCount = AilmentsCount + 1
                RemainingTime = 0

                Dim val As Integer = Math.Min(_AilmentsData.ResistanceIncreeseCount, AilmentsCount) * _AilmentsData.ResistanceIncreaseValue

                CountValue = 0
                CountMaximum = _AilmentsData.ResistanceValue + val

            Else
                ' Reload
                CountValue = CountValue + AddValue
                ' Every reload gives the full decay delay again before accumulation starts
                ' dropping.
                RemainingTime = _AilmentsData.AccumulationDecreaseTime
                InnerTimer.Enabled = False
                InnerTimer.Enabled = True
            End If

        Else
            ' Hasn't start
            If _AilmentsData.ResistanceValue <= 0 Then Exit Sub

            ' The not-started path does nothing when ResistanceValue is 0 or less. Otherwise the
            ' threshold keeps any raises earned by earlier procs because AilmentsCount survives
            ' until Stop or new data.
            Dim val As Integer = Math.Min(_AilmentsData.ResistanceIncreeseCount, AilmentsCount) * _AilmentsData.ResistanceIncreaseValue
            CountMaximum = _AilmentsData.ResistanceValue + val
            CountValue = AddValue
            RemainingTime = _AilmentsData.AccumulationDecreaseTime
            InnerTimer.Enabled = True
        End If
        TimerReflesh()
    End Sub
    Public Overloads Sub [Stop]() Implements ITimer.Stop
        ' Stop always runs a full InitTimer, so the proc count, threshold raises and changed ratio
        ' are all discarded.
        TimerStop(True)
    End Sub
    Private Overloads Sub TimerStop(ByVal DoInit As Boolean)
        If DoInit Then InitTimer()
        TimerReflesh()
    End Sub

    Public Overloads Sub Pause() Implements ITimer.Pause

    End Sub

    ''' <summary>
    ''' AilmentValue is scaled by ResistanceRatio percent, then by 1.125 for each special-attack
    ''' flag (non-Stan only) or 1.1 for the knockout flag (Stan only). For example, 30 at 50% gives
    ''' 15, a special attack gives Round(16.875) = 17, and the magic flag as well gives
    ''' Round(19.125) = 19.
    ''' </summary>
    Private Function GetAddValue(ByVal data As AilmentsData)
        Dim AddValue As Integer

        AddValue = data.AilmentValue
        ' Integer / Integer yields a Double, and storing the product back into the Integer rounds
        ' half to even, so 25 at 50% gives 12.
        AddValue = AddValue * (ResistanceRatio / 100)

        If data.AilmentType <> AilmentType.None Then
            If data.IsSpecialAttack AndAlso data.AilmentType <> AilmentType.Stan Then
                AddValue = Math.Round(AddValue * 1.125)
            End If
            If data.IsMagicOfSpecialAttack AndAlso data.AilmentType <> AilmentType.Stan Then
                AddValue = Math.Round(AddValue * 1.125)
            End If
            If data.IsMagicOfKnockout AndAlso data.AilmentType = AilmentType.Stan Then
                AddValue = Math.Round(AddValue * 1.1)
            End If
        End If

        Return AddValue
    End Function

    ''' <summary>
    ''' Calls the colour handler directly because a ratio change alters the next add value without
    ''' changing the bar.
    ''' </summary>
    Private Sub ChangeResistanceRatio()
        If IsRatioChanged Then
            ResistanceRatio = _AilmentsData.ResistanceRatio
            TimerProgress.BorderColor = Color.DarkGray
        Else
            ResistanceRatio = _AilmentsData.ChangedResistanceRatio
            TimerProgress.BorderColor = Color.DeepSkyBlue
        End If
        IsRatioChanged = Not (IsRatioChanged)
        TimerProgress_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub ResetResistanceRatio()
        ResistanceRatio = _AilmentsData.ResistanceRatio
        TimerProgress.BorderColor = Color.DarkGray
        IsRatioChanged = False
        TimerProgress_ValueChanged(Nothing, Nothing)
    End Sub

    Public ReadOnly Property Enabled As Boolean Implements ITimer.Enabled
        Get
            Return InnerTimer.Enabled
        End Get
    End Property

    ''' <summary>
    ''' Needs _AilmentsData to be set, since the threshold is reset to the base ResistanceValue with
    ''' no proc raises.
    ''' </summary>
    Private Sub InitTimer()
        InnerTimer.Enabled = False
        AilmentsCount = 0
        RemainingTime = 0
        CountValue = 0
        CountMaximum = _AilmentsData.ResistanceValue
        ResetResistanceRatio()
    End Sub

    ''' <summary>
    ''' Advance view shows accumulation, threshold and remaining ticks; Simple view shows only the
    ''' accumulation.
    ''' </summary>
    Public Overloads Sub TimerReflesh()
        LabelText = _AilmentsData.Descript
        CountText = If(View = TimerStyle.Advance, _
            "蓄積 " & CountValue & " / " & CountMaximum & " - 残り " & RemainingTime & " 秒", _
            CountValue & "")
    End Sub

    ''' <summary>
    ''' Simple view packs the name, bar and count into one row and hides the hotkey label; Advance
    ''' view stacks them in three rows.
    ''' </summary>
    Protected Overrides Sub OnViewChanged(ByVal value As TimerStyle)
        If value = TimerStyle.Simple Then
            NameLable.Location = New Point(1, 4)
            NameLable.Size = New Size(0, 12)

            TimerProgress.Location = New Point(83, 3)
            TimerProgress.Size = New Size(117, 12)

            TimerLable.Location = New Point(206, 4)
            TimerLable.Size = New Size(35, 12)

            Me.Size = New Size(255, 18)
            HotKeyLabel.Visible = False
        ElseIf value = TimerStyle.Advance Then
            NameLable.Location = New Point(1, 7)
            NameLable.Size = New Size(0, 12)

            TimerProgress.Location = New Point(3, 19)
            TimerProgress.Size = New Size(229, 12)

            TimerLable.Location = New Point(1, 34)
            TimerLable.Size = New Size(118, 11)

            Me.Size = New Size(255, 48)
            HotKeyLabel.Visible = True
        End If
        TimerReflesh()
    End Sub

    Public Property HotKeyText As String
        Get
            Return HotKeyLabel.Text
        End Get
        Set(ByVal value As String)
            HotKeyLabel.Text = value
        End Set
    End Property

    Public Event LabelClick(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub Label_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameLable.Click
        RaiseEvent LabelClick(Me, e)
    End Sub

    Public Event HotKeyLabelClick(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub HotKeyLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HotKeyLabel.Click
        RaiseEvent HotKeyLabelClick(Me, e)
    End Sub

    Private Sub _MemberMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TimerProgress.MouseDown, HotKeyLabel.MouseDown, TimerLable.MouseDown
        ' Child coordinates are shifted by the child's Left/Top into panel coordinates, so
        ' pressing or dragging on a child behaves like pressing on the panel.
        Dim pe As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        OnMouseDown(pe)
    End Sub
    Private Sub _MemberMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TimerProgress.MouseMove, HotKeyLabel.MouseMove, TimerLable.MouseMove
        Dim pe As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        OnMouseMove(pe)
    End Sub

    Private Sub ShowAilmentSelectDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LabelClick
        ShowAilmentDialog()
    End Sub


    Private Sub ShowAilmentDialog()
        ' The dialog cannot be opened while the meter is running.
        If Enabled Then Exit Sub

        ' Hooking is suspended so keys pressed inside the dialog do not drive any timer; it is
        ' turned back on after the dialog closes.
        FormControler.CanKeyHook = False
        Using Dlg As New SelectAilmentDialog
            Dlg.DataFilePath = FormControler.ConfigPath
            Dlg.AilmentsData = Me.AilmentsData
            Dlg.TimerKeys = FormControler.GetTimerTable

            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' クリア前の状態を保持
                Dim iv0 As New InputValue(Me.AilmentsData.StartKey)
                ' A missing stop or change key stays Nothing, so later checks can tell a
                ' registration apart from a removal.
                Dim iv1 As InputValue = If(Me.AilmentsData.StopKey IsNot Nothing, New InputValue(Me.AilmentsData.StopKey), Nothing)
                Dim iv2 As InputValue = If(Me.AilmentsData.ChangeKey IsNot Nothing, New InputValue(Me.AilmentsData.ChangeKey), Nothing)

                Dim niv0 As New InputValue(Dlg.AilmentsData.StartKey)
                Dim niv1 As InputValue = If(Dlg.AilmentsData.StopKey IsNot Nothing, New InputValue(Dlg.AilmentsData.StopKey), Nothing)
                Dim niv2 As InputValue = If(Dlg.AilmentsData.ChangeKey IsNot Nothing, New InputValue(Dlg.AilmentsData.ChangeKey), Nothing)

                ' 設定先行セットと先にHotKey解除する
                Me.AilmentsData = Dlg.AilmentsData

                ' キーを比較して登録・解除・差し替え
                ' StartKey
                If Not iv0.Equals(niv0) Then

                    ' The new data is already applied, so if the swap fails, only StartKey and its
                    ' label are put back and the rest of the dialog's changes stay.
                    If Not FormControler.SwapHotKey(iv0, niv0) Then
                        ' SwapHotKey失敗なら変更はなかったことにする
                        Me.AilmentsData.StartKey = iv0
                        HotKeyText = (New HotKeyMap).GetModifiedString(iv0)
                        MsgBox(String.Format("'{0}'は使用中です", niv0.GetModifiedKeyString))
                    End If

                End If
                ' StopKey
                If (iv1 IsNot Nothing AndAlso niv1 Is Nothing) OrElse (iv1 Is Nothing AndAlso niv1 IsNot Nothing) OrElse _
                    (iv1 IsNot Nothing AndAlso niv1 IsNot Nothing) AndAlso Not iv1.Equals(niv1) Then

                    ' Entered when the stop key was added, removed or changed; AndAlso binds
                    ' tighter than OrElse, so the Equals check only guards the both-present case.
                    If iv1 Is Nothing Then
                        ' 登録
                        FormControler.AddHotKey(niv1, Me)
                    ElseIf niv1 Is Nothing Then
                        ' 解除
                        FormControler.RemoveHotKey(iv1)
                    Else
                        ' 差し替え
                        If Not FormControler.SwapHotKey(iv1, niv1) Then
                            ' SwapHotKey失敗なら変更はなかったことにする
                            Me.AilmentsData.StopKey = iv1
                            ' Only the data is put back here, because HotKeyText shows the start
                            ' key alone.
                            MsgBox(String.Format("'{0}'は使用中です", niv1.GetModifiedKeyString))
                        End If

                    End If

                End If

                ' Follows the same add, remove and swap rules as the stop key, applied to
                ' ChangeKey.
                If (iv2 IsNot Nothing AndAlso niv2 Is Nothing) OrElse (iv2 Is Nothing AndAlso niv2 IsNot Nothing) OrElse _
                    (iv2 IsNot Nothing AndAlso niv2 IsNot Nothing) AndAlso Not iv2.Equals(niv2) Then

                    If iv2 Is Nothing Then
                        ' 登録
                        FormControler.AddHotKey(niv2, Me)
                    ElseIf niv2 Is Nothing Then
                        ' 解除
                        FormControler.RemoveHotKey(iv2)
                    Else
                        ' 差し替え
                        If Not FormControler.SwapHotKey(iv2, niv2) Then
                            ' SwapHotKey失敗なら変更はなかったことにする
                            Me.AilmentsData.ChangeKey = iv2
                            MsgBox(String.Format("'{0}'は使用中です", niv2.GetModifiedKeyString))
                        End If
                    End If

                End If

                ' Redraws the texts after any key rollback.
                TimerReflesh()
            End If
        End Using
        FormControler.CanKeyHook = True

    End Sub


End Class
