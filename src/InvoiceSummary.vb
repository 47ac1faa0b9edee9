' Builds a high-priority email to the admin address that summarizes one billing run. The
' constructor sorts the invoices into three lists by status. For each list it writes a heading and
' calls formatList, which appends one line per invoice and a currency total straight onto the
' inherited Body, so the sections appear in call order.
Imports RenbeVio.Accounting.Objects

Public Class InvoiceSummary
    Inherits System.Net.Mail.MailMessage
    Public Sub New(ByVal invoices As List(Of Invoice))
        Me.Subject = "Billing Summary for " & Date.Now.ToString("MM/dd/yyyy")
        Me.To.Add(My.Settings.ToAdminFromAddress)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)
        Me.Body = "Today's Billing" & vbCrLf & vbCrLf

        Dim succesfulInvoice As New List(Of Invoice)
        Dim failedPaymentInvoices As New List(Of Invoice)
        Dim failedPaymentMethodInvoices As New List(Of Invoice)

        For Each inv In invoices
            ' Only these three statuses are sorted; an invoice with any other status lands in no
            ' section and in no total.
            Select Case inv.InvoiceStatus
                Case InvoiceStatus.FailedPaymentMethod

                    failedPaymentMethodInvoices.Add(inv)

                Case InvoiceStatus.SuccessfulPayment

                    succesfulInvoice.Add(inv)

                Case InvoiceStatus.PaymentMethodDeclined
                    failedPaymentInvoices.Add(inv)
            End Select

        Next

        Body &= "Successful Payments: "
        Body &= vbCrLf

        formatList(succesfulInvoice)
        Body &= vbCrLf
        Body &= vbCrLf

        Body &= "Failed Payments: "
        Body &= vbCrLf

        formatList(failedPaymentInvoices)
        Body &= vbCrLf
        Body &= vbCrLf

        Body &= "Invoices not billed due to an expired credit card: "
        Body &= vbCrLf

        formatList(failedPaymentMethodInvoices)

        Me.Priority = System.Net.Mail.MailPriority.High
    End Sub

    Private Sub formatList(ByRef invoices As List(Of Invoice))
        ' An empty list still appends a blank line and a zero total.
        Dim total As Decimal = 0
        For Each inv In invoices
            Body &= String.Format("Invoice# {0}, Company: {1}, Invoice Amount: {2:c}", inv.Id, inv.Account.CompanyName, inv.InvoiceTotal)
            Body &= vbCrLf
            Body &= vbCrLf
            ' For invoices of 100 and 50 the total reads 150, shown in the current culture's
            ' currency format.
            total += inv.InvoiceTotal
        Next

        Body &= vbCrLf
        Body &= String.Format("Total:{0:c}", total)

    End Sub
End Class
