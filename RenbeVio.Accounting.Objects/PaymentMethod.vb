''' <summary>
''' Card plus the contact that billing and payment notices go to.
''' </summary>
Public Class PaymentMethod
    Public Property BillingContact As Contact
    Public Property CreditCard As CreditCard
End Class
