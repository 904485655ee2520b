Namespace NModels
  ''' <summary>
  ''' An INI file read into its sections, by name (not case-sensitive). A missing file has no sections.
  ''' </summary>
  Public Class File
    Inherits Dictionary(Of String, Section)

    ''' <summary>
    ''' Lines are trimmed; blank lines, lines starting with ; or #, lines before the first section
    ''' and lines without = are skipped. A key is split off at its first =. As Windows reads INI
    ''' files, the first of a repeated section or key wins and a repeated section adds its new keys.
    ''' </summary>
    Public Sub New(ByVal iPath As String)
      MyBase.New(StringComparer.OrdinalIgnoreCase)
      If Not IO.File.Exists(iPath) Then Return

      Dim lSection As Section = Nothing
      For Each lLine As String In IO.File.ReadAllLines(iPath, Text.Encoding.Default)
        lLine = lLine.Trim()
        If lLine.Length = 0 OrElse lLine.StartsWith(";") OrElse lLine.StartsWith("#") Then Continue For

        If lLine.StartsWith("[") AndAlso lLine.EndsWith("]") Then
          Dim lName As String = lLine.Substring(1, lLine.Length - 2).Trim()
          If Not Me.TryGetValue(lName, lSection) Then
            lSection = New Section(lName)
            Me.Add(lName, lSection)
          End If
          Continue For
        End If

        Dim lIndex As Integer = lLine.IndexOf("="c)
        If lSection Is Nothing OrElse lIndex < 1 Then Continue For
        Dim lKey As String = lLine.Substring(0, lIndex).Trim()
        If Not lSection.ContainsKey(lKey) Then lSection.Add(lKey, lLine.Substring(lIndex + 1).Trim())
      Next
    End Sub

  End Class
End Namespace
