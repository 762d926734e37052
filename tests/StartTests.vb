''' <summary>
''' Jobs 1 and 2: start, exit, and the files they read and write; job 16: modifier hotkeys.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test starts with no saved config,
    ''' layout or favorite folder left by an earlier test's exit.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' The three numbers are the same for every flute, so the panels differ only by name and start
    ''' key.
    ''' </summary>
    Private Shared Function Flute(ByVal name As String, ByVal key As Keys) As FlueteData
        Dim d As New FlueteData(name, 60, 30, 120)
        d.StartKey = New InputValue(key)
        Return d
    End Function

    Private Shared Function Counter(ByVal name As String, ByVal key As InputValue) As CountData
        ' A counter starts with Numerator 2, as the untouched counter in the hotkey test shows, so
        ' one start-key press makes it 3.
        Dim d As New CountData(name, 2, 10, "個")
        d.StartKey = key
        Return d
    End Function

    <Fact>
    Public Sub StartShowsTheLayoutAndExitSavesIt()
        ' The order of the datas sets the panels' top-to-bottom order, so ps(0) is the flute and
        ' ps(1) is the counter.
        Dim f As Form1 = StartWith(Flute("笛A", Keys.F1), Counter("素材B", New InputValue(Keys.F2)))
        Dim ps As List(Of TimerPanel)
        Try
            ps = Panels(f)
            Assert.Equal(2, ps.Count)
            Assert.Equal("笛A", Text(ps(0), "NameLable"))
            Assert.Equal("+", Text(ps(0), "FunctionLable"))
            Assert.Equal("素材B", Text(ps(1), "NameLabel"))
            Assert.Equal("x", Text(ps(1), "FunctionLable"))
            ' The menu toggle and the new location are changed before exit, so the second start
            ' can check that both were saved.
            f.MenuFeature.PerformClick()
            f.Location = New Point(40, 50)
        Finally
            ' Closing the form is what writes both files, so the file checks can only come after
            ' Quit.
            Quit(f)
        End Try
        Assert.True(File.Exists(InFolder("mhfft.cfg")))
        Assert.True(File.Exists(InFolder("default.fav")))

        ' Start rather than StartWith, so the layout comes only from the files the previous exit
        ' wrote.
        f = Start()
        Try
            ps = Panels(f)
            ' The panel types are checked as well as the names, so each panel must come back as
            ' the same kind.
            Assert.Equal({"FlueteTimerPanel", "CountPanel"}, ps.Select(Function(p) p.GetType().Name))
            Assert.Equal("素材B", Text(ps(1), "NameLabel"))
            Assert.True(f.MenuFeature.Checked)
            Assert.Equal(New Point(40, 50), f.Location)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub MissingOrUnreadableFilesFallBackToOneEmptyFlutePanel()
        ' One file is not XML and the other is cut off mid-element, so neither can be read.
        File.WriteAllText(InFolder("mhfft.cfg"), "not xml")
        File.WriteAllText(InFolder("default.fav"), "<ConfigData><Datas>")
        Dim f As Form1 = Start()
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            Assert.Single(ps)
            Assert.Equal("未設定", Text(ps(0), "NameLable"))
            Assert.False(f.MenuFluteMaster.Checked)
        Finally
            Quit(f)
        End Try
        ' The unreadable files are replaced on exit.
        Assert.Equal("未設定", DirectCast(ConfigData.LoadFromFile(InFolder("default.fav")).Datas.Single(), FlueteData).Descript)
        ' The config rewritten on exit holds its default SpecialKey, whose first value is -1.
        Assert.Equal(-1, FluteTimerConfig.LoadFromFile(InFolder("mhfft.cfg")).SpecialKey.Values(0))
    End Sub

    <Fact>
    Public Sub OldFlueteDatasLayoutStillLoads()
        ' The panels are stored under FlueteDatas instead of Datas, and the start key is stored as
        ' a raw key code.
        File.WriteAllText(InFolder("default.fav"),
            "<ConfigData><FlueteDatas><FlueteData><StartKey><Type>Keyboard</Type><Values><int>114</int></Values></StartKey>" &
            "<Descript>古い笛</Descript><InitTime>30</InitTime><MaxTime>60</MaxTime></FlueteData></FlueteDatas></ConfigData>")
        Dim f As Form1 = Start()
        Try
            Dim p As FlueteTimerPanel = Panels(f).OfType(Of FlueteTimerPanel).Single()
            Assert.Equal("古い笛", Text(p, "NameLable"))
            ' Pressing F3 starts the flute only if the StartKey in the older layout was read.
            Press(f, Keys.F3)
            Assert.True(p.Enabled)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub HotkeysStartTheFluteAndCountAndTellShiftApart()
        ' Both counters use F2, and only the Shift flag tells them apart.
        Dim shifted As New InputValue(Keys.F2)
        shifted.IsShiftDown = True
        Dim f As Form1 = StartWith(Flute("笛A", Keys.F1), Counter("素材B", New InputValue(Keys.F2)), Counter("素材C", shifted))
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            Press(f, Keys.F1)
            Assert.True(DirectCast(ps(0), FlueteTimerPanel).Enabled)
            ' Plain F2 starts only the unshifted counter (2 to 3), and the shifted one stays at 2.
            Press(f, Keys.F2)
            Assert.Equal(3, DirectCast(ps(1), CountPanel).Numerator)
            Assert.Equal(2, DirectCast(ps(2), CountPanel).Numerator)
            ' With Shift held around F2, only the shifted counter goes from 2 to 3, and the plain
            ' one stays at 3.
            PressWith(f, Keys.ShiftKey, Keys.F2)
            Assert.Equal(3, DirectCast(ps(1), CountPanel).Numerator)
            Assert.Equal(3, DirectCast(ps(2), CountPanel).Numerator)
        Finally
            Quit(f)
        End Try
    End Sub
End Class
