' Part of the stand-in for System.Management (see Management.vb): the store file for what this machine
' cannot answer, which the tester fills. Its path is in the environment variable WMI_STORE, else
' ~/.wmi/store.ini. A missing file is an empty store. It is plain INI: one section per object, named
' after the object's namespace and class, with one Property=Value line per property; ; or # starts a
' comment. Sections may repeat. For example:
'   [root\cimv2\Win32_Service]
'   Name=BRIGHTNet
'   DisplayName=BRIGHT-Net
'   PathName="C:\Program Files\BRIGHT\BRIGHT-Net.exe" /service
'   State=Running
'   StartMode=Auto
'   StartName=LocalSystem
'   [root\SecurityCenter2\AntiVirusProduct]
'   displayName=Windows Defender
' Win32_Service's methods (StartService, StopService, Delete, Change, and Create on the class) change
' that table only, line by line, and answer with WMI's return codes.
Imports System.IO

Friend Module Store

    Private ReadOnly _lock As New Object
    Private Const cServices As String = "root\cimv2\Win32_Service"
    Private ReadOnly _serviceProperties As String() = {"Name", "DisplayName", "Description", "PathName", "State", "StartMode", "StartName"}
    Private ReadOnly _startModes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Boot", "Boot"}, {"System", "System"}, {"Automatic", "Auto"}, {"Manual", "Manual"}, {"Disabled", "Disabled"}}

    Friend Function mPath() As String
        Dim lPath As String = Environment.GetEnvironmentVariable("WMI_STORE")
        If String.IsNullOrEmpty(lPath) Then lPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".wmi", "store.ini")
        Return lPath
    End Function

    ''' <summary>A section: its header line and the lines after it (Header is Nothing for the lines before the first).</summary>
    Private Class Section
        Friend Header As String
        Friend ReadOnly Lines As New List(Of String)

        Friend Function mGet(ByVal iName As String) As String
            Dim lLine As String = Lines.Skip(1).FirstOrDefault(Function(l) mIsKey(l, iName))
            Return If(lLine Is Nothing, Nothing, lLine.Substring(lLine.IndexOf("=") + 1).Trim())
        End Function

        Friend Sub mSet(ByVal iName As String, ByVal iValue As String)
            Dim lIndex As Integer = Lines.FindIndex(1, Function(l) mIsKey(l, iName))
            If lIndex < 0 Then
                ' A new property goes after the last one, before trailing blank and comment lines.
                lIndex = Math.Max(Lines.FindLastIndex(Function(l) l.Contains("=")) + 1, 1)
                Lines.Insert(lIndex, "")
            End If
            Lines(lIndex) = iName & "=" & iValue
        End Sub

        Private Shared Function mIsKey(ByVal iLine As String, ByVal iName As String) As Boolean
            Return iLine.Contains("=") AndAlso iLine.Substring(0, iLine.IndexOf("=")).Trim().Equals(iName, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Private Function mRead() As List(Of Section)
        Dim lSections As New List(Of Section) From {New Section}
        If Not File.Exists(mPath()) Then Return lSections
        For Each lLine As String In File.ReadAllLines(mPath())
            Dim lTrimmed As String = lLine.Trim()
            If lTrimmed.StartsWith("[") AndAlso lTrimmed.EndsWith("]") Then lSections.Add(New Section With {.Header = lTrimmed.Substring(1, lTrimmed.Length - 2).Trim()})
            lSections(lSections.Count - 1).Lines.Add(lLine)
        Next
        Return lSections
    End Function

    ''' <summary>The objects of one section name, with the given properties (Nothing where the file has none).</summary>
    Friend Function mRows(ByVal iHeader As String, ByVal iProperties As String()) As IEnumerable(Of IDictionary(Of String, Object))
        Return mRead().Where(Function(s) iHeader.Equals(s.Header, StringComparison.OrdinalIgnoreCase)).
            Select(Function(s) CType(iProperties.ToDictionary(Function(p) p, Function(p) CObj(s.mGet(p))), IDictionary(Of String, Object))).ToList()
    End Function

    ''' <summary>Win32_Service, with Windows' values where the file gives none, and Started.</summary>
    Friend Function mServices() As IEnumerable(Of IDictionary(Of String, Object))
        Dim lRows As IEnumerable(Of IDictionary(Of String, Object)) = mRows(cServices, _serviceProperties)
        For Each lRow As IDictionary(Of String, Object) In lRows
            If lRow("DisplayName") Is Nothing Then lRow("DisplayName") = lRow("Name")
            If lRow("State") Is Nothing Then lRow("State") = "Stopped"
            If lRow("StartMode") Is Nothing Then lRow("StartMode") = "Manual"
            If lRow("StartName") Is Nothing Then lRow("StartName") = "LocalSystem"
            lRow("Started") = CStr(lRow("State")).Equals("Running", StringComparison.OrdinalIgnoreCase)
        Next
        Return lRows
    End Function

    ''' <summary>
    ''' A Win32_Service method on the service iName (Nothing for Create); returns WMI's code: 0 done, 2 access
    ''' denied (the store cannot be written), 5 not running, 10 already running, 14 disabled, 20 invalid
    ''' name, 21 invalid parameter, 23 the service exists.
    ''' </summary>
    Friend Function mInvokeService(ByVal iName As String, ByVal iMethod As String, ByVal iIn As IDictionary(Of String, Object)) As UInteger
        Dim lIn As Func(Of String, String) = Function(n) If(iIn.ContainsKey(n) AndAlso iIn(n) IsNot Nothing, CStr(iIn(n)), Nothing)
        SyncLock _lock
            Dim lSections As List(Of Section) = mRead()
            Dim lName As String = If(iName, lIn("Name"))
            Dim lService As Section = lSections.FirstOrDefault(Function(s) cServices.Equals(s.Header, StringComparison.OrdinalIgnoreCase) AndAlso
                                                                     String.Equals(s.mGet("Name"), lName, StringComparison.OrdinalIgnoreCase))
            If iName IsNot Nothing AndAlso lService Is Nothing Then Throw New ManagementException("Not found")
            Dim lRunning As Boolean = lService IsNot Nothing AndAlso "Running".Equals(lService.mGet("State"), StringComparison.OrdinalIgnoreCase)
            Dim lStartMode As String = lIn("StartMode")
            If lStartMode IsNot Nothing Then
                If Not _startModes.ContainsKey(lStartMode) Then Return 21UI
                lStartMode = _startModes(lStartMode)
            End If

            Select Case iMethod.ToLowerInvariant()
                Case "create"
                    If String.IsNullOrEmpty(lName) OrElse String.IsNullOrEmpty(lIn("PathName")) Then Return 21UI
                    If lName.Contains("/") OrElse lName.Contains("\") Then Return 20UI
                    If lService IsNot Nothing Then Return 23UI
                    If lSections.Last().Lines.Count > 0 AndAlso lSections.Last().Lines.Last().Trim() <> "" Then lSections.Last().Lines.Add("")
                    lService = New Section With {.Header = cServices}
                    lService.Lines.Add("[" & cServices & "]")
                    lSections.Add(lService)
                    lService.mSet("Name", lName)
                    lService.mSet("DisplayName", If(lIn("DisplayName"), lName))
                    lService.mSet("PathName", lIn("PathName"))
                    lService.mSet("State", "Stopped")
                    lService.mSet("StartMode", If(lStartMode, "Manual"))
                    lService.mSet("StartName", If(lIn("StartName"), "LocalSystem"))
                Case "startservice"
                    If lRunning Then Return 10UI
                    If "Disabled".Equals(lService.mGet("StartMode"), StringComparison.OrdinalIgnoreCase) Then Return 14UI
                    lService.mSet("State", "Running")
                Case "stopservice"
                    If Not lRunning Then Return 5UI
                    lService.mSet("State", "Stopped")
                Case "delete"
                    lSections.Remove(lService)
                Case "change"
                    ' Parameters left Nothing keep their value; the password is not kept.
                    For Each lProperty As String In {"DisplayName", "PathName", "StartName"}
                        If lIn(lProperty) IsNot Nothing Then lService.mSet(lProperty, lIn(lProperty))
                    Next
                    If lStartMode IsNot Nothing Then lService.mSet("StartMode", lStartMode)
            End Select

            Try
                Dim lFolder As String = Path.GetDirectoryName(Path.GetFullPath(mPath()))
                Directory.CreateDirectory(lFolder)
                File.WriteAllLines(mPath(), lSections.SelectMany(Function(s) s.Lines))
            Catch lException As Exception When TypeOf lException Is IOException OrElse TypeOf lException Is UnauthorizedAccessException
                Return 2UI
            End Try
            Return 0UI
        End SyncLock
    End Function

End Module
