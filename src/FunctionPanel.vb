''' <summary>
''' Turns each Execute call into a DoExecute event for subscribers without using the passed
''' InputValue; with no handlers attached, the call has no effect.
''' </summary>
Public Class FunctionPanel
    Implements IExecutable

    'イベント デリゲート
    Public Event DoExecute() Implements IExecutable.DoExecute

    'Execute()メソッドが呼び出されたときに
    '実行されるメソッド
    Public Sub Execute(ByVal iv As InputValue) Implements IExecutable.Execute
        'イベントの発生
        RaiseEvent DoExecute()
    End Sub

End Class
