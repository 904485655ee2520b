Namespace NModels
  ''' <summary>
  ''' One section of an INI file: its keys and values, keys not case-sensitive.
  ''' </summary>
  Public Class Section
    Inherits Dictionary(Of String, String)

    Public Sub New(ByVal iName As String)
      MyBase.New(StringComparer.OrdinalIgnoreCase)
      _name = iName
    End Sub

    Private _name As String
    Public ReadOnly Property pName() As String
      Get
        Return _name
      End Get
    End Property

  End Class
End Namespace
