' Part of the stand-in for System.Management (see Management.vb): the WQL that the program sends,
'   SELECT * | Prop[, Prop] FROM Class [WHERE Prop op value {AND|OR Prop op value}]
' with op one of = <> !=, AND binding tighter than OR, and value a number, TRUE/FALSE or a string in
' '...' or "..." where a backslash escapes the next character (C:\\Tools\\a.exe means C:\Tools\a.exe).
' Comparisons ignore case, as WMI's do; in paths "\" and "/" are the same character, so that the
' Windows paths the program builds match the paths of this machine.
Imports System.Text.RegularExpressions

Friend Class WqlQuery

    Private Shared ReadOnly _token As New Regex("\s*('(?:\\.|[^'\\])*'|""(?:\\.|[^""\\])*""|<>|!=|=|,|\*|[A-Za-z_][A-Za-z0-9_]*|-?\d+(?:\.\d+)?)\s*")

    ''' <summary>Selected property names; Nothing for *.</summary>
    Friend ReadOnly Properties As List(Of String)
    Friend ReadOnly ClassName As String
    ''' <summary>The WHERE clause as OR of AND groups of (property, operator, value).</summary>
    Private ReadOnly _groups As New List(Of List(Of String()))

    Friend Sub New(ByVal iQuery As String)
        Dim lTokens As New List(Of String)
        Dim lMatch As Match = _token.Match(If(iQuery, ""))
        Dim lEnd As Integer = 0
        While lMatch.Success AndAlso lMatch.Index = lEnd AndAlso lMatch.Length > 0
            lTokens.Add(lMatch.Groups(1).Value)
            lEnd += lMatch.Length
            lMatch = lMatch.NextMatch()
        End While
        If lEnd <> If(iQuery, "").Length Then Throw New ManagementException("Invalid query")

        Dim lIndex As Integer = 0
        Dim lNext As Func(Of String) = Function()
                                           If lIndex >= lTokens.Count Then Throw New ManagementException("Invalid query")
                                           lIndex += 1
                                           Return lTokens(lIndex - 1)
                                       End Function
        If Not lNext().Equals("SELECT", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid query")
        Dim lToken As String = lNext()
        If lToken <> "*" Then
            Properties = New List(Of String) From {lToken}
            lToken = lNext()
            While lToken = ","
                Properties.Add(lNext())
                lToken = lNext()
            End While
        Else
            lToken = lNext()
        End If
        If Not lToken.Equals("FROM", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid query")
        ClassName = lNext()
        If Not Regex.IsMatch(ClassName, "^[A-Za-z_]\w*$") Then Throw New ManagementException("Invalid query")
        If lIndex = lTokens.Count Then Return
        If Not lNext().Equals("WHERE", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid query")
        _groups.Add(New List(Of String()))
        Do
            Dim lName As String = lNext()
            Dim lOperator As String = lNext()
            Dim lValue As String = lNext()
            If Not Regex.IsMatch(lName, "^[A-Za-z_]\w*$") OrElse Not {"=", "<>", "!="}.Contains(lOperator) Then Throw New ManagementException("Invalid query")
            If lValue.StartsWith("'") OrElse lValue.StartsWith("""") Then
                lValue = Regex.Replace(lValue.Substring(1, lValue.Length - 2), "\\(.)", "$1")
            ElseIf Not Regex.IsMatch(lValue, "^(-?\d+(\.\d+)?|TRUE|FALSE)$", RegexOptions.IgnoreCase) Then
                Throw New ManagementException("Invalid query")
            End If
            _groups(_groups.Count - 1).Add({lName, lOperator, lValue})
            If lIndex = lTokens.Count Then Exit Do
            lToken = lNext()
            If lToken.Equals("OR", StringComparison.OrdinalIgnoreCase) Then
                _groups.Add(New List(Of String()))
            ElseIf Not lToken.Equals("AND", StringComparison.OrdinalIgnoreCase) Then
                Throw New ManagementException("Invalid query")
            End If
        Loop
    End Sub

    Friend Function mMatches(ByVal iObject As ManagementBaseObject) As Boolean
        If _groups.Count = 0 Then Return True
        Return _groups.Any(Function(g) g.All(Function(c)
                                                 Dim lValue As Object = iObject.GetPropertyValue(c(0))
                                                 If lValue Is Nothing Then Return False
                                                 Dim lEqual As Boolean = String.Equals(Convert.ToString(lValue, Globalization.CultureInfo.InvariantCulture).Replace("\", "/"),
                                                                                       c(2).Replace("\", "/"), StringComparison.OrdinalIgnoreCase)
                                                 Return lEqual = (c(1) = "=")
                                             End Function))
    End Function

End Class
