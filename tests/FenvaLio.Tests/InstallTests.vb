Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports FolderController = FenvaLio.NLibrary.NControllers.Folder

''' <summary>
''' The Install tab (J25-J30) on a main form, fetching through the support service stand-in
''' (SupportStandIn). The programs that the tab starts are copies of stubs/bin/record-call, which note
''' their calls in STUB_CALLS, or, where a download drops the executable bit, of SupportService.exe,
''' which notes them in &lt;its path&gt;.log.
''' </summary>
Public Class InstallTests
  Implements IClassFixture(Of SupportStandIn)
  Implements IDisposable

  Private ReadOnly _server As SupportStandIn
  ''' <summary>
  ''' Each test instance gets its own temporary folder, used as the BRIGHT folder, the zip staging
  ''' area and the call log location. Dispose deletes it recursively.
  ''' </summary>
  Private ReadOnly _root As String = mCreateTempFolder("install-")
  Private ReadOnly _calls As String = Path.Combine(_root, "calls.log")
  ''' <summary>
  ''' This is set for the life of the instance: copies of the recorder write to _calls, and the
  ''' stubs' Windows folder comes before the existing PATH, so its programs are found ahead of
  ''' same-named ones. Dispose disposes it.
  ''' </summary>
  Private ReadOnly _variables As New EnvironmentVariables("STUB_CALLS", _calls, "PATH", Path.Combine(pStubsFolder, "Windows") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
  ''' <summary>
  ''' The UI culture is captured at construction so that J25's switch to nl-NL can be put back in
  ''' Dispose.
  ''' </summary>
  Private ReadOnly _culture As CultureInfo = Thread.CurrentThread.CurrentUICulture
  ''' <summary>
  ''' mOpen sets this. It stays Nothing in a test that never opens the tab, which is why Dispose
  ''' checks it.
  ''' </summary>
  Private _form As FenvaLio.Support

  ''' <summary>
  ''' xUnit creates one SupportStandIn for the whole class and passes it to each test instance, so
  ''' files served under its folder are shared by all tests here.
  ''' </summary>
  Public Sub New(iServer As SupportStandIn)
    _server = iServer
  End Sub

  ''' <summary>
  ''' The form is closed and disposed first, then the environment, culture and BRIGHT folder setting
  ''' are reset, and the folder the form used is deleted last.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    If _form IsNot Nothing Then
      mCloseWhenIdle(_form)
      _form.Dispose()
    End If
    _variables.Dispose()
    Thread.CurrentThread.CurrentUICulture = _culture
    ' Calling mSetBright with Nothing undoes the BRIGHT folder that mOpen set, so later tests do
    ' not inherit this instance's temp folder.
    Call New FolderController(Nothing).mSetBright(Nothing)
    Directory.Delete(_root, True)
  End Sub

