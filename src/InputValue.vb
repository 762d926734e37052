''' <summary>
''' Represents one input binding: keyboard keys or joystick buttons held as Integer codes in Values,
''' a type tag, optional modifier codes, and Shift, Ctrl, Alt and special flags. Every constructor
''' that takes an array stores a clone, so later edits to the caller's array do not reach the
''' binding. Equals and the hash ignore the order of values and modifiers, while Keys and Buttons
''' read Values back as typed arrays that ToString and GetModifiedKeyString turn into display text.
''' </summary>
Public Class InputValue
    Implements IEquatable(Of InputValue)

    ''' <summary>
    ''' Shared default built by the parameterless constructor: Unknown type, Values {-1}, no
    ''' modifiers.
    ''' </summary>
    Public Shared Unknown As New InputValue
    Public Type As InputType
    Public Values() As Integer
    Public IsShiftDown As Boolean = False
    Public IsCtrlDown As Boolean = False
    Public IsAltDown As Boolean = False
    Public IsSpecialDown As Boolean = False

    ''' <summary>
    ''' Nothing means no modifiers; Equals treats Nothing and any array, even an empty one, as
    ''' different.
    ''' </summary>
    Public Modifiers() As Integer

    Public Sub New()
        Me.Type = InputType.Unknown
        Me.Values = New Integer() {-1}
        Me.Modifiers = Nothing
    End Sub

    ''' <summary>
    ''' Keys is an Integer-based enum, so the CLR lets the cloned Keys() array be cast to Integer()
    ''' without copying its elements.
    ''' </summary>
    Public Sub New(ks() As Keys, Optional ms() As Integer = Nothing)
        Values = CType(ks.Clone, Integer())
        If Not ms Is Nothing Then
            Modifiers = CType(ms.Clone, Integer())
        Else
            Modifiers = ms
        End If
        Me.Type = InputType.Keyboard
    End Sub

    Public Sub New(bs() As JoystickUtils.Buttons, Optional ms() As Integer = Nothing)
        Values = CType(bs.Clone, Integer())
        If Not ms Is Nothing Then
            Modifiers = CType(ms.Clone, Integer())
        Else
            Modifiers = ms
        End If
        Me.Type = InputType.Joystick
    End Sub

    Public Sub New(ks() As Keys, m As Integer)
        Me.New(ks, {m})
    End Sub

    Public Sub New(bs() As JoystickUtils.Buttons, m As Integer)
        Me.New(bs, {m})
    End Sub

    Public Sub New(k As Keys, Optional m() As Integer = Nothing)
        Me.New(New Keys() {k}, m)
    End Sub

    Public Sub New(b As JoystickUtils.Buttons, Optional m() As Integer = Nothing)
        Me.New(New JoystickUtils.Buttons() {b}, m)
    End Sub

    Public Sub New(t As InputType, i() As Integer, m() As Integer)
        Me.Type = t
        Me.Values = CType(i.Clone, Integer())
        If Not m Is Nothing Then
            Me.Modifiers = CType(m.Clone, Integer())
        Else
            Me.Modifiers = m
        End If
    End Sub

    Public Sub New(t As InputType, ParamArray i() As Integer)
        Me.New(t, i, Nothing)
    End Sub

    ''' <summary>
    ''' Copies the type, values, modifiers and all four flags, cloning both arrays so the copy and
    ''' iv can be edited independently.
    ''' </summary>
    Public Sub New(iv As InputValue)
        Me.New(iv.Type, iv.Values)
        If Not iv.Modifiers Is Nothing Then
            Me.Modifiers = TryCast(iv.Modifiers.Clone, Integer())
        End If
        Me.IsShiftDown = iv.IsShiftDown
        Me.IsAltDown = iv.IsAltDown
        Me.IsCtrlDown = iv.IsCtrlDown
        Me.IsSpecialDown = iv.IsSpecialDown
    End Sub

    ''' <summary>
    ''' A non-keyboard binding yields {Keys.None}; otherwise Values is reinterpreted, not copied, so
    ''' writes into the returned array change this binding.
    ''' </summary>
    Public ReadOnly Property Keys() As Keys()
        Get
            If Type <> MHF_FluteTimer.InputType.Keyboard Then
                Return New Keys() {System.Windows.Forms.Keys.None}
            End If
            Return CType(Values, Keys())
        End Get
    End Property

    ''' <summary>
    ''' A non-joystick binding yields one entry holding Integer.MaxValue cast to Buttons; otherwise
    ''' Values is reinterpreted as in Keys.
    ''' </summary>
    Public ReadOnly Property Buttons() As JoystickUtils.Buttons()
        Get
            If Type <> MHF_FluteTimer.InputType.Joystick Then
                Return New JoystickUtils.Buttons() {CType(Integer.MaxValue, JoystickUtils.Buttons)}
            End If
            Return CType(Values, JoystickUtils.Buttons())
        End Get
    End Property

    Public Overloads Overrides Function ToString() As String
        ' Unknown and any other type keep the raw first value, so the default binding prints -1; a
        ' multi-key binding shows only its first key.
        Dim r As String = CStr(Values(0))
        Select Case Type
            Case InputType.Keyboard
                Dim c As New KeysConverter
                r = c.ConvertToString(Keys(0))
            Case InputType.Joystick
                Dim c As New JoystickUtils.ButtonsConverter
                r = c.ConvertToString(Buttons(0))
        End Select
        Return r
    End Function

    ''' <summary>
    ''' Builds a one-key binding with no modifiers and all flags False, so only a binding of exactly
    ''' that key with nothing else set matches.
    ''' </summary>
    Public Function Equals(k As Keys)
        Return Equals(New InputValue(k))
    End Function

    Public Function Equals(b As JoystickUtils.Buttons)
        Return Equals(New InputValue(b))
    End Function

    ''' <summary>
    ''' Checks in order: type, length, modifier presence, sorted values, sorted modifiers, then
    ''' flags; two Unknown bindings are equal whatever their values. For example, values {65, 16}
    ''' and {16, 65} match.
    ''' </summary>
    Public Function Equals(iv As InputValue) As Boolean Implements System.IEquatable(Of InputValue).Equals
        Dim ownSorted() As Integer
        Dim otherSorted() As Integer
        Dim noModifiers, bothModifiers As Boolean

        If iv Is Nothing Then
            Return False
        End If
        If iv.Type <> Type Then
            Return False
        End If
        If Type = InputType.Unknown Then
            Return True
        End If

        If Values.Length <> iv.Values.Length Then
            Return False
        End If

        ' Modifier arrays must be both absent or both present, and present ones must have equal
        ' lengths before any element is read, which keeps the index loops in bounds.
        noModifiers = (Modifiers Is Nothing) AndAlso (iv.Modifiers Is Nothing)
        bothModifiers = Not (Modifiers Is Nothing) AndAlso Not (iv.Modifiers Is Nothing)

        If Not noModifiers AndAlso Not bothModifiers Then
            Return False
        End If
        If bothModifiers AndAlso Modifiers.Length <> iv.Modifiers.Length Then
            Return False
        End If

        ownSorted = CType(Values.Clone, Integer())
        otherSorted = CType(iv.Values.Clone, Integer())
        ' Value order is ignored. Copies of the stored arrays are sorted before the element-wise
        ' check, so the bindings themselves keep their order.
        System.Array.Sort(ownSorted)
        System.Array.Sort(otherSorted)
        For i As Integer = 0 To ownSorted.Length - 1
            If ownSorted(i) <> otherSorted(i) Then
                Return False
            End If
        Next

        If bothModifiers Then
            ownSorted = CType(Modifiers.Clone, Integer())
            otherSorted = CType(iv.Modifiers.Clone, Integer())
            System.Array.Sort(ownSorted)
            System.Array.Sort(otherSorted)
            For i As Integer = 0 To ownSorted.Length - 1
                If ownSorted(i) <> otherSorted(i) Then
                    Return False
                End If
            Next
        End If

        ' Flags are compared apart from Modifiers, so equal codes with a different Shift state
        ' still differ.
        If IsShiftDown <> iv.IsShiftDown Then
            Return False
        End If

        If IsCtrlDown <> iv.IsCtrlDown Then
            Return False
        End If

        If IsAltDown <> iv.IsAltDown Then
            Return False
        End If

        If IsSpecialDown <> iv.IsSpecialDown Then
            Return False
        End If

        Return True
    End Function

    Public Overloads Overrides Function GetHashCode() As Integer
        Dim r As Integer
        ' XOR of the type and of every value and modifier, so bindings that Equals matches in any
        ' order hash alike. For example, value 65 with modifier 16 gives 81 before the type is
        ' mixed in.
        r = CInt(Type)
        For Each v As Integer In Values
            r = r Xor v
        Next
        ' A Nothing modifier array adds nothing to the hash, the same as an empty one; the four
        ' flags never enter it.
        If Modifiers IsNot Nothing Then
            For Each m As Integer In Modifiers
                r = r Xor m
            Next
        End If
        Return r
    End Function

    ''' <summary>
    ''' Prefixes come in the fixed order Shift, Ctrl, Alt, Sp; with Shift and Alt set the result is
    ''' "Shift+Alt+" followed by whatever a new HotKeyMap returns for this binding.
    ''' </summary>
    Public Function GetModifiedKeyString() As String
        Dim s As String
        With Me
            s = String.Empty
            If .IsShiftDown Then
                s += "Shift+"
            End If
            If .IsCtrlDown Then
                s += "Ctrl+"
            End If
            If .IsAltDown Then
                s += "Alt+"
            End If
            If .IsSpecialDown Then
                s += "Sp+"
            End If
            Return String.Format("{0}{1}", s, (New HotKeyMap())(Me))
        End With
    End Function
End Class
