' Stand-in for the outside BeaconException library, which no package registry serves. It holds
' only the member this project calls, and writes the exception to standard error instead of
' reporting it anywhere else.
Public Class HandledExceptionManager
    Public Shared Sub SendEmail(ByVal ex As Exception)
        Console.Error.WriteLine("{0}: {1}", ex.GetType().FullName, ex.Message)
        Console.Error.WriteLine(ex.StackTrace)
    End Sub
End Class
