''' <summary>
''' One billed service and its price, summed into InvoiceTotal.
''' </summary>
Public Class LineItem
    Public Property ServiceName As String
    Public Property Price As Decimal
End Class
