Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

''' <summary>
''' Row of the Accounts set in AccountDBEntities; the tests seed AccountId and CompanyName directly.
''' </summary>
Public Class Accounts
    <Key>
    Public Property AccountId As Integer
    Public Property CompanyName As String
End Class

Public Class AccountServiceStatus
    <Key>
    Public Property AccountStatusId As Integer
End Class

''' <summary>
''' Ties an account to a status row; each ForeignKey attribute names the integer property that holds
''' that navigation's key.
''' </summary>
Public Class AccountServices
    <Key>
    Public Property AccountServiceId As Integer
    Public Property AccountId As Integer
    Public Property AccountStatusId As Integer

    <ForeignKey("AccountId")>
    Public Property Accounts As Accounts

    <ForeignKey("AccountStatusId")>
    Public Property AccountServiceStatus As AccountServiceStatus
End Class

''' <summary>
''' Row of the DAAUser set in DAAssistantEntities, keyed by User_id.
''' </summary>
Public Class DAAUser
    <Key>
    Public Property User_id As Integer
    Public Property Company As String
End Class
