''' <summary>
''' Controls a timer through start, stop and pause, with Enabled readable but not settable.
''' </summary>
Public Interface ITimer
    Sub Start()
    Sub [Stop]()
    Sub Pause()
    ReadOnly Property Enabled As Boolean
End Interface
