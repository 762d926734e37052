''' <summary>
''' Jobs 9 and 10: the material counter and its settings dialog.
''' </summary>
Public Class CountTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so CleanFolder runs before every test.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' The second panel holds F3, so the dialog tests have a key that is already in use.
    ''' </summary>
    Private Shared Function StartWithCounter(ByVal count As Integer, ByVal max As Integer) As Form1
        Dim d As New CountData("鉱石", count, max, "個")
        d.StartKey = New InputValue(Keys.F1)
        d.StopKey = New InputValue(Keys.F2)
        Dim other As New FlueteData("未設定", 0, 0, 0)
        other.StartKey = New InputValue(Keys.F3)
        Return StartWith(d, other)
    End Function


    <Fact>
    Public Sub KeysCountUpToTheMaximumAndDownToZero()
        Dim f As Form1 = StartWithCounter(1, 3)
        Try
            Dim p As CountPanel = DirectCast(Panels(f)(0), CountPanel)
            ' The remaining count is the maximum minus the count: 3 − 1 = 2.
            Assert.Equal("残り 2 個 - 1 個 / 3 個", Text(p, "CountLabel"))
            Press(f, Keys.F1)
            Press(f, Keys.F1)
            ' Three presses from 1 stop at the maximum of 3, not 4.
            Press(f, Keys.F1)
            Assert.Equal("残り 0 個 - 3 個 / 3 個", Text(p, "CountLabel"))
            For i As Integer = 1 To 4
                ' Four presses from 3 stop at 0, not −1.
                Press(f, Keys.F2)
            Next
            Assert.Equal(0, p.Numerator)
            ' Home is the default ChangeViewKey; the other view is expected to drop the remaining
            ' part of the label.
            Press(f, Keys.Home)
            Assert.Equal("0 個 / 3 個", Text(p, "CountLabel"))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub ValuesAreClampedTo0And999()
        Dim p As New CountPanel
        ' 1200 is stored as 999, and −3 is stored as 0.
        p.Denominator = 1200
        p.Numerator = -3
        Assert.Equal(999, p.Denominator)
        Assert.Equal(0, p.Numerator)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub DialogAppliesTheSettingsAndKeys()
        Dim f As Form1 = StartWithCounter(1, 3)
        Try
            Dim p As CountPanel = DirectCast(Panels(f)(0), CountPanel)
            WhenShown(Of CountOptionDialog)(Sub(dlg)
                                                dlg.TextDescript.Text = "骨"
                                                ' NumericUpDown2 sets the maximum and NumericUpDown1
                                                ' the count, so the label below reads 20 − 5 = 15
                                                ' remaining.
                                                dlg.NumericUpDown2.Value = 20
                                                dlg.NumericUpDown1.Value = 5
                                                dlg.TextUnit.Text = "本"
                                                TypeKey(dlg.TextBox1, Keys.F7)
                                                dlg.ButtonDecClear.PerformClick()
                                                dlg.ButtonOK.PerformClick()
                                            End Sub)
            Click(p, "NameLabel")
            Assert.Equal("骨", Text(p, "NameLabel"))
            Assert.Equal("残り 15 本 - 5 本 / 20 本", Text(p, "CountLabel"))
            Assert.Equal("F7", Text(p, "HotkeyLabel"))
            ' F7 is now the up key, so 5 + 1 = 6, while the old F1 and the cleared F2 have no
            ' effect.
            Press(f, Keys.F7)
            Press(f, Keys.F1)
            Press(f, Keys.F2)
            Assert.Equal(6, p.Numerator)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub KeysTakenWhileTheDialogWasOpenStayWithTheOldKeys()
        Dim f As Form1 = StartWithCounter(1, 3)
        Try
            Dim p As CountPanel = DirectCast(Panels(f)(0), CountPanel)
            Dim messages As List(Of String) = AnswerMessages()
            WhenShown(Of CountOptionDialog)(Sub(dlg)
                                                ' The dialog checks the keys against the table as it was when it opened.
                                                dlg.TimerKeys.Clear()
                                                TypeKey(dlg.TextBox1, Keys.F3)
                                                TypeKey(dlg.TextBox2, Keys.End)
                                                dlg.ButtonOK.PerformClick()
                                            End Sub)
            Click(p, "NameLabel")
            Assert.Equal({"'F3'は使用中です", "'End'は使用中です"}, messages)
            Assert.Equal("F1", Text(p, "HotkeyLabel"))
            Press(f, Keys.F1)
            Press(f, Keys.F1)
            Press(f, Keys.F2)
            ' The old keys still act: 1 + 2 − 1 = 2.
            Assert.Equal(2, p.Numerator)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub DialogTakesAPushedButtonIntoTheFocusedKeyBox()
        Dim f As Form1 = StartWithCounter(1, 3)
        Try
            Dim p As CountPanel = DirectCast(Panels(f)(0), CountPanel)
            WhenShown(Of CountOptionDialog)(Sub(dlg)
                                                dlg.TextBox2.Focus()
                                                PushButton(dlg, JoystickUtils.Buttons.Button5)
                                                dlg.ButtonOK.PerformClick()
                                            End Sub)
            Click(p, "NameLabel")
            ' The handler is called directly with Button5, and the count falls from 1 to 0, so the
            ' button became the down key of TextBox2.
            f.ButtonPush_Event(Nothing, New JoystickUtils.ButtonEventArgs(JoystickUtils.Buttons.Button5))
            Assert.Equal(0, p.Numerator)
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub DialogRefusesACountAboveTheMaximumAndAKeyInUse()
        Dim f As Form1 = StartWithCounter(1, 3)
        Try
            Dim p As CountPanel = DirectCast(Panels(f)(0), CountPanel)
            Dim messages As List(Of String) = AnswerMessages()
            Dim stillOpen As Boolean = True
            WhenShown(Of CountOptionDialog)(Sub(dlg)
                                                ' A count of 4 is above the maximum of 3 and is
                                                ' refused first; the second OK then fails on F3,
                                                ' which the other panel holds.
                                                dlg.NumericUpDown1.Value = 4
                                                dlg.ButtonOK.PerformClick()
                                                stillOpen = stillOpen And dlg.Visible
                                                dlg.NumericUpDown1.Value = 2
                                                TypeKey(dlg.TextBox2, Keys.F3)
                                                dlg.ButtonOK.PerformClick()
                                                stillOpen = stillOpen And dlg.Visible
                                                dlg.ButtonCansel.PerformClick()
                                            End Sub)
            Click(p, "NameLabel")
            Assert.True(stillOpen)
            Assert.Equal({"カウントの値が最大値を超えています", "'F3'は使用中です"}, messages)
            ' Cancel leaves the counter at its starting count of 1.
            Assert.Equal(1, p.Numerator)
        Finally
            Quit(f)
        End Try
    End Sub
End Class
