Imports System.Reflection

''' <summary>
''' Drives the program from a test as a user would: starts Form1, presses keys through the keyboard
''' hook stand-in, clicks, ticks the panels' timers and answers dialogs and message boxes.
''' </summary>
Friend Module Ui
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The program's folder, where Form1 reads and writes its files.
    ''' </summary>
    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)

    Public Function InFolder(ByVal name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>
    ''' Removes what an earlier run left, so the program starts from its defaults.
    ''' </summary>
    Public Sub CleanFolder()
        File.Delete(InFolder("mhfft.cfg"))
        File.Delete(InFolder("default.fav"))
        If Directory.Exists(InFolder("favorite")) Then Directory.Delete(InFolder("favorite"), True)
    End Sub

    Public Function Start() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Starts the program on a working layout of these panels.
    ''' </summary>
    Public Function StartWith(ByVal ParamArray datas() As TimerData) As Form1
        Dim cd As New ConfigData
        cd.Datas = datas
        cd.SaveToFile(InFolder("default.fav"))
        Return Start()
    End Function

    ''' <summary>
    ''' Exits the program as 終了 does.
    ''' </summary>
    Public Sub Quit(ByVal f As Form1)
        f.Close()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' A mouse move, or with down a press, on the control at (x, y) in its own coordinates.
    ''' </summary>
    Public Sub MoveOn(ByVal c As Control, ByVal buttons As MouseButtons, ByVal x As Integer, ByVal y As Integer, Optional ByVal down As Boolean = False)
        GetType(Control).GetMethod(If(down, "OnMouseDown", "OnMouseMove"), Hidden).Invoke(c, {New MouseEventArgs(buttons, 0, x, y, 0)})
    End Sub

    ''' <summary>
    ''' The panels that Form1 shows, top to bottom (the designer's hidden panel left out).
    ''' </summary>
    Public Function Panels(ByVal f As Form1) As List(Of TimerPanel)
        Return f.Controls.OfType(Of TimerPanel)().Where(Function(p) p IsNot f.TimerPanel1).OrderBy(Function(p) p.Top).ToList()
    End Function

    Public Function Text(ByVal c As Control, ByVal name As String) As String
        Return c.Controls.Find(name, True)(0).Text
    End Function

    ''' <summary>
    ''' A key message to the window, as the keyboard hook stand-in sees it.
    ''' </summary>
    Public Sub Press(ByVal f As Form, ByVal key As Keys, Optional ByVal up As Boolean = False)
        Dim m As Message = Message.Create(f.Handle, If(up, WM_KEYUP, WM_KEYDOWN), New IntPtr(CInt(key)), IntPtr.Zero)
        Application.FilterMessage(m)
    End Sub

    Public Sub PressWith(ByVal f As Form, ByVal modifier As Keys, ByVal key As Keys)
        Press(f, modifier)
        Press(f, key)
        Press(f, key, True)
        Press(f, modifier, True)
    End Sub

    ''' <summary>
    ''' A key pressed in a dialog's key box.
    ''' </summary>
    Public Sub TypeKey(ByVal box As TextBox, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(box, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' A joystick button pushed while the dialog is open, raised from the dialog's watcher.
    ''' </summary>
    Public Sub PushButton(ByVal dlg As Form, ByVal button As JoystickUtils.Buttons)
        Dim watcher As Object = dlg.GetType().GetField("_jsw", Hidden).GetValue(dlg)
        Dim pushed As [Delegate] = DirectCast(GetType(JoystickUtils.JoystickWatcher).GetField("ButtonPushedEvent", Hidden).GetValue(watcher), [Delegate])
        pushed.DynamicInvoke(watcher, New JoystickUtils.ButtonEventArgs(button))
    End Sub

    Public Sub Click(ByVal c As Control, Optional ByVal name As String = Nothing)
        If name IsNot Nothing Then c = c.Controls.Find(name, True)(0)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the panel's timer tick handler n times.
    ''' </summary>
    Public Sub Tick(ByVal p As TimerPanel, Optional ByVal n As Integer = 1)
        Dim t As Timer = CType(GetType(TimerPanel).GetProperty("InnerTimer", Hidden).GetValue(p), Timer)
        For i As Integer = 1 To n
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(t, {EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' Runs action on the first visible form of type T (and typeName) as soon as it opens: a modal dialog opened
    ''' after this call is reached from inside its own message loop.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal typeName As String = Nothing)
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                Dim found As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (typeName Is Nothing OrElse x.GetType().Name = typeName))
                                If found Is Nothing Then Return
                                tm.Dispose()
                                action(found)
                            End Sub
        tm.Start()
    End Sub

    Private messageTimer As Timer

    ''' <summary>
    ''' Closes every message box that opens from now on (until the next call) and gives their texts.
    ''' </summary>
    Public Function AnswerMessages() As List(Of String)
        Dim texts As New List(Of String)
        If messageTimer IsNot Nothing Then messageTimer.Dispose()
        Dim tm As New Timer With {.Interval = 20}
        messageTimer = tm
        AddHandler tm.Tick, Sub()
                                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                    texts.Add(CStr(box.GetType().GetField("msgbox_text", Hidden).GetValue(box)))
                                    box.Close()
                                Next
                            End Sub
        tm.Start()
        Return texts
    End Function
End Module
