' Builds a high-priority admin email that summarizes invoices that were charged again. As in the
' daily billing summary, the constructor sorts invoices into three status lists and has formatList
' append each section to Body in call order. Here formatList also prints the initial invoice date
' for invoices that were not paid, and it puts the total right after the last entry without an
' extra blank line.
Imports RenbeVio.Accounting.Objects
Public Class OpenInvoiceSummary
    Inherits System.Net.Mail.MailMessage
    Public Sub New(ByVal invoices As List(Of Invoice))
        Me.Subject = "Summary of reprocessed Invoices for " & Date.Now.ToString("MM/dd/yyyy")
        Me.To.Add(My.Settings.ToAdminFromAddress)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)
        Me.Body = "Reprocessed Invoices" & vbCrLf & vbCrLf

        Dim succesfulInvoice As New List(Of Invoice)
        Dim failedPaymentInvoices As New List(Of Invoice)
        Dim failedPaymentMethodInvoices As New List(Of Invoice)

        For Each inv In invoices
            ' Invoices with a status other than these three are left out of every section.
            Select Case inv.InvoiceStatus
                Case InvoiceStatus.FailedPaymentMethod

                    failedPaymentMethodInvoices.Add(inv)

                Case InvoiceStatus.SuccessfulPayment

                    succesfulInvoice.Add(inv)

                Case InvoiceStatus.PaymentMethodDeclined
                    failedPaymentInvoices.Add(inv)
            End Select

        Next

        Body &= "Reprocessed Successfully"
        Body &= vbCrLf

        formatList(succesfulInvoice)
        Body &= vbCrLf
        Body &= vbCrLf

        Body &= "Reprocessing Failed"
        Body &= vbCrLf

        formatList(failedPaymentInvoices)
        Body &= vbCrLf
        Body &= vbCrLf

        Body &= "Invoices not reprocessed due to an expired credit card: "
        Body &= vbCrLf

        formatList(failedPaymentMethodInvoices)

        Me.Priority = System.Net.Mail.MailPriority.High
    End Sub

    Private Sub formatList(ByRef invoices As List(Of Invoice))
        Dim total As Decimal = 0
        For Each inv In invoices
            ' Only successful payments omit the date; entries in both failure sections show when
            ' the invoice was first raised.
            If inv.InvoiceStatus = Objects.InvoiceStatus.SuccessfulPayment Then
                Body &= String.Format("Invoice#{0}, Company: {1}, Invoice Amount: {2:c}", inv.Id, inv.Account.CompanyName, inv.InvoiceTotal)
            Else
                Body &= String.Format("Invoice#{0}, Company: {1}, Invoice Amount: {2:c}. Initial Invoice Date: {3:MM/dd/yyyy}", inv.Id, inv.Account.CompanyName, inv.InvoiceTotal, inv.InvoiceDate)
            End If
            Body &= vbCrLf
            Body &= vbCrLf
            ' The running total covers every invoice in the given list, whatever its line format.
            total += inv.InvoiceTotal
        Next

        Body &= String.Format("Total:{0:c}", total)

    End Sub
End Class
