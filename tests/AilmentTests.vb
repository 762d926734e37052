''' <summary>
''' Jobs 7 and 8: the ailment gauge and its settings dialog.
''' </summary>
Public Class AilmentTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so CleanFolder runs before every test.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' With these values the first test can trace the gauge: a build-up of 30, a threshold of 100
    ''' that becomes 150 once the gauge triggers, and a change ratio of 50 percent. F1, F2 and F3
    ''' are the start, stop and change keys.
    ''' </summary>
    Private Shared Function Poison() As AilmentsData
        Dim d As New AilmentsData
        With d
            .Descript = "毒"
            .AilmentType = AilmentType.Poison
            .ResistanceValue = 100
            .ResistanceIncreaseValue = 50
            .ResistanceIncreeseCount = 1
            .AilmentValue = 30
            .ResistanceRatio = 100
            .ChangedResistanceRatio = 50
            .AccumulationDecreaseValue = 5
            .AccumulationDecreaseTime = 2
            .StartKey = New InputValue(Keys.F1)
            .StopKey = New InputValue(Keys.F2)
            .ChangeKey = New InputValue(Keys.F3)
        End With
        Return d
    End Function


    Private Shared Function Gauge(ByVal p As TimerPanel) As String
        Return Text(p, "TimerLable")
    End Function

    <Fact>
    Public Sub BuildUpTriggersRaisesTheThresholdDrainsAndResets()
        Dim f As Form1 = StartWith(Poison())
        Try
            Dim p As AilmentsTimerPanel = DirectCast(Panels(f)(0), AilmentsTimerPanel)
            ' Each F1 adds AilmentValue times ResistanceRatio, 30 × 100% = 30.
            Press(f, Keys.F1)
            Assert.Equal("蓄積 30 / 100 - 残り 2 秒", Gauge(p))
            ' Two ticks take off AccumulationDecreaseValue, so 30 − 5 = 25, and the countdown
            ' shows 2 seconds again.
            Tick(p, 2)
            Assert.Equal("蓄積 25 / 100 - 残り 2 秒", Gauge(p))
            Press(f, Keys.F1)
            Press(f, Keys.F1)
            ' Two more presses give 25 + 30 + 30 = 85.
            Assert.Equal("蓄積 85 / 100 - 残り 2 秒", Gauge(p))
            Press(f, Keys.F1)
            ' The fourth press brings the gauge to 85 + 30 = 115, past 100, so the panel is
            ' expected to be disabled, the gauge emptied and the threshold raised by 50 to 150.
            Assert.False(p.Enabled)
            Assert.Equal("蓄積 0 / 150 - 残り 0 秒", Gauge(p))
            Press(f, Keys.F1)
            Assert.Equal("蓄積 30 / 150 - 残り 2 秒", Gauge(p))
            ' The change key switches to the other ratio: half the build-up.
            Press(f, Keys.F3)
            Press(f, Keys.F1)
            ' At the 50 percent ratio a press adds 15, so 30 + 15 = 45; pressing F3 again restores
            ' 100 percent, so 45 + 30 = 75.
            Assert.Equal("蓄積 45 / 150 - 残り 2 秒", Gauge(p))
            Press(f, Keys.F3)
            Press(f, Keys.F1)
            Assert.Equal("蓄積 75 / 150 - 残り 2 秒", Gauge(p))
            Press(f, Keys.F2)
            ' The stop key empties the gauge and puts the threshold back to 100.
            Assert.Equal("蓄積 0 / 100 - 残り 0 秒", Gauge(p))
            ' Draining to zero stops the gauge.
            Press(f, Keys.F1)
            ' A gauge of 30 drains by 5 every 2 ticks, so it reaches 0 after 6 × 2 = 12 ticks.
            Tick(p, 12)
            Assert.False(p.Enabled)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub BonusesRoundAfterEachStepAndStunTakesOnlyTheKnockoutBonus()
        Dim a As AilmentsData = Poison()
        a.AilmentValue = 20
        a.IsSpecialAttack = True
        a.IsMagicOfSpecialAttack = True
        a.IsMagicOfKnockout = True
        Dim b As AilmentsData = Poison()
        b.AilmentType = AilmentType.Stan
        b.AilmentValue = 25
        b.ResistanceRatio = 50
        b.IsSpecialAttack = True
        b.IsMagicOfKnockout = True
        b.StartKey = New InputValue(Keys.F4)
        ' Only a keeps the stop and change keys, so F2 and F3 act on a alone.
        b.StopKey = Nothing
        b.ChangeKey = Nothing
        Dim c As AilmentsData = Poison()
        c.AilmentType = AilmentType.None
        c.IsSpecialAttack = True
        c.AilmentValue = 30
        c.ResistanceRatio = 75
        c.StartKey = New InputValue(Keys.F5)
        c.StopKey = Nothing
        c.ChangeKey = Nothing
        Dim f As Form1 = StartWith(a, b, c)
        Try
            ' The panels are expected in the order a, b, c, which matches the expected gauges
            ' below.
            Dim ps As List(Of TimerPanel) = Panels(f)
            Press(f, Keys.F1)
            Press(f, Keys.F4)
            Press(f, Keys.F5)
            ' 20 x 1.125 = 22.5 -> 22, x 1.125 = 24.75 -> 25; 25 x 50% = 12.5 -> 12, x 1.1 = 13.2 -> 13;
            ' 30 x 75% = 22.5 -> 22 with no bonus for no ailment type.
            Assert.Equal({"蓄積 25 / 100 - 残り 2 秒", "蓄積 13 / 100 - 残り 2 秒", "蓄積 22 / 100 - 残り 2 秒"}, ps.Select(Function(p) Gauge(p)))
        Finally
            Quit(f)
        End Try
    End Sub


    <Fact>
    Public Sub DialogAppliesTheValuesAndMovesTheKeys()
        Dim f As Form1 = Start()
        Try
            f.MenuAilment.PerformClick()
            ' The panel added by the menu is expected at index 1, after the panel the form starts
            ' with.
            Dim p As AilmentsTimerPanel = DirectCast(Panels(f)(1), AilmentsTimerPanel)
            Dim monsters As String() = Nothing
            ' The dialog work is set up before the click below that is expected to show the
            ' dialog.
            WhenShown(Of SelectAilmentDialog)(Sub(dlg)
                                                  monsters = dlg.ComboMonster.Items.Cast(Of Object).Select(Function(m) m.ToString()).ToArray()
                                                  dlg.ComboMonster.SelectedIndex = 2
                                                  dlg.TextDescript.Text = "麻痺"
                                                  ' The dialog uses this index as the enum value,
                                                  ' which is asserted below as Paralysis.
                                                  dlg.ComboAilment.SelectedIndex = 2
                                                  dlg.NumResistanceValue.Value = 200
                                                  dlg.NumAilmentValue.Value = 40
                                                  dlg.NumResistanceRatio.Value = 100
                                                  dlg.NumChangedResistanceRatio.Value = 50
                                                  dlg.NumAccumulationDecreaseTime.Value = 5
                                                  TypeKey(dlg.TextStartKey, Keys.F6)
                                                  TypeKey(dlg.TextChangeKey, Keys.F7)
                                                  dlg.ButtonOK.PerformClick()
                                              End Sub)
            Click(p, "NameLable")
            Assert.Equal("0:未設定", monsters(0))
            Assert.Equal("麻痺", Text(p, "NameLable"))
            Assert.Equal("F6", Text(p, "HotKeyLabel"))
            Assert.Equal(AilmentType.Paralysis, p.AilmentsData.AilmentType)
            ' The stop box was left untouched in the dialog, yet F2 is expected to reset this
            ' panel to 0 against the new threshold of 200.
            Press(f, Keys.F2)
            Assert.Equal("蓄積 0 / 200 - 残り 0 秒", Text(p, "TimerLable"))
            Press(f, Keys.F6)
            ' 40 × 100% = 40, and the countdown shows the new AccumulationDecreaseTime of 5.
            Assert.Equal("蓄積 40 / 200 - 残り 5 秒", Text(p, "TimerLable"))
            Press(f, Keys.F7)
            ' F7 switches to ChangedResistanceRatio, so 40 + 40 × 50% = 60.
            Press(f, Keys.F6)
            Assert.Equal("蓄積 60 / 200 - 残り 5 秒", Text(p, "TimerLable"))

            ' Reopened, the dialog shows the chosen monster and clears the change key.
            Press(f, Keys.End)
            Dim monster As String = Nothing
            WhenShown(Of SelectAilmentDialog)(Sub(dlg)
                                                  monster = dlg.ComboMonster.Text
                                                  dlg.ButtonChangeClear.PerformClick()
                                                  dlg.ButtonOK.PerformClick()
                                              End Sub)
            Click(p, "NameLable")
            ' Load reselects the monster by its stored ID, so the reopened dialog shows the same
            ' entry that was picked at index 2.
            Assert.Equal(monsters(2), monster)
            Assert.Null(p.AilmentsData.ChangeKey)
            f.MenuCount.PerformClick()
            Assert.Equal("F2", Text(Panels(f)(2), "HotkeyLabel"))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub DialogRefusesAKeyInUse()
        Dim f As Form1 = StartWith(Poison())
        Try
            f.MenuCount.PerformClick()
            Dim p As AilmentsTimerPanel = DirectCast(Panels(f)(0), AilmentsTimerPanel)
            ' F4 is expected to belong to the counter panel added above, so the dialog reports it
            ' as in use and OK returns without closing.
            Dim messages As List(Of String) = AnswerMessages()
            Dim stillOpen As Boolean
            WhenShown(Of SelectAilmentDialog)(Sub(dlg)
                                                  dlg.TextDescript.Text = "別"
                                                  TypeKey(dlg.TextStopKey, Keys.F4)
                                                  dlg.ButtonOK.PerformClick()
                                                  stillOpen = dlg.Visible
                                                  dlg.ButtonCancel.PerformClick()
                                              End Sub)
            Click(p, "NameLable")
            Assert.True(stillOpen)
            Assert.Equal({"'F4'は使用中です"}, messages)
            ' Cancel leaves the record as it was, so the description typed in the dialog is not
            ' applied.
            Assert.Equal("毒", Text(p, "NameLable"))
        Finally
            Quit(f)
        End Try
    End Sub
End Class
