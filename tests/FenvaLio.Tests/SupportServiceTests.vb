Imports System.IO
Imports BRIGHT_Framework_Lib_Services.NServices
Imports BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums
Imports FileController = FenvaLio.NLibrary.NControllers.File
Imports FolderController = FenvaLio.NLibrary.NControllers.Folder
Imports LoginController = FenvaLio.NLibrary.NControllers.Login
Imports SupportController = FenvaLio.NLibrary.NControllers.Support

''' <summary>
''' Runs stubs/SupportService (mono SupportService.exe) on 127.0.0.1:18381 over a temporary folder with a
''' fresh password, and points the setting BRIGHT_Support_Desktop_service_Index at it; it stops itself
''' after five minutes.
''' </summary>
Public Class SupportStandIn
  Implements IDisposable

  Public Const pPort As Integer = 18381
  Public ReadOnly pFolder As String = Path.Combine(Path.GetTempPath(), "support-" & Guid.NewGuid().ToString("N"))
  Public ReadOnly pPassword As String = Guid.NewGuid().ToString("N")
  Public ReadOnly pExe As String
  Private ReadOnly _process As Diagnostics.Process
  Private ReadOnly _url As String = FenvaLio.My.MySettings.Default.BRIGHT_Support_Desktop_service_Index

  Public Sub New()
    Dim lRoot As String = AppDomain.CurrentDomain.BaseDirectory
    Do Until File.Exists(Path.Combine(lRoot, "BRIGHT-Support.slnx"))
      lRoot = Path.GetDirectoryName(lRoot.TrimEnd(Path.DirectorySeparatorChar))
    Loop
    pExe = Path.Combine(lRoot, "stubs", "SupportService", "bin", "Debug", "net48", "SupportService.exe")
    Directory.CreateDirectory(Path.Combine(pFolder, "BRIGHT-Support", "Downloads"))
    _process = New Diagnostics.Process With {.StartInfo = New ProcessStartInfo("mono", $"""{pExe}"" --port {pPort} --folder ""{pFolder}"" --password {pPassword} --timeout 300") With {.UseShellExecute = False, .RedirectStandardOutput = True}}
    Dim lListening As New Threading.ManualResetEventSlim()
    AddHandler _process.OutputDataReceived, Sub(iSender, iLine) If iLine.Data IsNot Nothing AndAlso iLine.Data.StartsWith("Support service on") Then lListening.Set()
    _process.Start()
    _process.BeginOutputReadLine()
    If Not lListening.Wait(20000) Then Throw New InvalidOperationException($"The support stand-in does not listen on port {pPort}.")
    FenvaLio.My.MySettings.Default("BRIGHT_Support_Desktop_service_Index") = $"http://127.0.0.1:{pPort}/Index.svc"
  End Sub

  ''' <summary>Puts a file on the service under BRIGHT-Support\Downloads.</summary>
  Public Function mServe(iName As String, iContent As Byte()) As String
    File.WriteAllBytes(Path.Combine(pFolder, "BRIGHT-Support", "Downloads", iName), iContent)
    Return "BRIGHT-Support\Downloads\" & iName
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    FenvaLio.My.MySettings.Default("BRIGHT_Support_Desktop_service_Index") = _url
    If Not _process.HasExited Then _process.Kill()
    _process.WaitForExit()
    Directory.Delete(pFolder, True)
  End Sub
End Class

