''' <summary>
''' Exposes form settings, a read-only config path, hot-key registration against TimerPanel targets,
''' a Boolean-reporting key swap, and a table from InputValue keys to IExecutable targets.
''' </summary>
Public Interface IFormControler
    Property CanKeyHook As Boolean
    Property TopMost As Boolean
    ReadOnly Property ConfigPath As String
    Sub AddHotKey(ByVal key As InputValue, ByVal tp As TimerPanel)
    Sub RemoveHotKey(ByVal key As InputValue)
    Function SwapHotKey(ByVal oldKey As InputValue, ByVal newKey As InputValue) As Boolean
    Function GetTimerTable() As Dictionary(Of InputValue, IExecutable)
End Interface
