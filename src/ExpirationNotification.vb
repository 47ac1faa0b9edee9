' Builds the customer notice that a card has expired or expires soon, sent to the billing
' contact's address list, with templates and the account URL taken from settings.
Imports Telerik.Reporting
Imports RenbeVio.Accounting.Objects
Imports RenbeVio.Accounting.Objects.Validation
Imports Telerik.Reporting.Processing
Imports RenbeVio.Accounting.Reports

Public Class ExpirationNotification
    Inherits System.Net.Mail.MailMessage

    Public Sub New(ByVal monthsUntil As Integer, ByRef paymentMethod As PaymentMethod, ByRef account As Account)

        EmailManager.SetToAddress(paymentMethod.BillingContact.EmailAddress, Me)
        Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)

        ' 0 selects the expired template (card mask {0}, URL {1}), 1 to 3 selects the expiring one
        ' (card mask {0}, months {1}, URL {2}), and any other value leaves body and subject unset.
        Select Case monthsUntil
            Case 0
                Body = String.Format(My.Settings.ExpiredNoticeMessage, paymentMethod.CreditCard.MaskedCardNumber, My.Settings.UserAccountUrl)
                Subject = "Notice: Payment Method Expired"
            Case 1, 2, 3
                Body = String.Format(My.Settings.ExpirationNoticeMessage, paymentMethod.CreditCard.MaskedCardNumber, monthsUntil, My.Settings.UserAccountUrl)
                Subject = "Notice: Payment Method Soon To Expire"
        End Select
    End Sub

End Class
