Imports System.IO
Imports FenvaLio.NLibrary
Imports ServiceController = FenvaLio.NLibrary.NControllers.Service

''' <summary>
''' Windows services: the Service tab (J41), the BRIGHT-Net (J13) and
''' MISCommunicator (J14) panels with the hosts of stubs/Hosts (ending after HOSTS_SECONDS), and
''' "Administrator mode" (J5); the services are the Win32_Service table of the WMI stand-in (WMI_STORE).
''' </summary>
Public Class ServiceTests
  Implements IDisposable

  ''' <summary>
  ''' xUnit builds a new instance for each test, so every test gets its own folder, WMI store and
  ''' message-box answerer, and Dispose undoes them.
  ''' </summary>
  Private ReadOnly _folder As String = mCreateTempFolder("service-")
  Private ReadOnly _store As New StoreFile("WMI_STORE")
  ''' <summary>
  ''' The hosts end after HOSTS_SECONDS; 300 keeps them alive for the whole test.
  ''' </summary>
  Private ReadOnly _variables As New EnvironmentVariables("HOSTS_SECONDS", "300")
  Private ReadOnly _answerer As New MessageBoxAnswerer()

  Public Sub Dispose() Implements IDisposable.Dispose
    ' J13 and J5 set a BRIGHT root; resetting it here keeps it from leaking into later tests, even
    ' when an assertion failed.
    Call New NControllers.Folder(Nothing).mSetBright(Nothing)
    _answerer.Dispose()
    _variables.Dispose()
    _store.Dispose()
    Directory.Delete(_folder, True)
  End Sub

