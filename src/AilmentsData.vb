''' <summary>
''' Holds one timer entry's ailment settings: monster identity, a description, the ailment type,
''' resistance and accumulation numbers, special-attack and knockout flags, and a third input
''' binding, ChangeKey, beside the start and stop keys taken from TimerData. The typed Equals
''' compares every field declared here plus the inherited start and stop keys, and the Object
''' overload forwards to it. GetPanel hands this instance to a new AilmentsTimerPanel, and
''' InvokeKeys lists the three bindings in start, stop, change order.
''' </summary>
Public Class AilmentsData : Inherits TimerData
    ''' <summary>
    ''' May stay Nothing; Equals then matches it only with another Nothing, and InvokeKeys still
    ''' gives it the last slot.
    ''' </summary>
    Public ChangeKey As InputValue = Nothing
    Public MonsterID As Integer = 0
    Public MonsterType As Integer = 0
    Public Descript As String = "未設定"

    Public IsSpecialAttack As Boolean = False
    Public IsMagicOfKnockout As Boolean
    Public IsMagicOfSpecialAttack As Boolean

    Public AilmentType As AilmentType = MHF_FluteTimer.AilmentType.None
    Public ResistanceValue As Integer
    Public ResistanceIncreaseValue As Integer
    Public ResistanceIncreeseCount As Integer
    Public AccumulationDecreaseValue As Integer = 0
    Public AccumulationDecreaseTime As Integer = 0
    Public ResistanceRatio As Integer = 0
    Public ChangedResistanceRatio As Integer
    Public AilmentValue As Integer = 0

    ''' <summary>
    ''' Any object that is not AilmentsData gives False.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        If obj Is Nothing Then
            Return False
        End If

        If TypeOf obj Is AilmentsData Then
            Return Equals(TryCast(obj, AilmentsData))
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns False at the first field that differs, checking the scalars and Descript first and
    ''' the three bindings last; Descript goes through String.Equals, so the text must match
    ''' exactly, case included.
    ''' </summary>
    Public Overloads Function Equals(data As AilmentsData) As Boolean
        If data Is Nothing Then
            Return False
        End If
        If Not MonsterID.Equals(data.MonsterID) Then
            Return False
        End If
        If Not MonsterType.Equals(data.MonsterType) Then
            Return False
        End If
        If Not Descript.Equals(data.Descript) Then
            Return False
        End If
        If AccumulationDecreaseTime <> data.AccumulationDecreaseTime Then
            Return False
        End If
        If AccumulationDecreaseValue <> data.AccumulationDecreaseValue Then
            Return False
        End If
        If ResistanceRatio <> data.ResistanceRatio Then
            Return False
        End If
        If AilmentType <> data.AilmentType Then
            Return False
        End If
        If IsSpecialAttack <> data.IsSpecialAttack Then
            Return False
        End If
        If IsMagicOfSpecialAttack <> data.IsMagicOfSpecialAttack Then
            Return False
        End If
        If IsMagicOfKnockout <> data.IsMagicOfKnockout Then
            Return False
        End If
        If ResistanceValue <> data.ResistanceValue Then
            Return False
        End If
        If ChangedResistanceRatio <> data.ChangedResistanceRatio Then
            Return False
        End If
        If AilmentValue <> data.AilmentValue Then
            Return False
        End If
        If ResistanceIncreaseValue <> data.ResistanceIncreaseValue Then
            Return False
        End If
        If ResistanceIncreeseCount <> data.ResistanceIncreeseCount Then
            Return False
        End If

        ' StartKey is dereferenced without a null check, so it must be set on this instance; a
        ' Nothing on the other side just gives False through InputValue.Equals.
        If Not StartKey.Equals(data.StartKey) Then
            Return False
        End If

        ' A Nothing stop key equals only another Nothing; set keys compare by type, values and
        ' modifiers in any order, and the four modifier flags.
        If Not StopKey Is Nothing Then
            If Not StopKey.Equals(data.StopKey) Then
                Return False
            End If
        Else
            If Not data.StopKey Is Nothing Then
                Return False
            End If
        End If

        If Not ChangeKey Is Nothing Then
            If Not ChangeKey.Equals(data.ChangeKey) Then
                Return False
            End If
        Else
            If Not data.ChangeKey Is Nothing Then
                Return False
            End If
        End If
        Return True
    End Function

    Public Overrides Function GetPanel() As TimerPanel
        Dim r As AilmentsTimerPanel
        r = New AilmentsTimerPanel
        r.AilmentsData = Me
        Return r
    End Function

    Public Overrides ReadOnly Property InvokeKeys() As InputValue()
        Get
            ' The array always has three slots, and an unset StopKey or ChangeKey leaves its slot
            ' holding Nothing.
            Return New InputValue() {MyBase.StartKey, StopKey, ChangeKey}
        End Get
    End Property

End Class
