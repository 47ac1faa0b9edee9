Imports PdfSharp.Pdf.IO
Imports RenbeVio.Accounting.Objects
Imports Xunit

Public Class CustomerNoticeTests

    ''' <summary>
    ''' Parses the attachment stream back into a PDF and counts its pages, which also shows the
    ''' bytes form a readable document.
    ''' </summary>
    Private Shared Function PdfPageCount(attachment As Net.Mail.Attachment) As Integer
        Return PdfReader.Open(attachment.ContentStream, PdfDocumentOpenMode.Import).PageCount
    End Function

    <Fact>
    Public Sub InvoiceNoticeCarriesTheReceipt()
        ' Items of 25 and 10 give the 35 total the body must show.
        Dim notice As New InvoiceNotice(MakeInvoice(1001, InvoiceStatus.SuccessfulPayment, 25D, 10D))

        Assert.Equal("billing@acme.example", notice.To.Single().Address)
        ' The billing contact is the main recipient, and the company contact, whose address
        ' differs, is copied.
        Assert.Equal("owner@acme.example", notice.CC.Single().Address)
        ' The body opens with the company name and then the receipt's REF line, so the receipt
        ' text appears in the mail as well.
        Assert.StartsWith("Billing Information for Acme 1001;, REF# 1001", notice.Body)
        ' Item lines use six dots joined by Environment.NewLine, as Receipt builds them.
        Assert.Contains("Service0......" & C(25D) & Environment.NewLine & "Service1......" & C(10D), notice.Body)
        Assert.Contains("Total:" & C(35D), notice.Body)
        Dim receipt = notice.Attachments.Single()
        ' The attachment name is built from the invoice Id.
        Assert.Equal("Receipt_1001.pdf", receipt.Name)
        Assert.True(PdfPageCount(receipt) >= 1)
    End Sub

    <Fact>
    Public Sub DiscountExpireNoticeCarriesTheReport()
        ' Sixty report lines overflow one page: on a default A4 page, lines start 32 points below
        ' the title at 16-point steps, so 45 fit before ReportManager starts page two.
        Dim services = Enumerable.Range(1, 60).Select(Function(i) New AccountService With {.Id = i, .AccountId = 7, .Service = New Service With {.DisplayText = "Dispatch"}}).ToList()
        Dim notice As New DiscountExpireNotice(services)

        ' The subject equals the report's title.
        Assert.Equal("Discount Expiration Report", notice.Subject)
        Dim report = notice.Attachments.Single()
        Assert.Equal("DiscountExpireReport.PDF", report.Name)
        Assert.Equal(2, PdfPageCount(report))
    End Sub

    <Fact>
    Public Sub OpenInvoiceNoticeListsWhatFailed()
        Dim notice As New OpenInvoiceNotice(MakeInvoice(7, InvoiceStatus.FailedPaymentMethod, 40D))

        Assert.Equal("billing@acme.example", notice.To.Single().Address)
        Assert.Equal("owner@acme.example", notice.CC.Single().Address)
        ' Open-invoice item lines use five dots, one fewer than the receipt.
        Assert.Contains("Service0....." & C(40D), notice.Body)
        ' The date in the total line is the invoice date that MakeInvoice sets, printed in
        ' MM/dd/yyyy.
        Assert.Contains("Total due for this invoice(03/14/2026): " & C(40D), notice.Body)
        ' The accountant contact and the billing site are fixed text and do not come from the
        ' invoice.
        Assert.Contains("contact our accountant:" & Environment.NewLine & "Alex Morgan, Phone Number: 555-0100 ext.105", notice.Body)
        Assert.Contains("visit https://billing.northwind.example to update", notice.Body)
    End Sub

    <Fact>
    Public Sub CompanyContactIsCopiedOnlyWhenItsAddressDiffers()
        Dim same = MakeInvoice(8, InvoiceStatus.SuccessfulPayment, 5D)
        ' Giving the company contact the billing address must drop the CC from both notices.
        same.Account.CompanyContact = Contact("billing@acme.example")
        Assert.Empty(New InvoiceNotice(same).CC)
        Assert.Empty(New OpenInvoiceNotice(same).CC)

        ' Only the letter case differs here, yet a CC is still added, so the address comparison is
        ' case-sensitive.
        same.Account.CompanyContact = Contact("Billing@acme.example")
        Assert.Equal("Billing@acme.example", New OpenInvoiceNotice(same).CC.Single().Address)
    End Sub

    <Theory>
    <InlineData(0, "Notice: Payment Method Expired", "for ****1111 has expired.")>
    <InlineData(2, "Notice: Payment Method Soon To Expire", "for ****1111 is set to expire in 2 month(s)")>
    <InlineData(4, Nothing, Nothing)>
    Public Sub ExpirationNotificationFollowsTheMonthsLeft(monthsUntil As Integer, subject As String, text As String)
        ' The doubled and trailing semicolons must still yield exactly two recipients, so empty
        ' entries are dropped.
        Dim method As New PaymentMethod With {.BillingContact = Contact("a@acme.example;;b@acme.example;"),
                                              .CreditCard = New CreditCard With {.MaskedCardNumber = "****1111"}}
        ' Months left picks the case: 0 means expired, 2 means soon to expire, and 4 gives neither
        ' a subject nor a body.
        Dim notice As New ExpirationNotification(monthsUntil, method, New Account)

        ' Recipients are filled in even when months left produces no message.
        Assert.Equal({"a@acme.example", "b@acme.example"}, notice.To.Select(Function(a) a.Address))
        Assert.Equal(subject, notice.Subject)
        If text Is Nothing Then
            Assert.Null(notice.Body)
        Else
            Assert.Contains(text, notice.Body)
            Assert.Contains("visit https://billing.northwind.example to update", notice.Body)
        End If
    End Sub

    <Fact>
    Public Sub UserNonPaymentNoticeNamesTheAccountsService()
        Dim account As New Account
        For Each id In {3, 4}
            ' Each service has its own payment contact, so the recipient shows which service was
            ' picked.
            account.AccountServices.Add(New AccountService With {.Id = id, .Service = New Service With {.DisplayText = "Dispatch " & id},
                                        .PaymentMethod = New PaymentMethod With {.BillingContact = Contact("pay" & id & "@acme.example")}})
        Next
        ' Service 4 is chosen by id, and its payment contact receives the notice.
        Dim notice As New UserNonPaymentNotice(account, 4, "Card declined")

        Assert.Equal("pay4@acme.example", notice.To.Single().Address)
        Assert.Contains("non payment for the service Dispatch 4" & Environment.NewLine & "The payment failed to process because of the following: Card declined", notice.Body)
        ' A service id not on the account makes the constructor throw InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Function() New UserNonPaymentNotice(account, 5, "Card declined"))
    End Sub
End Class
