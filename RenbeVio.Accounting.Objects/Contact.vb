''' <summary>
''' Mail recipient; EmailAddress may list several addresses split by semicolons.
''' </summary>
Public Class Contact
    Public Property Name As String
    Public Property EmailAddress As String
    Public Property PrimaryPhone As String
End Class
