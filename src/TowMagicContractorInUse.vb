' Builds an HTML alert to the billing mailbox for a contractor id that a user added while other
' companies already use it. The constructor stores the new contractor and the list of contractors
' sharing the id before calling GetBody, since GetBody and GetAccountInfo read only those fields.
' GetBody fills the template, and its last placeholder takes GetAccountInfo's list, with one line
' per contractor giving its company and billing state.
Imports RenbeVio.Accounting.Objects

Public Class TowMagicContractorInUse
    Inherits System.Net.Mail.MailMessage
    Private _contractor As Contractor
    Private _contractors As List(Of Contractor)

    Public Sub New(ByVal contractor As Contractor, ByRef contractors As List(Of Contractor))
        _contractor = contractor
        _contractors = contractors
        Me.To.Add("billing@northwind.example")
        Me.From = New System.Net.Mail.MailAddress("billing@northwind.example")
        Me.Priority = Net.Mail.MailPriority.High
        Me.Subject = "TowMagic Motor Club Account Descrepancy"
        Me.IsBodyHtml = True
        Me.Body = GetBody()
    End Sub

    Public Function GetBody()


        ' Arguments map by index, not by position in the text: {0} company, {1} contractor id, {2}
        ' motor club name, {3} user id, {4} the account list. The account list is left unencoded
        ' because GetAccountInfo already encodes the names and adds its own line breaks.
        Return String.Format("<div><p>Hello,<br/><br/> This email is to inform you that the company {0}, TowMagic User {3}, has added the contractor id ""{1}"" for the motor club ""{2}"".<br/><br/>The system could not automatically assign billing for  this contractor id because the contractor id is currently in use by the following companies:<br/> <br/>{4}<br/><br/></p><br/><p>Thank you for resolving this issue,<br/> <br/>Northwind Systems Company</p></div> ", _
                     System.Net.WebUtility.HtmlEncode(EmailManager.GetCompanyByTowMagicId(_contractor.UserId)), _
                     System.Net.WebUtility.HtmlEncode(_contractor.ContractorId), _
                     System.Net.WebUtility.HtmlEncode(CType(_contractor.MotorClub, Objects.MotorClubSource).ToString()), _
                     System.Net.WebUtility.HtmlEncode(Convert.ToString(_contractor.UserId)), _
                     GetAccountInfo())

    End Function

    Private Function GetAccountInfo()
        Dim accountInfo As String = String.Empty
        Dim companyName As String
        Dim tmAssignedBefore, tmActive As Boolean
        For Each contractor In _contractors
            ' Reset on each pass so one contractor's state never carries into the next.
            companyName = String.Empty
            tmAssignedBefore = False
            tmActive = False


            ''first check to see if this contractor is assinged to an account
            If contractor.AccountServiceId > 0 Then
                ''already assigned
                companyName = EmailManager.GetCompanyByAccountServiceId(contractor.AccountServiceId)
                tmAssignedBefore = True

                ' Any service status other than Disabled counts as active.
                If EmailManager.GetAccountServiceStatus(contractor.AccountServiceId) <> Objects.ServiceStatus.Disabled Then
                    tmActive = True
                End If

            Else
                ''Not assigned
                companyName = EmailManager.GetCompanyByTowMagicId(contractor.UserId)
                tmAssignedBefore = False
                tmActive = False

            End If

            accountInfo &= System.Net.WebUtility.HtmlEncode(companyName)

            If tmAssignedBefore Then
                If tmActive Then
                    accountInfo &= " - (Active TowMagic Service);"
                Else
                    accountInfo &= " - (Disabled TowMagic Service);"
                End If
            Else
                accountInfo &= " - (Not found in Billing System);"
            End If

            ''Add new line
            accountInfo &= "<br />"

        Next

        ' An empty contractor list returns an empty string, leaving the list area of the email
        ' blank.
        Return accountInfo
    End Function
End Class
