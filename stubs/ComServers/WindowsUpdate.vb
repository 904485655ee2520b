' Stand-in for the Windows Update Agent API (the COM server "Microsoft.Update.Session" of wuapi.dll),
' which this machine lacks; CreateObject("Microsoft.Update.Session") makes UpdateSession. Its searcher
' lists the updates of a file that the tester fills: path in the environment variable WUA_STORE, else
' ~/.wmi/updates.ini. One INI section per update, named after its title, e.g.
'   [2024-01 Security Update (KB5034441)]
'   IsInstalled=1
'   IsHidden=0
' A missing file is a search that fails (WU_E_NO_SERVICE), as when Windows Update can't be reached.
' Criteria: "Prop=0|1" terms over IsInstalled and IsHidden joined with "and", groups joined with "or";
' a criteria that names IsHidden nowhere finds only updates that are not hidden, as Windows Update does.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

<ProgId("Microsoft.Update.Session")>
Public Class UpdateSession
    Public Function CreateUpdateSearcher() As UpdateSearcher
        Return New UpdateSearcher
    End Function
End Class

Public Class UpdateSearcher

    Private Const cInvalidCriteria As Integer = &H80240032
    Private Const cNoService As Integer = &H80240025

    Public Function Search(ByVal iCriteria As String) As SearchResult
        Dim lGroups As List(Of Dictionary(Of String, Boolean)) = mParse(iCriteria)
        Dim lPath As String = Environment.GetEnvironmentVariable("WUA_STORE")
        If String.IsNullOrEmpty(lPath) Then lPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".wmi", "updates.ini")
        If Not File.Exists(lPath) Then Throw New COMException("Windows Update can't be reached.", cNoService)

        Dim lResult As New SearchResult With {.ResultCode = 2}
        Dim lUpdate As Update = Nothing
        For Each lLine As String In File.ReadAllLines(lPath).Select(Function(l) l.Trim())
            If lLine.StartsWith("[") AndAlso lLine.EndsWith("]") Then
                lUpdate = New Update
                lResult.Updates.Add(lUpdate)
            ElseIf lUpdate IsNot Nothing AndAlso lLine.Contains("=") AndAlso Not lLine.StartsWith(";") Then
                Dim lValue As Boolean = CBool(lLine.Substring(lLine.IndexOf("=") + 1).Trim())
                Select Case lLine.Substring(0, lLine.IndexOf("=")).Trim().ToLowerInvariant()
                    Case "isinstalled" : lUpdate.IsInstalled = lValue
                    Case "ishidden" : lUpdate.IsHidden = lValue
                End Select
            End If
        Next
        lResult.Updates.RemoveAll(Function(u) Not lGroups.Any(Function(g) g.All(Function(c) If(c.Key = "isinstalled", u.IsInstalled, u.IsHidden) = c.Value)))
        Return lResult
    End Function

    Private Shared Function mParse(ByVal iCriteria As String) As List(Of Dictionary(Of String, Boolean))
        Dim lGroups As New List(Of Dictionary(Of String, Boolean))
        For Each lGroup As String In Text.RegularExpressions.Regex.Split(If(iCriteria, "").Trim(), "\s+or\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim lTerms As New Dictionary(Of String, Boolean)
            For Each lTerm As String In Text.RegularExpressions.Regex.Split(lGroup, "\s+and\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim lMatch = Text.RegularExpressions.Regex.Match(lTerm, "^\s*(IsInstalled|IsHidden)\s*=\s*([01])\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
                If Not lMatch.Success Then Throw New COMException("Invalid search criteria.", cInvalidCriteria)
                lTerms(lMatch.Groups(1).Value.ToLowerInvariant()) = lMatch.Groups(2).Value = "1"
            Next
            lGroups.Add(lTerms)
        Next
        If Not lGroups.Any(Function(g) g.ContainsKey("ishidden")) Then lGroups.ForEach(Sub(g) g("ishidden") = False)
        Return lGroups
    End Function

    ''' <summary>Starts Search on its own thread; EndSearch waits for it and gives its result.</summary>
    Public Function BeginSearch(ByVal iCriteria As String, ByVal iOnCompleted As Object, ByVal iState As Object) As SearchJob
        Dim lJob As New SearchJob
        lJob._thread = New Thread(Sub()
                                      Try
                                          lJob._result = Search(iCriteria)
                                      Catch lException As Exception
                                          lJob._error = lException
                                      End Try
                                  End Sub) With {.IsBackground = True}
        lJob._thread.Start()
        Return lJob
    End Function

    ''' <summary>The search's result; ResultCode 5 (aborted) and no updates after RequestAbort.</summary>
    Public Function EndSearch(ByVal iJob As SearchJob) As SearchResult
        If Not iJob._aborted Then iJob._thread.Join()
        If iJob._aborted Then Return New SearchResult With {.ResultCode = 5}
        If iJob._error IsNot Nothing Then Throw iJob._error
        Return iJob._result
    End Function
End Class

Public Class SearchJob
    Friend _thread As Thread
    Friend _result As SearchResult
    Friend _error As Exception
    Friend _aborted As Boolean

    Public ReadOnly Property IsCompleted As Boolean
        Get
            Return _aborted OrElse Not _thread.IsAlive
        End Get
    End Property

    Public Sub RequestAbort()
        If Not IsCompleted Then _aborted = True
    End Sub
End Class

Public Class SearchResult
    ''' <summary>OperationResultCode: 2 succeeded, 5 aborted.</summary>
    Public Property ResultCode As Integer
    Public ReadOnly Property Updates As New List(Of Update)
End Class

Public Class Update
    Public Property IsInstalled As Boolean
    Public Property IsHidden As Boolean
End Class