#Region "Helpers"
  ''' <summary>The Install tab on a shown main form (_form, closed once idle when the test ends) whose BRIGHT folder is the test's own.</summary>
  Private Function mOpen() As FenvaLio.NUserControls.Install
    _form = New FenvaLio.Support()
    ' The BRIGHT folder is set before the Install control exists, so the fields the control fills
    ' from it, such as the BRIGHT-Net folder checked in J29, point into _root.
    Call New FolderController(_form).mSetBright(_root)
    _form.Show()
    Dim lInstall As New FenvaLio.NUserControls.Install With {.Dock = DockStyle.Fill}
    _form.Controls.Add(lInstall)
    lInstall.BringToFront()
    ' Pending messages are pumped so the control's load handling has run before the test reads its
    ' fields.
    Application.DoEvents()
    Return lInstall
  End Function

  Private Function mServed(iOnline As String) As String
    ' An online path such as "/A/b.zip" is mapped into the server folder. The leading slash is
    ' dropped because a rooted second argument would make Path.Combine discard the folder. The
    ' parent folder is created so callers can write straight away.
    Dim lPath As String = Path.Combine(_server.pFolder, iOnline.TrimStart("/"c))
    Directory.CreateDirectory(Path.GetDirectoryName(lPath))
    Return lPath
  End Function

  ''' <summary>Serves at iOnline a zip made by 7za (which keeps the executable bit): name in the zip -> file.</summary>
  Private Sub mServeZip(iOnline As String, iFiles As IDictionary(Of String, String))
    ' A new staging folder is used for each zip, so two zips served in one test never mix their
    ' files.
    Dim lFolder As String = Path.Combine(_root, "zip-" & Guid.NewGuid().ToString("N"))
    For Each lFile In iFiles
      ' Keys may name subfolders (e.g. "BRIGHT-OCX/A.bat"), so each file's own parent folder is
      ' created before the copy.
      Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(lFolder, lFile.Key)))
      File.Copy(lFile.Value, Path.Combine(lFolder, lFile.Key))
    Next
    ' The zip tool runs inside the staging folder and archives ".", so the entry names in the zip
    ' are exactly the dictionary keys.
    mRunProgram("7za", $"a -tzip ""{mServed(iOnline)}"" .", lFolder)
  End Sub

  Private ReadOnly Property pRecorder As String
    Get
      Return Path.Combine(pStubsFolder, "bin", "record-call")
    End Get
  End Property

  Private Function mCalls() As String()
    ' Lines are trimmed before comparison. An absent log gives an empty array, so polling through
    ' mWaitFor before any call just yields False.
    Return If(File.Exists(_calls), File.ReadAllLines(_calls).Select(Function(q) q.Trim()).ToArray(), {})
  End Function

  ''' <summary>Sets the value iName of HKLM\iKey\iSub; gives iKey when it was not there before (for mDrop), else Nothing.</summary>
  Private Shared Function mSet(iKey As String, iSub As String, iName As String, iValue As String) As String
    ' Whether iKey is new must be decided before CreateSubKey, because that call creates iKey too;
    ' checking afterwards would always find it present.
    Dim lNew As Boolean
    Using lKey As RegistryKey = Registry.LocalMachine.OpenSubKey(iKey)
      lNew = lKey Is Nothing
    End Using
    Using lKey As RegistryKey = Registry.LocalMachine.CreateSubKey(iKey & "\" & iSub)
      lKey.SetValue(iName, iValue)
    End Using
    ' Only a key that this call created is returned, so mDrop never removes a key that existed
    ' before the test.
    Return If(lNew, iKey, Nothing)
  End Function

  Private Shared Sub mDrop(ParamArray iKeys As String())
    ' Nothing entries come from mSet for keys that already existed and are skipped. With False,
    ' DeleteSubKeyTree does not throw when the key is already gone.
    For Each lKey In iKeys.Where(Function(q) q IsNot Nothing)
      Registry.LocalMachine.DeleteSubKeyTree(lKey, False)
    Next
  End Sub
#End Region

  <Fact>
  Public Sub J25_OfficeRuntimeIsChosenDownloadedAndInstalled()
    Const lClickToRun As String = "SOFTWARE\Microsoft\Office\ClickToRun"
    ' Both values share one parent key. If the parent is missing, only the first mSet reports it
    ' as new, the second returns Nothing, and mDrop removes the whole tree once. If the parent
    ' existed, nothing is dropped.
    Dim lKeys As String() = {mSet(lClickToRun, "REGISTRY\MACHINE\Software\Microsoft\Office\16.0\Access\InstallRoot", "Path", "/opt/office16"),
                             mSet(lClickToRun, "Configuration", "ProductReleaseIds", "O365ProPlusRetail")}
    Dim lInstaller As String = mServed("/BS-Installatie-Tools/Runtime365NL/setupaccessruntimeretail.x86.nl-nl_.exe")
    ' The installer is a copy of the support executable. It notes its call in <its path>.log,
    ' which is what the log check below looks for in the download folder.
    File.Copy(_server.pExe, lInstaller)
    ' The nl-NL UI culture is what the test expects to preselect "365 NL". Dispose restores the
    ' captured culture.
    Thread.CurrentThread.CurrentUICulture = New CultureInfo("nl-NL")
    Try
      Dim lInstall = mOpen()
      Assert.Equal(9, lInstall.wLstInstallOfficeLanguage.Items.Count)
      Assert.Equal("365 NL", lInstall.wLstInstallOfficeLanguage.SelectedItem)
      ' Install stays disabled until a download has finished.
      Assert.False(lInstall.wBtnInstallOfficeNavigationInstall.Enabled)

      ' Clearing the selection first checks the validation message; the selection is then restored
      ' for the real download.
      lInstall.wLstInstallOfficeLanguage.SelectedIndex = -1
      Assert.Equal({"Language is required."}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOfficeNavigationDownload.PerformClick))
      lInstall.wLstInstallOfficeLanguage.SelectedItem = "365 NL"

      Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOfficeNavigationDownload.PerformClick))
      ' The download completes asynchronously, so the test polls until Install is enabled.
      Assert.True(mWaitFor(Function() lInstall.wBtnInstallOfficeNavigationInstall.Enabled))
      Dim lTexts = mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOfficeNavigationInstall.PerformClick)
      ' Two messages are expected: the existing installation found through the registry values set
      ' above, then the prompt shown once the installer has been started.
      Assert.Equal(2, lTexts.Count)
      Assert.Matches("^Office 365 \(X(86|64)\) already installed\.", lTexts(0))
      Assert.StartsWith("If the installation of 'setupaccessruntimeretail.x86.nl-nl_.exe' is completed", lTexts(1))
      Dim lLog = Path.Combine(New FolderController(_form).mGetDownload(), "setupaccessruntimeretail.x86.nl-nl_.exe.log")
      Assert.True(File.Exists(lLog))
    Finally
      ' This runs even when an assertion fails, so registry keys created here never leak into
      ' other tests.
      mDrop(lKeys)
    End Try
  End Sub

  <Fact>
  Public Sub J26_ToolIsDownloadedIntoTheUpdateFolderAndStarted()
    ' The zip holds the recorder under the tool's executable name, so starting the tool writes
    ' that name to the call log.
    mServeZip("/BRIGHT-Update/BRIGHT-AccessUpdater.zip", New Dictionary(Of String, String) From {{"BRIGHT-AccessUpdater.exe", pRecorder}})
    Dim lInstall = mOpen()
    ' The test relies on index 1 being the tool whose zip is served above.
    lInstall.wLstInstallToolTool.SelectedIndex = 1
    Assert.False(lInstall.wBtnInstallToolsNavigationStart.Enabled)
    Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallToolsNavigationDownload.PerformClick))
    Assert.True(mWaitFor(Function() lInstall.wBtnInstallToolsNavigationStart.Enabled))
    ' The download is expected in the update folder rather than the download folder.
    Assert.True(File.Exists(Path.Combine(New FolderController(_form).mGetUpdate(), "BRIGHT-AccessUpdater.exe")))
    Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallToolsNavigationStart.PerformClick))
    ' The log line must be exactly the program name, with no arguments, because Contains compares
    ' whole trimmed lines.
    Assert.True(mWaitFor(Function() mCalls().Contains("BRIGHT-AccessUpdater.exe")))
  End Sub

  <Fact>
  Public Sub J27_FontsAreListedAndInstalledOrFailed()
    ' Any TrueType file under the system font folder serves as the valid font; First throws if
    ' there is none.
    Dim lSource As String = Directory.GetFiles("/usr/share/fonts", "*.ttf", SearchOption.AllDirectories).First()
    Dim lBroken As String = Path.Combine(_root, "Broken.ttf")
    ' Four bytes that are no font, so installing Broken.ttf fails.
    File.WriteAllBytes(lBroken, {0, 1, 2, 3})
    ' Read.me is expected to be left out of the list, which then shows only the two .ttf files.
    mServeZip("/BS-Installatie-Tools/BRIGHT-Tools/Fonts/Fonts.zip", New Dictionary(Of String, String) From {{"Sans.ttf", lSource}, {"Broken.ttf", lBroken}, {"Read.me", lBroken}})
    ' Fonts are copied into <SystemRoot>\Fonts, and SystemRoot points at _root below, so the
    ' target folder must exist inside the test folder.
    Directory.CreateDirectory(Path.Combine(_root, "Fonts"))
    Const lFonts As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts"
    Using lSystemRoot As New EnvironmentVariables("SystemRoot", _root)
      Dim lInstall = mOpen()
      Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallFontNavigationDownload.PerformClick))
      Assert.True(mWaitFor(Function() lInstall.wLstInstallFontFile.Items.Count = 2))
      Assert.Equal({"Broken.ttf", "Sans.ttf"}, lInstall.wLstInstallFontFile.Items.Cast(Of Object)().Select(Function(q) q.ToString()).ToArray())
      Assert.Equal({"No item selected"}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallFontNavigationInstall.PerformClick))

      ' The list's protected OnMouseDown is called directly with a right button. The asserts show
      ' that each call toggles between selecting all items and selecting none.
      Dim lRightClick = Sub() mCallNonPublic(lInstall.wLstInstallFontFile, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
      lRightClick()
      Assert.Equal(2, lInstall.wLstInstallFontFile.SelectedItems.Count)
      lRightClick()
      Assert.Equal(0, lInstall.wLstInstallFontFile.SelectedItems.Count)
      ' A third right click selects both fonts again for the install.
      lRightClick()

      ' Failures come first, then successes, each under its heading, separated by a blank line.
      Assert.Equal({"Items failed:" & vbCrLf & "Broken.ttf" & vbCrLf & vbCrLf & "Items installed:" & vbCrLf & "Sans.ttf"}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallFontNavigationInstall.PerformClick))
      Assert.True(File.Exists(Path.Combine(_root, "Fonts", "Sans.ttf")))
      ' The install registers the font under HKLM. That value is found by its data and deleted,
      ' since no mDrop covers it.
      Using lKey As RegistryKey = Registry.LocalMachine.OpenSubKey(lFonts, True)
        Dim lName As String = lKey.GetValueNames().Single(Function(q) CStr(lKey.GetValue(q)) = "Sans.ttf")
        lKey.DeleteValue(lName)
      End Using
    End Using
  End Sub

  <Fact>
  Public Sub J28_OcxFilesAreMovedUpListedAndRun()
    ' The content is the recorder's, but it is written as a new plain file, so it has no
    ' executable bit and cannot be run.
    Dim lPlain As String = Path.Combine(_root, "plain.bat")
    File.WriteAllText(lPlain, File.ReadAllText(pRecorder))
    ' Both files sit in a BRIGHT-OCX subfolder in the zip. The assert below expects them moved up
    ' out of it, leaving no such subfolder in the OCX folder.
    mServeZip("/BS-Installatie-Tools/BRIGHT-OCX/BRIGHT-OCX-W7.zip", New Dictionary(Of String, String) From {{"BRIGHT-OCX/A.bat", pRecorder}, {"BRIGHT-OCX/B.bat", lPlain}})
    Dim lInstall = mOpen()
    Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOcxNavigationDownload.PerformClick))
    Assert.True(mWaitFor(Function() lInstall.wLstInstallOcxFile.Items.Count = 2))
    Assert.False(Directory.Exists(Path.Combine(New FolderController(_form).mGetOcx(), "BRIGHT-OCX")))
    Assert.Equal({"No item selected"}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOcxNavigationInstall.PerformClick))
    ' Selecting index 0 and then 1 must leave both selected, since the expected result covers both
    ' files.
    lInstall.wLstInstallOcxFile.SelectedIndex = 0
    lInstall.wLstInstallOcxFile.SelectedIndex = 1
    ' B.bat can't be run: it lost its executable bit.
    Assert.Equal({"Items failed:" & vbCrLf & "B.bat" & vbCrLf & vbCrLf & "Items installed:" & vbCrLf & "A.bat"}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallOcxNavigationInstall.PerformClick))
    ' Only A.bat ran, and it was given /s.
    Assert.Equal({"A.bat /s"}, mCalls())
  End Sub

  <Fact>
  Public Sub J29_BrightNetIsCopiedAndInstalledAsAServiceThatRestartsOnFailure()
    mServeZip("/BRIGHT-Net/Downloads/BRIGHT-Net-Server.zip", New Dictionary(Of String, String) From {{"Service/BRIGHT-Net-Server-Service.exe", pRecorder}})
    Try
      ' The StoreFile is disposed when the Using ends. WMI_STORE is pointed back at its path for
      ' the successful attempt.
      Using lStore As New StoreFile("WMI_STORE")
        Dim lInstall = mOpen()
        Assert.Equal(Path.Combine(_root, "BRIGHT-Net"), lInstall.wTxtInstallBrightNetFolderValue.Text)
        Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallBrightNetNavigationDownload.PerformClick))
        Assert.True(mWaitFor(Function() lInstall.wBtnInstallBrightNetNavigationInstall.Enabled))
        ' An empty folder gives the validation message and installs nothing.
        lInstall.wTxtInstallBrightNetFolderValue.Text = ""
        Assert.Equal({"No folder selected"}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallBrightNetNavigationInstall.PerformClick))

        Dim lFolder As String = Path.Combine(_root, "Server")
        lInstall.wTxtInstallBrightNetFolderValue.Text = lFolder
        ' A store that can't be written (a folder) refuses the new service.
        Environment.SetEnvironmentVariable("WMI_STORE", _root)
        ' Each of the three service steps reports its own failure, so one unwritable store yields
        ' three lines after the heading.
        Assert.Equal({"Installation of BRIGHT-Net is completed with failures." & vbCrLf & "Failed to install the service.." & vbCrLf &
                      "Failed to set the recovery options for this service.." & vbCrLf & "Failed to start the service.."},
                     mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallBrightNetNavigationInstall.PerformClick))
        ' Pointing WMI_STORE back at the store file lets a second attempt on the same form
        ' succeed.
        Environment.SetEnvironmentVariable("WMI_STORE", lStore.pPath)
        Assert.Equal({"Installation of BRIGHT-Net is completed."}, mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallBrightNetNavigationInstall.PerformClick))
        ' The Service subfolder from the zip is kept under the chosen folder.
        Assert.True(File.Exists(Path.Combine(lFolder, "Service", "BRIGHT-Net-Server-Service.exe")))
        ' The service is read back through the app's own service controller to check its path and
        ' state.
        Dim lService = New FenvaLio.NLibrary.NControllers.Service(_form).mGet("BRIGHT-Net")
        Assert.Equal(Path.Combine(lFolder, "Service\BRIGHT-Net-Server-Service.exe"), lService.pPath)
        Assert.Equal(FenvaLio.NLibrary.NEnums.EServiceState.RUNNING, lService.pState)
        ' Restart after 60 s on each of three failures, the count reset after a day, as Windows keeps it.
        Using lKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\BRIGHT-Net")
          Assert.Equal("80-51-01-00-00-00-00-00-00-00-00-00-03-00-00-00-14-00-00-00-01-00-00-00-60-EA-00-00-01-00-00-00-60-EA-00-00-01-00-00-00-60-EA-00-00",
                       BitConverter.ToString(CType(lKey.GetValue("FailureActions"), Byte())))
        End Using
      End Using
    Finally
      ' The service key is removed whether or not the test passes.
      mDrop("SYSTEM\CurrentControlSet\Services\BRIGHT-Net")
    End Try
  End Sub

  <Fact>
  Public Sub J30_ShortcutsAreMadeForEachUserAndBright()
    ' The install root registered here offers that runtime in the list. The shortcut target below
    ' is built from its Path value.
    Dim lOffice As String = mSet("SOFTWARE\Microsoft\Office\14.0", "Access\InstallRoot", "Path", "/opt/office14")
    Dim lAdministration As String = Path.Combine(_root, "Admin")
    ' Two user folders, each with the same app file, give the "2 users" count and a single app in
    ' the list.
    For Each lFolder In {"Users/Jan", "Users/BRIGHT"}
      Directory.CreateDirectory(Path.Combine(lAdministration, lFolder))
      File.WriteAllText(Path.Combine(lAdministration, lFolder, "XApps.mde"), "")
    Next
    File.WriteAllText(Path.Combine(lAdministration, "Admin.ico"), "")
    Try
      Dim lInstall = mOpen()
      Assert.StartsWith("Office 2010 (", lInstall.wLstInstallShortcutRuntimeValue.SelectedItem.ToString())
      ' Setting the administration folder fills the user count, icon and app list from that
      ' folder's contents.
      lInstall.wTxtInstallShortcutAdministrationValue.Text = lAdministration
      Assert.Equal("2 users", lInstall.wLblInstallShortcutUsersValue.Text)
      Assert.Equal(Path.Combine(lAdministration, "Admin.ico"), lInstall.wTxtInstallShortcutIconValue.Text)
      Assert.Equal({"XApps.mde"}, lInstall.wLstInstallShortcutAppsValue.Items.Cast(Of String)().ToArray())

      Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallShortcutNavigationCreate.PerformClick))
      Dim lShortcuts As String = New FolderController(_form).mGetShortcut()
      Dim lUsers As String = Path.Combine(lAdministration, "Users")
      ' The shortcut file is read as plain lines, in order: target, runtime arguments, working
      ' directory, icon. %username% appears literally, both in the folder name and in the paths.
      Assert.Equal({"TargetPath=/opt/office14/MSACCESS.EXE",
                    $"Arguments=/runtime ""{Path.Combine(lUsers, "%username%", "XApps.mde")}""",
                    "WorkingDirectory=" & Path.Combine(lUsers, "%username%"),
                    "IconLocation=" & Path.Combine(lAdministration, "Admin.ico")},
                   File.ReadAllLines(Path.Combine(lShortcuts, "%username%", "Admin.lnk")))
      ' The BRIGHT user gets its own shortcut, whose arguments point at its own folder.
      Assert.Equal($"Arguments=/runtime ""{Path.Combine(lUsers, "BRIGHT", "XApps.mde")}""",
                   File.ReadAllLines(Path.Combine(lShortcuts, "BRIGHT", "Admin.lnk"))(1))

      Assert.Empty(mAnswerMessageBoxes(AddressOf lInstall.wBtnInstallShortcutNavigationOpenBrightShortcut.PerformClick))
      ' Opening the shortcut folder is confirmed through the call log, which should show
      ' explorer.exe with that folder as its argument.
      Assert.True(mWaitFor(Function() mCalls().Contains("explorer.exe " & lShortcuts)))
    Finally
      mDrop(lOffice)
    End Try
  End Sub

End Class
