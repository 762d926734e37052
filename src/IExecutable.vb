''' <summary>
''' Pairs an Execute entry point taking an InputValue with a DoExecute event that implementers can
''' raise.
''' </summary>
Public Interface IExecutable
    Event DoExecute()
    Sub Execute(ByVal iv As InputValue)
End Interface
