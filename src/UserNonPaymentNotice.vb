' Builds a plain-text non-payment email for one service on an account, as a MailMessage whose
' constructor sets recipient, subject, sender and body in one pass. The recipient is the billing
' contact of the payment method tied to that service.
Imports RenbeVio.Accounting.Objects
Imports System.Text
Imports System.Net.Mail

Public Class UserNonPaymentNotice
  Inherits MailMessage

#Region "Constructors"
  Public Sub New(account As Account, accountServiceId As Integer, description As String)
    ' First throws if no service on the account has this id; if several share it, the first in
    ' enumeration order is used.
    Dim service = (From acs In account.AccountServices Where acs.Id = accountServiceId Select acs).First

    'Return PaymentMethod billing contact
    EmailManager.SetToAddress(service.PaymentMethod.BillingContact.EmailAddress, Me)
    Me.Subject = "Urgent: Notice of Non-Payment."
    Me.From = New System.Net.Mail.MailAddress(My.Settings.ToAdminFromAddress)

    Dim sb As New StringBuilder
    sb.AppendFormat("This is a notice of non payment for the service {0}", service.DisplayText).AppendLine()
    sb.AppendFormat("The payment failed to process because of the following: {0}", description).AppendLine()
    sb.Append("To rectify this problem please contact our billing department at 1 (555) 010-0100 option 4,")
    sb.AppendFormat("or visit {0} to update your account and payment information", My.Settings.UserAccountUrl)
    ' Ends the contact sentence, then adds one blank line before the closing.
    sb.AppendLine().AppendLine()
    sb.AppendLine("Thank you for your business - we appreciate it very much,").AppendLine()
    sb.AppendLine("Contoso Ledger, LLC.").AppendLine()
    sb.AppendLine("Any questions please contact us at")
    sb.AppendLine("Phone: 1 (555) 010-0100")
    sb.AppendLine("Fax:   1 (555) 010-0199")
    Me.Body = sb.ToString
  End Sub
#End Region

#Region "Private Methods"
  ''' <summary>
  ''' Concatenates one line per account manager (name, phone, email), each ending in vbNewLine;
  ''' returns an empty string when the account has no managers.
  ''' </summary>
  Private Function getAccountManagerString(account As Account) As String
    Dim ret As String = String.Empty

    For Each acctMan As Contact In account.AccountManagers
      ret &= String.Format("{0}, PhoneNumber: {1}, Email: {2}{3}", acctMan.Name, acctMan.PrimaryPhone, acctMan.EmailAddress, vbNewLine)
    Next

    Return ret
  End Function


#End Region

End Class
