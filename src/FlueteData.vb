''' <summary>
''' Holds the settings for one timer: its description, its times, alert and music options, and its
''' start and stop keys. GetPanel creates a FlueteTimerPanel bound to this object, and Equals lets
''' callers skip updates when nothing has changed.
''' </summary>
Public Class FlueteData
    Inherits TimerData
    Public Sub New()
    End Sub
    ''New:descript:初期投与,Init:3min,extra:1min,max:10
    Public Sub New(ByVal d As String, ByVal i As Integer, ByVal e As Integer, ByVal m As Integer)
        Me.Descript = d
        Me.InitTime = i
        Me.ExtraTime = e
        Me.MaxTime = m
    End Sub
    Public IsMusic As Boolean = False             'ミュージックを使うかどうか
    Public Music As String = "-"
    Public Descript As String = ""          '概要
    Public InitTime As Integer = 0               '初期時間sec
    Public ExtraTime As Integer = 0
    Public MaxTime As Integer = 0                  'MHF2Extendedのタイマーだと やっけ?
    Public IsAlertWithRemainingTime As Boolean = True   'x秒前
    Public IsAlertPerSecond As Boolean = True         '毎秒
    Public IsAlertWithElapsedTime As Boolean = False    'x秒後
    Public RemainingTime As Integer = 15   '残り秒数
    Public ElapsedTime As Integer = 10           '経過秒数
    Public UseAlertFile As Boolean = False
    Public AlertFileName As String = ""
    Public IsEndless As Boolean = False
    ''' <summary>
    ''' Compares the alert, music, description, endless flag and key fields. InitTime, ExtraTime and
    ''' MaxTime are not part of the comparison.
    ''' </summary>
    Public Overloads Function Equals(ByVal data As FlueteData) As Boolean
        If data Is Nothing Then Return False
        If Me.IsMusic <> data.IsMusic Then Return False
        If Me.Music <> data.Music Then Return False
        If Me.Descript <> data.Descript Then Return False
        If Me.ElapsedTime <> data.ElapsedTime Then Return False
        If Me.RemainingTime <> data.RemainingTime Then Return False
        If Me.IsAlertPerSecond <> data.IsAlertPerSecond Then Return False
        If Me.IsAlertWithRemainingTime <> data.IsAlertWithRemainingTime Then Return False
        If Me.IsAlertWithElapsedTime <> data.IsAlertWithElapsedTime Then Return False
        If Me.IsEndless <> data.IsEndless Then Return False
        If Me.AlertFileName <> data.AlertFileName Then Return False
        If Me.UseAlertFile <> data.UseAlertFile Then Return False

        ' StartKey is called without a Nothing check, so it must be set on this instance. StopKey
        ' is compared so that two Nothing values count as equal.
        If Not Me.StartKey.Equals(data.StartKey) Then Return False
        If Me.StopKey IsNot Nothing Then
            If Not Me.StopKey.Equals(data.StopKey) Then Return False
        ElseIf data.StopKey IsNot Nothing Then
            Return False
        End If

        Return True
    End Function


    Public Overrides Function GetPanel() As TimerPanel
        Dim p As New FlueteTimerPanel()
        p.Data = Me
        Return p
    End Function

    Public Overrides ReadOnly Property InvokeKeys() As InputValue()
        Get
            ' The array always has two entries, and the second is Nothing when no stop key is set.
            Return New InputValue() {Me.StartKey, Me.StopKey}
        End Get
    End Property
End Class
