''' <summary>
''' Reads values from INI files.
''' </summary>
Public Class Ini

  ''' <summary>
  ''' The value of the key in the section of the file, or the default when the file, the section
  ''' or the key is missing. Section and key names are not case-sensitive.
  ''' </summary>
  Public Shared Function mGet(ByVal iFile As String, ByVal iSection As String, ByVal iKey As String, ByVal iDefault As String) As String
    Dim lSection As NModels.Section = Nothing
    Dim lValue As String = Nothing
    If New NModels.File(iFile).TryGetValue(iSection, lSection) AndAlso lSection.TryGetValue(iKey, lValue) Then Return lValue
    Return iDefault
  End Function

End Class
