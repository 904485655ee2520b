Imports System.Xml.Linq

Namespace NServices.NSanitrace

  ''' <summary>
  ''' The Sanitrace (Sanitel) web service: besides the credentials, a user and its token go along
  ''' in every call.
  ''' </summary>
  Public Class SanitelService
    Inherits NCommon.BaseService

#Region "Methods"
    Public Sub mSetUser(iUser As String, iToken As String)
      _user = iUser
      _token = iToken
    End Sub

    Protected Overrides Function mGetParameters() As IEnumerable(Of XElement)
      Dim lService As XNamespace = cNamespace
      Return {New XElement(lService + "user", _user), New XElement(lService + "token", _token)}
    End Function
#End Region

#Region "Members"
    Private _user As String
    Private _token As String
#End Region

  End Class

End Namespace
