' Emails the admin address a discount expiration report for the given account services, rendered
' to a PDF stream by ReportManager and attached as DiscountExpireReport.PDF, with a body that only
' points to the attachment.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Reports

Public Class DiscountExpireNotice
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByRef accountServices As List(Of AccountService))

        Me.To.Add(My.Settings.ToAdminFromAddress)
        From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)
        Subject = "Discount Expiration Report"
        Body = "Report Attached"

        Me.Attachments.Add(New System.Net.Mail.Attachment(ReportManager.GetPDFStream(New DiscountExpirationReport(accountServices)), "DiscountExpireReport.PDF"))
    End Sub

End Class
