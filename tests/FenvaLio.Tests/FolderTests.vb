Imports System.IO
Imports System.Reflection
Imports FenvaLio.NLibrary.NControllers

''' <summary>
''' The program's folders and tools: /root: (J6), About (J43), Cleanup (J44), the (Update) link (J4),
''' copying and moving trees and 7-Zip through the shipped 7za.exe.
''' </summary>
Public Class FolderTests
  Implements IDisposable

  Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
  Private ReadOnly _folder As New Folder(Nothing)

  Public Sub New()
    Directory.CreateDirectory(_root)
    _folder.mSetBright(_root)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _folder.mSetBright(Nothing)
    Directory.Delete(_root, True)
  End Sub

  <Fact>
  Public Sub RootArgumentPutsEveryFolderUnderIt()
    Dim lPaths = {_folder.mGetSupport, _folder.mGetDownload, _folder.mGetExtract, _folder.mGetUpdate, _folder.mGetArchive, _folder.mGetBackup, _folder.mGetOcx, _folder.mGetShortcut}
    Assert.All(lPaths, Sub(iPath) Assert.True(iPath.StartsWith(_root & Path.DirectorySeparatorChar) AndAlso Directory.Exists(iPath), iPath))
    Assert.Equal(lPaths.Length, lPaths.Distinct().Count())
    Assert.False(mIsCleanupRequired())

    ' The program itself, given /root:, makes its folders there.
    Dim lRoot As String = Path.Combine(_root, "Other")
    Dim lInfo As New ProcessStartInfo("mono", $"""{GetType(Folder).Assembly.Location}"" /root:{lRoot}") With {.UseShellExecute = False}
    Using lProcess = Diagnostics.Process.Start(lInfo)
      Try
        Assert.True(mWaitFor(Function() Directory.Exists(Path.Combine(lRoot, "BRIGHT-Temp", "Download")), 30))
      Finally
        If Not lProcess.HasExited Then lProcess.Kill()
        lProcess.WaitForExit()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub AboutShowsVersionAndFoldersAndCopiesAPath()
    Using lForm As New Form(), lAbout As New NUserControls.About()
      lForm.Controls.Add(lAbout)
      lForm.Show()
      Application.DoEvents()
      Dim lExe As String = GetType(Folder).Assembly.Location
      Assert.Equal("v" & FileVersionInfo.GetVersionInfo(lExe).FileVersion, lAbout.wLblCurrentVersionValue.Text)
      Assert.Equal(lExe, lAbout.wLblInstallationLocationValue.Text)
      Assert.Equal(_folder.mGetDownload, lAbout.wLblDownloadLocationValue.Text)
      Assert.Equal(_folder.mGetExtract, lAbout.wLblExtractLocationValue.Text)
      Assert.Equal(_root, lAbout.wLblBrightLocationValue.Text)
      mInvoke(lAbout.wLblExtractLocationValue, "OnClick", EventArgs.Empty)
      Assert.Equal(_folder.mGetExtract, Clipboard.GetText())
    End Using
  End Sub

  <Fact>
  Public Sub CleanupArchivesOldFoldersOnYesAndKeepsThemOnNo()
    Dim lSupport As String = _folder.mGetSupport
    For Each lName In {"BRIGHT-Download", "BRIGHT-Downloads", "BRIGHT-Update", "BRIGHT-Font", "BRIGHT-Fonts"}
      Directory.CreateDirectory(Path.Combine(_root, lName, "Sub"))
      System.IO.File.WriteAllText(Path.Combine(_root, lName, "Sub", "old.txt"), lName)
    Next
    Directory.CreateDirectory(Path.Combine(lSupport, "Application"))
    System.IO.File.WriteAllText(Path.Combine(lSupport, "BRIGHT-Support.exe"), "")
    System.IO.File.WriteAllText(Path.Combine(lSupport, "stray.txt"), "")

    Assert.True(mIsCleanupRequired())
    Using lForm As New Form(), lCleanup As New NUserControls.Cleanup()
      lForm.Controls.Add(lCleanup)
      lForm.Show()
      Dim lButtons = {lCleanup.wBtnCleanupSupport, lCleanup.wBtnCleanupDownload, lCleanup.wBtnCleanupUpdate, lCleanup.wBtnCleanupFont}
      Assert.All(lButtons, Sub(iButton) Assert.True(iButton.Visible))

      Dim lTexts = mAnswer(AddressOf lCleanup.wBtnCleanupDownload.PerformClick, DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
      Assert.Equal("Cleaning up 'Download' folder is completed.", lTexts.Last())
      Assert.False(lCleanup.wBtnCleanupDownload.Visible)
      Dim lArchived = Directory.GetFiles(_folder.mGetArchive, "old.txt", SearchOption.AllDirectories).Select(Function(q) System.IO.File.ReadAllText(q)).OrderBy(Function(q) q)
      Assert.Equal({"BRIGHT-Download", "BRIGHT-Downloads"}, lArchived)
      Assert.False(Directory.Exists(Path.Combine(_root, "BRIGHT-Download")))

      mAnswer(AddressOf lCleanup.wBtnCleanupSupport.PerformClick, DialogResult.Yes, DialogResult.OK)
      Assert.False(lCleanup.wBtnCleanupSupport.Visible)
      Assert.Equal({"BRIGHT-Support.exe"}, Directory.GetFiles(lSupport).Select(Function(q) Path.GetFileName(q)))
      Assert.Single(Directory.GetFiles(_folder.mGetArchive, "stray.txt", SearchOption.AllDirectories))

      mAnswer(AddressOf lCleanup.wBtnCleanupUpdate.PerformClick, DialogResult.No, DialogResult.OK)
      Assert.True(lCleanup.wBtnCleanupUpdate.Visible)
      Assert.True(System.IO.File.Exists(Path.Combine(_root, "BRIGHT-Update", "Sub", "old.txt")))
    End Using
  End Sub

  <Fact>
  Public Sub UpdateLinkExtractsAndStartsTheUpdaterAndClosesElseFails()
    Using lForm As New Support()
      Assert.Equal({"Failed to update"}, mAnswer(Sub() mClickUpdate(lForm), DialogResult.OK))
      Assert.False(lForm.IsDisposed)
    End Using

    ' A 7z archive named like the self-extracting download, holding a stand-in updater that
    ' records where and how it was started.
    Dim lLog As String = Path.Combine(_root, "updater.log")
    Dim lUpdater As String = Path.Combine(_root, "BRIGHT-Support.exe")
    System.IO.File.WriteAllText(lUpdater, $"#!/bin/sh{vbLf}echo ""$PWD $*"" >> '{lLog}'{vbLf}")
    mRun("chmod", $"+x ""{lUpdater}""")
    mRun("7za", $"a -t7z ""{Path.Combine(_folder.mGetDownload, "BRIGHT-Support-Desktop.exe")}"" ""{lUpdater}""")
    Dim lApplication As String = Path.Combine(_folder.mGetSupport, "Application")
    Directory.CreateDirectory(lApplication)

    Using lForm As New Support()
      mClickUpdate(lForm)
      Assert.True(lForm.IsDisposed)
    End Using
    Assert.True(mWaitFor(Function() System.IO.File.Exists(lLog), 10))
    Assert.Equal($"{lApplication} /update /wait:{Diagnostics.Process.GetCurrentProcess().Id} /root:{_root}", System.IO.File.ReadAllText(lLog).Trim())
    Assert.True(System.IO.File.Exists(Path.Combine(_folder.mGetExtract, "BRIGHT-Support", "BRIGHT-Support.exe")))
  End Sub

  <Fact>
  Public Sub CopyAndMoveFollowOverwrite()
    Dim lSource As String = Path.Combine(_root, "Source")
    Dim lTarget As String = Path.Combine(_root, "Target")
    Directory.CreateDirectory(Path.Combine(lSource, "Sub"))
    Directory.CreateDirectory(lTarget)
    System.IO.File.WriteAllText(Path.Combine(lSource, "Sub", "a.txt"), "new")
    System.IO.File.WriteAllText(Path.Combine(lSource, "b.txt"), "b")
    Directory.CreateDirectory(Path.Combine(lTarget, "Sub"))
    System.IO.File.WriteAllText(Path.Combine(lTarget, "Sub", "a.txt"), "old")

    Assert.False(_folder.mCopy(lSource, lTarget, False))
    Assert.Equal("old", System.IO.File.ReadAllText(Path.Combine(lTarget, "Sub", "a.txt")))
    Assert.True(_folder.mCopy(lSource, lTarget, True))
    Assert.Equal("new", System.IO.File.ReadAllText(Path.Combine(lTarget, "Sub", "a.txt")))
    Assert.True(Directory.Exists(lSource))

    ' Moving a folder into its own parent (as Install does with BRIGHT-OCX) merges it there.
    Assert.True(_folder.mMove(lSource, _root, True))
    Assert.False(Directory.Exists(lSource))
    Assert.Equal("new", System.IO.File.ReadAllText(Path.Combine(_root, "Sub", "a.txt")))
    Assert.Equal("b", System.IO.File.ReadAllText(Path.Combine(_root, "b.txt")))
  End Sub

  <Fact>
  Public Sub CompressAndDecompressGoThroughTheShipped7za()
    Dim lFile As New NLibrary.NControllers.File(Nothing)
    Dim lSource As String = Path.Combine(_root, "Data")
    Directory.CreateDirectory(Path.Combine(lSource, "Sub"))
    System.IO.File.WriteAllText(Path.Combine(lSource, "Sub", "a.txt"), "content")
    Dim lArchive As String = Path.Combine(_root, "Data.7z")

    lFile.mCompress(lSource, lArchive, "se""cret")
    lFile.mDecompress(lArchive, Path.Combine(_root, "Wrong"), "other")
    Assert.False(System.IO.File.Exists(Path.Combine(_root, "Wrong", "Data", "Sub", "a.txt")))
    lFile.mDecompress(lArchive, Path.Combine(_root, "Out"), "se""cret")
    Assert.Equal("content", System.IO.File.ReadAllText(Path.Combine(_root, "Out", "Data", "Sub", "a.txt")))
  End Sub

