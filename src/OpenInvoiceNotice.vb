' Builds a customer email for one invoice whose payment failed. It is addressed through
' EmailManager.SetToAddress to the payment method's billing contact and copied to the company
' contact. The body, assembled in a StringBuilder, lists each line item with its price, then the
' invoice date and total, then contact text and a link taken from settings.
Imports RenbeVio.Accounting.Objects
Imports System.Text

Public Class OpenInvoiceNotice
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByRef invoice As Invoice)

        Me.Subject = "Northwind Systems: Failed Payment Notice"
        EmailManager.SetToAddress(invoice.PaymentMethod.BillingContact.EmailAddress, Me)

        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToUserFromAddress)

        ' The copy is added only when the two addresses differ, so one contact never gets the
        ' message twice.
        If invoice.Account.CompanyContact.EmailAddress <> invoice.PaymentMethod.BillingContact.EmailAddress Then
            Me.CC.Add(invoice.Account.CompanyContact.EmailAddress)
        End If

        Dim message As New StringBuilder

        message.AppendLine("The email is to inform you that the payment for the following service(s) failed.").AppendLine().AppendLine()
        invoice.LineItems.ForEach(Sub(li) message.AppendFormat("{0}.....{1:c}", li.ServiceName, li.Price).AppendLine())
        ' The stated total is the invoice's own InvoiceTotal, not a sum of the line prices printed
        ' above.
        message.AppendLine().AppendFormat("Total due for this invoice({0:MM/dd/yyyy}): {1:c}", invoice.InvoiceDate, invoice.InvoiceTotal).AppendLine()
        message.AppendLine().AppendLine("To make arrangements contact our accountant:")
        message.AppendLine(My.Settings.OpenInvoiceNoticeAccountantContactMessage)
        message.AppendLine().AppendFormat("You may also visit {0} to update your account.", My.Settings.UserAccountUrl)
        message.AppendLine().AppendLine().AppendLine("Thank you for your business - we appreciate it very much,").AppendLine()
        message.AppendLine("Northwind Systems, LLC.")
        message.AppendLine()

        message.AppendLine("Any questions please contact us at")
        message.AppendLine("Phone: 555-0100")
        message.AppendLine("Fax: 555-0101")

        Me.Body = message.ToString()

    End Sub
End Class
