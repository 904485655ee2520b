Imports System.IO
Imports BRIGHT_Framework_Lib_Ini

''' <summary>
''' The rules of BRIGHT_Framework_Lib_Ini that decide the product overview (J46) and that ProductTests
''' misses: sections, keys, comments, whitespace, case.
''' </summary>
Public Class IniTests

  Private Shared Function mWriteIni(ByVal iText As String) As String
    Dim lPath As String = Path.GetTempFileName()
    File.WriteAllText(lPath, iText)
    Return lPath
  End Function

  <Fact>
  Public Sub FileReadsSectionsAndKeysSkippingCommentsAndBlanks()
    ' The text covers each rule in one file: a key before any section, comment lines starting with
    ' ';' and '#', a blank line, a padded section header, padded key and value, a line without
    ' '=', a value that itself holds '=', and a repeat key that differs only in case.
    Dim lPath As String = mWriteIni("orphan=1" & vbCrLf & "; [Commented]" & vbCrLf & vbCrLf & "  [ App1 ]  " & vbCrLf & _
      "# DataVersie=9" & vbCrLf & "  AppsVersie =  5.2 " & vbCrLf & "NoValue" & vbCrLf & "Path=a=b" & vbCrLf & "appsversie=6" & vbCrLf & "[Data1]" & vbCrLf & "DataVersie=3")
    Try
      ' Section and key lookups below use different casing from the file, so both must match
      ' regardless of case.
      Dim lFile As New NModels.File(lPath)
      Assert.Equal(New String() {"App1", "Data1"}, lFile.Values.Select(Function(iSection) iSection.pName).ToArray())
      Dim lApp As NModels.Section = lFile("APP1")
      Assert.True(lApp.ContainsKey("APPSVERSIE"))
      Assert.False(lApp.ContainsKey("DataVersie"))
      Assert.False(lApp.ContainsKey("NoValue"))
      ' The expected value is "5.2", not "6", so the earlier of the two case-equal keys is the one
      ' kept, and its padding is trimmed.
      Assert.Equal("5.2", lApp("AppsVersie"))
      Assert.Equal("a=b", lApp("Path"))
      ' Only AppsVersie and Path count; the line without '=' and the commented key are not stored.
      Assert.Equal(2, lApp.Count)
      ' A file that does not exist is expected to give an empty result, not an exception.
      Assert.Empty(New NModels.File(lPath & ".missing"))
    Finally
      File.Delete(lPath)
    End Try
  End Sub

End Class
