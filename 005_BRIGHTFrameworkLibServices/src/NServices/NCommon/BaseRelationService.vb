Imports System.Xml.Linq

Namespace NServices.NCommon

  ''' <summary>
  ''' A service that is called on behalf of a relation (a holder): the relation number and the UBN
  ''' number go along in every call.
  ''' </summary>
  Public MustInherit Class BaseRelationService
    Inherits BaseService

#Region "Methods"
    Public Sub mSetRelation(iRelationNumber As String, iUbnNumber As String)
      _relationNumber = iRelationNumber
      _ubnNumber = iUbnNumber
    End Sub

    Protected Overrides Function mGetParameters() As IEnumerable(Of XElement)
      Dim lService As XNamespace = cNamespace
      Return {New XElement(lService + "relationNumber", _relationNumber), New XElement(lService + "ubnNumber", _ubnNumber)}
    End Function
#End Region

#Region "Members"
    Private _relationNumber As String
    Private _ubnNumber As String
#End Region

  End Class

End Namespace
