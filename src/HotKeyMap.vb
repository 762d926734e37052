' Builds two lookup tables that turn inputs into short display labels: one from keyboard Keys
' values and one from joystick button values, both filled once in the constructor. Keyboard labels
' come from fixed text, and a set of punctuation labels is added only when the Win32
' GetKeyboardType query returns 7. Button labels start from the enum converter's names and may be
' replaced by an optional ButtonName.csv file. The three default indexers read the tables, and
' GetModifiedString builds on the InputValue indexer by putting the names of held modifiers in
' front.
Imports System.IO
Imports System.Windows.Forms

Public Class HotKeyMap
    Private keymap As Dictionary(Of Keys, String) = New Dictionary(Of Keys, String)()
    Private buttonmap As Dictionary(Of JoystickUtils.Buttons, String) = New Dictionary(Of JoystickUtils.Buttons, String)()

    Public Sub New()
        ' key map making
        For Each k In {Keys.A, Keys.B, Keys.C, Keys.D, Keys.E, Keys.F, Keys.G, Keys.H, Keys.I, Keys.J, Keys.K, Keys.L, Keys.M, Keys.N, Keys.O, Keys.P, Keys.Q, Keys.R, Keys.S, Keys.T, Keys.U, Keys.V, Keys.W, Keys.X, Keys.Y, Keys.Z, _
            Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12}
            ' Letters and function keys use the enum name itself, so Keys.Q becomes "Q" and
            ' Keys.F10 becomes "F10".
            keymap.Add(k, k.ToString())
        Next
        For Each k In {Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9}
            ' The enum names run from "D0" to "D9", so the character at index 1 is the digit:
            ' Keys.D7 gives "7".
            keymap.Add(k, k.ToString()(1))
        Next
        keymap.Add(Keys.Escape, "Esc")
        keymap.Add(Keys.Back, "BS")
        keymap.Add(Keys.Tab, "Tab")
        keymap.Add(Keys.Return, "Enter")
        keymap.Add(Keys.Space, "Space")
        keymap.Add(Keys.Insert, "Ins")
        keymap.Add(Keys.Delete, "Del")
        keymap.Add(Keys.Home, "Home")
        keymap.Add(Keys.[End], "End")
        keymap.Add(Keys.PageUp, "Pg Up")
        keymap.Add(Keys.PageDown, "Pg Dn")
        keymap.Add(Keys.Up, "Up")
        keymap.Add(Keys.Left, "Left")
        keymap.Add(Keys.Down, "Down")
        keymap.Add(Keys.Right, "Right")
        keymap.Add(Keys.NumLock, "Num Lk")
        keymap.Add(Keys.Divide, "Num /")
        keymap.Add(Keys.Multiply, "Num *")
        keymap.Add(Keys.Subtract, "Num -")
        keymap.Add(Keys.Add, "Num +")
        keymap.Add(Keys.Decimal, "Num .")
        keymap.Add(Keys.NumPad0, "Num 0")
        keymap.Add(Keys.NumPad1, "Num 1")
        keymap.Add(Keys.NumPad2, "Num 2")
        keymap.Add(Keys.NumPad3, "Num 3")
        keymap.Add(Keys.NumPad4, "Num 4")
        keymap.Add(Keys.NumPad5, "Num 5")
        keymap.Add(Keys.NumPad6, "Num 6")
        keymap.Add(Keys.NumPad7, "Num 7")
        keymap.Add(Keys.NumPad8, "Num 8")
        keymap.Add(Keys.NumPad9, "Num 9")
        ' These punctuation labels exist only when the keyboard type query (flag 0) returns 7.
        ' With any other result these keys have no entry, and the indexers throw
        ' KeyNotFoundException for them.
        If (GetKeyboardType(0) = 7) Then
            keymap.Add(Keys.OemMinus, "-")
            keymap.Add(Keys.OemQuotes, "^")
            keymap.Add(Keys.OemPipe, "\")
            keymap.Add(Keys.Oemtilde, "@")
            keymap.Add(Keys.OemOpenBrackets, "[")
            keymap.Add(Keys.Oemplus, "+")
            keymap.Add(Keys.OemSemicolon, "*")
            keymap.Add(Keys.OemCloseBrackets, "]")
            keymap.Add(Keys.Oemcomma, ",")
            keymap.Add(Keys.OemPeriod, ".")
            keymap.Add(Keys.OemQuestion, "/")
            keymap.Add(Keys.OemBackslash, "\")
            keymap.Add(Keys.IMEConvert, "変換")
        End If

        ' button map making
        Dim btnConverter As JoystickUtils.ButtonsConverter = New JoystickUtils.ButtonsConverter()
        Dim val As Object
        For Each val In System.Enum.GetValues(GetType(JoystickUtils.Buttons))
            ' Each enum value is a key, and the converter's text is the default label that the CSV
            ' file may replace.
            buttonmap.Add(CType(val, Integer), btnConverter.ConvertToString(val))
        Next

        If (New FileInfo("ButtonName.csv").Exists) Then
            ' The file is looked up relative to the current working directory and decoded with
            ' code page 932.
            Dim sr As StreamReader = New StreamReader("ButtonName.csv", System.Text.Encoding.GetEncoding(932))
            While sr.Peek() > -1
                Dim line As String = sr.ReadLine()
                ' Lines starting with "#" are comments. Blank lines fall through to the number
                ' parse below and are skipped when it fails.
                If line.StartsWith("#") Then
                    Continue While
                End If
                ' Only the first two comma-separated fields are used, so a name cannot itself
                ' contain a comma.
                Dim values() As String = line.Split(","c)
                Dim btnNo As Integer
                Try
                    btnNo = CInt(values(0))
                Catch ex As Exception
                    Continue While
                End Try
                ' File numbers are 1-based: button 1 maps to enum value 0; numbers outside the
                ' enum, and numbers with no name after them, are ignored.
                If (values.Length > 1 AndAlso buttonmap.ContainsKey(btnNo - 1)) Then
                    buttonmap(btnNo - 1) = values(1)
                End If
            End While
            sr.Close()
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal key As Keys) As String
        Get
            ' Throws KeyNotFoundException for any key the constructor did not add, such as a lone
            ' modifier key.
            Return keymap(key)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal btn As JoystickUtils.Buttons) As String
        Get
            Return buttonmap(btn)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal iv As InputValue) As String
        Get
            ' Only the first key or button of the InputValue gets a label; any other input type
            ' yields an empty string.
            Dim k As String = String.Empty
            If (iv.Type = InputType.Keyboard) Then
                k = keymap(iv.Keys(0))
            ElseIf (iv.Type = InputType.Joystick) Then
                k = buttonmap(iv.Buttons(0))
            End If
            Return k
        End Get
    End Property

    Public Function GetModifiedString(ByVal iv As InputValue) As String
        Dim s As String = Item(iv)
        ' More than one modifier switches to abbreviations: Shift+Ctrl with A gives "SC + A",
        ' while Shift alone with F5 gives "Shift + F5". Prefixes always follow the order Shift,
        ' Ctrl, Alt, Special.
        Dim multi As Boolean = 1 < (If(iv.IsShiftDown, 1, 0) + If(iv.IsCtrlDown, 1, 0) + If(iv.IsAltDown, 1, 0) + If(iv.IsSpecialDown, 1, 0))
        Dim modStr As String = String.Empty
        If (iv.IsShiftDown) Then modStr += If(multi, "S", "Shift")
        If (iv.IsCtrlDown) Then modStr += If(multi, "C", "Ctrl")
        If (iv.IsAltDown) Then modStr += If(multi, "A", "Alt")
        If (iv.IsSpecialDown) Then modStr += If(multi, "Sp", "Special")
        If (Not modStr.Equals("")) Then
            s = modStr + " + " + s
        End If
        Return s
    End Function

    <System.Runtime.InteropServices.DllImport("user32")> _
    Private Shared Function GetKeyboardType(ByVal nTypeFlag As Integer) As Integer
    End Function
End Class
