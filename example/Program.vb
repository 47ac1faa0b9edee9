Imports RenbeVio.Accounting.Emails
Imports RenbeVio.Accounting.Objects

''' <summary>
''' Does a caller's part: builds a payment receipt and the day's billing summary from sample
''' billing objects and sends both to the SMTP host named in App.config.
''' </summary>
Module Program
    Sub Main()
        Dim account As New Account With {
            .CompanyName = "Acme Towing",
            .CompanyContact = New Contact With {.Name = "Pat Doe", .EmailAddress = "owner@acme.example"}}
        Dim paid As New Invoice With {
            .Id = 1001, .Account = account, .InvoiceDate = Date.Today, .InvoiceStatus = InvoiceStatus.SuccessfulPayment,
            .PaymentMethod = New PaymentMethod With {.BillingContact = New Contact With {.EmailAddress = "billing@acme.example"}}}
        paid.LineItems.Add(New LineItem With {.ServiceName = "Dispatch", .Price = 25D})
        paid.LineItems.Add(New LineItem With {.ServiceName = "Hosting", .Price = 10D})
        Dim failed As New Invoice With {
            .Id = 1002, .Account = account, .InvoiceDate = Date.Today, .InvoiceStatus = InvoiceStatus.FailedPaymentMethod}
        failed.LineItems.Add(New LineItem With {.ServiceName = "Dispatch", .Price = 25D})

        EmailManager.SendEmail(New InvoiceNotice(paid))
        EmailManager.SendEmail(New InvoiceSummary(New List(Of Invoice) From {paid, failed}))
    End Sub
End Module
