''' <summary>
''' Base for objects carrying an integer Id, such as Invoice.
''' </summary>
Public Class AccountEntity
    Public Property Id As Integer
End Class
