Imports RenbeVio.Accounting.Objects
Imports Xunit

Public Class SummaryTests

    ''' <summary>
    ''' Four invoices cover every status; invoice 1 totals 15 from items of 10 and 5.
    ''' </summary>
    Private Shared ReadOnly Invoices As New List(Of Invoice) From {
        MakeInvoice(1, InvoiceStatus.SuccessfulPayment, 10D, 5D),
        MakeInvoice(2, InvoiceStatus.FailedPaymentMethod, 20D),
        MakeInvoice(3, InvoiceStatus.PaymentMethodDeclined, 30D),
        MakeInvoice(4, InvoiceStatus.SuccessfulPayment, 1D)}

    <Fact>
    Public Sub InvoiceSummarySortsAndTotalsTheThreeSections()
        ' Successful payments form the first section, PaymentMethodDeclined the failed section,
        ' and FailedPaymentMethod the expired-card section.
        Dim summary As New InvoiceSummary(Invoices)

        ' The summary goes to a fixed billing address at high priority.
        Assert.Equal("billing@northwind.example", summary.To.Single().Address)
        Assert.Equal(Net.Mail.MailPriority.High, summary.Priority)
        ' Each row ends with two line breaks, and a section's last row gets one more before its
        ' Total; the successful rows of 15 and 1 give a total of 16.
        Assert.Equal("Today's Billing" & vbCrLf & vbCrLf &
                     "Successful Payments: " & vbCrLf &
                     "Invoice# 1, Company: Acme 1, Invoice Amount: " & C(15D) & vbCrLf & vbCrLf &
                     "Invoice# 4, Company: Acme 4, Invoice Amount: " & C(1D) & vbCrLf & vbCrLf & vbCrLf &
                     "Total:" & C(16D) & vbCrLf & vbCrLf &
                     "Failed Payments: " & vbCrLf &
                     "Invoice# 3, Company: Acme 3, Invoice Amount: " & C(30D) & vbCrLf & vbCrLf & vbCrLf &
                     "Total:" & C(30D) & vbCrLf & vbCrLf &
                     "Invoices not billed due to an expired credit card: " & vbCrLf &
                     "Invoice# 2, Company: Acme 2, Invoice Amount: " & C(20D) & vbCrLf & vbCrLf & vbCrLf &
                     "Total:" & C(20D), summary.Body)
    End Sub

    <Fact>
    Public Sub OpenInvoiceSummaryDatesOnlyTheUnpaidRows()
        ' Takes the first three invoices, one of each status.
        Dim summary As New OpenInvoiceSummary(Invoices.Take(3).ToList())

        Assert.StartsWith("Summary of reprocessed Invoices for ", summary.Subject)
        ' Rows here have no space after Invoice#, only the failed and expired rows add the initial
        ' invoice date, and sections lack the extra blank line the daily summary has before Total.
        Assert.Equal("Reprocessed Invoices" & vbCrLf & vbCrLf &
                     "Reprocessed Successfully" & vbCrLf &
                     "Invoice#1, Company: Acme 1, Invoice Amount: " & C(15D) & vbCrLf & vbCrLf &
                     "Total:" & C(15D) & vbCrLf & vbCrLf &
                     "Reprocessing Failed" & vbCrLf &
                     "Invoice#3, Company: Acme 3, Invoice Amount: " & C(30D) & ". Initial Invoice Date: 03/14/2026" & vbCrLf & vbCrLf &
                     "Total:" & C(30D) & vbCrLf & vbCrLf &
                     "Invoices not reprocessed due to an expired credit card: " & vbCrLf &
                     "Invoice#2, Company: Acme 2, Invoice Amount: " & C(20D) & ". Initial Invoice Date: 03/14/2026" & vbCrLf & vbCrLf &
                     "Total:" & C(20D), summary.Body)
    End Sub
End Class
