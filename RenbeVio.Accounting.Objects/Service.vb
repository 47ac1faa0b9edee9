''' <summary>
''' Billed service, known only by the display text that notices and reports show.
''' </summary>
Public Class Service
    Public Property DisplayText As String
End Class
