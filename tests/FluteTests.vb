''' <summary>
''' Jobs 5 and 6: the flute timer and its settings dialog.
''' </summary>
Public Class FluteTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so CleanFolder runs before each
    ''' test. Files written by one test are therefore not left for the next.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' Builds a flute bound to one start key. The traced tests below show init as the time a start
    ''' gives, extra as what an extension adds, and max as the cap. A music string of "-" means no
    ''' melody, so IsMusic is set only for any other string.
    ''' </summary>
    Private Shared Function Flute(ByVal key As Keys, ByVal init As Integer, ByVal extra As Integer, ByVal max As Integer, Optional ByVal music As String = "-", Optional ByVal name As String = "強走薬") As FlueteData
        Dim d As New FlueteData(name, init, extra, max)
        d.StartKey = New InputValue(key)
        d.Music = music
        d.IsMusic = music <> "-"
        Return d
    End Function


    ''' <summary>
    ''' Looks the gauge up by control name. The string indexer of a control collection gives Nothing
    ''' when no child has that name, so a renamed bar shows up as a null result here.
    ''' </summary>
    Private Shared Function Bar(ByVal p As TimerPanel) As ProgressBarEx
        Return DirectCast(p.Controls("TimerProgress"), ProgressBarEx)
    End Function

    <Fact>
    Public Sub StartExtendStopTickAndColours()
        ' Start 40, extension 30, cap 60. The first F1 press starts at 40 of 60. The second press
        ' tries 40 + 30 = 70 and is held at the 60 cap, which is why the bar reads 60 and not 70.
        Dim d As FlueteData = Flute(Keys.F1, 40, 30, 60)
        d.StopKey = New InputValue(Keys.F2)
        d.RemainingTime = 10
        Dim f As Form1 = StartWith(d)
        Try
            Dim p As FlueteTimerPanel = DirectCast(Panels(f)(0), FlueteTimerPanel)
            Press(f, Keys.F1)
            Assert.True(p.Enabled)
            Assert.Equal("残り 40 秒 / 60 秒", Text(p, "TimerLable"))
            Assert.Equal(Color.LimeGreen, Bar(p).ForeColor)
            Press(f, Keys.F1)
            Assert.Equal(60, Bar(p).Value)
            Assert.Equal(Color.CornflowerBlue, Bar(p).ForeColor)
            ' After 40 of the 60 seconds have ticked away, 20 remain and the bar turns orange. Ten
            ' more ticks leave 10 and it turns red.
            Tick(p, 40)
            Assert.Equal("残り 20 秒 / 60 秒", Text(p, "TimerLable"))
            Assert.Equal(Color.Orange, Bar(p).ForeColor)
            Tick(p, 10)
            Assert.Equal(Color.Red, Bar(p).ForeColor)
            ' The separate stop key ends the run at once and puts the label back to 0 of the
            ' maximum.
            Press(f, Keys.F2)
            Assert.False(p.Enabled)
            Assert.Equal("残り 0 秒 / 60 秒", Text(p, "TimerLable"))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub RunsOutStopsOrRestartsWhenEndless()
        ' Both timers run 3 seconds with no extension and differ only in IsEndless, so any
        ' difference after the ticks comes from that flag.
        Dim once As FlueteData = Flute(Keys.F1, 3, 0, 3)
        Dim endless As FlueteData = Flute(Keys.F2, 3, 0, 3)
        endless.IsEndless = True
        ' The alerts take the wav file path; a file that cannot be played falls back to a beep.
        endless.UseAlertFile = True
        endless.AlertFileName = InFolder("data.csv")
        endless.RemainingTime = 2
        Dim f As Form1 = StartWith(once, endless)
        Try
            ' Beeps are switched on before anything starts, so running out on either timer goes
            ' through the alert path.
            f.MenuPlayBeep.PerformClick()
            Dim ps As List(Of TimerPanel) = Panels(f)
            Press(f, Keys.F1)
            Press(f, Keys.F2)
            ' Four ticks outlast a 3-second run. The plain timer ends disabled. The endless one is
            ' still enabled with 2 on its bar, not 0, so it began a new run instead of stopping.
            Tick(ps(0), 4)
            Tick(ps(1), 4)
            Assert.False(DirectCast(ps(0), FlueteTimerPanel).Enabled)
            Assert.True(DirectCast(ps(1), FlueteTimerPanel).Enabled)
            Assert.Equal(2, Bar(ps(1)).Value)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub MelodyBonusesScaleTheTimesUpTo600Seconds()
        ' Both flutes are 100/50/250, but only the first has a melody. The second shows that the
        ' bonuses skip a flute without one.
        Dim f As Form1 = StartWith(Flute(Keys.F1, 100, 50, 250, "wr"), Flute(Keys.F2, 100, 50, 250))
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            f.MenuFluteMaster.PerformClick()
            Press(f, Keys.F1)
            ' Flute master alone gives 100 × 1.5 = 150 and a maximum of 250 × 1.5 = 375.
            Assert.Equal("残り 150 秒 / 375 秒", Text(ps(0), "TimerLable"))
            Press(f, Keys.F2)
            Assert.Equal("残り 100 秒 / 250 秒", Text(ps(1), "TimerLable"))
            ' End stops every timer, so the next F1 is a fresh start rather than an extension.
            Press(f, Keys.End)
            f.MenuFeature.PerformClick()
            Press(f, Keys.F1)
            ' With both bonuses the factor is 3. That gives 300, while the maximum of 250 × 3 =
            ' 750 is held at the 600 ceiling.
            Assert.Equal("残り 300 秒 / 600 秒", Text(ps(0), "TimerLable"))
            f.MenuFluteMaster.PerformClick()
            Press(f, Keys.End)
            Press(f, Keys.F1)
            ' With flute master switched back off, the other bonus alone doubles the times to 200
            ' and 500.
            Assert.Equal("残り 200 秒 / 500 秒", Text(ps(0), "TimerLable"))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub StartLongerThanMaximumTakesOnlyExtensionsAsLongAsTheRest()
        ' The start time of 90 is longer than the cap of 60.
        Dim f As Form1 = StartWith(Flute(Keys.F1, 90, 50, 60))
        Try
            Dim p As TimerPanel = Panels(f)(0)
            Press(f, Keys.F1)
            ' While the start time exceeds the cap, the shown maximum rises to 90 to match it.
            Assert.Equal("残り 90 秒 / 90 秒", Text(p, "TimerLable"))
            Press(f, Keys.F1)
            ' An extension from a full 90 leaves the bar at 90.
            Assert.Equal(90, Bar(p).Value)
            Tick(p, 45)
            Press(f, Keys.F1)
            ' After 45 ticks, 45 remain. Extending gives 45 + 50 = 95, which is held at the
            ' configured cap, and the shown maximum falls back to 60.
            Assert.Equal("残り 60 秒 / 60 秒", Text(p, "TimerLable"))
        Finally
            Quit(f)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the first row whose text matches exactly, then both focuses and selects it. First
    ''' throws if no row has that text, which fails the test at the dialog step.
    ''' </summary>
    Private Shared Sub ChooseRow(ByVal dlg As SelectDialog, ByVal name As String)
        Dim item As ListViewItem = dlg.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = name)
        item.Focused = True
        item.Selected = True
    End Sub


    <Fact>
    Public Sub DialogAppliesTheMelodyTimesAndKeys()
        Dim f As Form1 = Start()
        Try
            Dim p As FlueteTimerPanel = DirectCast(Panels(f)(0), FlueteTimerPanel)
            ' The handler is registered before the Click below, since that click is what opens the
            ' dialog.
            WhenShown(Of SelectDialog)(Sub(dlg)
                                           ChooseRow(dlg, "攻撃力強化【小】")
                                           TypeKey(dlg.TextStartKey, Keys.F5)
                                           dlg.CheckShiftStart.Checked = True
                                           TypeKey(dlg.TextStopKey, Keys.F6)
                                           dlg.CheckEndless.Checked = True
                                           dlg.ButtonOK.PerformClick()
                                       End Sub)
            Click(p, "NameLable")
            ' Choosing the row brings its name, melody and 180-second maximum. The timer is not
            ' running, so the label reads 0.
            Assert.Equal("攻撃力強化【小】", Text(p, "NameLable"))
            Assert.Equal("Shift + F5", Text(p, "HotKeyLabel"))
            Assert.True(p.Data.IsMusic AndAlso p.Data.IsEndless)
            Assert.Equal("wr", p.Data.Music)
            Assert.Equal("残り 0 秒 / 180 秒", Text(p, "TimerLable"))
            Press(f, Keys.F1)
            Assert.False(p.Enabled)
            PressWith(f, Keys.ShiftKey, Keys.F5)
            ' The new Shift+F5 binding starts the timer at 120 of 180.
            Assert.Equal("残り 120 秒 / 180 秒", Text(p, "TimerLable"))
            Press(f, Keys.F6)
            Assert.False(p.Enabled)
            ' Refused while running.
            PressWith(f, Keys.ShiftKey, Keys.F5)
            ' The timer is running again at this point, so the name click must not open the
            ' dialog. DoEvents lets pending window messages run first, so a dialog that was about
            ' to appear would be in OpenForms before the check.
            Click(p, "NameLable")
            Application.DoEvents()
            Assert.Empty(Application.OpenForms.OfType(Of SelectDialog))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub DialogFindsAMelodyOutsideTheFirstTypeAndShowsATypeWithNoRows()
        ' The real catalogue is kept as raw bytes and written back in Finally, whatever the
        ' outcome.
        Dim original As Byte() = File.ReadAllBytes(InFolder("flute.csv"))
        ' Writes a three-row catalogue in code page 932: a melody of several colours, a single
        ' colour, and a row with no melody.
        File.WriteAllLines(InFolder("flute.csv"), {"白赤青,wrb", "緑だけ,g", "笛以外,-"}, System.Text.Encoding.GetEncoding(932))
        Dim f As Form1 = StartWith(Flute(Keys.F1, 180, 0, 180, name:="強走薬"))
        Try
            Dim p As FlueteTimerPanel = DirectCast(Panels(f)(0), FlueteTimerPanel)
            Dim chosen As String = Nothing
            Dim err As Exception = Nothing
            WhenShown(Of SelectDialog)(Sub(dlg)
                                           ' The row the dialog preselects for the current name is
                                           ' read before any type or tab change.
                                           chosen = dlg.ListView1.SelectedItems(0).Text
                                           ' The exception is caught inside the handler and
                                           ' asserted afterwards, so a failure while switching
                                           ' type or tab surfaces as a test failure instead of
                                           ' inside the dialog's event.
                                           Try
                                               dlg.ComboBox1.SelectedIndex = 1
                                               dlg.TabControl1.SelectedIndex = 1
                                               dlg.TabControl1.SelectedIndex = 0
                                           Catch ex As Exception
                                               err = ex
                                           End Try
                                           dlg.ButtonCancel.PerformClick()
                                       End Sub)
            Click(p, "NameLable")
            Assert.Equal("強走薬", chosen)
            Assert.Null(err)
            ' F1 still starts the timer, so Cancel kept the panel's binding.
            Press(f, Keys.F1)
            Assert.True(p.Enabled)
        Finally
            Quit(f)
            File.WriteAllBytes(InFolder("flute.csv"), original)
        End Try
    End Sub

    <Fact>
    Public Sub DialogRefusesAKeyInUseAndCancelKeepsEverything()
        ' F2 is already taken by the second panel.
        Dim f As Form1 = StartWith(Flute(Keys.F1, 60, 0, 60, name:="硬化薬"), Flute(Keys.F2, 60, 0, 60))
        Try
            Dim p As FlueteTimerPanel = DirectCast(Panels(f)(0), FlueteTimerPanel)
            ' From this point, messages receives the text of each message the form shows.
            Dim messages As List(Of String) = AnswerMessages()
            Dim stillOpen As Boolean
            WhenShown(Of SelectDialog)(Sub(dlg)
                                           ChooseRow(dlg, "耐震")
                                           TypeKey(dlg.TextStartKey, Keys.F2)
                                           dlg.ButtonOK.PerformClick()
                                           ' Visibility is read before Cancel, so it reflects only
                                           ' the refused OK.
                                           stillOpen = dlg.Visible
                                           dlg.ButtonCancel.PerformClick()
                                       End Sub)
            Click(p, "NameLable")
            Assert.Equal({"'F2'は使用中です"}, messages)
            Assert.True(stillOpen)
            Assert.Equal("硬化薬", Text(p, "NameLable"))
            Press(f, Keys.F1)
            Assert.True(p.Enabled)
        Finally
            Quit(f)
        End Try
    End Sub
End Class
