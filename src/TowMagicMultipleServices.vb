' Builds an HTML alert to the billing mailbox when a user adds a contractor id while already
' holding contractor ids paid for by other companies. The constructor keeps the contractor and the
' account service ids, and then getBody fills the template. GetCompanysByAccountServiceId supplies
' one encoded company name per id, each ended by a semicolon and a line break.
Imports RenbeVio.Accounting.Objects

Public Class TowMagicMultipleServices
    Inherits System.Net.Mail.MailMessage
    Private _contractor As Contractor
    Private _accountServiceIds As List(Of Integer?)
    Public Sub New(ByRef contractor As Contractor, ByVal accountServiceIds As List(Of Integer?))
        _contractor = contractor
        _accountServiceIds = accountServiceIds
        Me.To.Add("billing@northwind.example")
        Me.From = New System.Net.Mail.MailAddress("billing@northwind.example")
        Me.Priority = Net.Mail.MailPriority.High
        Me.Subject = "TowMagic Motor Club Account Descrepancy"
        Me.IsBodyHtml = True
        Me.Body = getBody()
    End Sub

    Private Function getBody() As String
        Dim emailFormat As String = "<div><p>Hello,<br><br>This email is to inform you that the company {0}, TowMagic User {3}, has added the contractor id ""{1}"" for the motor club ""{2}"".<br><br> The system could not automatically assign billing for this contractor  id because the user that added the contractor id has one, or more,  contractor ids that are being paid for by the following  companies<br><br>{4}<br><br>The above companies are  currently in the billing system.</p> <br><p>Thank you for resolving this issue,<br><br> Northwind Systems Company</p></div>"


        Return String.Format(emailFormat, _
                     System.Net.WebUtility.HtmlEncode(EmailManager.GetCompanyByTowMagicId(_contractor.UserId)), _
                     System.Net.WebUtility.HtmlEncode(_contractor.ContractorId.Trim), _
                     System.Net.WebUtility.HtmlEncode(CType(_contractor.MotorClub, Objects.MotorClubSource).ToString()), _
                     System.Net.WebUtility.HtmlEncode(Convert.ToString(_contractor.UserId)), _
                     GetCompanysByAccountServiceId)
    End Function

    Private Function GetCompanysByAccountServiceId() As String
        Dim companies As String = String.Empty

        For Each id In _accountServiceIds
            ' Null ids are skipped and duplicates repeat; ids 5, Nothing and 5 yield the same
            ' company twice.
            If id.HasValue Then
                companies &= System.Net.WebUtility.HtmlEncode(EmailManager.GetCompanyByAccountServiceId(id.Value)) & ";<br />"
            End If
        Next

        ' Returns an empty string when no id has a value.
        Return companies

    End Function
End Class
