Imports System.Data.Common
Imports Microsoft.EntityFrameworkCore.Diagnostics

''' <summary>
''' A local captured in a VB query becomes a parameter such as @__$VB$Local_accountId_0, and
''' Npgsql reads no "$" in a parameter name. This renames each such parameter, in the command
''' text too, with "_" in place of "$".
''' </summary>
Friend Class ParameterNameInterceptor
    Inherits DbCommandInterceptor

    Public Overrides Function ReaderExecuting(command As DbCommand, eventData As CommandEventData, result As InterceptionResult(Of DbDataReader)) As InterceptionResult(Of DbDataReader)
        RenameParameters(command)
        Return result
    End Function

    Public Overrides Function ScalarExecuting(command As DbCommand, eventData As CommandEventData, result As InterceptionResult(Of Object)) As InterceptionResult(Of Object)
        RenameParameters(command)
        Return result
    End Function

    Private Shared Sub RenameParameters(command As DbCommand)
        For Each parameter As DbParameter In command.Parameters
            Dim name = parameter.ParameterName.Replace("$", "_")
            command.CommandText = command.CommandText.Replace(parameter.ParameterName, name)
            parameter.ParameterName = name
        Next
    End Sub
End Class
