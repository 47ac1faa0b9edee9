' Shared helpers for the notice messages: splitting recipient lists, sending through SMTP,
' formatting phone numbers, and looking up company names and service status in the account and
' DAAssistant databases. Each lookup opens its own entity context in a Using block and falls back
' to a default when no row matches.
Imports BeaconException
Imports System.Net.Mail
Imports RenbeVio.Accounting.DataEntities
Imports RenbeVio.Accounting.Objects

Public Class EmailManager

    Friend Shared Sub SetToAddress(ByVal emailAddresses As String, ByVal email As MailMessage)
        ' A null or empty list leaves the message without any To recipient.
        If String.IsNullOrEmpty(emailAddresses) Then Exit Sub
        If emailAddresses.Contains(";") Then
            For Each address As String In emailAddresses.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                email.To.Add(address)
            Next
        Else
            email.To.Add(emailAddresses)
        End If
    End Sub

    Public Shared Sub SendEmail(ByRef email As MailMessage)
        Try
            ' The client takes its host settings from application configuration, and any send
            ' failure is reported through HandledExceptionManager and swallowed, so callers never
            ' see it.
            Dim smtpMail As New SmtpClient
            smtpMail.Send(email)
        Catch ex As Exception
            HandledExceptionManager.SendEmail(ex)
        End Try
    End Sub

    Friend Shared Function GetCompanyName(ByVal accountId As Integer) As String

        Using accountDBEntities As New AccountDBEntities()
            Dim companyNames = From accounts In accountDBEntities.Accounts
                               Where accounts.AccountId = accountId
                               Select accounts.CompanyName

            ' Count and First each run a query, so a match costs two round trips; with no match,
            ' account 42 yields "Account ID:42".
            If companyNames.Count > 0 Then
                Return companyNames.First
            End If
        End Using
        Return "Account ID:" & accountId
    End Function

    Friend Shared Function FormatPhoneNumber(ByVal phoneNumber As String) As String
        ' A null input throws here, and lengths 8 and 9, or under 7, come back unchanged.
        If (phoneNumber.Length = 7) Then
            Return String.Format("{0}-{1}", phoneNumber.Substring(0, 3), phoneNumber.Substring(3))

        ElseIf (phoneNumber.Length = 10) Then
            Return String.Format("{0}-{1}-{2}", phoneNumber.Substring(0, 3), phoneNumber.Substring(3, 3), phoneNumber.Substring(6))

        ElseIf (phoneNumber.Length > 10) Then
            ' Digits past the tenth become the extension: "123456789012" gives "123-456-7890
            ' ext.12".
            Return String.Format("{0}-{1}-{2} ext.{3}", phoneNumber.Substring(0, 3), phoneNumber.Substring(3, 3), phoneNumber.Substring(6, 4), phoneNumber.Substring(10))

        End If
        Return phoneNumber
    End Function

    Friend Shared Function GetCompanyByTowMagicId(userId As Integer) As String
        Dim company As String = String.Empty
        Using daa As New DAAssistantEntities
            Dim userCompanies = From users In daa.DAAUser _
                            Where users.User_id = userId _
                            Take 1 _
                            Select userCompany = users.Company

            ' With no matching user the result stays an empty string.
            If userCompanies.Count = 1 Then company = userCompanies.First
        End Using

        Return company
    End Function

    Friend Shared Function GetCompanyByAccountServiceId(accountServiceId As Integer) As String
        Dim company As String = String.Empty
        Using accountDBEntities As New AccountDBEntities()
            Dim nameFromAccSrv = From accSrvs In accountDBEntities.AccountServices _
                                        Where accSrvs.AccountServiceId = accountServiceId _
                                        Take 1 _
                                        Select accSrvs.Accounts.CompanyName

            If nameFromAccSrv.Count = 1 Then company = nameFromAccSrv.First
        End Using

        Return company
    End Function

    ''' <summary>
    ''' Returns ServiceStatus.Active when no service matches, so a missing service looks the same
    ''' as an active one.
    ''' </summary>
    Friend Shared Function GetAccountServiceStatus(accountServiceId As Integer) As ServiceStatus
        Dim status As ServiceStatus = ServiceStatus.Active
        Using accountDBEntities As New AccountDBEntities()
            Dim statusFromAccSrv = From accSrvs In accountDBEntities.AccountServices _
                                        Where accSrvs.AccountServiceId = accountServiceId _
                                        Take 1 _
                                        Select accSrvs.AccountServiceStatus.AccountStatusId

            ' The stored status id is cast straight to ServiceStatus, so its numbers must line up
            ' with the enum's values.
            If statusFromAccSrv.Count = 1 Then status = CType(statusFromAccSrv.First, ServiceStatus)
        End Using

        Return status
    End Function

End Class
