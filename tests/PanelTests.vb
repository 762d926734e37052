Imports System.Reflection

''' <summary>
''' Jobs 3, 4 and 15: adding, removing and reordering panels.
''' </summary>
Public Class PanelTests
    ''' <summary>
    ''' Runs CleanFolder before each test, since xUnit creates the class anew for every Fact.
    ''' </summary>
    Public Sub New()
        CleanFolder()
    End Sub

    ''' <summary>
    ''' Finds the key label whatever the case of its name. Single throws unless exactly one control
    ''' matches.
    ''' </summary>
    Private Shared Function KeyText(ByVal p As TimerPanel) As String
        Return p.Controls.Cast(Of Control).Single(Function(c) c.Name.ToLower() = "hotkeylabel").Text
    End Function

    ''' <summary>
    ''' Each key gives a flute named after that key, 60/30/120. It is cast to TimerData so the array
    ''' has the base type the layout takes.
    ''' </summary>
    Private Shared Function StartWithFlutes(ByVal ParamArray keys() As Keys) As Form1
        Return StartWith(keys.Select(Function(k)
                                         Dim d As New FlueteData(k.ToString(), 60, 30, 120)
                                         d.StartKey = New InputValue(k)
                                         Return CType(d, TimerData)
                                     End Function).ToArray())
    End Function

    <Fact>
    Public Sub PlusAndItsMenuAddPanelsOnTheNextFreeKeyUpToF12()
        Dim f As Form1 = Start()
        Try
            ' The "+" on the default F1 panel adds a flute. Every new panel, whatever its type,
            ' takes the lowest free function key.
            Click(Panels(f)(0), "FunctionLable")
            f.MenuAilment.PerformClick()
            f.MenuCount.PerformClick()
            Dim ps As List(Of TimerPanel) = Panels(f)
            Assert.Equal({"FlueteTimerPanel", "FlueteTimerPanel", "AilmentsTimerPanel", "CountPanel"}, ps.Select(Function(p) p.GetType().Name))
            Assert.Equal({"F1", "F2", "F3", "F4"}, ps.Select(Function(p) KeyText(p)))
            ' Only the first panel shows "+", and that label carries the shared function menu.
            Assert.Equal({"+", "x", "x", "x"}, ps.Select(Function(p) Text(p, "FunctionLable")))
            Assert.Same(f.FunctionContextMenuStrip, ps(0).Controls("FunctionLable").ContextMenuStrip)
            ' The window grows with the panels, so the last one ends inside the client area.
            Assert.True(ps(3).Bottom < f.ClientSize.Height)

            ' Three panels plus nine more makes twelve, with the last on F12.
            For i As Integer = 1 To 9
                f.MenuFluete.PerformClick()
            Next
            Assert.Equal(12, Panels(f).Count)
            Assert.Equal("F12", KeyText(Panels(f).Last()))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub CloseRemovesThePanelAndItsKeyButNotWhileRunning()
        Dim f As Form1 = StartWithFlutes(Keys.F1, Keys.F2, Keys.F3)
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            Dim height As Integer = f.Height
            ' The close mark on a running panel is ignored, and all three panels remain.
            Press(f, Keys.F2)
            Click(ps(1), "FunctionLable")
            Assert.Equal(3, Panels(f).Count)

            Press(f, Keys.End)
            Click(ps(1), "FunctionLable")
            ' Once stopped, the panel goes. The neighbours close the gap, and the window shrinks
            ' by exactly that panel's height.
            Assert.Equal({ps(0), ps(2)}, Panels(f))
            Assert.Equal(ps(0).Bottom, ps(2).Top)
            Assert.Equal(height - ps(1).Height, f.Height)
            Press(f, Keys.F3)
            Assert.True(DirectCast(ps(2), FlueteTimerPanel).Enabled)
            ' F2 is free again: the next new panel takes it.
            f.MenuCount.PerformClick()
            Assert.Equal("F2", KeyText(Panels(f).Last()))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub DroppingAPanelOnAnotherMovesIt()
        Dim f As Form1 = StartWithFlutes(Keys.F1, Keys.F2, Keys.F3)
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            ' OnDragDrop is protected, so it is invoked by reflection. The drag data names the
            ' panel at index 2; dropped on the first panel, it goes in front and the others shift
            ' down, giving 2, 0, 1.
            Dim drop As MethodInfo = GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim data As New DataObject(New TimerDragData(2))
            drop.Invoke(ps(0), {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
            Assert.Equal({ps(2), ps(0), ps(1)}, Panels(f))
            ' The "+" belongs to whichever panel is first, not to the panel that held it.
            Assert.Equal({"+", "x", "x"}, Panels(f).Select(Function(p) Text(p, "FunctionLable")))
        Finally
            Quit(f)
        End Try
    End Sub

    <Fact>
    Public Sub AMoveOfTheWindowAfterAPressOnABarLeavesItRunning()
        Dim f As Form1 = StartWithFlutes(Keys.F1, Keys.F2)
        Try
            Dim ps As List(Of TimerPanel) = Panels(f)
            ' The bar's MouseUp never reaches the panel, so the press point stays set.
            MoveOn(ps(0).Controls("TimerProgress"), MouseButtons.Right, 10, 5, True)
            ' The pointer goes to the window's lower-right corner, then a left drag moves it. The
            ' panel list must come out in the same order, with none moved or removed.
            MoveOn(f, MouseButtons.None, f.ClientSize.Width - 2, f.ClientSize.Height - 2)
            MoveOn(f, MouseButtons.Left, f.ClientSize.Width - 2, 2)
            Assert.Equal(ps, Panels(f))
        Finally
            Quit(f)
        End Try
    End Sub
End Class
