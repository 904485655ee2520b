Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports BRIGHT_Framework_Lib_Ftp

''' <summary>Runs stubs/FtpServer (mono FtpServer.exe) on 127.0.0.1 over a temporary folder; it stops itself after two minutes.</summary>
Public Class FtpStandIn
    Implements IDisposable

    Public ReadOnly pFolder As String = Path.Combine(Path.GetTempPath(), "ftp-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _process As Process

    Public Sub New(iPort As Integer, ParamArray iAccounts As String())
        Directory.CreateDirectory(Path.Combine(pFolder, "In"))
        File.WriteAllText(Path.Combine(pFolder, "In", "a.txt"), "hello a")
        Dim lRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(lRoot, "BRIGHT-Support.slnx"))
            lRoot = Path.GetDirectoryName(lRoot.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim lArgs As String = String.Join(" ", iAccounts.Select(Function(q) "--account """ & q & """"))
        _process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" --port {1} --folder ""{2}"" --seconds 120 {3}", Path.Combine(lRoot, "stubs", "FtpServer", "bin", "Debug", "net48", "FtpServer.exe"), iPort, pFolder, lArgs)) With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Using lClient As New TcpClient("127.0.0.1", iPort)
                    Exit For
                End Using
            Catch lEx As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _process.HasExited Then _process.Kill()
        _process.WaitForExit()
        Directory.Delete(pFolder, True)
    End Sub
End Class

''' <summary>BRIGHT_Framework_Lib_Ftp.Ftp against the stand-in on port 2121.</summary>
Public Class FtpTests
    Implements IClassFixture(Of FtpTests.SServer)

    Public Class SServer
        Inherits FtpStandIn
        Public Sub New()
            MyBase.New(2121, "127.0.0.1|tester:secret")
        End Sub
    End Class

    Private ReadOnly _server As SServer
    Private ReadOnly _ftp As Ftp

    Public Sub New(iServer As SServer)
        _server = iServer
        _ftp = New Ftp("ftp://127.0.0.1:2121/", "127.0.0.1|tester", "secret", True, False, False)
    End Sub

    <Fact>
    Public Sub mListSizeDownload()
        Assert.Null(_ftp.pLastException)
        Dim lItems As IList(Of NModels.ListItem) = _ftp.mGetFiles("/", True)
        Assert.Contains(lItems, Function(q) q.pPath = "/In" AndAlso q.pType = NEnums.EListItemType.FOLDER AndAlso q.pSize Is Nothing)
        Dim lFile As NModels.ListItem = lItems.Single(Function(q) q.pPath = "/In/a.txt")
        Assert.Equal(NEnums.EListItemType.FILE, lFile.pType)
        Assert.Equal(7UL, lFile.pSize.Value)
        Assert.Equal(File.GetLastWriteTime(Path.Combine(_server.pFolder, "In", "a.txt")).ToString("yyyyMMddHHmm"), lFile.pDateTime.ToString("yyyyMMddHHmm"))
        Assert.Equal(7, _ftp.mGetSize("/In/a.txt"))
        Assert.Equal("hello a", Encoding.UTF8.GetString(_ftp.mDownload("/In/a.txt")))
        Dim lLocal As String = Path.Combine(_server.pFolder, "local.txt")
        _ftp.mDownload("/In/a.txt", lLocal)
        Assert.Equal("hello a", File.ReadAllText(lLocal))
    End Sub

    <Fact>
    Public Sub mUploadBytesFileStream()
        Assert.True(_ftp.mUpload("/In/b.txt", Encoding.UTF8.GetBytes("hello b")))
        Assert.Equal("hello b", File.ReadAllText(Path.Combine(_server.pFolder, "In", "b.txt")))
        Dim lLocal As String = Path.Combine(_server.pFolder, "c-local.txt")
        File.WriteAllText(lLocal, "hello c")
        Assert.True(_ftp.mUpload("/In/c.txt", lLocal))
        Assert.Equal("hello c", File.ReadAllText(Path.Combine(_server.pFolder, "In", "c.txt")))
        ' The stream upload reports progress and makes the missing folders.
        Dim lStates As New List(Of Integer)
        AddHandler _ftp.eUploadStateChange, Sub(iPercentage, iSpeed, iFile, iReady) lStates.Add(If(iReady, -iPercentage, iPercentage))
        Assert.True(_ftp.mUpload("/New/Sub/d.txt", New MemoryStream(New Byte(4999) {})))
        Assert.Equal(5000, New FileInfo(Path.Combine(_server.pFolder, "New", "Sub", "d.txt")).Length)
        Assert.Equal(0, lStates.First())
        Assert.Equal(-100, lStates.Last())
        Assert.Contains(lStates, Function(q) q > 0 AndAlso q < 100)
    End Sub

    <Fact>
    Public Sub mCreateDirectoryTree()
        Assert.True(_ftp.mCreateDirectory("/X/Y/Z"))
        Assert.True(Directory.Exists(Path.Combine(_server.pFolder, "X", "Y", "Z")))
    End Sub

    <Fact>
    Public Sub mErrors()
        ' A byte upload into a missing folder fails with 550 (only the stream upload makes folders).
        Assert.False(_ftp.mUpload("/Missing/e.txt", Encoding.UTF8.GetBytes("e")))
        Assert.Equal(FtpStatusCode.ActionNotTakenFileUnavailable, CType(CType(_ftp.pLastException, WebException).Response, FtpWebResponse).StatusCode)
        Assert.Empty(_ftp.mGetFiles("/Missing/"))
        Assert.Null(_ftp.mDownload("/In/none.txt"))
        Dim lWrong As New Ftp("ftp://127.0.0.1:2121/", "127.0.0.1|tester", "wrong", True, False, False)
        Assert.Equal(FtpStatusCode.NotLoggedIn, CType(CType(lWrong.pLastException, WebException).Response, FtpWebResponse).StatusCode)
    End Sub
End Class
