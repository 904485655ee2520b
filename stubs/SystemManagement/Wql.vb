' Part of the stand-in for System.Management (see Management.vb): the WQL that the program sends,
'   SELECT * | Prop FROM Class [WHERE Prop = 'value']
' where a backslash in the value escapes the next character (C:\\Tools\\a.exe means C:\Tools\a.exe).
' Comparisons ignore case, as WMI's do; in paths "\" and "/" are the same character, so that the
' Windows paths the program builds match the paths of this machine.
Imports System.Text.RegularExpressions

Friend Class WqlQuery

    Private Shared ReadOnly _syntax As New Regex("^\s*SELECT\s+(?<select>\*|\w+)\s+FROM\s+(?<class>\w+)(?:\s+WHERE\s+(?<name>\w+)\s*=\s*'(?<value>(?:\\.|[^'\\])*)')?\s*$", RegexOptions.IgnoreCase)

    ''' <summary>Selected property names; Nothing for *.</summary>
    Friend ReadOnly Properties As List(Of String)
    Friend ReadOnly ClassName As String
    ''' <summary>The WHERE clause's property and value; Nothing when there is none.</summary>
    Private ReadOnly _name As String
    Private ReadOnly _value As String

    Friend Sub New(ByVal iQuery As String)
        Dim lMatch As Match = _syntax.Match(If(iQuery, ""))
        If Not lMatch.Success Then Throw New ManagementException("Invalid query")
        If lMatch.Groups("select").Value <> "*" Then Properties = New List(Of String) From {lMatch.Groups("select").Value}
        ClassName = lMatch.Groups("class").Value
        If lMatch.Groups("name").Success Then
            _name = lMatch.Groups("name").Value
            _value = Regex.Replace(lMatch.Groups("value").Value, "\\(.)", "$1")
        End If
    End Sub

    Friend Function mMatches(ByVal iObject As ManagementBaseObject) As Boolean
        If _name Is Nothing Then Return True
        Dim lValue As Object = iObject.GetPropertyValue(_name)
        Return lValue IsNot Nothing AndAlso String.Equals(Convert.ToString(lValue, Globalization.CultureInfo.InvariantCulture).Replace("\", "/"),
                                                          _value.Replace("\", "/"), StringComparison.OrdinalIgnoreCase)
    End Function

End Class
