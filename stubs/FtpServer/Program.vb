' Stand-in for the vendor's FTP servers (download.vendor.example, backup.vendor.example,
' files.vendor.example) that BRIGHT_Framework_Lib_Ftp.Ftp talks to through FtpWebRequest: serves one
' folder on 127.0.0.1 to the accounts given at its start. Passive mode only; the listing uses the fixed
' columns that Ftp.mGetFiles parses.
' Start: mono FtpServer.exe --folder <path> [--port 21] --account "<user>:<password>" [--account ...] [--seconds N]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Private _root As String
    Private ReadOnly _accounts As New Dictionary(Of String, String)

#Region "Start"
    Function Main(iArgs As String()) As Integer
        Dim lPort As Integer = 21
        Dim lSeconds As Integer = 0
        For i As Integer = 0 To iArgs.Length - 2
            Select Case iArgs(i)
                Case "--port" : lPort = CInt(iArgs(i + 1))
                Case "--folder" : _root = Path.GetFullPath(iArgs(i + 1))
                Case "--seconds" : lSeconds = CInt(iArgs(i + 1))
                Case "--account"
                    Dim lAccount As String = iArgs(i + 1)
                    _accounts(lAccount.Substring(0, lAccount.IndexOf(":"c))) = lAccount.Substring(lAccount.IndexOf(":"c) + 1)
            End Select
        Next
        If _root Is Nothing OrElse Not Directory.Exists(_root) Then
            Console.Error.WriteLine("Usage: FtpServer --folder <existing folder> [--port 21] --account ""<user>:<password>"" [--seconds N]")
            Return 1
        End If
        Dim lListener As New TcpListener(IPAddress.Loopback, lPort)
        lListener.Start()
        Console.WriteLine("FTP on 127.0.0.1:{0} serving {1}", lPort, _root)
        ' --seconds bounds the run (tests); 0 runs until stopped.
        If lSeconds > 0 Then
            Dim lTimer As New Thread(Sub()
                                         Thread.Sleep(lSeconds * 1000)
                                         Environment.Exit(0)
                                     End Sub) With {.IsBackground = True}
            lTimer.Start()
        End If
        Do
            Dim lClient As TcpClient = lListener.AcceptTcpClient()
            Dim lThread As New Thread(Sub() mSession(lClient)) With {.IsBackground = True}
            lThread.Start()
        Loop
    End Function
#End Region

#Region "Session"
    Private Sub mSession(iClient As TcpClient)
        Dim lUser As String = Nothing
        Dim lLoggedOn As Boolean = False
        Dim lCwd As String = "/"
        Dim lPassive As TcpListener = Nothing
        Try
            Using iClient
                Dim lStream As NetworkStream = iClient.GetStream()
                Dim lReader As New StreamReader(lStream, New UTF8Encoding(False))
                Dim lWriter As New StreamWriter(lStream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                lWriter.WriteLine("220 FTP stand-in ready")
                Do
                    Dim lLine As String = lReader.ReadLine()
                    If lLine Is Nothing Then Exit Do
                    Dim lCommand As String = lLine.Split(" "c)(0).ToUpperInvariant()
                    Dim lArg As String = If(lLine.Length > lCommand.Length, lLine.Substring(lCommand.Length + 1), "")
                    If Not lLoggedOn AndAlso Array.IndexOf({"USER", "PASS", "QUIT", "FEAT", "SYST", "OPTS", "NOOP"}, lCommand) < 0 Then
                        lWriter.WriteLine("530 Not logged in.")
                        Continue Do
                    End If
                    Dim lPath As String = mGetVirtualPath(lCwd, lArg)
                    Dim lLocal As String = mGetLocalPath(lPath)
                    Select Case lCommand
                        Case "USER"
                            lUser = lArg
                            lLoggedOn = False
                            lWriter.WriteLine("331 Password required.")
                        Case "PASS"
                            lLoggedOn = lUser IsNot Nothing AndAlso _accounts.ContainsKey(lUser) AndAlso _accounts(lUser) = lArg
                            lWriter.WriteLine(If(lLoggedOn, "230 Logged in.", "530 Login incorrect."))
                        Case "QUIT"
                            lWriter.WriteLine("221 Bye.")
                            Exit Do
                        Case "FEAT" : lWriter.WriteLine("211 No features.")
                        Case "SYST" : lWriter.WriteLine("215 Windows_NT")
                        Case "OPTS", "NOOP" : lWriter.WriteLine("200 OK.")
                        ' The type is only echoed back. RETR and STOR copy bytes unchanged, so
                        ' there is none of the line-ending conversion that standard FTP performs
                        ' under TYPE A.
                        Case "TYPE" : lWriter.WriteLine("200 Type set to " & lArg & ".")
                        Case "PWD" : lWriter.WriteLine("257 """ & lCwd & """ is the current directory.")
                        Case "CWD"
                            If Directory.Exists(lLocal) Then
                                lCwd = lPath
                                lWriter.WriteLine("250 Directory changed.")
                            Else
                                lWriter.WriteLine("550 Folder not found.")
                            End If
                        Case "PASV", "EPSV"
                            If lPassive IsNot Nothing Then lPassive.Stop()
                            lPassive = New TcpListener(IPAddress.Loopback, 0)
                            lPassive.Start()
                            Dim lPort As Integer = CType(lPassive.LocalEndpoint, IPEndPoint).Port
                            ' Passive mode is the only data mode. Both replies give a fresh
                            ' loopback port, while PORT or EPRT fall to the 502 of Case Else,
                            ' where a standard FTP server would open an active data connection.
                            lWriter.WriteLine(If(lCommand = "PASV", String.Format("227 Entering Passive Mode (127,0,0,1,{0},{1}).", lPort \ 256, lPort Mod 256), String.Format("229 Entering Extended Passive Mode (|||{0}|)", lPort)))
                        Case "SIZE"
                            lWriter.WriteLine(If(File.Exists(lLocal), "213 " & New FileInfo(lLocal).Length, "550 File not found."))
                        Case "MKD"
                            If Directory.Exists(lLocal) OrElse File.Exists(lLocal) OrElse Not Directory.Exists(Path.GetDirectoryName(lLocal)) Then
                                lWriter.WriteLine("550 Cannot create folder.")
                            Else
                                Directory.CreateDirectory(lLocal)
                                lWriter.WriteLine("257 """ & lPath & """ created.")
                            End If
                        Case "LIST", "RETR", "STOR"
                            Dim lFound As Boolean = If(lCommand = "STOR", Directory.Exists(Path.GetDirectoryName(lLocal)) AndAlso Not Directory.Exists(lLocal), If(lCommand = "RETR", File.Exists(lLocal), File.Exists(lLocal) OrElse Directory.Exists(lLocal)))
                            If Not lFound Then
                                lWriter.WriteLine("550 File or folder not found.")
                            ElseIf lPassive Is Nothing Then
                                lWriter.WriteLine("425 Use PASV first.")
                            Else
                                ' The reply is written before the data connection is accepted, and
                                ' 226 only after mTransfer has closed it. An exception during the
                                ' transfer leaves mSession through its Catch and drops the control
                                ' connection, where a standard FTP server would answer 426 or 451
                                ' and keep the session.
                                lWriter.WriteLine("150 Opening data connection.")
                                mTransfer(lPassive, lCommand, lLocal)
                                lPassive = Nothing
                                lWriter.WriteLine("226 Transfer complete.")
                            End If
                        Case Else
                            lWriter.WriteLine("502 Command not implemented.")
                    End Select
                Loop
            End Using
        Catch lEx As Exception
            Console.Error.WriteLine(lEx.Message)
        Finally
            If lPassive IsNot Nothing Then lPassive.Stop()
        End Try
    End Sub

    ''' <summary>Accepts the passive data connection and sends the listing or file, or stores the upload.</summary>
    Private Sub mTransfer(iPassive As TcpListener, iCommand As String, iLocal As String)
        Try
            Using lData As TcpClient = iPassive.AcceptTcpClient(), lStream As NetworkStream = lData.GetStream()
                Select Case iCommand
                    Case "LIST"
                        Dim lBytes As Byte() = Encoding.UTF8.GetBytes(mGetListing(iLocal))
                        lStream.Write(lBytes, 0, lBytes.Length)
                    Case "RETR"
                        Using lFile As FileStream = File.OpenRead(iLocal)
                            lFile.CopyTo(lStream)
                        End Using
                    Case "STOR"
                        Using lFile As FileStream = File.Create(iLocal)
                            lStream.CopyTo(lFile)
                        End Using
                End Select
            End Using
        Finally
            iPassive.Stop()
        End Try
    End Sub
#End Region

#Region "Paths and listing"
    ''' <summary>Resolves an argument against the current folder into a "/"-rooted path without "." or "..".</summary>
    Private Function mGetVirtualPath(iCwd As String, iArg As String) As String
        Dim lParts As New List(Of String)
        Dim lFull As String = If(iArg.StartsWith("/"), iArg, iCwd & "/" & iArg)
        For Each lPart As String In lFull.Replace("\", "/").Split("/"c)
            If lPart = ".." Then
                If lParts.Count > 0 Then lParts.RemoveAt(lParts.Count - 1)
            ElseIf lPart <> "" AndAlso lPart <> "." Then
                lParts.Add(lPart)
            End If
        Next
        Return "/" & String.Join("/", lParts)
    End Function

    Private Function mGetLocalPath(iPath As String) As String
        Return Path.Combine(_root, iPath.Substring(1).Replace("/", Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' One line per entry in the columns Ftp.mGetFiles reads: MM-dd-yyyy at 0, hh:mm at 12 and AM/PM at 17, "&lt;DIR&gt;"
    ''' at 26, the size right-aligned in 31-39, the name from 41. A file path lists just that file.
    ''' </summary>
    Private Function mGetListing(iLocal As String) As String
        Dim lText As New StringBuilder
        Dim lEntries As IEnumerable(Of FileSystemInfo) = If(File.Exists(iLocal), {New FileInfo(iLocal)}, New DirectoryInfo(iLocal).GetFileSystemInfos().OrderBy(Function(q) q.Name))
        For Each lEntry As FileSystemInfo In lEntries
            Dim lFile As FileInfo = TryCast(lEntry, FileInfo)
            lText.AppendFormat(Globalization.CultureInfo.InvariantCulture, "{0:MM-dd-yyyy  hh:mmtt}       {1,-5}{2,9} {3}" & vbCrLf, lEntry.LastWriteTime, If(lFile Is Nothing, "<DIR>", ""), If(lFile Is Nothing, "", lFile.Length.ToString()), lEntry.Name)
        Next
        Return lText.ToString()
    End Function
#End Region
End Module
