''' <summary>
''' Invoice for an account's line items, numbered by the inherited Id; InvoiceTotal sums the prices,
''' so items of 25 and 10 give 35, and an empty list gives 0.
''' </summary>
Public Class Invoice
    Inherits AccountEntity

    Public Property Account As Account
    Public Property PaymentMethod As PaymentMethod
    Public Property LineItems As New List(Of LineItem)
    Public Property InvoiceStatus As InvoiceStatus
    Public Property InvoiceDate As Date

    ''' <summary>
    ''' The sum of the line items' prices.
    ''' </summary>
    Public ReadOnly Property InvoiceTotal As Decimal
        Get
            Return LineItems.Sum(Function(li) li.Price)
        End Get
    End Property
End Class
