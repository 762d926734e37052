Imports JoystickUtils

''' <summary>
''' The rules that the jobs rest on: key bindings and their names, the settings file, the layout
''' file and the gauge's value bounds.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub BindingsCompareByValuesModifiersAndFlags()
        ' Several keys compare as a set: order is ignored in Equals and in the hash, so a
        ' dictionary finds the binding either way. ToString shows only the first value given.
        Dim ba As New InputValue({Keys.B, Keys.A})
        Dim table As New Dictionary(Of InputValue, Integer) From {{ba, 1}}
        Assert.True(New InputValue({Keys.A, Keys.B}).Equals(ba))
        Assert.Equal("B", ba.ToString())
        Assert.True(table.ContainsKey(New InputValue({Keys.A, Keys.B})))
        Assert.True(New InputValue(Keys.A, {1, 2}).Equals(New InputValue(Keys.A, {2, 1})))
        ' An empty flag array is not the same as the single-key constructor, and the same number
        ' as a key or as a joystick button counts as different bindings.
        Assert.False(New InputValue(Keys.A, New Integer() {}).Equals(New InputValue(Keys.A)))
        Assert.False(New InputValue(Keys.A).Equals(New InputValue(CType(Keys.A, Buttons))))
        Dim shifted As New InputValue(Keys.A)
        shifted.IsShiftDown = True
        Assert.False(shifted.Equals(New InputValue(Keys.A)))
        ' Modifier flags take part in Equals but not in the hash, which the Dictionary contract
        ' allows, since only equal values must share a hash.
        Assert.Equal(shifted.GetHashCode(), New InputValue(Keys.A).GetHashCode())
        Dim copy As New InputValue(shifted)
        Assert.True(copy.Equals(shifted))
        ' For the Unknown type, the value is ignored in comparison.
        Assert.True(New InputValue(InputType.Unknown, 5).Equals(InputValue.Unknown))
        Assert.False(shifted.Equals(CType(Nothing, InputValue)))
    End Sub

    <Fact>
    Public Sub KeyAndButtonNames()
        Dim hkm As New HotKeyMap
        ' The name map covers display names such as "Pg Dn". A key with no entry, such as Shift
        ' itself, throws KeyNotFoundException instead of returning a default.
        Assert.Equal("5", hkm(Keys.D5))
        Assert.Equal("Pg Dn", hkm(Keys.PageDown))
        Assert.Equal("-", hkm(Keys.OemMinus))
        Assert.Throws(Of KeyNotFoundException)(Function() hkm(Keys.ShiftKey))
        Dim iv As New InputValue(Keys.A)
        iv.IsShiftDown = True
        Assert.Equal("Shift + A", hkm.GetModifiedString(iv))
        iv.IsCtrlDown = True
        ' With two modifiers, the map's own form abbreviates them to initials, while InputValue's
        ' form spells each out with no spaces.
        Assert.Equal("SC + A", hkm.GetModifiedString(iv))
        iv.IsCtrlDown = False
        iv.IsAltDown = True
        Assert.Equal("Shift+Alt+A", iv.GetModifiedKeyString())
        Assert.Equal("", hkm(InputValue.Unknown))
    End Sub

    <Fact>
    Public Sub ButtonNamesComeFromButtonNameCsvInTheWorkingFolder()
        Dim before As String = Environment.CurrentDirectory
        ' The names file is read from the working folder, so that folder is switched here and
        ' restored in Finally.
        Environment.CurrentDirectory = Folder
        Try
            ' Covers a comment line, a non-numeric number, an out-of-range number, a line with no
            ' name and one with an extra field. Only the last, like the valid row, yields a name.
            ' Buttons without a usable row keep their default name.
            File.WriteAllLines(InFolder("ButtonName.csv"), {"# 名前", "2,決定", "x,無効", "99,範囲外", "4", "3,取消,余り"}, System.Text.Encoding.GetEncoding(932))
            Dim hkm As New HotKeyMap
            Assert.Equal("Button1", hkm(Buttons.Button1))
            Assert.Equal("決定", hkm(Buttons.Button2))
            Assert.Equal("取消", hkm(New InputValue(Buttons.Button3)))
            Assert.Equal("Button4", hkm(Buttons.Button4))
        Finally
            File.Delete(InFolder("ButtonName.csv"))
            Environment.CurrentDirectory = before
        End Try
    End Sub

    <Fact>
    Public Sub SettingsIntervalPositionCloneAndFile()
        Dim c As FluteTimerConfig = FluteTimerConfig.CreateInstance()
        Assert.Equal(1000, c.Interval)
        ' Without the custom switch, the interval reads the default 1000 whatever is set. The
        ' stored 983 appears once the switch is on.
        c.Interval = 983
        Assert.Equal(1000, c.Interval)
        c.UseCustomInterval = True
        Assert.Equal(983, c.Interval)

        ' A top of -1 is kept as it is, while a left of -5 is held at 0.
        Assert.Equal(-1, c.Top)
        c.Top = -1
        Assert.Equal(-1, c.Top)
        c.Left = -5
        Assert.Equal(0, c.Left)

        ' The clone is deep: changing the copy's key flags or values leaves the original's
        ' untouched, including the special key's default value of -1.
        Dim copy As FluteTimerConfig = DirectCast(c.Clone(), FluteTimerConfig)
        copy.AllStopKey.IsCtrlDown = True
        copy.SpecialKey.Values(0) = 3
        Assert.False(c.AllStopKey.IsCtrlDown)
        Assert.Equal(-1, c.SpecialKey.Values(0))

        c.IsAutoHide = True
        c.ChangeViewKey = New InputValue(Keys.F11)
        ' Saving to a temp file and loading it back keeps the custom interval, the auto-hide flag,
        ' the clamped left and the view key.
        Dim path As String = IO.Path.GetTempFileName()
        Try
            c.SaveToFile(path)
            Dim loaded As FluteTimerConfig = FluteTimerConfig.LoadFromFile(path)
            Assert.Equal(983, loaded.Interval)
            Assert.True(loaded.IsAutoHide)
            Assert.Equal(0, loaded.Left)
            Assert.True(loaded.ChangeViewKey.Equals(New InputValue(Keys.F11)))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub LayoutFileKeepsAllThreePanelTypes()
        Dim flute As New FlueteData("耐震", 120, 60, 180)
        flute.Music = "wa"
        flute.IsMusic = True
        flute.StopKey = New InputValue(Buttons.Button4)
        Dim ailment As New AilmentsData
        ailment.AilmentType = AilmentType.Sleep
        ailment.ResistanceValue = 150
        ailment.ChangeKey = New InputValue(Keys.F3)
        ailment.ChangeKey.IsAltDown = True
        Dim count As New CountData("骨", 3, 9, "本")
        count.StartKey = New InputValue(Keys.D1)
        Dim cd As New ConfigData
        ' All three panel types go into one layout and must come back in the same order and with
        ' the same types.
        cd.Datas = {flute, ailment, count}
        Dim path As String = IO.Path.GetTempFileName()
        Try
            cd.SaveToFile(path)
            Dim datas As TimerData() = ConfigData.LoadFromFile(path).Datas
            Assert.True(flute.Equals(TryCast(datas(0), FlueteData)))
            Assert.Equal(120, DirectCast(datas(0), FlueteData).InitTime)
            Assert.True(ailment.Equals(TryCast(datas(1), AilmentsData)))
            ' Equality also holds through the Object overload, not only the typed one.
            Assert.True(CObj(ailment).Equals(datas(1)))
            Assert.True(count.Equals(TryCast(datas(2), CountData)))
            ' The saved text does not contain the name "FlueteDatas".
            Assert.DoesNotContain("FlueteDatas", File.ReadAllText(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub GaugeValueStaysWithinItsBounds()
        Dim bar As New ProgressBarEx
        bar.Maximum = 10
        Dim changes As Integer = 0
        ' Assigning the same value twice raises ValueChanged only once.
        AddHandler bar.ValueChanged, Sub() changes += 1
        bar.Value = 10
        bar.Value = 10
        Assert.Equal(1, changes)
        ' Values above the maximum or below zero throw, and the value already set stays at 10.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() bar.Value = 11)
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() bar.Value = -1)
        Assert.Equal(10, bar.Value)
        bar.Dispose()
    End Sub
End Class
