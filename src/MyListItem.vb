''' <summary>
''' Pairs a name with an integer, and its text form shows only Name.
''' </summary>
Friend Class MyListItem

    Public Name As String
    Public [Value] As Integer

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
