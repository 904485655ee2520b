Imports System.IO

''' <summary>
''' The Firewall panel (J15) and ApiFirewall's counting over the Windows Firewall profiles, through the
''' firewall stand-in (stubs/NetFwTypeLib) whose state is the file that FIREWALL_STORE names.
''' </summary>
Public Class FirewallTests

  <Fact>
  Public Sub PanelChecksAndOpensAPort()
    Using lStore As New StoreFile("FIREWALL_STORE"), lForm As Form = mShowOnForm(New FenvaLio.NUserControls.NDesktop.Firewall())
      Dim lNumber As Control = mFind(Of Control)(lForm, "wTxtSystemPortNumberValue")
      Dim lName As Control = mFind(Of Control)(lForm, "wTxtSystemPortNameValue")
      Dim lClick = Function(iButton As String) mAnswerMessageBoxes(Sub() mFind(Of Button)(lForm, iButton).PerformClick()).Single()
      Assert.Equal("Number field is required.", lClick("wBtnSystemPortCheck"))
      lNumber.Text = "47a"
      Assert.Equal("Portnumber has a invalid value.", lClick("wBtnSystemPortCheck"))
      lNumber.Text = "4711"
      Assert.Equal("Name and number fields are required.", lClick("wBtnSystemPortOpen"))
      Assert.Equal("Port '4711' is not configured in the Windows Firewall.", lClick("wBtnSystemPortCheck"))
      lName.Text = "Web"
      Assert.Equal("Port '4711' is add to the Windows Firewall with name 'BRIGHT-Web'", lClick("wBtnSystemPortOpen"))
      Assert.Equal("Port '4711' is open at the Windows Firewall with name 'BRIGHT-Web'", lClick("wBtnSystemPortCheck"))
      Assert.Equal("Port '4711' is already enabled at the Windows Firewall.", lClick("wBtnSystemPortOpen"))
      ' Enabled in one more profile than the port was added to.
      File.AppendAllText(lStore.pPath, "profile DOMAIN True" & vbLf)
      Assert.Equal("Port '4711' is configured but not enabled for all Windows Firewall Profiles.", lClick("wBtnSystemPortCheck"))
      File.WriteAllLines(lStore.pPath, {"profile STANDARD False"})
      Assert.Equal("All Windows Firewall profiles are disabled.", lClick("wBtnSystemPortCheck"))
    End Using
  End Sub

End Class
