Namespace NLibrary.NModels
  ''' <summary>A registry value to set: key, value name and value.</summary>
  Public Class RegistrySetting
    Public Property pKey As String
    Public Property pName As String
    Public Property pValue As String

    Public Sub New(ByVal iKey As String, ByVal iName As String, ByVal iValue As String)
      pKey = iKey
      pName = iName
      pValue = iValue
    End Sub
  End Class
End Namespace
