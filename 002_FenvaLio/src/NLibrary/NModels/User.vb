Namespace NLibrary.NModels
  ''' <summary>An account: domain, user name and password.</summary>
  Public Class User
    Public Property pDomain As String
    Public Property pUsername As String
    Public Property pPassword As String

    ''' <summary>"LocalSystem" for that account, else domain\user.</summary>
    Public ReadOnly Property pFullName As String
      Get
        If String.Equals(pUsername, "LocalSystem", StringComparison.OrdinalIgnoreCase) Then Return "LocalSystem"
        If String.IsNullOrEmpty(pDomain) Then Return pUsername
        Return pDomain & "\" & pUsername
      End Get
    End Property
  End Class
End Namespace
