Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The Mobile tab (J17-J24) against the device stand-in: a folder named by RAPI_DEVICE with device.ini,
''' files\ (the device's file system) and processes.log (what CreateProcess started).
''' </summary>
Public Class MobileTests

  ''' <summary>A device folder, and the Mobile tab on a shown form whose message boxes are read and closed.</summary>
  Private Class Host : Implements IDisposable
    ''' <summary>
    ''' The device is built in this staging folder. pFolder is a sibling path that does not exist
    ''' until the constructor moves the stage there.
    ''' </summary>
    Private ReadOnly _stage As String = mCreateTempFolder("rapi-")
    Public ReadOnly pFolder As String = _stage & "-device"
    Private ReadOnly _form As New Form
    Private ReadOnly _answerer As New MessageBoxAnswerer()
    ''' <summary>
    ''' RAPI_DEVICE names pFolder from the start, so the tab first finds no device and reports
    ''' Disconnected.
    ''' </summary>
    Private ReadOnly _device As New EnvironmentVariables("RAPI_DEVICE", pFolder)

    ''' <summary>The tab is opened first and the device plugged in (its folder moved into place) once the tab shows Disconnected.</summary>
    Public Sub New()
      Directory.CreateDirectory(Path.Combine(_stage, "files", "Application"))
      Directory.CreateDirectory(Path.Combine(_stage, "files", "Windows"))
      File.WriteAllText(Path.Combine(_stage, "files", "Windows", "wceload.exe"), "")
      ' Id is a new GUID each time, so every Host is a distinct device. The .NETCompactFramework
      ' section has one key per version, which J17 expects joined as "2.0.7045.00, 3.5.7283.00".
      File.WriteAllText(Path.Combine(_stage, "device.ini"), String.Join(vbLf, "[Device]", "Id=" & Guid.NewGuid().ToString(), "Name=MC75", "Platform=PocketPC",
        "OSVersion=5.2.21234", "Battery=80", "[HKLM\Software\Microsoft\Today]", "[HKLM\Drivers\USB\FunctionDrivers]", "DefaultClientDriver=Serial_Class",
        "[HKLM\SOFTWARE\Microsoft\.NETCompactFramework]", "2.0.7045.00=1", "3.5.7283.00=1"))
      ' The tab is added before Show, so it loads when the form appears.
      _form.Controls.Add(New NUserControls.Mobile)
      _form.Show()
      ' The result of this wait is not checked here; mConnected later checks the connected side of
      ' the transition.
      mWaitFor(Function() mText("wLblDeviceInfoStateValue") = "Disconnected")
      ' Directory.Move makes the whole device appear at once, so the tab never sees a half-built
      ' folder.
      Directory.Move(_stage, pFolder)
    End Sub

    Public Function mFind(Of T As Control)(ByVal iName As String) As T
      Return TestHelpers.mFind(Of T)(_form, iName)
    End Function

    Public Function mText(ByVal iName As String) As String
      Return mFind(Of Control)(iName).Text
    End Function

    ''' <summary>Clicks a button and gives the messages it showed.</summary>
    Public Function mClick(ByVal iName As String) As String
      ' The answerer reads and closes the message boxes the click opens, so a modal box cannot
      ' block the test.
      Return _answerer.mClick(mFind(Of Button)(iName))
    End Function

    Public Function mDeviceFile(ByVal iPath As String) As String
      ' Device paths map into files\ under the device folder.
      Return Path.Combine(pFolder, "files", iPath)
    End Function

    Public Function mProcesses() As String()
      Dim lLog As String = Path.Combine(pFolder, "processes.log")
      Return If(File.Exists(lLog), File.ReadAllLines(lLog), New String() {})
    End Function

    ''' <summary>
    ''' The form is disposed before RAPI_DEVICE is reset, and the device folder is removed last. The
    ''' Exists check covers tests that already deleted it to unplug the device.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
      _answerer.Dispose()
      _form.Dispose()
      _device.Dispose()
      If Directory.Exists(pFolder) Then Directory.Delete(pFolder, True)
    End Sub
  End Class

  Private Shared Function mConnected(ByVal iHost As Host) As Boolean
    ' A device counts as connected once the framework label has left its "-" placeholder and the
    ' install folder shows the device default. Waiting for both avoids reading half-filled fields.
    Return mWaitFor(Function() iHost.mText("wLblDeviceInfoFrameworkValue") <> "-" AndAlso iHost.mText("wTxtDeviceInstallationFolderValue") = "\Application\BRIGHT\Download")
  End Function

  <Fact>
  Public Sub J17DeviceInfoAndTypeFollowTheDeviceFolder()
    Using lHost As New Host
      Assert.True(mConnected(lHost))
      Assert.Equal("Connected", lHost.mText("wLblDeviceInfoStateValue"))
      Assert.Equal("MC75", lHost.mText("wLblDeviceInfoNameValue"))
      Assert.Equal("WINDOWS_MOBILE (5.2.21234)", lHost.mText("wLblDeviceInfoOSValue"))
      Assert.Equal("PocketPC", lHost.mText("wLblDeviceInfoPlatformValue"))
      Assert.Equal("SERIAL_CLASS", lHost.mText("wLblDeviceInfoUSBValue"))
      Assert.Equal("80%", lHost.mText("wLblDeviceInfoBatteryValue"))
      Assert.Equal("2.0.7045.00, 3.5.7283.00", lHost.mText("wLblDeviceInfoFrameworkValue"))
      Dim lTypes As ComboBox = lHost.mFind(Of ComboBox)("wCbbDeviceSettingsTypeValue")
      Assert.Equal("MOTOROLA_MC70", lTypes.SelectedItem.ToString())
      Assert.Equal("MOTOROLA_MT2000", lTypes.Items(5).ToString())
      Assert.StartsWith("***", lTypes.Items(6).ToString())

      ' Deleting the device folder unplugs the device, so the state label must return to
      ' Disconnected.
      Directory.Delete(lHost.pFolder, True)
      Assert.True(mWaitFor(Function() lHost.mText("wLblDeviceInfoStateValue") = "Disconnected"))
    End Using
  End Sub

  <Fact>
  Public Sub J18InstallCopiesTheCabAndStartsWceload()
    Using lHost As New Host
      Assert.True(mConnected(lHost))
      ' The cab lies inside the device folder but outside files\, so it is on the host side and
      ' not yet on the device.
      Dim lCab As String = Path.Combine(lHost.pFolder, "app.cab")
      File.WriteAllText(lCab, "cab")
      lHost.mFind(Of TextBox)("wTxtDeviceInstallationFileValue").Text = lCab

      Assert.Equal("Installation is started", lHost.mClick("wBtnDeviceInstallationInstall"))
      Assert.Equal("cab", File.ReadAllText(lHost.mDeviceFile("Application/BRIGHT/Download/app.cab")))
      ' Each processes.log line is the program and its arguments, separated by a tab.
      Assert.Equal({"\Windows\wceload.exe" & vbTab & "\Application\BRIGHT\Download\app.cab"}, lHost.mProcesses())

      ' A path that does not exist gives the error message instead of a copy.
      lHost.mFind(Of TextBox)("wTxtDeviceInstallationFileValue").Text = lCab & ".missing"
      Assert.Equal("File doesn`t exist", lHost.mClick("wBtnDeviceInstallationInstall"))
    End Using
  End Sub

  <Fact>
  Public Sub J19ExecuteStartsTheProgramOnTheDevice()
    Using lHost As New Host
      Assert.True(mConnected(lHost))
      Directory.CreateDirectory(lHost.mDeviceFile("Program Files"))
      File.WriteAllText(lHost.mDeviceFile("Program Files/App.exe"), "")
      ' The typed path differs in case from the created App.exe, and the test expects it to be
      ' started exactly as typed.
      lHost.mFind(Of TextBox)("wTxtDeviceExecutePathValue").Text = "\Program Files\app.exe"
      lHost.mFind(Of TextBox)("wTxtDeviceExecuteArgumentsTitle").Text = "/x 1"

      Assert.Equal("Application started", lHost.mClick("wBtnDeviceExecuteExecute"))
      Assert.Equal({"\Program Files\app.exe" & vbTab & "/x 1"}, lHost.mProcesses())
    End Using
  End Sub

  <Fact>
  Public Sub J20CerdispStartsTheHostAndTheClientWithC()
    ' STUBS_DATA names a host-side folder where the started host tool logs to tools.log.
    Using lHost As New Host, lData As New EnvironmentVariables("STUBS_DATA", lHost.pFolder & "-host")
      Assert.True(mConnected(lHost))
      ' No message box is expected, so the click returns an empty string.
      Assert.Equal("", lHost.mClick("wBtnDeviceAppsCerdisp"))
      Assert.True(mWaitFor(Function() File.Exists(lHost.pFolder & "-host/tools.log")))
      ' The host tool is started on the PC, while the device copy of the program is started with
      ' -c.
      Assert.StartsWith("CERHOST.exe" & vbTab, File.ReadAllText(lHost.pFolder & "-host/tools.log"))
      Assert.True(File.Exists(lHost.mDeviceFile("BRIGHT/Tools/CERDISP.exe")))
      Assert.Equal({"\BRIGHT\Tools\CERDISP.exe" & vbTab & "-c"}, lHost.mProcesses())
      ' The host folder lies outside pFolder, so Host.Dispose would not remove it.
      Directory.Delete(lHost.pFolder & "-host", True)
    End Using
  End Sub

  <Fact>
  Public Sub J21WarmbootCopiesAndStartsBothVariants()
    Using lHost As New Host
      Assert.True(mConnected(lHost))
      Assert.Equal("Warmboot is executed.", lHost.mClick("wBtnDeviceAppsWarmboot"))
      ' Both variants are started in this order, with no arguments after the tab.
      Assert.Equal({"\BRIGHT\Tools\WarmBoot-CE.exe" & vbTab, "\BRIGHT\Tools\WarmBoot-WM.exe" & vbTab}, lHost.mProcesses())
      Assert.True(File.Exists(lHost.mDeviceFile("BRIGHT/Tools/WarmBoot-WM.exe")))
    End Using
  End Sub

  <Fact>
  Public Sub J22SupportDownloadsExtractsCopiesAndStartsTheMobileTool()
    Using lServer As New SupportStandIn, lHost As New Host
      Dim lZip As String = Path.Combine(lHost.pFolder, "zip")
      Directory.CreateDirectory(lZip)
      File.WriteAllText(Path.Combine(lZip, "BRIGHT-Support-Mobile.exe"), "tool")
      File.WriteAllText(Path.Combine(lZip, "readme.txt"), "readme")
      ' The archive is written one level up, next to the zip folder, so it does not contain
      ' itself.
      mRunProgram("7za", "a -tzip ../mobile.zip .", lZip)
      lServer.mServe("BRIGHT-Support-Mobile.zip", File.ReadAllBytes(Path.Combine(lHost.pFolder, "mobile.zip")))
      ' The BRIGHT folder is placed inside the device folder, so Host.Dispose also removes
      ' whatever the download leaves there.
      Call New NLibrary.NControllers.Folder(Nothing).mSetBright(Path.Combine(lHost.pFolder, "bright"))
      Try
        Assert.True(mConnected(lHost))
        Assert.Equal("Support tool is started.", lHost.mClick("wBtnDeviceAppsSupport"))
        ' readme.txt shows that every extracted file is copied to the device, not only the
        ' executable.
        Assert.Equal("readme", File.ReadAllText(lHost.mDeviceFile("BRIGHT/BRIGHT-Support/readme.txt")))
        Assert.Equal({"\BRIGHT\BRIGHT-Support\BRIGHT-Support-Mobile.exe" & vbTab}, lHost.mProcesses())
      Finally
        ' This is reset in Finally, so later tests do not keep this test's BRIGHT folder.
        Call New NLibrary.NControllers.Folder(Nothing).mSetBright(Nothing)
      End Try
    End Using
  End Sub

  ''' <summary>Runs iAction with the registry keys given created (keys that were there before stay) and removed afterwards.</summary>
  Private Shared Sub mWithKeys(ByVal iAction As Action, ByVal ParamArray iKeys As String())
    Dim lCreated As New List(Of String)
    Try
      For Each lKey As String In iKeys
        ' The first five characters are taken as the hive prefix. Only "HKCU\" picks the current
        ' user; any other prefix means local machine and is still cut by five characters.
        Dim lRoot As RegistryKey = If(lKey.StartsWith("HKCU\"), Registry.CurrentUser, Registry.LocalMachine)
        Dim lPath As String = lKey.Substring(5)
        ' Keys are noted before creation, so only keys that were missing get deleted; keys that
        ' were already there survive with their subkeys.
        If lRoot.OpenSubKey(lPath) Is Nothing Then lCreated.Add(lKey)
        ' Close releases the handle at once; the key itself stays.
        lRoot.CreateSubKey(lPath).Close()
      Next
      iAction()
    Finally
      ' This runs even when iAction throws. False means a key that is already gone does not throw.
      For Each lKey As String In lCreated
        Call If(lKey.StartsWith("HKCU\"), Registry.CurrentUser, Registry.LocalMachine).DeleteSubKeyTree(lKey.Substring(5), False)
      Next
    End Try
  End Sub

  ''' <summary>A WMI store (the System.Management stand-in) with WcesComm running as LocalSystem and RapiMgr stopped as LocalService.</summary>
  Private Shared Function mWriteServices() As StoreFile
    ' Each service instance repeats the section header. WcesComm already runs as LocalSystem,
    ' while RapiMgr is stopped under another account.
    Return New StoreFile("WMI_STORE", "[root\cimv2\Win32_Service]", "Name=WcesComm", "State=Running", "StartName=LocalSystem",
                         "[root\cimv2\Win32_Service]", "Name=RapiMgr", "State=Stopped", "StartName=NT AUTHORITY\LocalService")
  End Function

  Private Shared Function mHostInfoLoaded(ByVal iHost As Host) As Boolean
    ' Loaded means none of the three labels still shows the "Loading.." or "-" placeholder.
    Return mWaitFor(Function() {"wLblHostInfoService2003Value", "wLblHostInfoServiceOtherValue", "wLblHostInfoRegistryHostSplitDisableValue"}.All(Function(n) iHost.mText(n) <> "Loading.." AndAlso iHost.mText(n) <> "-"))
  End Function

  <Fact>
  Public Sub J23HostInfoShowsServicesAndSplitDisable()
    Using lStore As StoreFile = mWriteServices()
      mWithKeys(Sub()
                  ' This runs inside mWithKeys, so the RapiMgr key exists. Only that key gets the
                  ' flag, which gives "1x set".
                  Registry.LocalMachine.OpenSubKey(cRapiMgr, True).SetValue("SvcHostSplitDisable", 1, RegistryValueKind.DWord)
                  Using lHost As New Host
                    Assert.True(mHostInfoLoaded(lHost))
                    Assert.Equal("Running (LocalSystem)", lHost.mText("wLblHostInfoService2003Value"), ignoreCase:=True)
                    ' The correct service is shown black; the stopped service under another
                    ' account is shown dark red.
                    Assert.Equal(Color.Black, lHost.mFind(Of Label)("wLblHostInfoService2003Value").ForeColor)
                    Assert.Equal("Stopped (NT AUTHORITY\LocalService)", lHost.mText("wLblHostInfoServiceOtherValue"), ignoreCase:=True)
                    Assert.Equal(Color.DarkRed, lHost.mFind(Of Label)("wLblHostInfoServiceOtherValue").ForeColor)
                    Assert.Equal("1x set", lHost.mText("wLblHostInfoRegistryHostSplitDisableValue"))
                  End Using
                End Sub, "HKLM\" & cRapiMgr, "HKLM\" & cWcesComm)
    End Using
  End Sub

  <Fact>
  Public Sub J24ServiceTroubleshootersSetLocalSystemAndRestart()
    Using lStore As StoreFile = mWriteServices(), lHost As New Host
      Assert.True(mHostInfoLoaded(lHost))
      ' Only RapiMgr had the wrong account, so one service changes and one counts as already
      ' correct.
      Assert.Equal("1 services changed, 1 service already correct", lHost.mClick("wBtnHostTroubleshootServiceAccount"))
      Assert.True(mWaitFor(Function() lHost.mText("wLblHostInfoServiceOtherValue").ToLower() = "running (localsystem)"))
      ' A second run finds both correct. The wording keeps "service" singular whatever the count.
      Assert.Equal("0 services changed, 2 service already correct", lHost.mClick("wBtnHostTroubleshootServiceAccount"))
      Assert.Equal("Services herstart", lHost.mClick("wBtnHostTroubleshootServiceRestart"))
      ' A controller without a form reads the same store through WMI_STORE, confirming both
      ' services run after the restart.
      Dim lServices As New NLibrary.NControllers.Service(Nothing)
      Assert.Equal({NLibrary.NEnums.EServiceState.RUNNING, NLibrary.NEnums.EServiceState.RUNNING}, {lServices.mGet("WcesComm").pState, lServices.mGet("RapiMgr").pState})

      ' A host with only one of the two services gets that one set.
      File.WriteAllLines(lStore.pPath, {"[root\cimv2\Win32_Service]", "Name=RapiMgr", "State=Running", "StartName=NT AUTHORITY\LocalService"})
      ' The store is rewritten in place with RapiMgr only. The absent WcesComm is neither changed
      ' nor counted, so the result is 1 changed and 0 correct.
      Assert.Equal("1 services changed, 0 service already correct", lHost.mClick("wBtnHostTroubleshootServiceAccount"))
      Assert.Equal("LocalSystem", lServices.mGet("RapiMgr").pUser.pUsername)
    End Using
  End Sub

  Private Const cRapiMgr As String = "SYSTEM\CurrentControlSet\Services\RapiMgr"
  Private Const cWcesComm As String = "SYSTEM\CurrentControlSet\Services\WcesComm"
  Private Const cCeServices As String = "SOFTWARE\Microsoft\Windows CE Services"

  <Fact>
  Public Sub J24RegistryTroubleshootersChangeTheirKeys()
    mWithKeys(Sub()
                ' Two partner profiles under HKCU, both expected to be deleted by the reset.
                Registry.CurrentUser.CreateSubKey(cCeServices & "\Partners\1a2b").Close()
                Registry.CurrentUser.CreateSubKey(cCeServices & "\Partners\3c4d").Close()
                Using lHost As New Host
                  ' Carriage returns are removed so the message compares with vbLf line breaks
                  ' only.
                  Assert.Equal("- There are 2 profile(s) deleted" & vbLf & "- Wmdc settings reset completed", lHost.mClick("wBtnHostTroubleshootResetWmdc").Replace(vbCr, ""))
                  Assert.Empty(Registry.CurrentUser.OpenSubKey(cCeServices & "\Partners").GetSubKeyNames())
                  ' The reset also writes values under both hives, which mWithKeys cleans up only
                  ' if it created those keys.
                  Assert.Equal(10, Registry.LocalMachine.OpenSubKey(cCeServices).GetValue("ConnectTypesAllowed"))
                  Assert.Equal(1, Registry.CurrentUser.OpenSubKey(cCeServices).GetValue("Sync window display mode"))

                  ' Both service keys get SvcHostSplitDisable, which moves the label to "2x set".
                  ' A second click then changes nothing.
                  Assert.Equal("2 registery keys changed", lHost.mClick("wBtnHostTroubleshootHostSplitDisable"))
                  Assert.Equal(1, Registry.LocalMachine.OpenSubKey(cWcesComm).GetValue("SvcHostSplitDisable"))
                  Assert.True(mWaitFor(Function() lHost.mText("wLblHostInfoRegistryHostSplitDisableValue") = "2x set"))
                  Assert.Equal("0 registery keys changed", lHost.mClick("wBtnHostTroubleshootHostSplitDisable"))
                End Using
              End Sub, "HKCU\" & cCeServices, "HKLM\" & cCeServices, "HKLM\" & cRapiMgr, "HKLM\" & cWcesComm)
  End Sub

  ''' <summary>A folder put first on PATH (and as windir) whose programs note their name and arguments in calls.log; restored afterwards.</summary>
  Private Shared Sub mWithPrograms(ByVal iAction As Action(Of String), ByVal ParamArray iPrograms As String())
    ' A fresh folder per call; Finally deletes it together with its calls.log.
    Dim lBin As String = mCreateTempFolder("rapi-bin-")
    Try
      For Each lProgram As String In iPrograms
        ' Each script logs its base name and arguments, so a program in a subfolder logs without
        ' the folder. It logs a second, prefixed line when DEVMGR_SHOW_NONPRESENT_DEVICES is set
        ' in its environment. With "/show" it sleeps 30 seconds, so it is still running for later
        ' checks.
        mWriteExecutableScript(Path.Combine(lBin, lProgram), "echo ""$(basename ""$0"") $*"" >> """ & lBin & "/calls.log""",
                               "[ -n ""$DEVMGR_SHOW_NONPRESENT_DEVICES"" ] && echo ""DEVMGR_SHOW_NONPRESENT_DEVICES=$DEVMGR_SHOW_NONPRESENT_DEVICES $(basename ""$0"") $*"" >> """ & lBin & "/calls.log""",
                               "[ ""$1"" = /show ] && sleep 30", "exit 0")
      Next
      ' The bin folder is placed first on PATH and also used as windir.
      ' DEVMGR_SHOW_NONPRESENT_DEVICES is cleared, so only the app's own setting can produce the
      ' prefixed line.
      Using New EnvironmentVariables("PATH", lBin & ":" & Environment.GetEnvironmentVariable("PATH"), "windir", lBin, "DEVMGR_SHOW_NONPRESENT_DEVICES", Nothing)
        iAction(lBin)
      End Using
    Finally
      Directory.Delete(lBin, True)
    End Try
  End Sub

  Private Shared Function mCalls(ByVal iBin As String) As String()
    Dim lLog As String = Path.Combine(iBin, "calls.log")
    ' Unlike InstallTests' log reader, the lines are not trimmed, so comparisons must match
    ' exactly.
    Return If(File.Exists(lLog), File.ReadAllLines(lLog), New String() {})
  End Function

  <Fact>
  Public Sub J24ProgramTroubleshootersRunTheirPrograms()
    mWithPrograms(Sub(iBin)
                    mWithKeys(Sub()
                                Using lHost As New Host
                                  ' No process of that name runs at this point, so nothing is
                                  ' killed.
                                  Assert.Equal("No process found.", lHost.mClick("wBtnHostTroubleshootKillActiveSync"))

                                  Assert.Equal("Command is executed", lHost.mClick("wBtnHostTroubleshootDisableSleepMode"))
                                  ' Eight powercfg -change calls are expected, one of them setting
                                  ' the DC hibernate timeout to 0.
                                  Assert.Equal(8, mCalls(iBin).Count(Function(c) c.StartsWith("powercfg.exe -change -")))
                                  Assert.Contains("powercfg.exe -change -hibernate-timeout-dc 0", mCalls(iBin))

                                  Assert.Equal("Command is executed", lHost.mClick("wBtnHostTroubleshootShowNonPresent"))
                                  ' The value goes into the machine environment key, which
                                  ' mWithKeys creates if it is missing and removes afterwards.
                                  Assert.Equal(1, Registry.LocalMachine.OpenSubKey(cEnvironment).GetValue("DEVMGR_SHOW_NONPRESENT_DEVICES"))
                                  ' The device manager's shell has the variable that shows them.
                                  Assert.True(mWaitFor(Function() mCalls(iBin).Contains("DEVMGR_SHOW_NONPRESENT_DEVICES=1 cmd.exe /C devmgmt.msc")))

                                  ' WMDC is started once with /show; while it runs a second start leaves it.
                                  Assert.Equal("Command is executed", lHost.mClick("wBtnHostTroubleshootStartWmdc"))
                                  Assert.Equal("Command is executed", lHost.mClick("wBtnHostTroubleshootStartWmdc"))
                                  ' Only one wmdc call is logged, because the first start with
                                  ' /show is still sleeping when the second click comes.
                                  Assert.Equal({"wmdc.exe /show"}, mCalls(iBin).Where(Function(c) c.StartsWith("wmdc")).ToArray())
                                  ' The running script is looked up by full path and killed, so
                                  ' the kill check below starts from a single known process.
                                  Dim lWmdc As NLibrary.NModels.Process = New NLibrary.NControllers.Process(Nothing).mGetByPath(Path.Combine(iBin, "WindowsMobile/wmdc.exe"))
                                  Assert.True(lWmdc.pIsRunning)
                                  lWmdc.pSystem.Kill()

                                  ' Mono names a process after its program file only for a native one, so a copy of sleep stands for WMDC here.
                                  File.Copy("/bin/sleep", Path.Combine(iBin, "wmdc.exe"))
                                  ' The argument 30 keeps this copy alive until the kill button is
                                  ' clicked.
                                  Dim lRunning As Process = Process.Start(Path.Combine(iBin, "wmdc.exe"), "30")
                                  Assert.Equal("Command is executed", lHost.mClick("wBtnHostTroubleshootKillWmdc"))
                                  ' Once both killed programs are gone (and reaped), none is found.
                                  Assert.True(mWaitFor(Function() lRunning.HasExited AndAlso Process.GetProcessesByName("wmdc").Length = 0))
                                  ' With no wmdc process left, the button reports that none was
                                  ' found.
                                  Assert.Equal("No process found.", lHost.mClick("wBtnHostTroubleshootKillWmdc"))
                                End Using
                              End Sub, "HKLM\" & cEnvironment)
                  End Sub, "cmd.exe", "powercfg.exe", "WindowsMobile/wmdc.exe")
  End Sub

  Private Const cEnvironment As String = "SYSTEM\CurrentControlSet\Control\Session Manager\Environment"

End Class
