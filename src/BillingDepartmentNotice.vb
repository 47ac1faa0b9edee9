' Builds the billing department's copy of a payment-method or transaction problem notice for one
' account service, addressed to and sent from the same admin setting. The notice type picks the
' opening sentence of the body, and a fixed sign-off follows.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Reports

Public Class BillingDepartmentNotice
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByVal type As AdminNoticeType, _
                   ByVal transactionId As Integer, _
                   ByRef accountService As AccountService)

        Me.To.Add(My.Settings.ToAdminFromAddress)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)

        Select Case type
            Case AdminNoticeType.PaymentMethodExpired
                Body = String.Format("This email is to inform you that the payment method for {0}, associated with account service #{1}, has expired.", EmailManager.GetCompanyName(accountService.AccountId), accountService.Id)
            Case AdminNoticeType.PaymentMethodExpiringThisMonth
                Body = String.Format("This email is to inform you that the payment method for {0}, associated with account service #{1}, expires this month.", EmailManager.GetCompanyName(accountService.AccountId), accountService.Id)
            Case AdminNoticeType.TransactionFailure
                ' Unlike the other cases, the failure text names the transaction id but not the
                ' account service id.
                Body = String.Format("This email is to inform you of a transaction failure for {0}, Transaction Id #{1}", EmailManager.GetCompanyName(accountService.AccountId), transactionId)
        End Select
        ' Three line breaks separate the opening sentence from "Thank you,", and two more separate
        ' that from the company name.
        Body += vbNewLine
        Body += vbNewLine
        Body += vbNewLine & "Thank you,"
        Body += vbNewLine
        Body += vbNewLine & "RenbeVio Company"
    End Sub

End Class
