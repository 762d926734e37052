Imports System.Reflection
Imports JoystickUtils

''' <summary>
''' Jobs 11 to 14 and 17: function keys, the options dialog, the menu toggles, favourites and
''' joystick buttons.
''' </summary>
Public Class OptionTests
    ''' <summary>
    ''' Non-public instance members, used below to reach protected WinForms methods and private
    ''' fields by reflection.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' Every flute here is the same 60-second potion with no extension, differing only in its
    ''' binding, which may be a key or a joystick button.
    ''' </summary>
    Private Shared Function Flute(ByVal key As InputValue) As FlueteData
        Dim d As New FlueteData("強走薬", 60, 0, 60)
        d.StartKey = key
        Return d
    End Function


    ''' <summary>
    ''' Returns the running state of every panel in order. The cast throws if any panel is not a
    ''' flute, so it suits only flute-only layouts.
    ''' </summary>
    Private Shared Function Running(ByVal f As Form1) As Boolean()
        Return Panels(f).Select(Function(p) DirectCast(p, FlueteTimerPanel).Enabled).ToArray()
    End Function

    <Fact>
    Public Sub AllStopAndChangeViewKeys()
        Dim f As Form1 = StartWith(Flute(New InputValue(Keys.F1)), Flute(New InputValue(Keys.F2)))
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            Press(f, Keys.F1)
            Press(f, Keys.F2)
            Assert.Equal({True, True}, Running(f))
            Press(f, Keys.End)
            Assert.Equal({False, False}, Running(f))
            ' Home switches to the compact view. Panels shrink to 18 pixels and stay stacked with
            ' no gap, the window fits them plus its bottom padding, and the label drops to a short
            ' "0秒".
            Press(f, Keys.Home)
            Assert.Equal({18, 18}, ps.Select(Function(p) p.Height))
            Assert.Equal(ps(0).Bottom, ps(1).Top)
            Assert.Equal(ps(1).Bottom + f.Padding.Bottom, f.ClientSize.Height)
            Assert.Equal("0秒", Text(ps(0), "TimerLable"))
            ' A second Home toggles back to the full 48-pixel panels.
            Press(f, Keys.Home)
            Assert.Equal({48, 48}, ps.Select(Function(p) p.Height))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsDialogAppliesKeysDefaultsAndIntervalAndKeepsAKeyInUse()
        Dim f As Form1 = StartWith(Flute(New InputValue(Keys.F1)))
        Try
            Dim messages As List(Of String) = AnswerMessages()
            WhenShown(Of OptionDialog)(Sub(dlg)
                                           TypeKey(dlg.TextBox1, Keys.F11)
                                           dlg.CheckCtrl1.Checked = True
                                           TypeKey(dlg.TextBox2, Keys.F1)
                                           ' A joystick button cannot be typed into the box, so
                                           ' the special key is put straight into the box's Tag.
                                           dlg.TextSpecialKey.Tag = New InputValue(Buttons.Button3)
                                           dlg.TextBox3.Text = "/tmp/alert.wav"
                                           dlg.CheckUseAlertFile.Checked = True
                                           dlg.CheckUseCustomInterval.Checked = True
                                           dlg.NumInterval.Value = 500
                                           dlg.ButtonOK.PerformClick()
                                       End Sub)
            f.MenuOption.PerformClick()
            Assert.Equal({"'F1'は使用中です"}, messages)
            PressWith(f, Keys.ControlKey, Keys.F11)
            Assert.Equal(18, Panels(f)(0).Height)
            Press(f, Keys.F1)
            Press(f, Keys.End)
            Assert.Equal({False}, Running(f))
            ' A panel added after OK takes the alert file and its switch from the new defaults.
            f.MenuFluete.PerformClick()
            Dim added As FlueteTimerPanel = DirectCast(Panels(f)(1), FlueteTimerPanel)
            Assert.Equal("/tmp/alert.wav", added.Data.AlertFileName)
            Assert.True(added.Data.UseAlertFile)
            ' The 500 ms interval reaches both the existing panel and the new one.
            Assert.Equal({500, 500}, Panels(f).Select(Function(p) p.Interval))

            ' Cancel changes nothing.
            WhenShown(Of OptionDialog)(Sub(dlg)
                                           ' F10 and a 900 ms interval are entered and then
                                           ' discarded by Cancel.
                                           TypeKey(dlg.TextBox1, Keys.F10)
                                           dlg.NumInterval.Value = 900
                                           dlg.ButtonCancel.PerformClick()
                                       End Sub)
            f.MenuOption.PerformClick()
            ' F10 does nothing. The compact height comes from the earlier Ctrl+F11, and the
            ' interval stays at 500.
            Press(f, Keys.F10)
            Assert.Equal(18, Panels(f)(0).Height)
            Assert.Equal(500, Panels(f)(0).Interval)
        Finally
            Quit(f)
        End Try
        ' Read after Quit, the settings file holds the joystick special key and the interval
        ' chosen in the dialog.
        Dim saved As FluteTimerConfig = FluteTimerConfig.LoadFromFile(InFolder("mhfft.cfg"))
        Assert.True(saved.SpecialKey.Equals(New InputValue(Buttons.Button3)))
        Assert.Equal(500, saved.Interval)
    End Sub

    <Fact>
    Public Sub MenuTogglesTakeEffectAndAreKept()
        Dim f As Form1 = Start()
        Dim items As ToolStripMenuItem()
        Try
            ' Each toggle starts off in a fresh folder, so one click turns every one of them on.
            items = {f.MenuFluteMaster, f.MenuFeature, f.MenuPlayBeep, f.MenuTopMost, f.MenuTransparent, f.MenuOpacity, f.MenuAutoHide}
            For Each item As ToolStripMenuItem In items
                item.PerformClick()
            Next
            Assert.True(f.TopMost)
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            ' The opacity toggle sets the window to 0.45.
            Assert.Equal(0.45, f.Opacity)
            Dim p As TimerPanel = Panels(f)(0)
            Dim before As Point = f.Location
            ' A left-button drag on a panel from (10, 10) to (30, 25) moves the whole window by
            ' the same 20 by 15 pixels.
            MoveOn(p, MouseButtons.Left, 10, 10, True)
            MoveOn(p, MouseButtons.Left, 30, 25)
            Assert.Equal(New Point(before.X + 20, before.Y + 15), f.Location)
            ' Hidden while the pointer is over the window, shown again once it has left.
            Assert.Equal(0.0, f.Opacity)
            ' The pointer is moved 50 pixels past the window's lower-right corner.
            Cursor.Position = New Point(f.Right + 50, f.Bottom + 50)
            ' Timer1's protected OnTick is invoked directly so the hide check runs now instead of
            ' after the timer's interval.
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(f.Timer1, {EventArgs.Empty})
            Assert.Equal(0.45, f.Opacity)
        Finally
            Quit(f)
        End Try

        ' A second start in the same folder reads back the saved toggles.
        f = Start()
        Try
            items = {f.MenuFluteMaster, f.MenuFeature, f.MenuPlayBeep, f.MenuTopMost, f.MenuTransparent, f.MenuOpacity, f.MenuAutoHide}
            ' Each item's text is passed as the failure message, so a failing toggle is named.
            Assert.All(items, Sub(item) Assert.True(item.Checked, item.Text))
            Assert.True(f.TopMost)
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            Assert.Equal(0.45, f.Opacity)
        Finally
            Quit(f)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the favourite through the real save dialog without a user. It reads the dialog
    ''' window's private owner field to get the FileDialog, types the name into its private file
    ''' name box, and invokes its private save handler as if Save were pressed. The handler is set
    ''' up before the menu click that opens the dialog.
    ''' </summary>
    Private Shared Sub SaveFavoriteAs(ByVal f As Form1, ByVal name As String)
        WhenShown(Of Form)(Sub(dlg)
                               Dim fd As Object = dlg.GetType().GetField("owner", Hidden).GetValue(dlg)
                               Dim box As ComboBox = DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(fd), ComboBox)
                               box.Text = name
                               GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Hidden).Invoke(fd, {Nothing, EventArgs.Empty})
                           End Sub, "DialogForm")
        f.MenuAddFavorite.PerformClick()
    End Sub

    ''' <summary>
    ''' Raises the context menu's Opening step directly so the favourites submenu is rebuilt. The
    ''' items are then sorted by text, so the assertions do not depend on menu order.
    ''' </summary>
    Private Shared Function FavoriteMenu(ByVal f As Form1) As ToolStripItem()
        GetType(ToolStripDropDown).GetMethod("OnOpening", Hidden).Invoke(f.ContextMenuStrip1, {New ComponentModel.CancelEventArgs})
        Return f.MenuFavorite.DropDownItems.Cast(Of ToolStripItem).OrderBy(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub FavouritesAreSavedListedAndLoaded()
        Dim f As Form1 = Start()
        Try
            SaveFavoriteAs(f, "狩りA")
            Assert.Equal("笛たいまー - 狩りA", f.Text)
            f.MenuCount.PerformClick()
            SaveFavoriteAs(f, "狩りB")
            Dim messages As List(Of String) = AnswerMessages()
            ' A full path outside the favourites folder is refused with a message, and no file is
            ' written there.
            SaveFavoriteAs(f, Path.Combine(Path.GetTempPath(), "外.fav"))
            Assert.Equal({"保存するフォルダは変更しないでください"}, messages)
            Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "外.fav")))

            Dim menu As ToolStripItem() = FavoriteMenu(f)
            Assert.Equal({"狩りA", "狩りB"}, menu.Select(Function(i) i.Text))
            Assert.True(menu(0).Enabled)
            ' The favourite in use is checked and disabled, while the others can be chosen.
            Assert.False(menu(1).Enabled)
            Assert.True(DirectCast(menu(1), ToolStripMenuItem).Checked)

            ' A timer is running when A is loaded, and loading stops it.
            Press(f, Keys.F1)
            menu(0).PerformClick()
            Assert.Equal("笛たいまー - 狩りA", f.Text)
            Assert.Equal({False}, Running(f))
            Assert.Equal(Keys.F1, DirectCast(Panels(f).Single(), FlueteTimerPanel).Data.StartKey.Keys(0))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub JoystickButtonsAreHotkeysAndTheSpecialButtonAModifier()
        ' The settings file is written before the form starts, so Button1 is the special key from
        ' the first event.
        Dim config As FluteTimerConfig = FluteTimerConfig.CreateInstance()
        config.SpecialKey = New InputValue(Buttons.Button1)
        config.SaveToFile(InFolder("mhfft.cfg"))
        Dim special As New InputValue(Buttons.Button2)
        special.IsSpecialDown = True
        ' Both panels are bound to Button2, but the second one needs the special button held.
        Dim f As Form1 = StartWith(Flute(New InputValue(Buttons.Button2)), Flute(special))
        Try
            ' Button2 pressed alone reaches only the first panel.
            f.ButtonPush_Event(Nothing, New ButtonEventArgs(Buttons.Button2))
            Assert.Equal({True, False}, Running(f))
            Press(f, Keys.End)
            ' While Button1 is held, Button2 reaches only the second panel.
            f.ButtonPush_Event(Nothing, New ButtonEventArgs(Buttons.Button1))
            f.ButtonPush_Event(Nothing, New ButtonEventArgs(Buttons.Button2))
            Assert.Equal({False, True}, Running(f))
            ' After Button1 is released, Button2 goes back to the first panel.
            f.ButtonRelease_Event(Nothing, New ButtonEventArgs(Buttons.Button1))
            Press(f, Keys.End)
            f.ButtonPush_Event(Nothing, New ButtonEventArgs(Buttons.Button2))
            Assert.Equal({True, False}, Running(f))
            Assert.Equal("Button2", Text(Panels(f)(0), "HotKeyLabel"))
        Finally
            Quit(f)
        End Try
    End Sub
End Class
