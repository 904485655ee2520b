Imports System.IO
Imports System.Reflection

''' <summary>
''' The Mobile tab (J17-J24) against the device stand-in: a folder named by RAPI_DEVICE with device.ini,
''' files\ (the device's file system) and processes.log (what CreateProcess started).
''' </summary>
Public Class MobileTests

  ''' <summary>A device folder, and the Mobile tab on a shown form whose message boxes are read and closed.</summary>
  Private Class Host : Implements IDisposable
    Public ReadOnly pFolder As String = Path.Combine(Path.GetTempPath(), "rapi-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly pMessages As New List(Of String)
    Private ReadOnly _form As New Form
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal iShow As Boolean = True)
      Directory.CreateDirectory(Path.Combine(pFolder, "files", "Application"))
      Directory.CreateDirectory(Path.Combine(pFolder, "files", "Windows"))
      File.WriteAllText(Path.Combine(pFolder, "files", "Windows", "wceload.exe"), "")
      File.WriteAllText(Path.Combine(pFolder, "device.ini"), String.Join(vbLf, "[Device]", "Id=" & Guid.NewGuid().ToString(), "Name=MC75", "Platform=PocketPC",
        "OSVersion=5.2.21234", "Battery=80", "[HKLM\Software\Microsoft\Today]", "[HKLM\Drivers\USB\FunctionDrivers]", "DefaultClientDriver=Serial_Class",
        "[HKLM\SOFTWARE\Microsoft\.NETCompactFramework]", "2.0.7045.00=1", "3.5.7283.00=1"))
      Environment.SetEnvironmentVariable("RAPI_DEVICE", pFolder)
      If Not iShow Then Exit Sub
      _form.Controls.Add(New NUserControls.Mobile)
      _form.Show()
      _timer.Start()
    End Sub

    Public Function mFind(Of T As Control)(ByVal iName As String) As T
      Return CType(_form.Controls.Find(iName, True)(0), T)
    End Function

    Public Function mText(ByVal iName As String) As String
      Return mFind(Of Control)(iName).Text
    End Function

    ''' <summary>Clicks a button and gives the message it ends with.</summary>
    Public Function mClick(ByVal iName As String) As String
      pMessages.Clear()
      mFind(Of Button)(iName).PerformClick()
      Return String.Join(vbLf, pMessages)
    End Function

    ''' <summary>Pumps the form until the condition holds or the time is up.</summary>
    Public Function mWait(ByVal iCondition As Func(Of Boolean), Optional ByVal iMilliseconds As Integer = 10000) As Boolean
      Dim lWatch As Stopwatch = Stopwatch.StartNew()
      Do
        Application.DoEvents()
        If iCondition() Then Return True
        Threading.Thread.Sleep(20)
      Loop While lWatch.ElapsedMilliseconds < iMilliseconds
      Return False
    End Function

    Public Function mDeviceFile(ByVal iPath As String) As String
      Return Path.Combine(pFolder, "files", iPath)
    End Function

    Public Function mProcesses() As String()
      Dim lLog As String = Path.Combine(pFolder, "processes.log")
      Return If(File.Exists(lLog), File.ReadAllLines(lLog), New String() {})
    End Function

    Private Sub hOnTick(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles _timer.Tick
      For Each lForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
        Dim lText As FieldInfo = lForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If lText Is Nothing Then Continue For
        pMessages.Add(CStr(lText.GetValue(lForm)))
        lForm.Close()
      Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      _timer.Dispose()
      _form.Dispose()
      If Directory.Exists(pFolder) Then Directory.Delete(pFolder, True)
    End Sub
  End Class

  Private Shared Function mConnected(ByVal iHost As Host) As Boolean
    Return iHost.mWait(Function() iHost.mText("wLblDeviceInfoFrameworkValue") <> "-" AndAlso iHost.mText("wTxtDeviceInstallationFolderValue") <> "\BRIGHT\Download")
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
      Assert.Equal("\Application\BRIGHT\Download", lHost.mText("wTxtDeviceInstallationFolderValue"))

      Directory.Delete(lHost.pFolder, True)
      Assert.True(lHost.mWait(Function() lHost.mText("wLblDeviceInfoStateValue") = "Disconnected", 1000))
    End Using
  End Sub

  <Fact>
  Public Sub J18InstallCopiesTheCabAndStartsWceload()
    Using lHost As New Host
      Assert.True(mConnected(lHost))
      Dim lCab As String = Path.Combine(lHost.pFolder, "app.cab")
      File.WriteAllText(lCab, "cab")
      lHost.mFind(Of TextBox)("wTxtDeviceInstallationFileValue").Text = lCab

      Assert.Equal("Installation is started", lHost.mClick("wBtnDeviceInstallationInstall"))
      Assert.Equal("cab", File.ReadAllText(lHost.mDeviceFile("Application/BRIGHT/Download/app.cab")))
      Assert.Equal({"\Windows\wceload.exe" & vbTab & "\Application\BRIGHT\Download\app.cab"}, lHost.mProcesses())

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
      lHost.mFind(Of TextBox)("wTxtDeviceExecutePathValue").Text = "\Program Files\app.exe"
      lHost.mFind(Of TextBox)("wTxtDeviceExecuteArgumentsTitle").Text = "/x 1"

      Assert.Equal("Application started", lHost.mClick("wBtnDeviceExecuteExecute"))
      Assert.Equal({"\Program Files\app.exe" & vbTab & "/x 1"}, lHost.mProcesses())
    End Using
  End Sub

  <Fact>
  Public Sub DevicePathsMapIntoTheDeviceFolderWhileItExists()
    Using lHost As New Host(False)
      Dim lRemote As New NLibrary.NControllers.ApiRemote(Nothing)
      Dim lLocal As String = Path.Combine(lHost.pFolder, "local.txt")
      File.WriteAllText(lLocal, "x")

      Assert.True(lRemote.mFolderExists("/WINDOWS"))
      Assert.False(lRemote.mFolderExists("\Backup"))
      Assert.True(lRemote.mFolderCreate("\BRIGHT\Tools"))
      Assert.True(lRemote.mUpload(lLocal, "\bright\tools\a.txt"))
      Assert.True(File.Exists(lHost.mDeviceFile("BRIGHT/Tools/a.txt")))
      Assert.False(lRemote.mUpload(lLocal, "\BRIGHT\Tools\a.txt"))
      Assert.False(lRemote.mExecute("\Windows\missing.exe"))
      Assert.True(lRemote.mExecute("\Windows\wceload.exe"))
      Assert.Equal({"\Windows\wceload.exe" & vbTab}, lHost.mProcesses())

      Directory.Delete(lHost.pFolder, True)
      Assert.False(lRemote.mFolderExists("\"))
      Assert.False(lRemote.mFolderCreate("\BRIGHT"))
      Assert.False(Directory.Exists(lHost.pFolder))
    End Using
  End Sub

End Class
