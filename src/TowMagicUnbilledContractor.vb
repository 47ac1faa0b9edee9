' Builds an HTML alert to the billing mailbox when a contractor id added by a user could not be
' tied to any billing account. The constructor stores the contractor, and then GetBody fills a
' fixed template with the user's company, contractor id, motor club name and user id, each
' HTML-encoded. Unlike the other discrepancy alerts, it lists no companies.
Imports RenbeVio.Accounting.Objects

Public Class TowMagicUnbilledContractor
    Inherits System.Net.Mail.MailMessage
    Private _contractor As Contractor
    Public Sub New(ByVal contractor As Contractor)
        _contractor = contractor
        Me.To.Add("billing@northwind.example")
        Me.From = New System.Net.Mail.MailAddress("billing@northwind.example")
        Me.Priority = Net.Mail.MailPriority.High
        Me.Subject = "TowMagic Motor Club Account Descrepancy"
        Me.IsBodyHtml = True
        Me.Body = GetBody()

    End Sub

    Private Function GetBody() As String
  
        ' The template uses placeholders {0} to {3} only, matching the four arguments below; its
        ' bullets are literal HTML entities, not encoded text.
        Dim messageFormat As String = "<div> <p> Hello,<br /><br /> This email is to inform you that the company {0}, TowMagic User {3}, has added the contractor id ""{1}"" for the motor club ""{2}"".<br /> <br /><br /> The system could not automatically assign billing for this contractor id. This may have happened because of any of the following reasons: <br /><br /> &nbsp;&nbsp;&nbsp;&nbsp;&bull; The user does not have a account in the billing system.<br /> &nbsp;&nbsp;&nbsp;&nbsp;&bull; The user has a billing account but didn't have any contractor ids assigned during setup.<br /> </p> <p> Thank you for resolving this issue,<br /> <br /> Northwind Systems Company</p> </div>"

        ' Casting MotorClub to MotorClubSource makes ToString print the member name, or the
        ' bare number if the value is not defined.
        Return String.Format(messageFormat, _
                     System.Net.WebUtility.HtmlEncode(EmailManager.GetCompanyByTowMagicId(_contractor.UserId)), _
                     System.Net.WebUtility.HtmlEncode(_contractor.ContractorId), _
                     System.Net.WebUtility.HtmlEncode(CType(_contractor.MotorClub, Objects.MotorClubSource).ToString()), _
                     System.Net.WebUtility.HtmlEncode(Convert.ToString(_contractor.UserId)))
    End Function
End Class
