''' <summary>
''' Company name and contact, with service and manager lists that start empty.
''' </summary>
Public Class Account
    Public Property CompanyName As String
    Public Property CompanyContact As Contact
    Public Property AccountServices As New List(Of AccountService)
    Public Property AccountManagers As New List(Of Contact)
End Class
