Imports System.Configuration
Imports Microsoft.EntityFrameworkCore

''' <summary>
''' The billing database, reached through the AccountDBEntities connection string in the
''' caller's .config.
''' </summary>
Public Class AccountDBEntities
    Inherits DbContext

    Public Property Accounts As DbSet(Of Accounts)
    Public Property AccountServices As DbSet(Of AccountServices)

    Protected Overrides Sub OnConfiguring(optionsBuilder As DbContextOptionsBuilder)
        optionsBuilder.UseNpgsql(ConfigurationManager.ConnectionStrings("AccountDBEntities").ConnectionString) _
                      .AddInterceptors(New ParameterNameInterceptor())
    End Sub
End Class
