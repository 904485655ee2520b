' Stand-in for two programs that run on the user's machine and that the Desktop tab asks whether they
' answer: the BRIGHT-Net server (its service, BRIGHT-Net\Service\BRIGHT-Net-Server-Service.exe) on
' http://localhost:5001/, which the panel tries with https first and then http, and the MISCommunicator
' agent (MISCommunicator\MISCommunicator.exe under Program Files) on 127.0.0.1:8003, which the panel and
' the Webservice tab reach with a TCP connection. Each answers every HTTP request with 200 and its name.
' The host is the first argument, else this program's file name, so that a copy installed as
' MISCommunicator.exe or BRIGHT-Net-Server-Service.exe is that host. Each start is appended to
' started.log beside the program. With HOSTS_SECONDS set, it ends after that many seconds (as tests need).
' Start: mono Hosts.exe BRIGHT-Net|MISCommunicator   (stubs/Hosts/hosts.sh start does it)
Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    Private ReadOnly _hosts As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"BRIGHT-Net", {"http://localhost:5001/"}},
        {"MISCommunicator", {"http://127.0.0.1:8003/", "http://localhost:8003/"}}}

    ''' <summary>Ends the program after HOSTS_SECONDS; kept here so that it is not collected.</summary>
    Private _stop As Threading.Timer

    Function Main(ByVal iArgs As String()) As Integer
        Dim lExe As String = Reflection.Assembly.GetEntryAssembly().Location
        Dim lName As String = _hosts.Keys.FirstOrDefault(Function(h) iArgs.Length > 0 AndAlso iArgs(0).Equals(h, StringComparison.OrdinalIgnoreCase))
        If lName Is Nothing Then lName = _hosts.Keys.FirstOrDefault(Function(h) Path.GetFileName(lExe).StartsWith(h, StringComparison.OrdinalIgnoreCase))
        If lName Is Nothing Then
            Console.Error.WriteLine("Usage: mono Hosts.exe BRIGHT-Net|MISCommunicator")
            Return 2
        End If
        Dim lSeconds As Integer = CInt(Val(Environment.GetEnvironmentVariable("HOSTS_SECONDS")))

        Dim lListener As New HttpListener
        For Each lPrefix As String In _hosts(lName)
            lListener.Prefixes.Add(lPrefix)
        Next
        lListener.Start()
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(lExe), "started.log"), $"{Date.Now:yyyy-MM-dd HH:mm:ss} {Path.GetFileName(lExe)} {String.Join(" ", iArgs)}{vbLf}")
        Console.WriteLine($"{lName} listens on {String.Join(" ", _hosts(lName))}")
        If lSeconds > 0 Then
            _stop = New Threading.Timer(Sub(s) Environment.Exit(0), Nothing, lSeconds * 1000, Threading.Timeout.Infinite)
        End If

        Dim lBody As Byte() = Encoding.UTF8.GetBytes(lName)
        Do
            Dim lContext As HttpListenerContext = lListener.GetContext()
            lContext.Response.ContentType = "text/plain"
            lContext.Response.ContentLength64 = lBody.Length
            lContext.Response.OutputStream.Write(lBody, 0, lBody.Length)
            lContext.Response.Close()
        Loop
    End Function

End Module
