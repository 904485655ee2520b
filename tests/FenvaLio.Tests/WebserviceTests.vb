Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' J34: the Webservice tab with the web service clients of BRIGHT_Framework_Lib_Services, against
''' stubs/WebServices on 127.0.0.1:18082 (user "tester", password "secret"; it stops itself after
''' ten minutes). Nothing listens on port 18089.
''' </summary>
Public Class WebserviceTests
  Implements IClassFixture(Of WebserviceTests.SServer)

  Private Const cUrl As String = "http://localhost:18082/service"
  Private Const cClosed As String = "http://localhost:18089/service"

  Public Class SServer
    Inherits StandInServer

    Public Sub New()
      Dim lPlaces As String = Path.Combine(pFolder, "places.txt")
      File.WriteAllLines(lPlaces, {"Zwolle", "Deventer"})
      mStart("WebServices", 18082, $"--username tester --password secret --places ""{lPlaces}"" --timeout 600")
    End Sub
  End Class

  Public Sub New(iServer As SServer)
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

  ''' <summary>The texts of the last run's log lines, without their times, once iLast is one of them and the buttons show the run ended (Start enabled, Stop disabled), or still going while iRunning.</summary>
  Private Shared Function mWait(iTab As FenvaLio.NUserControls.Webservice, iLast As String, Optional iRunning As Boolean = False) As String()
    Dim lLines As Func(Of String()) = Function() iTab.wTxtWebserviceLog.Lines.Reverse().TakeWhile(Function(iLine) Not iLine.EndsWith("---")).Reverse().Where(Function(iLine) iLine <> "").Select(Function(iLine) Regex.Replace(iLine, "^ *\d+ - ", "")).ToArray()
    mWaitFor(Function() lLines().Contains(iLast) AndAlso iTab.wBtnWebserviceTestNavigationStart.Enabled <> iRunning AndAlso iTab.wBtnWebserviceTestNavigationStop.Enabled = iRunning)
    Return lLines()
  End Function

  <Fact>
  Public Sub J34_TabTestsAChosenServiceThreeTimes()
    Dim lTab As New FenvaLio.NUserControls.Webservice
    Using lForm As Form = mShowOnForm(lTab)
      Application.DoEvents()
      mStart(lTab, "MinLNV-DierenWS", cUrl, "secret", "3")
      Assert.True(lTab.wPnlWebserviceTestRelationNumber.Visible)
      Assert.False(lTab.wPnlWebserviceTestUser.Visible)
      Assert.Equal({"Start 'MinLNV-DierenWS'..", "Success", "Success", "Success", "Finished"}, mWait(lTab, "Finished"))
    End Using
  End Sub

  <Fact>
  Public Sub TabLogsFailuresAndStopsAndChecksOnlyHostAndPortOfMisCommunicator()
    Dim lTab As New FenvaLio.NUserControls.Webservice
    Using lForm As Form = mShowOnForm(lTab)
      Application.DoEvents()
      lTab.wBtnWebserviceTestNavigationStart.PerformClick()
      Assert.Equal("", lTab.wTxtWebserviceLog.Text)
      Assert.True(lTab.wBtnWebserviceTestNavigationStart.Enabled)

      mStart(lTab, "BRIGHT-Net", cUrl, "wrong", "1")
      Assert.Equal({"Start 'BRIGHT-Net'..", "Failed: Unavailable", "Finished"}, mWait(lTab, "Finished"))

      ' SKV-GTSKV asks for the registration places instead: a fault is its failure.
      mStart(lTab, "SKV-GTSKV", cUrl, "secret", "1")
      Assert.Equal("Success", mWait(lTab, "Finished")(1))
      mStart(lTab, "SKV-GTSKV", cUrl, "wrong", "1")
      Assert.Equal("Failed: Unauthorised", mWait(lTab, "Finished")(1))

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
