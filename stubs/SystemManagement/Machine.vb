' Part of the stand-in for System.Management (see Management.vb): the WMI classes that this machine
' can answer, read from /etc/os-release, /proc and /sys, with WMI's property names and types.
Imports System.IO
Imports System.Runtime.InteropServices

Friend Module Machine

    <DllImport("libc", SetLastError:=True)>
    Private Function readlink(ByVal iPath As String, ByVal iBuffer As Byte(), ByVal iSize As IntPtr) As IntPtr
    End Function

    ''' <summary>Programs that run another program named by their first argument (scripts, Mono assemblies).</summary>
    Private ReadOnly _interpreters As String() = {"mono", "mono-sgen", "sh", "bash", "dash"}

    Private Function mReadLink(ByVal iPath As String) As String
        Dim lBuffer(4095) As Byte
        Dim lLength As Integer = readlink(iPath, lBuffer, New IntPtr(lBuffer.Length)).ToInt32()
        Return If(lLength <= 0, Nothing, Text.Encoding.UTF8.GetString(lBuffer, 0, lLength))
    End Function

    ''' <summary>Caption from PRETTY_NAME of /etc/os-release, Version from the kernel release (e.g. 6.1.0).</summary>
    Friend Function mOperatingSystem() As IEnumerable(Of IDictionary(Of String, Object))
        Dim lRelease As Dictionary(Of String, String) = File.ReadAllLines("/etc/os-release").Where(Function(l) l.Contains("=")).
            ToDictionary(Function(l) l.Substring(0, l.IndexOf("=")), Function(l) l.Substring(l.IndexOf("=") + 1).Trim(""""c))
        Dim lVersion As String = Text.RegularExpressions.Regex.Match(File.ReadAllText("/proc/sys/kernel/osrelease"), "^[\d.]+").Value
        Return {New Dictionary(Of String, Object) From {
            {"Caption", If(lRelease.ContainsKey("PRETTY_NAME"), lRelease("PRETTY_NAME"), lRelease("NAME"))},
            {"Version", lVersion}}}
    End Function

    ''' <summary>One object per physical processor of /proc/cpuinfo; MaxClockSpeed in MHz from cpufreq, else "cpu MHz".</summary>
    Friend Function mProcessors() As IEnumerable(Of IDictionary(Of String, Object))
        Dim lBlocks = File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(b) b.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains(":")).
                ToLookup(Function(l) l.Substring(0, l.IndexOf(":")).Trim(), Function(l) l.Substring(l.IndexOf(":") + 1).Trim()).
                ToDictionary(Function(g) g.Key, Function(g) g.First())).
            Where(Function(b) b.ContainsKey("processor")).ToList()
        Dim lValue As Func(Of Dictionary(Of String, String), String, String) = Function(b, k) If(b.ContainsKey(k), b(k), Nothing)
        Return lBlocks.GroupBy(Function(b) If(lValue(b, "physical id"), "0")).Select(Function(g)
            Dim lFirst As Dictionary(Of String, String) = g.First()
            Dim lMaxFile As String = "/sys/devices/system/cpu/cpu" & lFirst("processor") & "/cpufreq/cpuinfo_max_freq"
            Dim lSpeed As Object = Nothing
            If File.Exists(lMaxFile) Then
                lSpeed = CUInt(CLng(File.ReadAllText(lMaxFile).Trim()) \ 1000)
            ElseIf lValue(lFirst, "cpu MHz") IsNot Nothing Then
                lSpeed = CUInt(Math.Round(Double.Parse(lFirst("cpu MHz"), Globalization.CultureInfo.InvariantCulture)))
            End If
            Return CType(New Dictionary(Of String, Object) From {
                {"DeviceID", "CPU" & g.Key},
                {"Name", If(lValue(lFirst, "model name"), lValue(lFirst, "Model"))},
                {"NumberOfCores", CUInt(If(lValue(lFirst, "cpu cores"), g.Count().ToString()))},
                {"NumberOfLogicalProcessors", CUInt(g.Count())},
                {"MaxClockSpeed", lSpeed}}, IDictionary(Of String, Object))
        End Function).ToList()
    End Function

    ''' <summary>
    ''' One object per /proc/&lt;pid&gt;. ExecutablePath is the program file (/proc/&lt;pid&gt;/exe), or for an
    ''' interpreter the script or assembly it runs, as Windows shows the program itself; Name is its file name.
    ''' </summary>
    Friend Function mProcesses() As IEnumerable(Of IDictionary(Of String, Object))
        Dim lResult As New List(Of IDictionary(Of String, Object))
        For Each lFolder As String In Directory.GetDirectories("/proc")
            Dim lId As UInteger
            If Not UInteger.TryParse(Path.GetFileName(lFolder), lId) Then Continue For
            Try
                Dim lArgs As String() = File.ReadAllText(lFolder & "/cmdline").TrimEnd(ChrW(0)).Split(ChrW(0))
                Dim lPath As String = mReadLink(lFolder & "/exe")
                If lPath IsNot Nothing AndAlso _interpreters.Contains(Path.GetFileName(lPath)) Then
                    Dim lScript As String = lArgs.Skip(1).FirstOrDefault(Function(a) Not a.StartsWith("-"))
                    If lScript IsNot Nothing Then lScript = Path.Combine(If(mReadLink(lFolder & "/cwd"), "/"), lScript)
                    If lScript IsNot Nothing AndAlso File.Exists(lScript) Then lPath = Path.GetFullPath(lScript)
                End If
                lResult.Add(New Dictionary(Of String, Object) From {
                    {"Handle", lId.ToString()},
                    {"ProcessId", lId},
                    {"Name", If(lPath Is Nothing, File.ReadAllText(lFolder & "/comm").Trim(), Path.GetFileName(lPath))},
                    {"ExecutablePath", lPath},
                    {"CommandLine", If(lArgs(0) = "", Nothing, String.Join(" ", lArgs.Select(Function(a) If(a.Contains(" "), """" & a & """", a))))}})
            Catch lException As IOException
                ' The process ended while it was read.
            End Try
        Next
        Return lResult
    End Function

    ''' <summary>GetOwner: the user of the process's real uid (from /etc/passwd), and this computer as its domain.</summary>
    Friend Function mOwner(ByVal iProcessId As UInteger) As String()
        Dim lUid As String
        Try
            lUid = File.ReadAllLines("/proc/" & iProcessId & "/status").First(Function(l) l.StartsWith("Uid:")).Split({ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)(1)
        Catch lException As IOException
            Throw New ManagementException("Not found")
        End Try
        Dim lUser As String = File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).Where(Function(f) f.Length > 2 AndAlso f(2) = lUid).Select(Function(f) f(0)).FirstOrDefault()
        Return {If(lUser, lUid), Environment.MachineName}
    End Function

End Module
