Imports Microsoft.EntityFrameworkCore
Imports RenbeVio.Accounting.DataEntities
Imports RenbeVio.Accounting.Objects
Imports Xunit

''' <summary>
''' Runs against the PostgreSQL database named in App.config, with the schema loaded.
''' </summary>
Public Class AdminNoticeTests

    ''' <summary>
    ''' Runs once before any test in this class and reseeds fixed keys; truncating the three tables
    ''' in one statement lets PostgreSQL clear Accounts while AccountServices still refers to it.
    ''' </summary>
    Shared Sub New()
        Using db As New AccountDBEntities()
            db.Database.ExecuteSqlRaw("TRUNCATE ""AccountServices"", ""Accounts"", ""DAAUser""")
            ' Company names hold &, < and > so the HTML-escaping assertions below have something
            ' to escape.
            db.Accounts.AddRange(New Accounts With {.AccountId = 1, .CompanyName = "Acme Towing & Sons"},
                                 New Accounts With {.AccountId = 2, .CompanyName = "Blue <Road> Inc"})
            ' Service 10 is active and service 20 disabled, giving the in-use notice both states
            ' to report; the ServiceStatus values widen to the Integer column.
            db.AccountServices.AddRange(New AccountServices With {.AccountServiceId = 10, .AccountId = 1, .AccountStatusId = ServiceStatus.Active},
                                        New AccountServices With {.AccountServiceId = 20, .AccountId = 2, .AccountStatusId = ServiceStatus.Disabled})
            db.SaveChanges()
        End Using
        ' Users go in through the second context; user 101 has no billing service, which sets up
        ' the not-found case.
        Using db As New DAAssistantEntities()
            db.DAAUser.AddRange(New DAAUser With {.User_id = 100, .Company = "Tow <Magic> Co"},
                                New DAAUser With {.User_id = 101, .Company = "Holder Not Billed"})
            db.SaveChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Shared account service 10 on seeded account 1, whose company name each notice must show.
    ''' </summary>
    Private Shared ReadOnly Service As New AccountService With {.Id = 10, .AccountId = 1, .Service = New Objects.Service With {.DisplayText = "Dispatch"}}

    Private Shared Function TowMagicContractor() As Contractor
        ' The id is padded with spaces and holds angle brackets, to show which notices trim it and
        ' that each escapes it.
        Return New Contractor With {.UserId = 100, .ContractorId = " C<1> ", .MotorClub = MotorClubSource.Allstate}
    End Function

    ''' <summary>
    ''' 99 is no defined AdminNoticeType, so the subject stays Nothing and the opening is empty,
    ''' leaving only the account-manager sentence to match; 77 is quoted only by the
    ''' TransactionFailure text.
    ''' </summary>
    <Theory>
    <InlineData(AdminNoticeType.PaymentMethodExpired, "Expired Payment Method", "the payment method for Acme Towing & Sons, associated with account service #10, has expired.")>
    <InlineData(AdminNoticeType.PaymentMethodExpiringThisMonth, "Expiring Payment Method", "the payment method for Acme Towing & Sons, associated with account service #10, expires this month.")>
    <InlineData(AdminNoticeType.TransactionFailure, "Transaction Failure", "a transaction failure for Acme Towing & Sons, AccountService #10, Transaction Id #77")>
    <InlineData(99, Nothing, "")>
    Public Sub AccountManagerNoticeFollowsTheNoticeType(type As AdminNoticeType, subject As String, opening As String)
        Dim notice As New AccountManagerNotice(type, 77, Sample.Contact("manager@acme.example"), Service)

        Assert.Equal("manager@acme.example", notice.To.Single().Address)
        Assert.Equal(subject, notice.Subject)
        ' Each body must hold the type's opening, then a newline, then the sentence saying why the
        ' manager got the mail.
        Assert.Contains(opening & vbNewLine & "This email was sent to you because you are on file as the account manager for Acme Towing & Sons", notice.Body)
    End Sub

    <Fact>
    Public Sub AnAccountWithNoRowIsNamedByItsId()
        ' Account 42 has no seeded row, so the body names it as Account ID:42 instead of by a
        ' company name.
        Dim notice As New BillingDepartmentNotice(AdminNoticeType.PaymentMethodExpired, 0, New AccountService With {.Id = 5, .AccountId = 42})

        Assert.StartsWith("This email is to inform you that the payment method for Account ID:42, associated", notice.Body)
    End Sub

    <Fact>
    Public Sub BillingDepartmentNoticeNamesTheCompany()
        Dim notice As New BillingDepartmentNotice(AdminNoticeType.TransactionFailure, 77, Service)

        ' The recipient is fixed and does not come from the account service.
        Assert.Equal("billing@northwind.example", notice.To.Single().Address)
        ' Unlike the manager notice, this text skips the AccountService number and goes straight
        ' to the transaction id.
        Assert.StartsWith("This email is to inform you of a transaction failure for Acme Towing & Sons, Transaction Id #77", notice.Body)
    End Sub

    <Fact>
    Public Sub DiscountErrorNamesTheCompanyAndService()
        Dim notice As New DiscountError(Service)

        ' The company comes from seeded account 1 and the service name from DisplayText.
        Assert.StartsWith("Acme Towing & Sons has a discount that is greater than the calculated charge for service: Dispatch.", notice.Body)
    End Sub

    <Fact>
    Public Sub ContractorInUseListsEachHolderWithItsState()
        ' Holders are service 10 (active), service 20 (disabled), and user 101 with no service,
        ' expected in that order.
        Dim holders As New List(Of Contractor) From {
            New Contractor With {.AccountServiceId = 10},
            New Contractor With {.AccountServiceId = 20},
            New Contractor With {.UserId = 101}}
        Dim body = New TowMagicContractorInUse(TowMagicContractor(), holders).Body

        ' The new contractor's company and id are HTML-escaped, and the id keeps its surrounding
        ' spaces here.
        Assert.Contains("the company Tow &lt;Magic&gt; Co, TowMagic User 100, has added the contractor id "" C&lt;1&gt; "" for the motor club ""Allstate""", body)
        ' Each holder line pairs a company with its state; a holder with only a UserId is named by
        ' that user's company and marked not found.
        Assert.Contains("<br/>Acme Towing &amp; Sons - (Active TowMagic Service);<br />" &
                        "Blue &lt;Road&gt; Inc - (Disabled TowMagic Service);<br />" &
                        "Holder Not Billed - (Not found in Billing System);<br /><br/>", body)
    End Sub

    <Fact>
    Public Sub MultipleServicesListsThePayingCompanies()
        ' The Nothing entry adds no company: only services 10 and 20 name a paying company.
        Dim body = New TowMagicMultipleServices(TowMagicContractor(), New List(Of Integer?) From {10, Nothing, 20}).Body

        ' This notice trims the contractor id before escaping it, unlike the other two contractor
        ' notices.
        Assert.Contains("contractor id ""C&lt;1&gt;"" for the motor club ""Allstate""", body)
        Assert.Contains("companies<br><br>Acme Towing &amp; Sons;<br />Blue &lt;Road&gt; Inc;<br /><br><br>", body)
    End Sub

    <Fact>
    Public Sub UnbilledContractorNamesTheUsersCompany()
        Dim body = New TowMagicUnbilledContractor(TowMagicContractor()).Body

        ' Names the user's company as the in-use notice does, with the id left untrimmed.
        Assert.Contains("the company Tow &lt;Magic&gt; Co, TowMagic User 100, has added the contractor id "" C&lt;1&gt; "" for the motor club ""Allstate""", body)
    End Sub
End Class
