' Builds a plain-text alert to the billing mailbox that a company changed its account, with a link
' that carries the account id so staff can review the payment method changes.
Imports System
Imports System.Linq
Imports System.Text
Imports System.Net.Mail
Public Class UserPaymentMethodUpdate
  Inherits MailMessage

  Public Sub New(ByVal companyName As String, ByVal accountId As Integer)
    Me.To.Add("billing@contoso-ledger.example")
    Me.From = New MailAddress("billing@contoso-ledger.example")
    Me.Subject = "User Account Update Notifiction"
    Dim sb As New StringBuilder()
    sb.AppendLine("This email is to alert you that " & companyName & " has made changes to their account.").AppendLine()
    sb.AppendLine("Use the following URL to view their changes")
    ' The integer accountId is converted to text by the & operator and becomes the id query value.
    sb.AppendLine("http://accounting.contoso-ledger.example/managepaymentmethods.aspx?id=" & accountId).AppendLine().AppendLine()
    sb.AppendLine("Thank you,").AppendLine().AppendLine("Contoso Ledger")
    Me.Body = sb.ToString()
  End Sub

End Class
