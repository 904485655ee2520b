Imports System.IO
Imports Microsoft.Win32
Imports FenvaLio.NLibrary

''' <summary>
''' Office detection (J10), the Troubleshoot panel (J16) and /fixregistry (J7) against Mono's registry,
''' the Task Scheduler stand-in (stubs/ComServers, store TASKS_STORE) and the stand-in Windows folder.
''' Mono can't read access rules (GetAccessControl), so every key the repair sets ends as FAILED here.
''' Keys written under HKEY_LOCAL_MACHINE are removed again when they were not there before.
''' </summary>
Public Class OfficeRegistryTests

  Private Const cOffice As String = "SOFTWARE\Microsoft\Office"
  Private Const cClickToRun As String = cOffice & "\ClickToRun\REGISTRY\MACHINE\Software\Microsoft\Office"
  Private Shared ReadOnly _arch As String = If(Environment.Is64BitOperatingSystem, "X64", "X86")

  ''' <summary>Runs iAction with the HKLM keys iKeys empty before and after (test.sh gives each run its own Mono registry).</summary>
  Private Shared Sub mWithScratchKeys(ByVal iKeys As String(), ByVal iAction As Action)
    For Each lKey In iKeys
      Registry.LocalMachine.DeleteSubKeyTree(lKey, False)
    Next
    Try
      iAction()
    Finally
      For Each lKey In iKeys
        Registry.LocalMachine.DeleteSubKeyTree(lKey, False)
      Next
    End Try
  End Sub

  ''' <summary>The value iName of a key, closing the key again: Mono keeps open keys.</summary>
  Private Shared Function mValue(ByVal iRoot As RegistryKey, ByVal iKey As String, ByVal iName As String) As Object
    Using lKey = iRoot.OpenSubKey(iKey)
      Return lKey.GetValue(iName)
    End Using
  End Function

  Private Shared Sub mInstall(ByVal iVersionKey As String, ByVal ParamArray iPrograms As String())
    For Each lProgram In iPrograms
      Using lKey = Registry.LocalMachine.CreateSubKey(iVersionKey & "\" & lProgram & "\InstallRoot")
        lKey.SetValue("Path", "C:\Office\" & lProgram)
      End Using
    Next
  End Sub

  Private Shared Sub mSetReleaseIds(ByVal iIds As String)
    Using lKey = Registry.LocalMachine.CreateSubKey(cOffice & "\ClickToRun\Configuration")
      lKey.SetValue("ProductReleaseIds", iIds)
    End Using
  End Sub

  <Fact>
  Public Sub J10_OfficePanelListsTheSuitesOfEachProgram()
    mWithScratchKeys({cOffice}, Sub()
      mInstall(cOffice & "\14.0", "Access", "Excel", "Word")
      mInstall(cClickToRun & "\16.0", "Excel", "Word")
      mSetReleaseIds("O365ProPlusRetail")
      Dim lPanel As New NUserControls.NDesktop.Office()
      Using lForm As Form = mShowOnForm(lPanel)
        Dim lRows As Label() = {lPanel.wLblSystemOfficeAccessValue, lPanel.wLblSystemOfficeExcelValue, lPanel.wLblSystemOfficeWordValue}
        mWaitFor(Function() lRows.All(Function(l) l.Text <> "-" AndAlso l.Text <> "Loading.."))
        Dim lBoth As String = $"Office 2010 ({_arch}), Office 365 ({_arch})"
        Assert.Equal({$"Office 2010 ({_arch})", lBoth, lBoth}, lRows.Select(Function(l) l.Text).ToArray())
      End Using
    End Sub)
  End Sub

  ''' <summary>An unknown version key is skipped; a suite without any program (no InstallRoot) is listed only when programs are not asked for.</summary>
  <Fact>
  Public Sub VersionKeysWithoutAKnownVersionOrAProgramAreLeftOut()
    mWithScratchKeys({cOffice}, Sub()
      mInstall(cOffice & "\12.0", "Word")
      mInstall(cOffice & "\13.0", "Word")
      Registry.LocalMachine.CreateSubKey(cOffice & "\9.0\Word").Close()
      Dim lController As New NControllers.Office(Nothing)
      Assert.Equal({$"Office 2007 ({_arch})"}, lController.mGetAll(True).Select(Function(o) o.ToString()))
      Assert.Equal({"OFFICE_2000", "OFFICE_2007"}, lController.mGetAll(False).Select(Function(o) o.pVersion.ToString()).OrderBy(Function(v) v))
    End Sub)
  End Sub

  ''' <summary>The last known release id names the Click-to-Run "16.0"; once named, the generic "16.0" beside it goes; an unknown id leaves both generic.</summary>
  <Theory>
  <InlineData("ProPlus2019Retail,O365ProPlusRetail", "OFFICE_365")>
  <InlineData("OtherRetail", "OFFICE_2016_2019_365,OFFICE_2016_2019_365")>
  Public Sub ClickToRunReleaseIdsNameTheSuite(ByVal iIds As String, ByVal iVersions As String)
    mWithScratchKeys({cOffice}, Sub()
      mInstall(cOffice & "\16.0", "Word")
      mInstall(cClickToRun & "\16.0", "Word")
      mSetReleaseIds(iIds)
      Assert.Equal(iVersions, String.Join(",", New NControllers.Office(Nothing).mGetAll(True).Select(Function(o) o.pVersion.ToString())))
    End Sub)
  End Sub

  <Fact>
  Public Sub J16_TroubleshootRepairsTogglesTheTaskAndStartsOdbcAndWindowsUpdate()
    Dim lTemp As String = mCreateTempFolder("troubleshoot-")
    Dim lCalls As String = Path.Combine(lTemp, "calls.log")
    Try
      Using New EnvironmentVariables("TASKS_STORE", Path.Combine(lTemp, "tasks"), "STUB_CALLS", lCalls, "windir", Path.Combine(pStubsFolder, "Windows"))
        mWithScratchKeys({"SOFTWARE\Microsoft\Jet", "SOFTWARE\Wow6432Node", cOffice, "SOFTWARE\Classes"}, Sub()
          Dim lPanel As New NUserControls.NDesktop.Troubleshoot()
          Using lForm As Form = mShowOnForm(lPanel)
            Application.DoEvents()

            ' The repair writes the values, but no key gets its access rule, so all count as failed.
            Dim lMessage = mAnswerMessageBoxes(AddressOf lPanel.wBtnSystemTroubleshootRegistryPermissions.PerformClick, DialogResult.OK).Single()
            Assert.Matches("^(\d+) checked\r?\n0 unavailable\r?\n\1 failed\r?\n0 already set\r?\n0 changed\r?\n==== Windows 11 ====\r?\n0 unavailable\r?\n1 failed\r?\n0 already set\r?\n0 changed$", lMessage)
            Assert.Equal(1, CInt(mValue(Registry.LocalMachine, "SOFTWARE\Microsoft\Jet\4.0\Engines\Jet 4.0", "LockDelay")))
            Assert.Equal("Bitmap Image", CStr(mValue(Registry.LocalMachine, "SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}", "")))

            Dim lTask As String = Path.Combine(lTemp, "tasks", "BRIGHT", "FixAccessRegistry")
            Dim lButton As Button = lPanel.wBtnSystemTroubleshootRegistryPermissionsTask
            Assert.Equal("(Installeer taak)", lButton.Text)
            mAnswerMessageBoxes(AddressOf lButton.PerformClick, DialogResult.Cancel)
            Assert.False(File.Exists(lTask))
            Assert.Equal("Taak aangemaakt", mAnswerMessageBoxes(AddressOf lButton.PerformClick, DialogResult.OK, DialogResult.OK).Last())
            Assert.Equal("(Verwijder taak)", lButton.Text)
            Dim lXml As String = File.ReadAllText(lTask)
            Assert.Contains("<BootTrigger>", lXml)
            Assert.Contains("<Arguments>/fixregistry</Arguments>", lXml)
            Assert.Contains("<UserId>NT AUTHORITY\SYSTEM</UserId>", lXml)
            Assert.Equal({"Taak verwijderd"}, mAnswerMessageBoxes(AddressOf lButton.PerformClick, DialogResult.OK))
            Assert.Equal("(Installeer taak)", lButton.Text)
            Assert.False(File.Exists(lTask))

            ' SysWOW64 holds the 32-bit ODBC manager, which wins; Windows before 10 gets wuapp.exe.
            Assert.Empty(mAnswerMessageBoxes(AddressOf lPanel.wBtnSystemTroubleshootOdbc.PerformClick))
            Assert.Empty(mAnswerMessageBoxes(AddressOf lPanel.wBtnSystemTroubleshootWindowsUpdate.PerformClick))
            mWaitFor(Function() File.Exists(lCalls) AndAlso File.ReadAllLines(lCalls).Length >= 2)
            Assert.Equal({"SysWOW64/odbcad32.exe", "System32/wuapp.exe /detectnow"}.OrderBy(Function(l) l), File.ReadAllLines(lCalls).Select(Function(l) l.Trim()).OrderBy(Function(l) l))
          End Using
        End Sub)
      End Using
    Finally
      Directory.Delete(lTemp, True)
    End Try
  End Sub

  ''' <summary>Exit code 0 needs every key set, which Mono's registry can't give (access rules).</summary>
  <Fact>
  Public Sub J7_FixRegistryClosesWithMinusOneAndLogsWhenAKeyFails()
    Dim lRegistry As String = mCreateTempFolder("registry-")
    ' Beside the tests, not the shadow copy that Assembly.Location can name: the copy lacks FenvaLio.exe.config.
    Dim lExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FenvaLio.exe")
    Dim lLog As String = Path.Combine(Path.GetDirectoryName(lExe), "Log", $"{Date.Now:yyyy-MM-dd}.log")
    Dim lLength As Long = If(File.Exists(lLog), New FileInfo(lLog).Length, 0)
    Dim lInfo As New ProcessStartInfo("mono", $"""{lExe}"" /fixregistry") With {.UseShellExecute = False}
    lInfo.EnvironmentVariables("MONO_REGISTRY_PATH") = lRegistry
    Try
      Using lProcess = Diagnostics.Process.Start(lInfo)
        Dim lExited As Boolean = lProcess.WaitForExit(60000)
        If Not lExited Then lProcess.Kill()
        Assert.True(lExited)
        Assert.Equal(-1 And &HFF, lProcess.ExitCode)
      End Using
      Using lStream As New FileStream(lLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        lStream.Seek(lLength, SeekOrigin.Begin)
        Assert.Contains("Failed to set registry", New StreamReader(lStream).ReadToEnd())
      End Using
      Assert.Contains("LockDelay", File.ReadAllText(Path.Combine(lRegistry, "LocalMachine", "software", "microsoft", "jet", "4.0", "engines", "jet 4.0", "values.xml")))
    Finally
      Directory.Delete(lRegistry, True)
    End Try
  End Sub

End Class
