''' <summary>
''' Card known only by its masked number, as expiration notices print it.
''' </summary>
Public Class CreditCard
    Public Property MaskedCardNumber As String
End Class
