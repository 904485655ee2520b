Imports System.Security.Principal

Namespace NLibrary.NControllers
  Public Class User : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>True when this program runs with the rights of the Administrators group (elevated).</summary>
    Public Function mIsAdministrator() As Boolean
      Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
    End Function

  End Class
End Namespace
