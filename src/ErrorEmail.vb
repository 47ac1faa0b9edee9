' Builds an error report email from an exception, with its message and stack trace in the body
' under a fixed subject, and the constructor is marked Obsolete.
Imports System.Net.Mail

Public Class ErrorEmail
    Inherits System.Net.Mail.MailMessage

    <Obsolete()> _
    Public Sub New(ByVal ex As Exception)

        Me.To.Add("deverror@company.example")
        Me.From = New System.Net.Mail.MailAddress("billingerror@company.example")
        Me.Subject = "Account Scheduler Error"

        Me.Body = ex.Message
        Me.Body += vbNewLine
        Me.Body += vbNewLine
        Me.Body += ex.StackTrace
        ' Any exception raised while reading the inner exception is ignored.
        Try
            If ex.InnerException IsNot Nothing Then
                Me.Body = ex.InnerException.Message
                Me.Body += vbNewLine
                Me.Body += vbNewLine
                Me.Body += ex.InnerException.StackTrace
            End If
        Catch
        End Try
    End Sub

End Class
