Imports System.IO
Imports BRIGHT_Framework_Lib_Services.NServices
Imports BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums
Imports FolderController = FenvaLio.NLibrary.NControllers.Folder
Imports LoginController = FenvaLio.NLibrary.NControllers.Login
Imports SupportController = FenvaLio.NLibrary.NControllers.Support

''' <summary>J2, J3, J12, J42, J45 and the download rules of NBSSupport.Service, against the support stand-in.</summary>
Public Class SupportServiceTests
  Implements IClassFixture(Of SupportStandIn), IDisposable

  ''' <summary>
  ''' xUnit shares one SupportStandIn across every test of this class, so its files and URL setting
  ''' outlive each test.
  ''' </summary>
  Private ReadOnly _server As SupportStandIn
  ''' <summary>
  ''' xUnit builds a new instance for each test, so each test gets its own new folder, and Dispose
  ''' deletes it.
  ''' </summary>
  Private ReadOnly _local As String = mCreateTempFolder("support-local-")

  Public Sub New(iServer As SupportStandIn)
    _server = iServer
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.Delete(_local, True)
  End Sub

  <Fact>
  Public Sub J2_LoginTabAcceptsOnlyTheServicePassword()
    Using lForm As New FenvaLio.Support()
      lForm.Show()
      Try
        Assert.False(New LoginController(lForm).mIsValidPassword("wrong"))
        ' Index 1 is the Login tab, since the tabs are Remote and Login in that order.
        lForm.wTbcDefault.SelectedIndex = 1
        Application.DoEvents()
        Dim lLogin = lForm.wTbcDefault.SelectedTab.Controls.OfType(Of FenvaLio.NUserControls.Login)().Single()
        lForm.ActiveControl = lLogin.wTxtLoginPassword
        lLogin.wTxtLoginPassword.Text = _server.pPassword
        lLogin.wBtnLoginExecute.PerformClick()
        Assert.True(lForm.pLoggedOn)
        ' A successful logon also resizes the form to 1000 by 750.
        Assert.Equal(New Size(1000, 750), lForm.Size)
      Finally
        mCloseWhenIdle(lForm)
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub J3_UpdateCheckShowsBlueUntilTheDownloadedExeAndZipAreTheInstalledOnes()
    _server.mServe("BRIGHT-Support-Desktop.exe", File.ReadAllBytes(_server.pExe))
    _server.mServe("BRIGHT-Support-Desktop.zip", {4, 5})
    Dim lFolder As New FolderController(Nothing)
    ' Points the program's local folders under _local. The Finally block resets them to Nothing so
    ' later tests get the default folders again.
    lFolder.mSetBright(_local)
    Try
      ' The zip's MD5 is the installed one; the exe is not installed yet.
      Directory.CreateDirectory(Path.Combine(lFolder.mGetSupport(), "Application"))
      ' BitConverter gives the MD5 bytes as dash-separated hex pairs; removing the dashes gives 32
      ' uppercase hex digits.
      Dim lMd5 As String = BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(New Byte() {4, 5})).Replace("-", "")
      File.WriteAllText(Path.Combine(lFolder.mGetSupport(), "Application", "Version.md5"), lMd5)
      ' The link stays blue while the local exe is missing, even though the zip's hash matches.
      ' The check still downloads the zip, which the next line verifies.
      Assert.Equal(Color.Blue, mUpdateLinkColor())
      Assert.Equal({4, 5}, File.ReadAllBytes(Path.Combine(lFolder.mGetDownload(), "BRIGHT-Support-Desktop.zip")))
      File.Copy(_server.pExe, Path.Combine(lFolder.mGetSupport(), "BRIGHT-Support.exe"))
      ' Once the local exe has the same bytes as the served one, the link turns gray.
      Assert.Equal(Color.Gray, mUpdateLinkColor())
    Finally
      lFolder.mSetBright(Nothing)
    End Try
  End Sub

  ''' <summary>The colour of the "(Update)" link once the update check of a new main form has ended.</summary>
  Private Shared Function mUpdateLinkColor() As Color
    Using lForm As New FenvaLio.Support()
      lForm.Show()
      Try
        Assert.True(mWaitForIdle(lForm))
        Assert.True(lForm.wLbnVersionUpdate.Visible)
        Return lForm.wLbnVersionUpdate.LinkColor
      Finally
        mCloseWhenIdle(lForm)
      End Try
    End Using
  End Function

  <Fact>
  Public Sub DownloadStatesFollowTheRules()
    ' Serves ten bytes, so a chunk size of 4 needs three chunks.
    Dim lOnline = _server.mServe("Chunked.bin", Text.Encoding.ASCII.GetBytes("0123456789"))
    Dim lPath = Path.Combine(_local, "Chunked.bin")
    Dim lService = New SupportController(Nothing).mGetService()
    Dim lStates As New List(Of String)
    Dim lCallback As NBSSupport.Service.dDownloadFileCallback = Sub(iState, iOffset, iSize) lStates.Add($"{iState} {iOffset}/{iSize}")

    Assert.Equal(EDownloadState.SUCCESS, lService.mDownloadFile(lPath, lOnline, 4, lCallback))
    ' Traced: CHECKING is reported with 0/0, then one UPDATING per chunk at offsets 4, 8 and 10
    ' (chunks of 4, 4 and 2), then SUCCESS at 10/10.
    Assert.Equal({"CHECKING 0/0", "UPDATING 4/10", "UPDATING 8/10", "UPDATING 10/10", "SUCCESS 10/10"}, lStates)
    Assert.Equal("0123456789", File.ReadAllText(lPath))

    lStates.Clear()
    ' The same file is already local, so only CHECKING and SKIPPED are reported. The online path
    ' also works with forward slashes.
    Assert.Equal(EDownloadState.SKIPPED, lService.mDownloadFile(lPath, lOnline.Replace("\", "/"), 4, lCallback))
    Assert.Equal({"CHECKING 0/0", "SKIPPED 10/10"}, lStates)

    ' A name the service does not have gives NOT_FOUND, and a Nothing callback is accepted.
    Assert.Equal(EDownloadState.NOT_FOUND, lService.mDownloadFile(lPath, "BRIGHT-Support\Downloads\Missing.bin", 4, Nothing))
    ' Nothing listens on pPort + 1, so the download fails, and the test checks that no .part file
    ' is left behind.
    lService.mSetUrl($"http://127.0.0.1:{SupportStandIn.pPort + 1}/Index.svc")
    Assert.Equal(EDownloadState.FAILED, lService.mDownloadFile(Path.Combine(_local, "Failed.bin"), lOnline, 4, Nothing))
    Assert.False(File.Exists(Path.Combine(_local, "Failed.bin.part")))
  End Sub

  <Fact>
  Public Sub J12_RequirementShowsTheSupportServiceAndTheScreensOf1280x1024()
    Dim lPanel As New FenvaLio.NUserControls.NDesktop.Requirement()
    Using lForm As Form = mShowOnForm(lPanel)
      Dim lService As Label = lPanel.wLblSystemRequirementSupportServiceValue
      Dim lResolution As Label = lPanel.wLblSystemRequirementResolutionValue
      ' Both rows are awaited, so that no thread of the panel outlives the form.
      Dim lLoaded As Func(Of Boolean) = Function() {lService, lResolution}.All(Function(q) q.Text <> "-" AndAlso q.Text <> "Loading..")
      mWaitFor(lLoaded)
      Assert.Equal("available", lService.Text)
      Dim lOk As Integer = Screen.AllScreens.Count(Function(q) q.Bounds.Width >= 1280 AndAlso q.Bounds.Height >= 1024)
      Assert.Equal(lOk & "/" & Screen.AllScreens.Length & " screens", lResolution.Text)
      ' Example: with a 1366x768 screen and a 1920x1200 screen, one of two qualifies, so the label
      ' reads "1/2 screens" in DarkOrange; zero qualifying screens gives DarkRed and all of them
      ' give Black.
      Assert.Equal(If(lOk = 0, Color.DarkRed, If(lOk < Screen.AllScreens.Length, Color.DarkOrange, Color.Black)), lResolution.ForeColor)

      ' Points the shared setting at a port where nothing listens, so Refresh reports
      ' "unavailable". The Finally block restores the setting, since the fixture serves the later
      ' tests too.
      _server.mSetUrl($"http://127.0.0.1:{SupportStandIn.pPort + 1}/Index.svc")
      Try
        lPanel.wBtnSystemRequirementRefresh.PerformClick()
        mWaitFor(Function() lService.Text = "unavailable" AndAlso lLoaded())
      Finally
        _server.mSetUrl($"http://127.0.0.1:{SupportStandIn.pPort}/Index.svc")
      End Try
      Assert.Equal(Color.DarkRed, lService.ForeColor)
    End Using
  End Sub

  <Fact>
  Public Sub J42_RemoteProgramIsFetchedAndStarted()
    ' Places the program's own exe in the served downloads under the name that mExecute fetches.
    File.Copy(_server.pExe, Path.Combine(_server.pFolder, "BRIGHT-Support", "Downloads", "TeamViewer.exe"), True)
    Dim lFolder As New FolderController(Nothing)
    lFolder.mSetBright(_local)
    Try
      Dim lSupport As New SupportController(Nothing)
      Dim lStates As New List(Of String)
      AddHandler lSupport.eStateChange, Sub(iPercentage, iState) lStates.Add($"{iPercentage} {iState}")
      lSupport.mExecute()
      ' The test takes the .log file beside the downloaded program as the sign that it was
      ' started.
      Assert.True(mWaitFor(Function() File.Exists(Path.Combine(lFolder.mGetDownload(), "TeamViewer.exe.log"))))
      Assert.Equal("100 Gereed..", lStates.Last())
    Finally
      lFolder.mSetBright(Nothing)
    End Try
  End Sub

  <Fact>
  Public Sub J45_DownloadPanelShowsFinishedAndFailed()
    Dim lOnline = _server.mServe("Panel.bin", {7, 8, 9})
    Using lForm As New FenvaLio.Support()
      lForm.Show()
      Try
        lForm.pDownload.mAdd(lOnline, Path.Combine(_local, "Panel.bin"))
        lForm.pDownload.mAdd("BRIGHT-Support\Downloads\Missing.bin", Path.Combine(_local, "Missing.bin"))
        ' The first Label of each entry's panel holds its state text.
        Dim lStates = Function() lForm.pDownload.wPnlHolder.Controls.Cast(Of Panel)().Select(Function(q) q.Controls.OfType(Of Label)().First()).ToArray()
        Assert.True(mWaitFor(Function() lStates().All(Function(q) q.Text = "Finished.." OrElse q.Text = "Failed..")))
        ' ToDictionary needs the two texts to differ, so this also checks that one entry finished
        ' and one failed.
        Dim lColors = lStates().ToDictionary(Function(q) q.Text, Function(q) q.Parent.ForeColor)
        Assert.Equal(Color.DarkGreen, lColors("Finished.."))
        Assert.Equal(Color.DarkRed, lColors("Failed.."))
        ' Both entries count as ready, and one of them failed.
        Assert.Equal("Download status (2/2 ready - 1 failed)", lForm.pDownload.wLblHeader.Text)
        Assert.Equal({7, 8, 9}, File.ReadAllBytes(Path.Combine(_local, "Panel.bin")))
      Finally
        mCloseWhenIdle(lForm)
      End Try
    End Using
  End Sub

End Class
