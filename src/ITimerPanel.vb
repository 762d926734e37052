''' <summary>
''' Gives a panel just two commands, for starting and stopping its timer.
''' </summary>
Public Interface ITimerPanel
    Sub StartTimer()
    Sub StopTimer()
End Interface