''' <summary>J2, J3, J12, J37, J42, J45 and the download rules of NBSSupport.Service, against the stand-in.</summary>
Public Class SupportServiceTests
  Implements IClassFixture(Of SupportStandIn), IDisposable

  Private ReadOnly _server As SupportStandIn
  Private ReadOnly _local As String = Path.Combine(Path.GetTempPath(), "support-local-" & Guid.NewGuid().ToString("N"))

  Public Sub New(iServer As SupportStandIn)
    _server = iServer
    Directory.CreateDirectory(_local)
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
        Assert.False(New LoginController(lForm).mIsValidPassword(""))
        lForm.wTbcDefault.SelectedIndex = 1
        Application.DoEvents()
        Dim lLogin = lForm.wTbcDefault.SelectedTab.Controls.OfType(Of FenvaLio.NUserControls.Login)().Single()
        lForm.ActiveControl = lLogin.wTxtLoginPassword
        lLogin.wTxtLoginPassword.Text = _server.pPassword
        lLogin.wBtnLoginExecute.PerformClick()
        Assert.True(lForm.pLoggedOn)
        Assert.Equal(New Size(1000, 750), lForm.Size)
      Finally
        lForm.Close()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub J3_UpdateCheckDownloadsTheDesktopFiles()
    Dim lExe = _server.mServe("BRIGHT-Support-Desktop.exe", {1, 2, 3})
    Dim lZip = _server.mServe("BRIGHT-Support-Desktop.zip", {4, 5})
    Dim lFile As New FileController(Nothing)
    lFile.mDownload(lExe, Path.Combine(_local, "BRIGHT-Support-Desktop.exe"))
    lFile.mDownload(lZip.Replace("\", "/"), Path.Combine(_local, "BRIGHT-Support-Desktop.zip"))
    Assert.Equal({1, 2, 3}, File.ReadAllBytes(Path.Combine(_local, "BRIGHT-Support-Desktop.exe")))
    Assert.Equal({4, 5}, File.ReadAllBytes(Path.Combine(_local, "BRIGHT-Support-Desktop.zip")))
    Dim lError = Assert.Throws(Of Exception)(Sub() lFile.mDownload("BRIGHT-Support\Downloads\Missing.exe", Path.Combine(_local, "Missing.exe")))
    Assert.Contains("NOT_FOUND", lError.Message)
  End Sub

  <Fact>
  Public Sub DownloadStatesFollowTheRules()
    Dim lOnline = _server.mServe("Chunked.bin", Text.Encoding.ASCII.GetBytes("0123456789"))
    Dim lPath = Path.Combine(_local, "Chunked.bin")
    Dim lService = New SupportController(Nothing).mGetService()
    Dim lStates As New List(Of String)
    Dim lCallback As NBSSupport.Service.dDownloadFileCallback = Sub(iState, iOffset, iSize) lStates.Add($"{iState} {iOffset}/{iSize}")

    Assert.Equal(EDownloadState.SUCCESS, lService.mDownloadFile(lPath, lOnline, 4, lCallback))
    Assert.Equal({"CHECKING 0/0", "UPDATING 4/10", "UPDATING 8/10", "UPDATING 10/10", "SUCCESS 10/10"}, lStates)
    Assert.Equal("0123456789", File.ReadAllText(lPath))

    lStates.Clear()
    Assert.Equal(EDownloadState.SKIPPED, lService.mDownloadFile(lPath, lOnline.Replace("\", "/"), 4, lCallback))
    Assert.Equal({"CHECKING 0/0", "SKIPPED 10/10"}, lStates)

    Assert.Equal(EDownloadState.NOT_FOUND, lService.mDownloadFile(lPath, "BRIGHT-Support\Downloads\Missing.bin", 4, Nothing))
    lService.mSetUrl($"http://127.0.0.1:{SupportStandIn.pPort + 1}/Index.svc")
    Assert.Equal(EDownloadState.FAILED, lService.mDownloadFile(Path.Combine(_local, "Failed.bin"), lOnline, 4, Nothing))
    Assert.False(File.Exists(Path.Combine(_local, "Failed.bin.part")))
  End Sub

  <Fact>
  Public Sub SoapLogWritesRequestAndResponse()
    Settings.pSoapLogFolder = Path.Combine(_local, "Soap")
    Settings.pSoapLogEnabled = True
    Try
      Call New SupportController(Nothing).mGetService().mGetIPAddress()
    Finally
      Settings.pSoapLogEnabled = False
    End Try
    Dim lFiles = Directory.GetFiles(Settings.pSoapLogFolder).Select(Function(q) Path.GetFileName(q)).OrderBy(Function(q) q).ToArray()
    Assert.Equal(2, lFiles.Length)
    Assert.EndsWith("-mGetIPAddress-Request.xml", lFiles(0))
    Assert.Contains("<pIPAddress", File.ReadAllText(Path.Combine(Settings.pSoapLogFolder, lFiles(1))))
  End Sub

  <Fact>
  Public Sub J12_SupportRowSeesTheService()
    Assert.True(New SupportController(Nothing).mGetService().mIsAvailable())
    Dim lService = New SupportController(Nothing).mGetService()
    lService.mSetUrl($"http://127.0.0.1:{SupportStandIn.pPort + 1}/Index.svc")
    Assert.False(lService.mIsAvailable())
  End Sub

  <Fact>
  Public Sub J37_PublicAddressIsTheOneTheServiceSaw()
    Dim lResponse = New SupportController(Nothing).mGetService().mGetIPAddress()
    Assert.Equal("127.0.0.1", lResponse.pIPAddress)
    Assert.Equal(BRIGHT_Framework_Lib_Services.ref.nl.bright_software.support.EResponseState.Success, lResponse.pState)
  End Sub

  <Fact>
  Public Sub J42_RemoteProgramIsFetchedAndStarted()
    File.Copy(_server.pExe, Path.Combine(_server.pFolder, "BRIGHT-Support", "Downloads", "TeamViewer.exe"), True)
    Dim lFolder As New FolderController(Nothing)
    lFolder.mSetBright(_local)
    Try
      Dim lSupport As New SupportController(Nothing)
      Dim lStates As New List(Of String)
      AddHandler lSupport.eStateChange, Sub(iPercentage, iState) lStates.Add($"{iPercentage} {iState}")
      lSupport.mExecute()
      Dim lLog = Path.Combine(lFolder.mGetDownload(), "TeamViewer.exe.log")
      For lTry = 1 To 100
        If File.Exists(lLog) Then Exit For
        Threading.Thread.Sleep(100)
      Next
      Assert.True(File.Exists(lLog))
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
        Dim lStates = Function() lForm.pDownload.wPnlHolder.Controls.Cast(Of Panel)().Select(Function(q) q.Controls.OfType(Of Label)().First()).ToArray()
        For lTry = 1 To 200
          Application.DoEvents()
          If lStates().All(Function(q) q.Text = "Finished.." OrElse q.Text = "Failed..") Then Exit For
          Threading.Thread.Sleep(50)
        Next
        Dim lColors = lStates().ToDictionary(Function(q) q.Text, Function(q) q.Parent.ForeColor)
        Assert.Equal(Color.DarkGreen, lColors("Finished.."))
        Assert.Equal(Color.DarkRed, lColors("Failed.."))
        Assert.Equal("Download status (2/2 ready - 1 failed)", lForm.pDownload.wLblHeader.Text)
        Assert.Equal({7, 8, 9}, File.ReadAllBytes(Path.Combine(_local, "Panel.bin")))
      Finally
        lForm.Close()
      End Try
    End Using
  End Sub

End Class
