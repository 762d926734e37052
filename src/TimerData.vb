''' <summary>
''' Base for timer settings: the start key defaults to F1 and there is no stop key, while InvokeKeys
''' and GetPanel throw until a subclass overrides them.
''' </summary>
Public Class TimerData
    Public StartKey As InputValue = New InputValue(Keys.F1, Nothing)
    Public StopKey As InputValue = Nothing

    <Xml.Serialization.XmlIgnore()> _
    Public Overridable ReadOnly Property InvokeKeys() As InputValue()
        Get
            Throw New Exception("InvokeKeysが未実装")
        End Get
    End Property

    Public Overridable Function GetPanel() As TimerPanel
        Throw New Exception("GetPanelが未実装")
    End Function
End Class
