Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports FenvaLio.NLibrary

''' <summary>
''' The Desktop panels Information (J8), User (J9), Security (J11) and Requirement (J12), through the WMI
''' stand-in (stubs/SystemManagement, store file WMI_STORE) and the Windows Update stand-in (WUA_STORE).
''' </summary>
Public Class DesktopInformationTests

  Private Shared Function mTempFile(ByVal iVariable As String, ByVal ParamArray iLines As String()) As String
    Dim lPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
    File.WriteAllLines(lPath, iLines)
    Environment.SetEnvironmentVariable(iVariable, lPath)
    Return lPath
  End Function

  ''' <summary>Shows a panel on a form and runs the message loop until iDone holds (at most 20 s).</summary>
  Private Shared Sub mWaitFor(ByVal iDone As Func(Of Boolean))
    Dim lUntil As Date = Date.Now.AddSeconds(20)
    While Not iDone() AndAlso Date.Now < lUntil
      Application.DoEvents()
      Threading.Thread.Sleep(20)
    End While
  End Sub

  Private Shared Function mText(ByVal iForm As Form, ByVal iName As String) As String
    Return iForm.Controls.Find(iName, True).Single().Text
  End Function

  Private Shared Function mIsLoaded(ByVal iForm As Form, ByVal ParamArray iNames As String()) As Boolean
    Return iNames.All(Function(n) mText(iForm, n) <> "-" AndAlso mText(iForm, n) <> "Loading..")
  End Function

  <Fact>
  Public Sub InformationShowsTheMachineAndFailsARowWhoseSourceCannotAnswer()
    Dim lUpdates As String = mTempFile("WUA_STORE", "[Update A]", "IsInstalled=1", "IsHidden=0", "[Update B]", "IsInstalled=0",
                                       "IsHidden=0", "[Update C]", "IsInstalled=1", "IsHidden=1")
    Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4").Close()
    Dim lRows As String() = {"wLblSystemInfoOsValue", "wLblSystemInfoBitValue", "wLblSystemInfoProcessorValue", "wLblSystemInfoPhysicalMemoryValue",
                             "wLblSystemInfoDiskspaceValue", "wLblSystemInfoUpdatesValue", "wLblSystemInfoNetFrameworkValue"}
    Try
      Using lForm As New Form()
        lForm.Controls.Add(New NUserControls.NDesktop.Information())
        lForm.Show()
        mWaitFor(Function() mIsLoaded(lForm, lRows))
        Assert.Equal(Regex.Match(File.ReadAllText("/etc/os-release"), "PRETTY_NAME=""?([^""\n]*)").Groups(1).Value, mText(lForm, lRows(0)))
        Assert.Equal(If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit"), mText(lForm, lRows(1)))
        Assert.Matches("^\d+ x \d+$", mText(lForm, lRows(2)))
        Assert.Matches("^\d+/\d+ \(\d+% free\)$", mText(lForm, lRows(3)))
        Assert.Matches("^\d+/\d+ \(\d+% free\)$", mText(lForm, lRows(4)))
        ' The hidden update is left out of both counts.
        Assert.Equal("1/2 installed", mText(lForm, lRows(5)))
        Assert.Contains("v4", mText(lForm, lRows(6)).Split(","c))

        ' Without its file Windows Update can't answer: Refresh shows that row "Failed".
        File.Delete(lUpdates)
        CType(lForm.Controls.Find("wBtnSystemInfoRefresh", True).Single(), Button).PerformClick()
        mWaitFor(Function() mText(lForm, lRows(5)) = "Failed" AndAlso mIsLoaded(lForm, lRows))
        Assert.Equal("Failed", mText(lForm, lRows(5)))
        Assert.NotEqual("Failed", mText(lForm, lRows(3)))
        lForm.Close()
      End Using
    Finally
      Environment.SetEnvironmentVariable("WUA_STORE", Nothing)
      File.Delete(lUpdates)
    End Try
  End Sub

  <Fact>
  Public Sub UserShowsDomainNameAndAdministrator()
    Dim lRows As String() = {"wLblSystemUserDomainValue", "wLblSystemUserUsernameValue", "wLblSystemUserAdministratorValue"}
    Using lForm As New Form()
      lForm.Controls.Add(New NUserControls.NDesktop.User())
      lForm.Show()
      mWaitFor(Function() mIsLoaded(lForm, lRows))
      Assert.Equal({Environment.UserDomainName, Environment.UserName, If(Environment.UserName = "root", "Yes", "No")},
                   lRows.Select(Function(n) mText(lForm, n)).ToArray())
    End Using
  End Sub

  <Fact>
  Public Sub SecurityListsTheStoreProductsSortedAndNothingFromAnEmptyStore()
    ' Not on XP, so root\SecurityCenter2 is asked and root\SecurityCenter's product stays out.
    Dim lStore As String = mTempFile("WMI_STORE", "[root\SecurityCenter2\FirewallProduct]", "displayName=Zeta Firewall",
                                     "[root\SecurityCenter2\FirewallProduct]", "displayName=Alpha Firewall",
                                     "[root\SecurityCenter2\AntiVirusProduct]", "displayName=Defender",
                                     "[root\SecurityCenter2\AntiSpywareProduct]", "displayName=Spy Sweeper",
                                     "[root\SecurityCenter\AntiSpywareProduct]", "displayName=XP Antispyware")
    Try
      Using lForm As New Form()
        lForm.Controls.Add(New NUserControls.NDesktop.Security())
        lForm.Show()
        Dim lPanels As Control() = {"Firewall", "Antivirus", "Antispyware"}.Select(Function(n) lForm.Controls.Find("wPnlSystemSecurity" & n & "Value", True).Single()).ToArray()
        Dim lShown As Func(Of Control, String()) = Function(p) p.Controls.Cast(Of Control)().OrderBy(Function(c) c.Top).Select(Function(c) c.Text).ToArray()
        mWaitFor(Function() lPanels.All(Function(p) p.Controls.Count > 0 AndAlso Not lShown(p).Contains("Loading..")))
        Assert.Equal({"Alpha Firewall", "Zeta Firewall"}, lShown(lPanels(0)))
        Assert.Equal({"Defender"}, lShown(lPanels(1)))
        Assert.Equal({"Spy Sweeper"}, lShown(lPanels(2)))

        File.Delete(lStore)
        CType(lForm.Controls.Find("wBtnSystemSecurityRefresh", True).Single(), Button).PerformClick()
        mWaitFor(Function() lPanels.All(Function(p) p.Controls.Count = 0))
        Assert.All(lPanels, Sub(p) Assert.Empty(p.Controls))
      End Using
    Finally
      Environment.SetEnvironmentVariable("WMI_STORE", Nothing)
      File.Delete(lStore)
    End Try
  End Sub

  <Fact>
  Public Sub RequirementCountsTheScreensOf1280x1024()
    Using lForm As New Form()
      lForm.Controls.Add(New NUserControls.NDesktop.Requirement())
      lForm.Show()
      ' Both rows are awaited, so that no thread of the panel outlives the form.
      mWaitFor(Function() mIsLoaded(lForm, "wLblSystemRequirementResolutionValue", "wLblSystemRequirementSupportServiceValue"))
      Dim lOk As Integer = Screen.AllScreens.Count(Function(s) s.Bounds.Width >= 1280 AndAlso s.Bounds.Height >= 1024)
      Dim lLabel As Control = lForm.Controls.Find("wLblSystemRequirementResolutionValue", True).Single()
      Assert.Equal(lOk & "/" & Screen.AllScreens.Length & " screens", lLabel.Text)
      Assert.Equal(If(lOk = 0, Color.DarkRed, If(lOk < Screen.AllScreens.Length, Color.DarkOrange, Color.Black)), lLabel.ForeColor)
    End Using
  End Sub

  ''' <summary>
  ''' The WQL that Process sends: "ProcessID = 'n'" with GetOwner for a started program, and a Windows path
  ''' with \\ escapes for "ExecutablePath = '...'", which finds a script by the script's own path.
  ''' </summary>
  <Fact>
  Public Sub ProcessFindsAStartedScriptByItsIdAndItsWindowsPath()
    Dim lScript As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "wait.exe")
    Directory.CreateDirectory(Path.GetDirectoryName(lScript))
    File.WriteAllText(lScript, "#!/bin/sh" & vbLf & "sleep 20" & vbLf)
    Diagnostics.Process.Start("chmod", "+x " & lScript).WaitForExit()
    Dim lController As New NControllers.Process(Nothing)
    Dim lStarted As NModels.Process = lController.mStart(lScript)
    Try
      Assert.Equal(Environment.UserName, lStarted.pUser.pUsername)
      Dim lFound As NModels.Process = Nothing
      mWaitFor(Function()
                 lFound = lController.mGetByPath(lScript.Replace("/", "\"))
                 Return lFound IsNot Nothing
               End Function)
      Assert.Equal({CStr(lStarted.pId), "wait.exe"}, {CStr(lFound.pId), lFound.pName})
      Assert.Null(lController.mGetByPath(lScript & "x"))
    Finally
      lStarted.pSystem.Kill()
      Directory.Delete(Path.GetDirectoryName(lScript), True)
    End Try
  End Sub

End Class
