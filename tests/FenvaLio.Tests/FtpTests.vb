Imports System.IO

''' <summary>
''' J38-J40 (Ftp tab) and J31-J33 (Backup tab) against stubs/FtpServer on port 21 (root only; it stops
''' itself after ten minutes), reached through download.vendor.example and files.vendor.example, which the
''' hosts file points at 127.0.0.1.
''' </summary>
Public Class FtpTabTests
  Implements IClassFixture(Of FtpTabTests.SServer), IClassFixture(Of SupportStandIn), IDisposable

  Public Class SServer
    Inherits StandInServer

    Public Sub New()
      Directory.CreateDirectory(Path.Combine(pFolder, "In"))
      File.WriteAllText(Path.Combine(pFolder, "In", "a.txt"), "hello a")
      File.WriteAllText(Path.Combine(pFolder, "readme.txt"), "read me")
      mStart("FtpServer", 21, $"--folder ""{pFolder}"" --seconds 600 --account ""download.vendor.example|tester:secret"" --account ""files.vendor.example|UPLOAD:<FTP_PASSWORD>""")
    End Sub
  End Class

  Private ReadOnly _server As SServer
  Private ReadOnly _support As SupportStandIn
  Private ReadOnly _local As String = mCreateTempFolder("ftp-local-")

  Public Sub New(iServer As SServer, iSupport As SupportStandIn)
    _server = iServer
    _support = iSupport
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.Delete(_local, True)
  End Sub

  ''' <summary>Runs iAction answering its message boxes with iAnswers (then OK) and the password dialog with the valid password; gives the messages.</summary>
  Private Function mRun(iAction As Action, ParamArray iAnswers As DialogResult()) As List(Of String)
    Return mAnswerMessageBoxes(iAction, AddressOf mEnterPassword, iAnswers)
  End Function

  ''' <summary>Continue is clicked once the timer's tick has ended, so that a message box it shows gets answered too.</summary>
  Private Sub mEnterPassword(iForm As Form)
    Dim lPassword = TryCast(iForm, Password)
    If lPassword Is Nothing OrElse lPassword.wTxtPassword.Text = _support.pPassword Then Return
    lPassword.wTxtPassword.Text = _support.pPassword
    lPassword.BeginInvoke(New Action(AddressOf lPassword.wBtnContinue.PerformClick))
  End Sub

  <Fact>
  Public Sub J38_J39_J40_FtpTabBrowsesUploadsDownloads()
    Dim lTab As New FenvaLio.NUserControls.Ftp()
    Using lForm As Form = mShowOnForm(lTab)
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
      ' A size that is no multiple of 100 ends at 100 percent too, here 145 bytes.
      File.WriteAllText(lUpload, New String("u"c, 145))
      Assert.Equal({"File upload is completed."}, mRun(AddressOf lTab.wBtnFtpUploadExecute.PerformClick))
      Assert.Equal(145, New FileInfo(Path.Combine(_server.pFolder, "In", "up.txt")).Length)

      ' J40: queue by double click and Add, Delete takes one off, the queue empties on download.
      lTab.wTrvFtpFolders.SelectedNode = lTab.wTrvFtpFolders.Nodes(1)
      Assert.Equal({"Are you sure?"}, mRun(Sub() mCallNonPublic(lTab, "hOnFtpFolderDoubleClick"), DialogResult.Yes))
      lTab.wTrvFtpFolders.SelectedNode = lIn.Nodes(0)
      lTab.wBtnFtpDownloadAdd.PerformClick()
      lTab.wBtnFtpDownloadAdd.PerformClick()
      lTab.wLstFtpDownloadItems.SelectedIndex = 2
      mRun(AddressOf lTab.wBtnFtpDownloadDelete.PerformClick, DialogResult.Yes)
      Assert.Equal({"/readme.txt", "/In/a.txt"}, lTab.wLstFtpDownloadItems.Items.Cast(Of Object)().Select(Function(q) q.ToString()))
      lTab.wTxtFtpDownloadToValue.Text = Path.Combine(_local, "To")
      Assert.Equal({"File download is completed."}, mRun(AddressOf lTab.wBtnFtpDownloadExecute.PerformClick))
      Assert.Empty(lTab.wLstFtpDownloadItems.Items)
      Assert.Equal("read me", File.ReadAllText(Path.Combine(_local, "To", "readme.txt")))
      Assert.Equal("hello a", File.ReadAllText(Path.Combine(_local, "To", "a.txt")))
      ' The same for a download, here 202 bytes.
      File.WriteAllText(Path.Combine(_server.pFolder, "In", "a.txt"), New String("a"c, 202))
      lTab.wBtnFtpDownloadAdd.PerformClick()
      Assert.Equal({"File download is completed."}, mRun(AddressOf lTab.wBtnFtpDownloadExecute.PerformClick))
      Assert.Equal(202, New FileInfo(Path.Combine(_local, "To", "a.txt")).Length)

      ' A file gone from the server fails the batch, though the file after it would come; the local copy stays.
      lTab.wTrvFtpFolders.SelectedNode = lTab.wTrvFtpFolders.Nodes(1)
      lTab.wBtnFtpDownloadAdd.PerformClick()
      lTab.wTrvFtpFolders.SelectedNode = lIn.Nodes(0)
      lTab.wBtnFtpDownloadAdd.PerformClick()
      File.Delete(Path.Combine(_server.pFolder, "readme.txt"))
      Assert.StartsWith("Failed download file.", mRun(AddressOf lTab.wBtnFtpDownloadExecute.PerformClick).Single())
      Assert.Equal("read me", File.ReadAllText(Path.Combine(_local, "To", "readme.txt")))
    End Using
  End Sub

  <Fact>
  Public Sub J31_J32_J33_BackupTabUploadsListsDownloads()
    Dim lFolder As New FenvaLio.NLibrary.NControllers.Folder(Nothing)
    lFolder.mSetBright(Path.Combine(_local, "Bright"))
    Try
      Dim lTab As New FenvaLio.NUserControls.Backup()
      Using lForm As Form = mShowOnForm(lTab)
        ' J31: files -> stamped folder -> 7z -> /In/, then the clean-up question.
        Dim lUpload As Action = AddressOf lTab.wBtnBackupUploadExecute.PerformClick
        Assert.Equal({"At least one file is required."}, mRun(lUpload))
        lTab.wTxtBackupUploadFileValue.Text = Path.Combine(_local, "none.txt")
        Assert.Equal({"File '" & Path.Combine(_local, "none.txt") & "' not found."}, mRun(lUpload))
        File.WriteAllText(Path.Combine(_local, "b1.txt"), "backup one")
        File.WriteAllText(Path.Combine(_local, "b2.txt"), "backup two")
        lTab.wTxtBackupUploadFileValue.Text = Path.Combine(_local, "b1.txt") & ";" & Path.Combine(_local, "b2.txt")
        lTab.wTxtBackupUploadNameValue.Text = "Klant"
        Dim lTexts As List(Of String) = mRun(lUpload, DialogResult.Yes)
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
        Using New EnvironmentVariables("STUB_CALLS", lCalls)
          Assert.Equal({"File Download is completed."}, mRun(lDownload))
        End Using
        Assert.True(mWaitFor(Function() File.Exists(lCalls)))
        Assert.Equal("explorer.exe " & Path.Combine(_local, "20210101-080000 - Andere"), File.ReadAllText(lCalls).Trim())
        Assert.Equal("backup two", File.ReadAllText(Path.Combine(_local, "20210101-080000 - Andere", "b2.txt")))
        Assert.False(File.Exists(Path.Combine(_local, "20210101-080000 - Andere.7z")))

        ' A damaged backup fails to extract, and that is shown.
        File.WriteAllText(Path.Combine(_server.pFolder, "In", "20220101-080000 - Kapot.7z"), "not an archive")
        Assert.Empty(mRun(AddressOf lTab.wBtnBackupDownloadFileRefresh.PerformClick))
        lTab.wCbbBackupDownloadFileValue.SelectedIndex = 1
        Assert.Equal({"Failed Downloading file."}, mRun(lDownload))

        ' An upload that the server refuses (here its folder is gone) is shown as failed, and the
        ' local backup is not offered for clean-up.
        Directory.Delete(Path.Combine(_server.pFolder, "In"), True)
        Assert.Equal({"Failed uploading file."}, mRun(lUpload))
      End Using
    Finally
      lFolder.mSetBright(Nothing)
    End Try
  End Sub
End Class

''' <summary>The FTP library's own calls (BRIGHT_Framework_Lib_Ftp.Ftp) against stubs/FtpServer on 127.0.0.1:2121.</summary>
Public Class FtpTests
  Implements IClassFixture(Of FtpTests.SServer)

  Public Class SServer
    Inherits StandInServer

    Public Sub New()
      Directory.CreateDirectory(Path.Combine(pFolder, "In"))
      File.WriteAllText(Path.Combine(pFolder, "In", "a.txt"), "hello a")
      mStart("FtpServer", 2121, $"--folder ""{pFolder}"" --seconds 600 --account ""127.0.0.1|tester:secret""")
    End Sub
  End Class

  Private ReadOnly _server As SServer
  Private ReadOnly _ftp As BRIGHT_Framework_Lib_Ftp.Ftp = New BRIGHT_Framework_Lib_Ftp.Ftp("ftp://127.0.0.1:2121/", "127.0.0.1|tester", "secret", True, False, False)

  Public Sub New(iServer As SServer)
    _server = iServer
  End Sub

  <Fact>
  Public Sub ListsSubfoldersWithSizesAndDates()
    ' The listing's clock has 12 hours and AM/PM: 03:30PM is 15:30, 12:10AM is 00:10.
    File.SetLastWriteTime(Path.Combine(_server.pFolder, "In", "a.txt"), New Date(2021, 3, 4, 15, 30, 0))
    Directory.SetLastWriteTime(Path.Combine(_server.pFolder, "In"), New Date(2021, 3, 4, 0, 10, 0))
    Dim lItems = _ftp.mGetFiles("/", True)
    Dim lFile = lItems.Single(Function(q) q.pPath = "/In/a.txt")
    Assert.Equal(7UL, lFile.pSize.Value)
    Assert.Equal(New Date(2021, 3, 4, 15, 30, 0), lFile.pDateTime)
    Assert.Equal(New Date(2021, 3, 4, 0, 10, 0), lItems.Single(Function(q) q.pPath = "/In").pDateTime)
    Assert.Equal(7, _ftp.mGetSize("/In/a.txt"))
  End Sub

  <Fact>
  Public Sub UploadsBytesAFileAndAStreamWithProgressAndMakesFolders()
    Assert.True(_ftp.mUpload("/In/b.txt", Text.Encoding.UTF8.GetBytes("hello b")))
    Assert.Equal("hello b", File.ReadAllText(Path.Combine(_server.pFolder, "In", "b.txt")))
    Dim lLocal As String = Path.Combine(_server.pFolder, "c-local.txt")
    File.WriteAllText(lLocal, "hello c")
    ' A file that another program has open for reading is uploaded too.
    Using lOpen As New FileStream(lLocal, FileMode.Open, FileAccess.Read, FileShare.Read)
      Assert.True(_ftp.mUpload("/In/c.txt", lLocal))
    End Using
    Assert.Equal("hello c", File.ReadAllText(Path.Combine(_server.pFolder, "In", "c.txt")))
    ' The stream upload reports its progress and makes the folders that are missing.
    Dim lStates As New List(Of Integer)
    AddHandler _ftp.eUploadStateChange, Sub(iPercentage, iSpeed, iFile, iReady) lStates.Add(If(iReady, -iPercentage, iPercentage))
    Assert.True(_ftp.mUpload("/New/Sub/d.txt", New MemoryStream(New Byte(4999) {})))
    Assert.Equal(5000, New FileInfo(Path.Combine(_server.pFolder, "New", "Sub", "d.txt")).Length)
    Assert.Equal({0, -100}, {lStates.First(), lStates.Last()})
    Assert.Contains(lStates, Function(q) q > 0 AndAlso q < 100)
    Assert.True(_ftp.mCreateDirectory("/X/Y/Z"))
    Assert.True(Directory.Exists(Path.Combine(_server.pFolder, "X", "Y", "Z")))
  End Sub

  <Fact>
  Public Sub ReportsMissingFilesAndAWrongPassword()
    ' A byte upload into a missing folder fails with 550: only the stream upload makes folders.
    Assert.False(_ftp.mUpload("/Missing/e.txt", Text.Encoding.UTF8.GetBytes("e")))
    Assert.Equal(Net.FtpStatusCode.ActionNotTakenFileUnavailable, CType(CType(_ftp.pLastException, Net.WebException).Response, Net.FtpWebResponse).StatusCode)
    Assert.Null(_ftp.mDownload("/In/none.txt"))
    ' A failed download leaves a local file of that name as it was.
    Dim lLocal As String = Path.Combine(_server.pFolder, "none-local.txt")
    File.WriteAllText(lLocal, "kept")
    _ftp.mDownload("/In/none.txt", lLocal)
    Assert.NotNull(_ftp.pLastException)
    Assert.Equal("kept", File.ReadAllText(lLocal))
    Dim lWrong As New BRIGHT_Framework_Lib_Ftp.Ftp("ftp://127.0.0.1:2121/", "127.0.0.1|tester", "wrong", True, False, False)
    Assert.Equal(Net.FtpStatusCode.NotLoggedIn, CType(CType(lWrong.pLastException, Net.WebException).Response, Net.FtpWebResponse).StatusCode)
  End Sub
End Class
