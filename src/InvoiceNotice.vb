' Builds the billing confirmation sent to a customer for a paid invoice: recipients come from the
' billing contact, the body is a plain-text summary of the line items and total, and the PDF
' receipt is attached.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Objects.Validation
Imports Telerik.Reporting.Processing

Public Class InvoiceNotice
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByRef invoice As Invoice)

        From = New System.Net.Mail.MailAddress(My.Settings.ToUserFromAddress)
        EmailManager.SetToAddress(invoice.PaymentMethod.BillingContact.EmailAddress, Me)

        Subject = "RenbeVio: Billing Confirmation"


        ' The company contact is copied only when its address string differs from the billing
        ' contact's, compared exactly, so the same address in different letter case still gets a
        ' copy.
        If invoice.Account.CompanyContact.EmailAddress <> invoice.PaymentMethod.BillingContact.EmailAddress Then
            CC.Add(invoice.Account.CompanyContact.EmailAddress)
        End If


        Dim sb As New Text.StringBuilder
        sb.AppendFormat("Billing Information for {0};,", invoice.Account.CompanyName)
        sb.AppendLine(" REF# " & invoice.Id)
        sb.AppendLine()
        sb.AppendLine("Payment has been received for the following services.")
        sb.AppendLine()
        ' Each line item prints as its name, a run of dots, and then its price in the current
        ' culture's currency format.
        invoice.LineItems.ForEach(Sub(li) sb.AppendFormat("{0}......{1:c}", li.ServiceName, li.Price).AppendLine())
        sb.AppendLine()
        sb.AppendFormat("Total:{0:c}", invoice.InvoiceTotal)
        sb.AppendLine()
        sb.AppendLine()
        sb.AppendLine("Your sales receipt is attached")
        sb.AppendLine()
        sb.AppendLine("Thank you for your business - we appreciate it very much.")
        sb.AppendLine()
        sb.AppendLine("RenbeVio Company, LLC.")
        sb.AppendLine()
        sb.AppendLine("Any questions please contact us at")
        sb.AppendLine("Phone: 555-010-0100")
        sb.AppendLine("Fax:   555-010-0199")

        Body = sb.ToString()

        ' The receipt report is rendered to a PDF stream and named by invoice id, so invoice 17
        ' gives Receipt_17.pdf.
        Attachments.Add(New System.Net.Mail.Attachment(Reports.ReportManager.GetPDFStream(New Reports.Receipt(invoice)), _
                                                       String.Format("Receipt_{0}.pdf", invoice.Id)))
    End Sub
End Class
