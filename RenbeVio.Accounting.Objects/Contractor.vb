''' <summary>
''' A contractor id under a MotorClubSource value, tied to a user or account service.
''' </summary>
Public Class Contractor
    Public Property UserId As Integer
    Public Property ContractorId As String
    Public Property MotorClub As Integer
    Public Property AccountServiceId As Integer
End Class
