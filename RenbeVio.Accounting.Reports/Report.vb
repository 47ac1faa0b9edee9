''' <summary>
''' A report's title and the plain lines printed under it.
''' </summary>
Public MustInherit Class Report
    Public Property Title As String
    Public ReadOnly Property Lines As New List(Of String)
End Class
