''' <summary>
''' Pairs an ID with a name and formats them as "ID:Name", so "12" and "Bat" give "12:Bat".
''' </summary>
Friend Class Monster
    Public ID As String
    Public Name As String

    Public Sub New(ByVal id As String, _
                    ByVal name As String)
        Me.ID = id
        Me.Name = name
    End Sub

    Public Overrides Function ToString() As String
        Return String.Format("{0}:{1}", ID, Name)
    End Function
End Class
