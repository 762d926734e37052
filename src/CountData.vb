''' <summary>
''' Holds a count setting (description, numerator, denominator and unit) on top of the start and
''' stop keys inherited from TimerData. GetPanel builds a CountPanel bound to this instance,
''' InvokeKeys reports both trigger keys, and the typed Equals compares every field.
''' </summary>
Public Class CountData
    Inherits TimerData

    Public Descript As String = ""
    Public Numerator As Integer = 0
    Public Denominator As Integer = 0
    Public Unit As String = ""

    Public Sub New()
        Me.New("", 0, 0, "")
    End Sub

    Public Sub New(ByVal d As String, ByVal num As Integer, ByVal den As Integer, ByVal u As String)
        Descript = d
        Numerator = num
        Denominator = den
        Unit = u
    End Sub
    Public Overloads Function Equals(ByVal data As CountData) As Boolean
        If data Is Nothing Then Return False
        If Descript <> data.Descript Then Return False
        If Numerator <> data.Numerator Then Return False
        If Denominator <> data.Denominator Then Return False
        If Unit <> data.Unit Then Return False
        If Not StartKey.Equals(data.StartKey) Then Return False
        ' StopKey defaults to Nothing, so it is compared only when set; otherwise the other object
        ' must also have no stop key.
        If Not StopKey Is Nothing Then
            If Not StopKey.Equals(data.StopKey) Then Return False
        ElseIf Not data.StopKey Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Public Overrides Function GetPanel() As TimerPanel
        Dim cp As New CountPanel
        cp.CountData = Me
        Return cp
    End Function
    Public Overrides ReadOnly Property InvokeKeys() As InputValue()
        Get
            ' The array always has two slots, and slot 1 is Nothing when no stop key is set.
            Dim ivs(1) As InputValue
            ivs(0) = StartKey
            ivs(1) = StopKey
            Return ivs
        End Get
    End Property
End Class
