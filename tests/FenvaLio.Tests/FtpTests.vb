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

''' <summary>
''' J38-J40 (Ftp tab) and J31-J33 (Backup tab) against the stand-in on port 21 (root only), reached
''' through download.vendor.example and files.vendor.example, which the hosts file points at 127.0.0.1.
''' </summary>
Public Class FtpTabTests
    Implements IClassFixture(Of FtpTabTests.SServer), IClassFixture(Of SupportStandIn), IDisposable

    Public Class SServer
        Inherits FtpStandIn
        Public Sub New()
            MyBase.New(21, "download.vendor.example|tester:secret", "files.vendor.example|UPLOAD:<FTP_PASSWORD>")
            File.WriteAllText(Path.Combine(pFolder, "readme.txt"), "read me")
        End Sub
    End Class

    Private ReadOnly _server As SServer
    Private ReadOnly _support As SupportStandIn
    Private ReadOnly _local As String = Path.Combine(Path.GetTempPath(), "ftp-local-" & Guid.NewGuid().ToString("N"))

    Public Sub New(iServer As SServer, iSupport As SupportStandIn)
        _server = iServer
        _support = iSupport
        Directory.CreateDirectory(_local)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_local, True)
    End Sub

    ''' <summary>Runs iAction and answers every message box it shows with iAnswer (and the password dialog with the valid password); returns the messages.</summary>
    Private Function mRun(iAction As Action, Optional iAnswer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim lTexts As New List(Of String)
        Using lTimer As New Timer With {.Interval = 100}
            AddHandler lTimer.Tick, Sub()
                                        For Each lOpen As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            If lOpen.GetType().Name = "MessageBoxForm" Then
                                                lTexts.Add(CStr(lOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lOpen)))
                                                lOpen.DialogResult = iAnswer
                                            ElseIf TypeOf lOpen Is Password AndAlso lOpen.Visible Then
                                                CType(lOpen, Password).wTxtPassword.Text = _support.pPassword
                                                CType(lOpen, Password).wBtnContinue.PerformClick()
                                            End If
                                        Next
                                    End Sub
            lTimer.Start()
            iAction()
        End Using
        Return lTexts
    End Function

    <Fact>
    Public Sub J38_J39_J40_FtpTabBrowsesUploadsDownloads()
        Using lForm As New Form(), lTab As New FenvaLio.NUserControls.Ftp()
            lForm.Controls.Add(lTab)
            lForm.Show()
            lTab.wCbbFtpAccountUrlValue.SelectedItem = "download.vendor.example"
            lTab.wTxtFtpAccountUsernameValue.Text = "tester"
            lTab.wTxtFtpAccountPasswordValue.Text = "wrong"
            Assert.Equal({"Failed connecting to FTP."}, mRun(AddressOf lTab.wBtnFtpAccountLogin.PerformClick))
            lTab.wTxtFtpAccountPasswordValue.Text = "secret"
            Assert.Empty(mRun(AddressOf lTab.wBtnFtpAccountLogin.PerformClick))
            Assert.Equal({"In", "readme.txt"}, lTab.wTrvFtpFolders.Nodes.Cast(Of TreeNode)().Select(Function(q) q.Text))
            Dim lIn As TreeNode = lTab.wTrvFtpFolders.Nodes(0)
            lIn.Expand()
            Assert.Equal({"a.txt"}, lIn.Nodes.Cast(Of TreeNode)().Select(Function(q) q.Text))

            ' J39: upload into the selected folder.
            lTab.wTrvFtpFolders.SelectedNode = lIn
            Dim lUpload As String = Path.Combine(_local, "up.txt")
            File.WriteAllText(lUpload, "uploaded")
            lTab.wTxtFtpUploadPathValue.Text = lUpload
            Assert.Equal({"File upload is completed."}, mRun(AddressOf lTab.wBtnFtpUploadExecute.PerformClick))
            Assert.Equal("uploaded", File.ReadAllText(Path.Combine(_server.pFolder, "In", "up.txt")))
            Assert.Equal(100, lTab.wPgbFtpUploadState.Value)

            ' J40: queue by double click and Add, Delete takes one off, the queue empties on download.
            lTab.wTrvFtpFolders.SelectedNode = lTab.wTrvFtpFolders.Nodes(1)
            Assert.Equal({"Are you sure?"}, mRun(Sub() lTab.GetType().GetMethod("hOnFtpFolderDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lTab, Nothing)))
            lTab.wTrvFtpFolders.SelectedNode = lIn.Nodes(0)
            lTab.wBtnFtpDownloadAdd.PerformClick()
            lTab.wBtnFtpDownloadAdd.PerformClick()
            lTab.wLstFtpDownloadItems.SelectedIndex = 2
            mRun(AddressOf lTab.wBtnFtpDownloadDelete.PerformClick)
            Assert.Equal({"/readme.txt", "/In/a.txt"}, lTab.wLstFtpDownloadItems.Items.Cast(Of Object)().Select(Function(q) q.ToString()))
            lTab.wTxtFtpDownloadToValue.Text = Path.Combine(_local, "To")
            Assert.Equal({"File download is completed."}, mRun(AddressOf lTab.wBtnFtpDownloadExecute.PerformClick))
            Assert.Empty(lTab.wLstFtpDownloadItems.Items)
            Assert.Equal("read me", File.ReadAllText(Path.Combine(_local, "To", "readme.txt")))
            Assert.Equal("hello a", File.ReadAllText(Path.Combine(_local, "To", "a.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub J31_J32_J33_BackupTabUploadsListsDownloads()
        Dim lFolder As New FenvaLio.NLibrary.NControllers.Folder(Nothing)
        lFolder.mSetBright(Path.Combine(_local, "Bright"))
        Try
            Using lForm As New Form(), lTab As New FenvaLio.NUserControls.Backup()
                lForm.Controls.Add(lTab)
                lForm.Show()
                ' J31: files -> stamped folder -> 7z -> /In/, then the clean-up question.
                Dim lUpload As Action = AddressOf lTab.wBtnBackupUploadExecute.PerformClick
                Assert.Equal({"At least one file is required."}, mRun(lUpload))
                lTab.wTxtBackupUploadFileValue.Text = Path.Combine(_local, "none.txt")
                Assert.Equal({"File '" & Path.Combine(_local, "none.txt") & "' not found."}, mRun(lUpload))
                File.WriteAllText(Path.Combine(_local, "b1.txt"), "backup one")
                File.WriteAllText(Path.Combine(_local, "b2.txt"), "backup two")
                lTab.wTxtBackupUploadFileValue.Text = Path.Combine(_local, "b1.txt") & ";" & Path.Combine(_local, "b2.txt")
                lTab.wTxtBackupUploadNameValue.Text = "Klant"
                Dim lTexts As List(Of String) = mRun(lUpload)
                Assert.Equal({"Wilt u de backup bestanden uit '" & lFolder.mGetBackup() & "' opschonen?", "File upload is completed."}, lTexts)
                Dim lArchive As String = Directory.GetFiles(Path.Combine(_server.pFolder, "In"), "*.7z").Single()
                Assert.Matches("^[0-9]{8}-[0-9]{6} - Klant\.7z$", Path.GetFileName(lArchive))
                Assert.Empty(Directory.GetFileSystemEntries(lFolder.mGetBackup()))

                ' J32: the server's backups by name and date, after the password dialog.
                File.Copy(lArchive, Path.Combine(_server.pFolder, "In", "20200101-080000 - Klant.7z"))
                File.Copy(lArchive, Path.Combine(_server.pFolder, "In", "20210101-080000 - Andere.7z"))
                Assert.Empty(mRun(AddressOf lTab.wBtnBackupDownloadFileRefresh.PerformClick))
                Dim lItems As String() = lTab.wCbbBackupDownloadFileValue.Items.Cast(Of Object)().Select(Function(q) q.ToString()).ToArray()
                Assert.Equal(3, lItems.Length)
                Assert.Equal({"Andere (01-01-2021 08:00:00)", "Klant (01-01-2020 08:00:00)"}, lItems.Take(2))

                ' J33: download, extract beside the archive, delete it.
                Dim lDownload As Action = AddressOf lTab.wBtnBackupDownloadExecute.PerformClick
                Assert.Equal({"No backup file selected"}, mRun(lDownload))
                lTab.wCbbBackupDownloadFileValue.SelectedIndex = 0
                lTab.wTxtBackupDownloadFolderValue.Text = Path.Combine(_local, "Missing")
                Assert.Equal({"Folder doesn`t exist"}, mRun(lDownload))
                lTab.wTxtBackupDownloadFolderValue.Text = _local
                ' The folder opens in explorer.exe (stubs/Windows/explorer.exe records its call in STUB_CALLS).
                Dim lCalls As String = Path.Combine(_local, "calls.log")
                Environment.SetEnvironmentVariable("STUB_CALLS", lCalls)
                Try
                    Assert.Equal({"File Download is completed."}, mRun(lDownload))
                Finally
                    Environment.SetEnvironmentVariable("STUB_CALLS", Nothing)
                End Try
                Assert.Equal("explorer.exe " & Path.Combine(_local, "20210101-080000 - Andere"), File.ReadAllText(lCalls).Trim())
                Assert.Equal("backup two", File.ReadAllText(Path.Combine(_local, "20210101-080000 - Andere", "b2.txt")))
                Assert.False(File.Exists(Path.Combine(_local, "20210101-080000 - Andere.7z")))
            End Using
        Finally
            lFolder.mSetBright(Nothing)
        End Try
    End Sub
End Class