#Region "Helpers"
  ''' <summary>What decides whether the main form shows the Cleanup tab (logging on in-process would start the Desktop tab's threads).</summary>
  Private Shared Function mIsCleanupRequired() As Boolean
    Using lForm As New Support()
      Return CBool(GetType(Support).GetMethod("mIsCleanupRequired", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lForm, Nothing))
    End Using
  End Function

  Private Shared Sub mClickUpdate(ByVal iForm As Support)
    mInvoke(iForm.wLbnVersionUpdate, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
  End Sub

  Private Shared Sub mInvoke(ByVal iControl As Control, ByVal iMethod As String, ByVal iArguments As EventArgs)
    iControl.GetType().GetMethod(iMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(iControl, {iArguments})
  End Sub

  ''' <summary>Runs iAction while answering each message box it shows (Mono shows them as forms) with the next answer; returns their texts.</summary>
  Private Shared Function mAnswer(ByVal iAction As Action, ByVal ParamArray iAnswers As DialogResult()) As List(Of String)
    Dim lTexts As New List(Of String)
    Dim lAnswers As New Queue(Of DialogResult)(iAnswers)
    Using lTimer As New Windows.Forms.Timer With {.Interval = 50}
      AddHandler lTimer.Tick, Sub()
                                For Each lBox In Application.OpenForms.Cast(Of Form)().Where(Function(q) q.GetType().Name = "MessageBoxForm" AndAlso q.Visible).ToList()
                                  lTexts.Add(CStr(lBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lBox)))
                                  lBox.DialogResult = If(lAnswers.Count > 0, lAnswers.Dequeue(), DialogResult.Cancel)
                                Next
                              End Sub
      lTimer.Start()
      iAction()
    End Using
    Assert.Empty(lAnswers)
    Return lTexts
  End Function

  Private Shared Function mWaitFor(ByVal iCondition As Func(Of Boolean), ByVal iSeconds As Integer) As Boolean
    Dim lEnd As Date = Date.Now.AddSeconds(iSeconds)
    While Not iCondition() AndAlso Date.Now < lEnd
      Threading.Thread.Sleep(200)
    End While
    Return iCondition()
  End Function

  Private Shared Sub mRun(ByVal iFile As String, ByVal iArguments As String)
    Using lProcess = Diagnostics.Process.Start(New ProcessStartInfo(iFile, iArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
      lProcess.StandardOutput.ReadToEnd()
      lProcess.WaitForExit()
      Assert.Equal(0, lProcess.ExitCode)
    End Using
  End Sub
#End Region

End Class
