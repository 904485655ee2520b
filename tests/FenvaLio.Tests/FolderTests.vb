Imports System.IO
Imports FenvaLio.NLibrary.NControllers

''' <summary>
''' The program's folders: /root: (J6), About (J43), Cleanup (J44) and the (Update) link (J4).
''' </summary>
Public Class FolderTests
  Implements IDisposable

  ''' <summary>
  ''' Each test gets its own instance, so each runs with a fresh temporary root that Dispose
  ''' deletes.
  ''' </summary>
  Private ReadOnly _root As String = mCreateTempFolder("folder-")
  Private ReadOnly _folder As New Folder(Nothing)

  Public Sub New()
    ' Setting the root here makes the download, extract, support and archive paths derive from it;
    ' About shows the same root, so the setting reaches the rest of the program.
    _folder.mSetBright(_root)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' The root is reset before the folder is deleted so that later tests do not inherit a path
    ' that no longer exists.
    _folder.mSetBright(Nothing)
    Directory.Delete(_root, True)
  End Sub

  <Fact>
  Public Sub RootArgumentPutsEveryFolderUnderIt()
    ' A fresh root holds no old folders, so no cleanup is needed.
    Assert.False(mIsCleanupRequired())

    ' The program itself, given /root:, makes its folders there.
    Dim lRoot As String = Path.Combine(_root, "Other")
    ' The program's own assembly is started as a separate process under mono with /root: pointing
    ' at a folder that does not exist yet.
    Dim lInfo As New ProcessStartInfo("mono", $"""{GetType(Folder).Assembly.Location}"" /root:{lRoot}") With {.UseShellExecute = False}
    Using lProcess = Diagnostics.Process.Start(lInfo)
      Try
        Assert.True(mWaitFor(Function() Directory.Exists(Path.Combine(lRoot, "BRIGHT-Temp", "Download"))))
      Finally
        ' The started program keeps running, so it is killed and then awaited before Using
        ' disposes the process.
        If Not lProcess.HasExited Then lProcess.Kill()
        lProcess.WaitForExit()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub AboutShowsVersionAndFoldersAndCopiesAPath()
    Dim lAbout As New NUserControls.About()
    Using lForm As Form = mShowOnForm(lAbout)
      ' Pending messages are processed first so that the labels hold what the control sets when it
      ' loads.
      Application.DoEvents()
      Dim lExe As String = GetType(Folder).Assembly.Location
      Assert.Equal("v" & FileVersionInfo.GetVersionInfo(lExe).FileVersion, lAbout.wLblCurrentVersionValue.Text)
      Assert.Equal(lExe, lAbout.wLblInstallationLocationValue.Text)
      Assert.Equal(_folder.mGetDownload, lAbout.wLblDownloadLocationValue.Text)
      Assert.Equal(_folder.mGetExtract, lAbout.wLblExtractLocationValue.Text)
      Assert.Equal(_root, lAbout.wLblBrightLocationValue.Text)
      ' OnClick is protected, so it is called through reflection; a click copies the label's path
      ' to the clipboard.
      mCallNonPublic(lAbout.wLblExtractLocationValue, "OnClick", EventArgs.Empty)
      Assert.Equal(_folder.mGetExtract, Clipboard.GetText())
    End Using
  End Sub

  <Fact>
  Public Sub CleanupArchivesOldFoldersOnYesAndKeepsThemOnNo()
    Dim lSupport As String = _folder.mGetSupport
    ' Each old folder's file holds that folder's own name, so the archived copies show which
    ' folder each one came from.
    For Each lName In {"BRIGHT-Download", "BRIGHT-Downloads", "BRIGHT-Update", "BRIGHT-Font", "BRIGHT-Fonts"}
      Directory.CreateDirectory(Path.Combine(_root, lName, "Sub"))
      System.IO.File.WriteAllText(Path.Combine(_root, lName, "Sub", "old.txt"), lName)
    Next
    Directory.CreateDirectory(Path.Combine(lSupport, "Application"))
    System.IO.File.WriteAllText(Path.Combine(lSupport, "BRIGHT-Support.exe"), "")
    System.IO.File.WriteAllText(Path.Combine(lSupport, "stray.txt"), "")

    Assert.True(mIsCleanupRequired())
    Dim lCleanup As New NUserControls.Cleanup()
    Using lForm As Form = mShowOnForm(lCleanup)
      Dim lButtons = {lCleanup.wBtnCleanupSupport, lCleanup.wBtnCleanupDownload, lCleanup.wBtnCleanupUpdate, lCleanup.wBtnCleanupFont}
      Assert.All(lButtons, Sub(iButton) Assert.True(iButton.Visible))

      ' Download cleanup asks two questions, answered Yes twice, then reports completion with OK;
      ' both the Download and Downloads folders go to the archive.
      Dim lTexts = mAnswerMessageBoxes(AddressOf lCleanup.wBtnCleanupDownload.PerformClick, DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
      Assert.Equal("Cleaning up 'Download' folder is completed.", lTexts.Last())
      Assert.False(lCleanup.wBtnCleanupDownload.Visible)
      Dim lArchived = Directory.GetFiles(_folder.mGetArchive, "old.txt", SearchOption.AllDirectories).Select(Function(q) System.IO.File.ReadAllText(q)).OrderBy(Function(q) q)
      Assert.Equal({"BRIGHT-Download", "BRIGHT-Downloads"}, lArchived)
      Assert.False(Directory.Exists(Path.Combine(_root, "BRIGHT-Download")))

      ' Support cleanup keeps only the updater executable among its files; stray.txt goes to the
      ' archive, and Application is a folder that GetFiles does not list.
      mAnswerMessageBoxes(AddressOf lCleanup.wBtnCleanupSupport.PerformClick, DialogResult.Yes, DialogResult.OK)
      Assert.False(lCleanup.wBtnCleanupSupport.Visible)
      Assert.Equal({"BRIGHT-Support.exe"}, Directory.GetFiles(lSupport).Select(Function(q) Path.GetFileName(q)))
      Assert.Single(Directory.GetFiles(_folder.mGetArchive, "stray.txt", SearchOption.AllDirectories))

      ' Answering No leaves the Update folder in place and keeps its button visible.
      mAnswerMessageBoxes(AddressOf lCleanup.wBtnCleanupUpdate.PerformClick, DialogResult.No, DialogResult.OK)
      Assert.True(lCleanup.wBtnCleanupUpdate.Visible)
      Assert.True(System.IO.File.Exists(Path.Combine(_root, "BRIGHT-Update", "Sub", "old.txt")))
    End Using
  End Sub

  <Fact>
  Public Sub UpdateLinkExtractsAndStartsTheUpdaterAndClosesElseFails()
    ' With no support service running the update fails and the form stays open.
    Using lForm As New Support()
      Assert.Equal({"Failed to update"}, mAnswerMessageBoxes(Sub() mClickUpdate(lForm), DialogResult.OK))
      Assert.False(lForm.IsDisposed)
    End Using

    ' A 7z archive named like the self-extracting download, holding a stand-in updater that
    ' records where and how it was started. The support service has it; the Download folder still
    ' holds an older one, from before the service got it.
    Dim lLog As String = Path.Combine(_root, "updater.log")
    Dim lUpdater As String = Path.Combine(_root, "BRIGHT-Support.exe")
    Dim lArchive As String = Path.Combine(_root, "update.7z")
    ' The same script path is written twice: update.7z keeps the version that logs its working
    ' folder and arguments, while the older copy in Download logs "old", so the log tells which
    ' archive was run.
    mWriteExecutableScript(lUpdater, $"echo ""$PWD $*"" >> '{lLog}'")
    mRunProgram("7za", $"a -t7z ""{lArchive}"" ""{lUpdater}""")
    mWriteExecutableScript(lUpdater, $"echo old >> '{lLog}'")
    mRunProgram("7za", $"a -t7z ""{Path.Combine(_folder.mGetDownload, "BRIGHT-Support-Desktop.exe")}"" ""{lUpdater}""")
    ' Application under the support folder is expected to be the updater's working folder ($PWD in
    ' the log).
    Dim lApplication As String = Path.Combine(_folder.mGetSupport, "Application")
    Directory.CreateDirectory(lApplication)

    Using lServer As New SupportStandIn, lForm As New Support()
      lServer.mServe("BRIGHT-Support-Desktop.exe", System.IO.File.ReadAllBytes(lArchive))
      mClickUpdate(lForm)
      ' A disposed form shows that the form closed after starting the updater.
      Assert.True(lForm.IsDisposed)
    End Using
    ' The updater runs on its own, so the log is awaited.
    Assert.True(mWaitFor(Function() System.IO.File.Exists(lLog)))
    ' /wait: carries this test process's id, because the form runs in-process.
    Assert.Equal($"{lApplication} /update /wait:{Diagnostics.Process.GetCurrentProcess().Id} /root:{_root}", System.IO.File.ReadAllText(lLog).Trim())
    Assert.True(System.IO.File.Exists(Path.Combine(_folder.mGetExtract, "BRIGHT-Support", "BRIGHT-Support.exe")))
  End Sub

#Region "Helpers"
  ''' <summary>What decides whether the main form shows the Cleanup tab (logging on in-process would start the Desktop tab's threads).</summary>
  Private Shared Function mIsCleanupRequired() As Boolean
    Using lForm As New Support()
      ' mIsCleanupRequired is private, so it is called through reflection.
      Return CBool(mCallNonPublic(lForm, "mIsCleanupRequired"))
    End Using
  End Function

  Private Shared Sub mClickUpdate(ByVal iForm As Support)
    ' The link click is raised directly with event args that name no link.
    mCallNonPublic(iForm.wLbnVersionUpdate, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
  End Sub
#End Region

End Class
