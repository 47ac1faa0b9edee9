' Builds a high-priority alert to the admin address that an account service was not charged
' because its discount exceeds the calculated charge, naming the company and the service's display
' text.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Reports

Public Class DiscountError
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByRef accountService As AccountService)

        Me.Subject = "Discount Error"
        Me.To.Add(My.Settings.ToAdminFromAddress)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)

        ' The company name comes from a database lookup that falls back to showing the account id
        ' when no account matches.
        Me.Body = EmailManager.GetCompanyName(accountService.AccountId) & " has a discount that is greater than the calculated charge for service: " & accountService.Service.DisplayText & ".The account was not charged. Please take the time to correct this issue."
        Me.Body += vbNewLine
        Me.Body += "Thank you,"
        Me.Body += vbNewLine
        Me.Body += "RenbeVio Company"
        Me.Priority = Net.Mail.MailPriority.High
    End Sub

End Class
