Imports FenvaLio.NLibrary.NEnums

Namespace NLibrary.NModels
  ''' <summary>A Windows service.</summary>
  Public Class Service
    Public Property pName As String
    Public Property pPath As String
    Public Property pState As EServiceState
    Public Property pUser As User

    ''' <summary>
    ''' Only the name, so a list shows each service by its name.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return pName
    End Function
  End Class
End Namespace
