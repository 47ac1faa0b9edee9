' Builds an email that tells an account's manager about a payment-method or transaction problem on
' one account service. Recipients come from the manager's address field through
' EmailManager.SetToAddress, and the sender is the admin setting. The notice type picks the
' opening sentence and the subject, and then a shared footer naming the company is appended.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Reports

Public Class AccountManagerNotice
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByVal type As AdminNoticeType, _
                   ByVal transactionId As Integer, _
                   ByRef accountManager As Contact, _
                   ByRef accountService As AccountService)

        EmailManager.SetToAddress(accountManager.EmailAddress, Me)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)

        ' A type with no matching case sets neither a subject nor an opening sentence, so the
        ' message carries only the footer.
        Select Case type
            Case AdminNoticeType.PaymentMethodExpired
                Body = String.Format("This email is to inform you that the payment method for {0}, associated with account service #{1}, has expired.", EmailManager.GetCompanyName(accountService.AccountId), accountService.Id)
                Subject = "Expired Payment Method"
            Case AdminNoticeType.PaymentMethodExpiringThisMonth
                Body = String.Format("This email is to inform you that the payment method for {0}, associated with account service #{1}, expires this month.", EmailManager.GetCompanyName(accountService.AccountId), accountService.Id)
                Subject = "Expiring Payment Method"
            Case AdminNoticeType.TransactionFailure
                Body = String.Format("This email is to inform you of a transaction failure for {0}, AccountService #{1}, Transaction Id #{2}", EmailManager.GetCompanyName(accountService.AccountId), accountService.Id, transactionId)
                Subject = "Transaction Failure"
        End Select
        Body += vbNewLine
        ' Each GetCompanyName call is a separate database lookup, so the company name is fetched
        ' twice for every notice.
        Body = Body + "This email was sent to you because you are on file as the account manager for " + EmailManager.GetCompanyName(accountService.AccountId)
        Body = Body + vbNewLine & "Thank you," & vbNewLine & "RenbeVio Company"
    End Sub

End Class
