Imports RenbeVio.Accounting.Objects

''' <summary>
''' One row for each account service whose discount expires.
''' </summary>
Public Class DiscountExpirationReport
    Inherits Report

    Public Sub New(ByVal accountServices As List(Of AccountService))
        Title = "Discount Expiration Report"
        For Each accountService In accountServices
            Lines.Add(String.Format("Account #{0}, Account Service #{1}: {2}", accountService.AccountId, accountService.Id, accountService.DisplayText))
        Next
    End Sub
End Class
