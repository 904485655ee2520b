Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports FenvaLio.NLibrary

''' <summary>
''' The Desktop panels Information (J8), User (J9) and Security (J11), through the WMI stand-in
''' (stubs/SystemManagement, store file WMI_STORE) and the Windows Update stand-in (WUA_STORE).
''' </summary>
Public Class DesktopInformationTests

  ''' <summary>
  ''' Returns the Text of the named control on the form, which the row checks below compare against.
  ''' </summary>
  Private Shared Function mText(ByVal iForm As Form, ByVal iName As String) As String
    Return mFind(Of Control)(iForm, iName).Text
  End Function

  ''' <summary>
  ''' A row counts as loaded once it shows neither "-" nor "Loading..", so a row that ends as
  ''' "Failed" counts as loaded too.
  ''' </summary>
  Private Shared Function mIsLoaded(ByVal iForm As Form, ByVal ParamArray iNames As String()) As Boolean
    Return iNames.All(Function(n) mText(iForm, n) <> "-" AndAlso mText(iForm, n) <> "Loading..")
  End Function

  <Fact>
  Public Sub InformationShowsTheMachineAndFailsARowWhoseSourceCannotAnswer()
    ' The v4 key is made so that the .NET Framework row has at least one version to list; Close
    ' releases the key handle at once.
    Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4").Close()
    ' The order matters: the asserts below pick rows by index, 0 for the OS up to 6 for .NET.
    Dim lRows As String() = {"wLblSystemInfoOsValue", "wLblSystemInfoBitValue", "wLblSystemInfoProcessorValue", "wLblSystemInfoPhysicalMemoryValue",
                             "wLblSystemInfoDiskspaceValue", "wLblSystemInfoUpdatesValue", "wLblSystemInfoNetFrameworkValue"}
    ' Update A is installed and visible, B is visible but not installed, and C is installed but
    ' hidden, so only A and B count: 1 installed of 2 gives "1/2 installed".
    Using lUpdates As New StoreFile("WUA_STORE", "[Update A]", "IsInstalled=1", "IsHidden=0", "[Update B]", "IsInstalled=0",
                                    "IsHidden=0", "[Update C]", "IsInstalled=1", "IsHidden=1"),
          lForm As Form = mShowOnForm(New NUserControls.NDesktop.Information())
      mWaitFor(Function() mIsLoaded(lForm, lRows))
      ' The regex skips an optional opening quote and stops at the next quote or line end, so
      ' PRETTY_NAME="Example OS 1" gives Example OS 1.
      Assert.Equal(Regex.Match(File.ReadAllText("/etc/os-release"), "PRETTY_NAME=""?([^""\n]*)").Groups(1).Value, mText(lForm, lRows(0)))
      Assert.Equal(If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit"), mText(lForm, lRows(1)))
      ' Processor, memory and disk values depend on this machine, so only the shape of each text
      ' is checked.
      Assert.Matches("^\d+ x \d+$", mText(lForm, lRows(2)))
      Assert.Matches("^\d+/\d+ \(\d+% free\)$", mText(lForm, lRows(3)))
      Assert.Matches("^\d+/\d+ \(\d+% free\)$", mText(lForm, lRows(4)))
      ' The hidden update is left out of both counts.
      Assert.Equal("1/2 installed", mText(lForm, lRows(5)))
      ' Each comma-separated item is compared whole, so "v4" must stand as an item of its own, not
      ' only as part of a longer version.
      Assert.Contains("v4", mText(lForm, lRows(6)).Split(","c))

      ' Without its file Windows Update can't answer: Refresh shows that row "Failed".
      File.Delete(lUpdates.pPath)
      mFind(Of Button)(lForm, "wBtnSystemInfoRefresh").PerformClick()
      ' mIsLoaded alone could pass on the values still shown from the first load, so the wait also
      ' needs the updates row to read "Failed".
      mWaitFor(Function() mText(lForm, lRows(5)) = "Failed" AndAlso mIsLoaded(lForm, lRows))
      Assert.Equal("Failed", mText(lForm, lRows(5)))
      ' The memory row has a source of its own, so the failed updates row leaves it working.
      Assert.NotEqual("Failed", mText(lForm, lRows(3)))
    End Using
  End Sub

  <Fact>
  Public Sub UserShowsDomainNameAndAdministrator()
    Dim lRows As String() = {"wLblSystemUserDomainValue", "wLblSystemUserUsernameValue", "wLblSystemUserAdministratorValue"}
    Using lForm As Form = mShowOnForm(New NUserControls.NDesktop.User())
      mWaitFor(Function() mIsLoaded(lForm, lRows))
      ' Administrator is expected to be "Yes" only when the tests run as root.
      Assert.Equal({Environment.UserDomainName, Environment.UserName, If(Environment.UserName = "root", "Yes", "No")},
                   lRows.Select(Function(n) mText(lForm, n)).ToArray())
    End Using
  End Sub

  <Fact>
  Public Sub SecurityListsTheStoreProductsSortedAndNothingFromAnEmptyStore()
    ' Not on XP, so root\SecurityCenter2 is asked and root\SecurityCenter's product stays out.
    Using lStore As New StoreFile("WMI_STORE", "[root\SecurityCenter2\FirewallProduct]", "displayName=Zeta Firewall",
                                  "[root\SecurityCenter2\FirewallProduct]", "displayName=Alpha Firewall",
                                  "[root\SecurityCenter2\AntiVirusProduct]", "displayName=Defender",
                                  "[root\SecurityCenter2\AntiSpywareProduct]", "displayName=Spy Sweeper",
                                  "[root\SecurityCenter\AntiSpywareProduct]", "displayName=XP Antispyware"),
          lForm As Form = mShowOnForm(New NUserControls.NDesktop.Security())
      ' Each kind of product has its own panel, with one child control per product.
      Dim lPanels As Control() = {"Firewall", "Antivirus", "Antispyware"}.Select(Function(n) mFind(Of Control)(lForm, "wPnlSystemSecurity" & n & "Value")).ToArray()
      ' Children are ordered by Top so that the texts come in the order they appear on screen, top
      ' to bottom.
      Dim lShown As Func(Of Control, String()) = Function(p) p.Controls.Cast(Of Control)().OrderBy(Function(c) c.Top).Select(Function(c) c.Text).ToArray()
      ' Count > 0 is needed because a fresh panel has no children, and an empty panel must not
      ' pass as loaded.
      mWaitFor(Function() lPanels.All(Function(p) p.Controls.Count > 0 AndAlso Not lShown(p).Contains("Loading..")))
      ' Zeta comes first in the store, but Alpha is shown first, so the products are sorted by
      ' name.
      Assert.Equal({"Alpha Firewall", "Zeta Firewall"}, lShown(lPanels(0)))
      Assert.Equal({"Defender"}, lShown(lPanels(1)))
      Assert.Equal({"Spy Sweeper"}, lShown(lPanels(2)))

      ' Without the store file there are no products, so after Refresh every panel ends empty
      ' instead of showing a message.
      File.Delete(lStore.pPath)
      mFind(Of Button)(lForm, "wBtnSystemSecurityRefresh").PerformClick()
      mWaitFor(Function() lPanels.All(Function(p) p.Controls.Count = 0))
      Assert.All(lPanels, Sub(p) Assert.Empty(p.Controls))
    End Using
  End Sub

End Class