#Region "Helpers"
  ''' <summary>The Win32_Service table; each service as "Name=x|State=y|...".</summary>
  Private Sub mStore(ByVal ParamArray iServices As String())
    ' Every service becomes a table header line followed by its fields, so
    ' "Name=Zeta|State=Running" writes "[root\cimv2\Win32_Service]", "Name=Zeta" and
    ' "State=Running"; each call replaces the whole file.
    File.WriteAllLines(_store.pPath, iServices.SelectMany(Function(s) {"[root\cimv2\Win32_Service]"}.Concat(s.Split("|"c))))
  End Sub

  ''' <summary>Clicks a button and gives the messages it showed.</summary>
  Private Function mClick(ByVal iForm As Form, ByVal iName As String) As String
    ' The returned text is what the answerer collected while the button ran; "" means no message
    ' box appeared.
    Return _answerer.mClick(mFind(Of Button)(iForm, iName))
  End Function

  Private Shared ReadOnly Property pHosts As String
    Get
      Return Path.Combine(pStubsFolder, "Hosts")
    End Get
  End Property

  Private Shared Function mVersion(ByVal iPath As String) As String
    Dim lInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(iPath)
    Return New Version(lInfo.FileMajorPart, lInfo.FileMinorPart, lInfo.FileBuildPart, lInfo.FilePrivatePart).ToString()
  End Function

  ''' <summary>The id of a process whose command line holds iText (and whose parent is iParent when given); 0 when none.</summary>
  Private Shared Function mFindProcess(ByVal iText As String, Optional ByVal iParent As Integer = 0) As Integer
    ' Linux keeps one numeric folder per process under /proc; other entries there are skipped.
    For Each lFolder As String In Directory.GetDirectories("/proc")
      Dim lId As Integer
      If Not Integer.TryParse(Path.GetFileName(lFolder), lId) Then Continue For
      Try
        ' A process can exit between listing and reading, and the resulting IOException just skips
        ' it.
        Dim lStat As String = File.ReadAllText(lFolder & "/stat")
        ' The command name in stat sits in parentheses and may contain spaces, so the fields are
        ' split after the last ")": "12 (mono x) S 34 ..." leaves "S 34 ...", where field 1, "34",
        ' is the parent id.
        If File.ReadAllText(lFolder & "/cmdline").Contains(iText) AndAlso
           (iParent = 0 OrElse lStat.Substring(lStat.LastIndexOf(")") + 2).Split(" "c)(1) = iParent.ToString()) Then Return lId
      Catch lException As IOException
      End Try
    Next
    Return 0
  End Function
#End Region

  <Fact>
  Public Sub J41ServiceTabListsStartsStopsUninstallsAndInstalls()
    ' Two services in reverse order, so the list is seen to sort by name.
    mStore("Name=Zeta|State=Running", "Name=Alpha|State=Stopped")
    Using lForm As Form = mShowOnForm(New NUserControls.Service)
      Dim lList As ListBox = mFind(Of ListBox)(lForm, "wLstServiceOverview")
      Dim lNames As Func(Of String()) = Function() lList.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
      Dim lState As Func(Of String) = Function() mFind(Of TextBox)(lForm, "wTxtServiceOverviewState").Text
      Assert.Equal({"Alpha", "Zeta"}, lNames())
      lList.SelectedIndex = 0
      Assert.Equal("STOPPED", lState())
      ' The buttons follow the state, also after each of them ran.
      Dim lEnabled As Func(Of Boolean()) = Function() {"Start", "Stop", "Uninstall"}.Select(Function(b) mFind(Of Button)(lForm, "wBtnServiceOverview" & b).Enabled).ToArray()
      ' A stopped service can be started or uninstalled, but not stopped.
      Assert.Equal({True, False, True}, lEnabled())
      Assert.Equal("", mClick(lForm, "wBtnServiceOverviewStart"))
      Assert.Equal("RUNNING", lState())
      Assert.Equal({False, True, True}, lEnabled())
      Assert.Equal("", mClick(lForm, "wBtnServiceOverviewStop"))
      Assert.Equal("STOPPED", lState())
      Assert.Equal({True, False, True}, lEnabled())
      ' After uninstalling there is no selected service left, so all three buttons turn off.
      Assert.Equal("", mClick(lForm, "wBtnServiceOverviewUninstall"))
      Assert.Equal({"Zeta"}, lNames())
      Assert.Equal({False, False, False}, lEnabled())

      ' The path is checked before the name, so each message shows up on its own.
      Assert.Equal("Path is required", mClick(lForm, "wBtnServiceInstallExecute"))
      mFind(Of TextBox)(lForm, "wTxtServiceInstallPath").Text = "/opt/new/New.exe"
      Assert.Equal("Name is required", mClick(lForm, "wBtnServiceInstallExecute"))
      mFind(Of TextBox)(lForm, "wTxtServiceInstallName").Text = "New"
      Assert.Equal("", mClick(lForm, "wBtnServiceInstallExecute"))
      Assert.Equal({"New", "Zeta"}, lNames())
      ' Installing also starts the service, as the controller's state shows.
      Assert.Equal(NEnums.EServiceState.RUNNING, New ServiceController(Nothing).mGet("New").pState)
    End Using
  End Sub

  <Fact>
  Public Sub J13BrightNetShowsInstallServiceAndHostAndStartsTheAgent()
    Dim lRoot As String = Path.Combine(_folder, "BRIGHT")
    Dim lService As String = Path.Combine(lRoot, "BRIGHT-Net", "Service", "BRIGHT-Net-Server-Service.exe")
    Dim lLog As String = Path.Combine(lRoot, "BRIGHT-Net", "Agent", "started.log")
    Directory.CreateDirectory(Path.GetDirectoryName(lService))
    Directory.CreateDirectory(Path.GetDirectoryName(lLog))
    ' The test host plays the service; the panel reads its file version and the host listens on
    ' 5001.
    File.Copy(Path.Combine(pHosts, "bin", "Debug", "net48", "Hosts.exe"), lService)
    File.Copy(Path.Combine(pHosts, "BRIGHT-Net-Server-Agent.exe"), Path.Combine(lRoot, "BRIGHT-Net", "Agent", "BRIGHT-Net-Server-Agent.exe"))
    mStore("Name=BRIGHT-Net|State=Running")
    Call New NControllers.Folder(Nothing).mSetBright(lRoot)
    ' Anything still on 5001 from an earlier run would make the panel report Online wrongly.
    mFreePort(5001)
    Dim lHost As Process = Process.Start(New ProcessStartInfo("mono", $"""{lService}""") With {.UseShellExecute = False})
    Try
      Assert.True(mWaitFor(Function() mIsListening(5001)))
      Using lForm As Form = mShowOnForm(New NUserControls.NDesktop.BrightNet)
        Dim lText As Func(Of String, String) = Function(n) mFind(Of Label)(lForm, "wLblSystemBrightNet" & n & "Value").Text
        ' Each label is filled in the background, so all three are awaited before the exact values
        ' are compared.
        mWaitFor(Function() lText("Online") = "Yes (Unsecure)" AndAlso lText("Installed").StartsWith("Yes") AndAlso lText("Service") = "RUNNING")
        Assert.Equal({"Yes (" & mVersion(lService) & ")", "RUNNING", "Yes (Unsecure)"}, {lText("Installed"), lText("Service"), lText("Online")})
        Assert.True(mWaitFor(Function() mFind(Of Button)(lForm, "wBtnSystemBrightNetNavigationMonitor").Enabled))
        Assert.Equal("", mClick(lForm, "wBtnSystemBrightNetNavigationMonitor"))
        Assert.Equal("", mClick(lForm, "wBtnSystemBrightNetNavigationAgent"))
        ' Each start of the agent adds a line: one for Monitor, with "/monitor", and one for
        ' Agent, with no arguments.
        Assert.True(mWaitFor(Function() File.Exists(lLog) AndAlso File.ReadAllLines(lLog).Length = 2))
        ' Only the text after ".exe" is kept, and it is sorted descending because the two starts
        ' may log in either order.
        Assert.Equal({"/monitor", ""}, File.ReadAllLines(lLog).Select(Function(l) l.Substring(l.IndexOf(".exe") + 4).Trim()).OrderByDescending(Function(l) l).ToArray())
      End Using
    Finally
      Call New NControllers.Folder(Nothing).mSetBright(Nothing)
      If Not lHost.HasExited Then lHost.Kill()
    End Try
  End Sub

  <Fact>
  Public Sub J14MISCommunicatorShowsInstallServiceAndHostAndStartsTheAgent()
    Dim lExe As String = Path.Combine(_folder, "Program Files", "MISCommunicator", "MISCommunicator.exe")
    Directory.CreateDirectory(Path.GetDirectoryName(lExe))
    File.Copy(Path.Combine(pHosts, "bin", "Debug", "net48", "Hosts.exe"), lExe)
    mStore("Name=MISCommunicator|State=Stopped")
    mFreePort(8003)
    Try
      ' ProgramFiles points into the temp folder, so the panel finds the copied exe there; the
      ' Using restores it afterwards.
      Using lProgramFiles As New EnvironmentVariables("ProgramFiles", Path.Combine(_folder, "Program Files")), lForm As Form = mShowOnForm(New NUserControls.NDesktop.MISCommunicator)
        Dim lText As Func(Of String, String) = Function(n) mFind(Of Label)(lForm, "wLblSystemMISCommuniactor" & n & "Value").Text
        ' "No" while nothing listens on 8003 and the service is stopped in the WMI table.
        mWaitFor(Function() lText("Online") = "No" AndAlso lText("Installed").StartsWith("Yes") AndAlso lText("Service") = "STOPPED")
        Assert.Equal({"Yes (" & mVersion(lExe) & ")", "STOPPED", "No"}, {lText("Installed"), lText("Service"), lText("Online")})
        Assert.True(mWaitFor(Function() mFind(Of Button)(lForm, "wBtnSystemMISCommuniactorNavigationAgent").Enabled))
        ' The agent is the host itself: once started it answers.
        Assert.Equal("", mClick(lForm, "wBtnSystemMISCommuniactorNavigationAgent"))
        Assert.True(mWaitFor(Function() mIsListening(8003)))
        ' Online is checked again only on Refresh, not when the agent starts.
        mClick(lForm, "wBtnSystemMISCommuniactorNavigationRefresh")
        Assert.True(mWaitFor(Function() lText("Online") = "Yes"))
      End Using
    Finally
      ' The panel started this agent, so it is found by its command line and killed.
      If mFindProcess(lExe) <> 0 Then Process.GetProcessById(mFindProcess(lExe)).Kill()
    End Try
  End Sub

  <Fact>
  Public Sub J5AdministratorModeWarnsRestartsWithTheArgumentsAndCloses()
    ' A stopped Appinfo service causes the warning checked below.
    mStore("Name=Appinfo|State=Stopped")
    ' A BRIGHT folder with a space in its name reaches the restarted program whole.
    Dim lRoot As String = Path.Combine(_folder, "BRIGHT Root")
    Call New NControllers.Folder(Nothing).mSetBright(lRoot)
    Using lForm As New Support()
      lForm.Show()
      Assert.True(mWaitForIdle(lForm))
      lForm.pLoggedOn = True
      ' The selected tab is passed on as /tab:service.
      lForm.wTbcDefault.SelectedTab = lForm.wTbcDefault.TabPages.Cast(Of TabPage)().Single(Function(p) p.Text = "Service")
      ' The logon key is captured so it can be compared with the keys of the last seconds.
      Dim lExpected As String = $"/width:{lForm.Width} /height:{lForm.Height} /left:{lForm.Left} /top:{lForm.Top} /logon:(?<key>\w+) /tab:service$"
      ' Under root the button is hidden (already administrator), so its handler is called. The restarted
      ' program (here the test runner) waits before its Main for a debugger that never comes, for at most
      ' 10 s, so that its command line can be read.
      Using New EnvironmentVariables("MONO_ENV_OPTIONS", "--debugger-agent=transport=dt_socket,address=127.0.0.1:18397,server=y,suspend=y,timeout=10000")
        mCallNonPublic(lForm, "hOnHeaderAdmin", lForm, EventArgs.Empty)
      End Using
      Assert.Equal({"Service 'AppInfo' isn`t running, this can mean the admin function doesn`t work."}, _answerer.pTexts)
      Assert.True(lForm.IsDisposed)

      ' The restarted program is a child of this process whose command line holds "/logon:".
      Dim lChild As Integer = mFindProcess("/logon:", Process.GetCurrentProcess().Id)
      Assert.NotEqual(0, lChild)
      ' The arguments in cmdline are separated by NUL, so "/root:" and the folder with its space
      ' stay one element.
      Dim lArguments As String() = File.ReadAllText("/proc/" & lChild & "/cmdline").Split(ChrW(0))
      Dim lCommand As String = String.Join(" ", lArguments).Trim()
      ' It is killed before the assertions so that a failure doesn't leave it waiting for the
      ' debugger.
      Process.GetProcessById(lChild).Kill()
      Assert.Contains("/root:" & lRoot, lArguments)
      ' The leading space and the trailing $ make the geometry, logon and tab arguments come last,
      ' in this order.
      Dim lMatch As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(lCommand, " " & lExpected)
      Assert.True(lMatch.Success, lCommand)
      ' The key has to match one made within the last 30 seconds, which allows for the time the
      ' restart took.
      Assert.Contains(lMatch.Groups("key").Value, Enumerable.Range(0, 30).Select(Function(s) lForm.mGetLogonKey(Date.Now.AddSeconds(-s))))
    End Using
  End Sub

End Class
