Imports netDumbster.smtp
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly runs its tests one at a time, since one test swaps Console.Error and another class
''' reseeds the databases.
''' </summary>
Public Class SendEmailTests

    <Fact>
    Public Sub SendEmailDeliversToTheConfiguredHost()
        ' A local SMTP server on port 25251; the configured host must point SendEmail here for
        ' exactly one message to arrive.
        Using server = SimpleSmtpServer.Start(25251)
            EmailManager.SendEmail(New UserPaymentMethodUpdate("Acme", 42))

            Dim received = server.ReceivedEmail.Single()
            Assert.Equal("User Account Update Notifiction", received.Headers("Subject"))
            ' The recipient is fixed by the update class and is not passed in.
            Assert.Equal("billing@contoso-ledger.example", received.ToAddresses.Single().Address)
        End Using
    End Sub

    <Fact>
    Public Sub SendFailureGoesToStandardErrorNotTheCaller()
        ' Standard error is swapped for a writer and restored in Finally, so later tests write to
        ' the real stream.
        Dim errors As New IO.StringWriter()
        Dim original = Console.Error
        Console.SetError(errors)
        Try
            ' With no server listening, the send fails, and the failure is written to standard
            ' error instead of being thrown.
            EmailManager.SendEmail(New UserPaymentMethodUpdate("Acme", 42))
        Finally
            Console.SetError(original)
        End Try

        ' The output starts with the exception's full type name, then its message.
        Assert.StartsWith("System.Net.Mail.SmtpException: ", errors.ToString())
    End Sub

    <Fact>
    Public Sub UserPaymentMethodUpdateLinksToTheAccount()
        Dim update As New UserPaymentMethodUpdate("Acme & Co", 42)

        Assert.StartsWith("This email is to alert you that Acme & Co has made changes", update.Body)
        ' The account id is the query value of the management link, which ends its line.
        Assert.Contains("http://accounting.contoso-ledger.example/managepaymentmethods.aspx?id=42" & Environment.NewLine, update.Body)
    End Sub

    <Fact>
    Public Sub ErrorEmailReportsTheInnermostCause()
        Dim outer As New ApplicationException("Outer", New InvalidOperationException("Inner"))

        ' The body starts with the innermost exception's message and a blank line; with no inner
        ' exception, the outer message is used.
        Assert.StartsWith("Outer" & vbCrLf & vbCrLf, New ErrorEmail(New ApplicationException("Outer")).Body)
        Assert.StartsWith("Inner" & vbCrLf & vbCrLf, New ErrorEmail(outer).Body)
        Assert.Equal("deverror@company.example", New ErrorEmail(outer).To.Single().Address)
    End Sub
End Class
