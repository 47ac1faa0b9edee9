Public Class AccountService
    Public Property Id As Integer
    Public Property AccountId As Integer
    Public Property Service As Service
    Public Property PaymentMethod As PaymentMethod

    ''' <summary>
    ''' The display text of the service this account service bills for.
    ''' </summary>
    Public ReadOnly Property DisplayText As String
        Get
            Return Service.DisplayText
        End Get
    End Property
End Class
