Imports FenvaLio.NUserControls

''' <summary>
''' J35 to J37: the Port tab's server on 127.0.0.1:18351/18352 (stopped by each test, and by the form's closing),
''' its local client, and its online client, which gets its address from the stand-in support service.
''' </summary>
Public Class PortTests
  Implements IClassFixture(Of SupportStandIn)

  ''' <summary>
  ''' xUnit creates one SupportStandIn for all tests of this class and passes it in here; the
  ''' constructor keeps nothing, because the fixture only has to be running while J37's online
  ''' client asks for its address.
  ''' </summary>
  Public Sub New(iServer As SupportStandIn)
  End Sub

  ''' <summary>Shows the tab in a form and runs iTest on it; disposing the form closes it, which stops the server.</summary>
  Private Shared Sub mWithTab(iTest As Action(Of Port))
    Dim lControl As New Port
    ' The Using disposes the form even when iTest fails an assertion, so the server's port is free
    ' again for the next test.
    Using lForm As Form = mShowOnForm(lControl)
      iTest(lControl)
    End Using
  End Sub

  <Fact>
  Public Sub J35_J36_ServerLogsTheLocalClientAndStops()
    mWithTab(
      Sub(iTab)
        ' The address label is filled in the background; "-" and "Loading.." are the placeholders
        ' it shows until then.
        mWaitFor(Function() iTab.wLblPortServerIPValue.Text <> "-" AndAlso iTab.wLblPortServerIPValue.Text <> "Loading..")
        Assert.Matches("^\d+\.\d+\.\d+\.\d+( / \d+\.\d+\.\d+\.\d+)*$", iTab.wLblPortServerIPValue.Text)

        ' A port text that is not a number makes the start fail: "Failed to start.." becomes the
        ' log's only non-empty line, and Start stays enabled for a retry.
        iTab.wBtnPortServerNavigationStop.PerformClick()
        iTab.wTxtPortServerPortValue.Text = "port"
        iTab.wBtnPortServerNavigationStart.PerformClick()
        Assert.Equal({"Failed to start.."}, iTab.wTxtPortServerLogValue.Lines.Where(Function(iLine) iLine <> ""))
        Assert.True(iTab.wBtnPortServerNavigationStart.Enabled)

        iTab.wTxtPortServerPortValue.Text = "18351"
        iTab.wBtnPortServerNavigationStart.PerformClick()
        ' The server reports its state change asynchronously, so the client connects only after
        ' 'RUNNING' shows.
        mWaitFor(Function() iTab.wTxtPortServerLogValue.Text.Contains("'RUNNING'"))
        iTab.wTxtPortClientLocalHostValue.Text = "127.0.0.1"
        iTab.wTxtPortClientLocalPortValue.Text = "18351"
        iTab.wBtnPortClientLocalNavigationConnect.PerformClick()
        ' The local connect completes within the click, so its whole log, from the separator to
        ' "Connection closed..", can be checked without waiting.
        Assert.Equal({"-------------------------------", "Connecting to '127.0.0.1:18351'..", "Connected..", "Data 'BRIGHT' send..", "Connection closed.."}, iTab.wTxtPortClientLocalLogValue.Lines.Where(Function(iLine) iLine <> ""))
        ' The server handles the client on another thread, so its log has to be waited for first.
        mWaitFor(Function() iTab.wTxtPortServerLogValue.Text.Contains("Data "))
        Assert.Contains("Client connected '127.0.0.1'..", iTab.wTxtPortServerLogValue.Lines)
        Assert.Contains("Data 'BRIGHT' received from '127.0.0.1'..", iTab.wTxtPortServerLogValue.Lines)

        iTab.wBtnPortServerNavigationStop.PerformClick()
        mWaitFor(Function() iTab.wTxtPortServerLogValue.Text.Contains("'STOPPED'"))
        Assert.EndsWith("State changed 'STOPPED'..", iTab.wTxtPortServerLogValue.Text.TrimEnd())
        ' Once stopped, nothing listens on 18351, so the same connect now ends in a failure.
        iTab.wBtnPortClientLocalNavigationConnect.PerformClick()
        Assert.EndsWith("Failed to connect..", iTab.wTxtPortClientLocalLogValue.Text.TrimEnd())
      End Sub)
  End Sub

  <Fact>
  Public Sub J37_OnlineClientConnectsToTheAddressTheServiceReported()
    mWithTab(
      Sub(iTab)
        mWaitFor(Function() iTab.wTxtPortClientOnlineHostValue.Text <> "")
        Assert.Equal("127.0.0.1", iTab.wTxtPortClientOnlineHostValue.Text)

        iTab.wTxtPortServerPortValue.Text = "18352"
        iTab.wBtnPortServerNavigationStart.PerformClick()
        mWaitFor(Function() iTab.wTxtPortServerLogValue.Text.Contains("'RUNNING'"))
        iTab.wTxtPortClientOnlinePortValue.Text = "18352"
        iTab.wBtnPortClientOnlineNavigationConnect.PerformClick()
        Assert.Contains("Data 'BRIGHT' send..", iTab.wTxtPortClientOnlineLogValue.Lines)
        mWaitFor(Function() iTab.wTxtPortServerLogValue.Text.Contains("Data "))
        Assert.Contains("Data 'BRIGHT' received from '127.0.0.1'..", iTab.wTxtPortServerLogValue.Lines)
        iTab.wBtnPortServerNavigationStop.PerformClick()
      End Sub)
  End Sub

End Class
