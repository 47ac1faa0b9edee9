Imports RenbeVio.Accounting.Objects

''' <summary>
''' Sales receipt for a paid invoice.
''' </summary>
Public Class Receipt
    Inherits Report

    Public Sub New(ByVal invoice As Invoice)
        Title = "Sales Receipt"
        Lines.Add(invoice.Account.CompanyName)
        Lines.Add("REF# " & invoice.Id)
        ' MM/dd/yyyy is a custom format, but "/" still takes the current culture's date separator.
        Lines.Add("Date: " & invoice.InvoiceDate.ToString("MM/dd/yyyy"))
        Lines.Add(String.Empty)
        ' {1:c} follows the current culture's currency format; under en-US a price of 25 prints as
        ' the name, six dots and $25.00.
        invoice.LineItems.ForEach(Sub(li) Lines.Add(String.Format("{0}......{1:c}", li.ServiceName, li.Price)))
        Lines.Add(String.Empty)
        Lines.Add(String.Format("Total:{0:c}", invoice.InvoiceTotal))
    End Sub
End Class
