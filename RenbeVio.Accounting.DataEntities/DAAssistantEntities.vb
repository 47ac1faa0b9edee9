Imports System.Configuration
Imports Microsoft.EntityFrameworkCore

''' <summary>
''' The TowMagic user database, reached through the DAAssistantEntities connection string in the
''' caller's .config.
''' </summary>
Public Class DAAssistantEntities
    Inherits DbContext

    Public Property DAAUser As DbSet(Of DAAUser)

    Protected Overrides Sub OnConfiguring(optionsBuilder As DbContextOptionsBuilder)
        optionsBuilder.UseNpgsql(ConfigurationManager.ConnectionStrings("DAAssistantEntities").ConnectionString) _
                      .AddInterceptors(New ParameterNameInterceptor())
    End Sub
End Class
