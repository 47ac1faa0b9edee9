Imports RenbeVio.Accounting.Objects

''' <summary>
''' Billing objects as the scheduler hands them to the mail classes.
''' </summary>
Module Sample
    ''' <summary>
    ''' Every contact shares the same name and phone; only the address changes from call to call.
    ''' </summary>
    Public Function Contact(email As String) As Contact
        Return New Contact With {.Name = "Pat Doe", .EmailAddress = email, .PrimaryPhone = "5550100"}
    End Function

    ''' <summary>
    ''' Builds an invoice numbered id, with a fixed date and a company named after id, and adds one
    ''' item per price named Service0, Service1 and so on; prices 10 and 5 give a total of 15.
    ''' </summary>
    Public Function MakeInvoice(id As Integer, status As InvoiceStatus, ParamArray prices As Decimal()) As Invoice
        Dim invoice As New Invoice With {
            .Id = id, .InvoiceStatus = status, .InvoiceDate = New Date(2026, 3, 14),
            .Account = New Account With {.CompanyName = "Acme " & id, .CompanyContact = Contact("owner@acme.example")},
            .PaymentMethod = New PaymentMethod With {.BillingContact = Contact("billing@acme.example")}}
        For i = 0 To prices.Length - 1
            invoice.LineItems.Add(New LineItem With {.ServiceName = "Service" & i, .Price = prices(i)})
        Next
        Return invoice
    End Function

    ''' <summary>
    ''' Currency text in the current culture, matching what the notices print with the c format.
    ''' </summary>
    Public Function C(amount As Decimal) As String
        Return amount.ToString("c")
    End Function
End Module
