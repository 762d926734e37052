''' <summary>
''' Wraps one integer index, set by the constructor and publicly writable afterward.
''' </summary>
Public Class TimerDragData
    Public Index As Integer
    Public Sub New(ByVal idx As Integer)
        Me.Index = idx
    End Sub
End Class
