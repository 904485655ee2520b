Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports System.Web.Services.Protocols
Imports BRIGHT_Framework_Lib_Services
Imports BRIGHT_Framework_Lib_Services.NServices

''' <summary>
''' J34: the web service clients of BRIGHT_Framework_Lib_Services and the Webservice tab, against
''' stubs/WebServices on 127.0.0.1:18082 (user "tester", password "secret"; it stops itself after
''' two minutes). Nothing listens on port 18089.
''' </summary>
Public Class WebserviceTests
  Implements IClassFixture(Of WebserviceTests.SServer)

  Private Const cUrl As String = "http://localhost:18082/service"
  Private Const cClosed As String = "http://localhost:18089/service"

  Public Class SServer
    Implements IDisposable

    Public ReadOnly pPlaces As String = Path.GetTempFileName()
    Private ReadOnly _process As Process

    Public Sub New()
      File.WriteAllLines(pPlaces, {"Zwolle", "Deventer"})
      Dim lRoot As String = AppDomain.CurrentDomain.BaseDirectory
      Do Until File.Exists(Path.Combine(lRoot, "BRIGHT-Support.slnx"))
        lRoot = Path.GetDirectoryName(lRoot.TrimEnd(Path.DirectorySeparatorChar))
      Loop
      Dim lExe = Path.Combine(lRoot, "stubs", "WebServices", "bin", "Debug", "net48", "WebServices.exe")
      _process = Process.Start(New ProcessStartInfo("mono", $"""{lExe}"" --port 18082 --username tester --password secret --places ""{pPlaces}"" --timeout 120") With {.UseShellExecute = False})
      For lTry = 1 To 100
        Try
          Using lClient As New TcpClient("127.0.0.1", 18082)
            Exit For
          End Using
        Catch iException As SocketException
          Thread.Sleep(100)
        End Try
      Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      If Not _process.HasExited Then _process.Kill()
      _process.WaitForExit()
      File.Delete(pPlaces)
    End Sub
  End Class

  Public Sub New(iServer As SServer)
  End Sub

  Private Shared Function mIsAvailable(iService As NCommon.BaseService, iUrl As String, iPassword As String) As Boolean
    iService.mSetUrl(iUrl)
    iService.mSetAuthentication("tester", iPassword)
    Return iService.mIsAvailable()
  End Function

  <Fact>
  Public Sub ServicesAreAvailableOnlyWithTheRightPasswordOnAnOpenPort()
    Dim lRelation As New NMinLnv.DierenWS
    lRelation.mSetRelation("123456", "7654321")
    Dim lUser As New NSanitrace.SanitelService
    lUser.mSetUser("user", "token")
    For Each lService As NCommon.BaseService In {New NBSNet.Service, lRelation, lUser}
      Assert.True(mIsAvailable(lService, cUrl, "secret"))
      Assert.False(mIsAvailable(lService, cUrl, "wrong"))
      Assert.False(mIsAvailable(lService, cClosed, "secret"))
    Next
  End Sub

  <Fact>
  Public Sub RegistrationplacesNeedTheRightPassword()
    Dim lService As New ref.nl.skv.gtskv.TransportWebservice With {.Url = cUrl}
    Assert.Equal({"Zwolle", "Deventer"}, lService.GetRegistrationplaces("tester", "secret", "nl").Registrationplaces.Select(Function(iPlace) iPlace.Name))
    Assert.ThrowsAny(Of SoapException)(Function() lService.GetRegistrationplaces("tester", "wrong", "nl"))
  End Sub

  <Fact>
  Public Sub TabTestsAChosenServiceThreeTimes()
    Using lForm As New Form, lControl As New FenvaLio.NUserControls.Webservice
      lForm.Controls.Add(lControl)
      lForm.Show()
      Application.DoEvents()
      lControl.wLstWebserviceTestTypeValue.SelectedItem = lControl.wLstWebserviceTestTypeValue.Items.Cast(Of Object).Single(Function(iItem) iItem.ToString() = "MinLNV-DierenWS")
      Assert.True(lControl.wPnlWebserviceTestRelationNumber.Visible)
      Assert.False(lControl.wPnlWebserviceTestUser.Visible)
      lControl.wTxtWebserviceTestUrlValue.Text = cUrl
      lControl.wTxtWebserviceTestUsernameValue.Text = "tester"
      lControl.wTxtWebserviceTestPasswordValue.Text = "secret"
      lControl.wTxtWebserviceTestNumberOfValue.Text = "3"
      lControl.wBtnWebserviceTestNavigationStart.PerformClick()
      Dim lEnd = DateTime.Now.AddSeconds(30)
      Do Until lControl.wTxtWebserviceLog.Text.Contains("Finished") OrElse DateTime.Now > lEnd
        Application.DoEvents()
        Thread.Sleep(20)
      Loop
      Dim lLines = lControl.wTxtWebserviceLog.Lines.Where(Function(iLine) iLine <> "").ToArray()
      Assert.Equal(6, lLines.Length)
      Assert.Equal(3, lLines.Count(Function(iLine) System.Text.RegularExpressions.Regex.IsMatch(iLine, "^ *\d+ - Success$")))
      Assert.EndsWith(" - Finished", lLines.Last())
    End Using
  End Sub

  ''' <summary>Chooses iName, fills the fields and clicks Start.</summary>
  Private Shared Sub mStart(iTab As FenvaLio.NUserControls.Webservice, iName As String, iUrl As String, iPassword As String, iNumberOf As String)
    iTab.wLstWebserviceTestTypeValue.SelectedItem = iTab.wLstWebserviceTestTypeValue.Items.Cast(Of Object).Single(Function(iItem) iItem.ToString() = iName)
    iTab.wTxtWebserviceTestUrlValue.Text = iUrl
    iTab.wTxtWebserviceTestUsernameValue.Text = "tester"
    iTab.wTxtWebserviceTestPasswordValue.Text = iPassword
    iTab.wTxtWebserviceTestNumberOfValue.Text = iNumberOf
    iTab.wBtnWebserviceTestNavigationStart.PerformClick()
  End Sub

  ''' <summary>The texts of the last run's log lines, without their times, once iLast is one of them and Start is enabled again (disabled while iRunning).</summary>
  Private Shared Function mWait(iTab As FenvaLio.NUserControls.Webservice, iLast As String, Optional iRunning As Boolean = False) As String()
    Dim lEnd = DateTime.Now.AddSeconds(30)
    Dim lLines As String()
    Do
      Application.DoEvents()
      Thread.Sleep(20)
      lLines = iTab.wTxtWebserviceLog.Lines.Reverse().TakeWhile(Function(iLine) Not iLine.EndsWith("---")).Reverse().Where(Function(iLine) iLine <> "").Select(Function(iLine) System.Text.RegularExpressions.Regex.Replace(iLine, "^ *\d+ - ", "")).ToArray()
    Loop Until (lLines.Contains(iLast) AndAlso iTab.wBtnWebserviceTestNavigationStart.Enabled <> iRunning) OrElse DateTime.Now > lEnd
    Return lLines
  End Function

  <Fact>
  Public Sub TabLogsFailuresAndStopsAndChecksOnlyHostAndPortOfMisCommunicator()
    Using lForm As New Form, lTab As New FenvaLio.NUserControls.Webservice
      lForm.Controls.Add(lTab)
      lForm.Show()
      Application.DoEvents()
      lTab.wBtnWebserviceTestNavigationStart.PerformClick()
      Assert.Equal("", lTab.wTxtWebserviceLog.Text)
      Assert.True(lTab.wBtnWebserviceTestNavigationStart.Enabled)

      mStart(lTab, "BRIGHT-Net", cUrl, "wrong", "1")
      Assert.Equal({"Start 'BRIGHT-Net'..", "Failed: Unavailable", "Finished"}, mWait(lTab, "Finished"))
      mStart(lTab, "BRIGHT-Net", cClosed, "secret", "1")
      Assert.Equal({"Start 'BRIGHT-Net'..", "Failed: Unavailable", "Finished"}, mWait(lTab, "Finished"))

      mStart(lTab, "Kalipso-MISCommunicator", cUrl.Replace("/service", "/other"), "wrong", "1")
      Assert.False(lTab.wPnlWebserviceTestPassword.Visible)
      Assert.Equal({"Start 'Kalipso-MISCommunicator'..", "Success", "Finished"}, mWait(lTab, "Finished"))
      mStart(lTab, "Kalipso-MISCommunicator", cClosed, "secret", "1")
      Assert.Equal("Failed: Unavailable", mWait(lTab, "Finished")(1))

      mStart(lTab, "BRIGHT-Net", cUrl, "secret", "100000")
      mWait(lTab, "Success", True)
      lTab.wBtnWebserviceTestNavigationStop.PerformClick()
      Dim lLines = mWait(lTab, "Stopped")
      Assert.Equal("Stopped", lLines.Last())
      Assert.DoesNotContain("Finished", lLines)
    End Using
  End Sub

End Class
