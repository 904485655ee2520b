Imports System.IO
Imports System.Reflection
Imports ApiFirewall = FenvaLio.NLibrary.NControllers.ApiFirewall

''' <summary>
''' The Firewall panel (J15) and ApiFirewall's counting over the Windows Firewall profiles, through the
''' firewall stand-in (stubs/NetFwTypeLib) whose state is the file that FIREWALL_STORE names.
''' </summary>
Public Class FirewallTests

  Private Shared Function mUseStore(ByVal ParamArray iLines As String()) As String
    Dim lPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".firewall")
    File.WriteAllLines(lPath, iLines)
    Environment.SetEnvironmentVariable("FIREWALL_STORE", lPath)
    Return lPath
  End Function

  Private Shared Sub mDropStore(ByVal iPath As String)
    Environment.SetEnvironmentVariable("FIREWALL_STORE", Nothing)
    File.Delete(iPath)
  End Sub

  ''' <summary>Clicks a button and returns the text of the message box it shows, closing that box.</summary>
  Private Shared Function mClick(ByVal iForm As Form, ByVal iButton As String) As String
    Dim lText As String = Nothing
    Using lTimer As New Timer With {.Interval = 100}
      AddHandler lTimer.Tick, Sub()
                                Dim lBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(iOpen) iOpen.GetType().Name = "MessageBoxForm")
                                If lBox Is Nothing Then Return
                                lText = CStr(lBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lBox))
                                lBox.Close()
                              End Sub
      lTimer.Start()
      CType(iForm.Controls.Find(iButton, True).Single(), Button).PerformClick()
    End Using
    Return lText
  End Function

  <Fact>
  Public Sub PanelChecksAndOpensAPort()
    Dim lStore As String = mUseStore()
    Try
      Using lForm As New Form()
        lForm.Controls.Add(New FenvaLio.NUserControls.NDesktop.Firewall())
        lForm.Show()
        Dim lNumber As Control = lForm.Controls.Find("wTxtSystemPortNumberValue", True).Single()
        Dim lName As Control = lForm.Controls.Find("wTxtSystemPortNameValue", True).Single()
        Assert.Equal("Number field is required.", mClick(lForm, "wBtnSystemPortCheck"))
        lNumber.Text = "47a"
        Assert.Equal("Portnumber has a invalid value.", mClick(lForm, "wBtnSystemPortCheck"))
        lNumber.Text = "4711"
        Assert.Equal("Name and number fields are required.", mClick(lForm, "wBtnSystemPortOpen"))
        Assert.Equal("Port '4711' is not configured in the Windows Firewall.", mClick(lForm, "wBtnSystemPortCheck"))
        lName.Text = "Web"
        Assert.Equal("Port '4711' is add to the Windows Firewall with name 'BRIGHT-Web'", mClick(lForm, "wBtnSystemPortOpen"))
        Assert.Equal("Port '4711' is open at the Windows Firewall with name 'BRIGHT-Web'", mClick(lForm, "wBtnSystemPortCheck"))
        Assert.Equal("Port '4711' is already enabled at the Windows Firewall.", mClick(lForm, "wBtnSystemPortOpen"))
        File.AppendAllText(lStore, "profile DOMAIN True" & vbLf)
        Assert.Equal("Port '4711' is configured but not enabled for all Windows Firewall Profiles.", mClick(lForm, "wBtnSystemPortCheck"))
      End Using
    Finally
      mDropStore(lStore)
    End Try
  End Sub

  <Fact>
  Public Sub GetCountsEnabledProfilesAndTheOnesWhereThePortIsEnabled()
    Dim lStore As String = mUseStore("profile DOMAIN True", "port DOMAIN 5000 6 False Old rule")
    Try
      Using lFirewall As New ApiFirewall(Nothing)
        Assert.True(lFirewall.mIsEnabled())
        ' Not open anywhere: the firewall answers FileNotFoundException in every profile.
        Dim lPort = lFirewall.mGet(4711)
        Assert.Equal({4711, 0, 0}, {lPort.pNumber, lPort.pCountAvailable, lPort.pCountEnabled})
        Assert.Null(lPort.pName)
        ' Added to the current profile (standard) only, so it counts for standard and current.
        lPort = lFirewall.mAdd("BRIGHT-Web", 4711)
        Assert.Equal({3, 2}, {lPort.pCountAvailable, lPort.pCountEnabled})
        Assert.Equal("BRIGHT-Web", lPort.pName)
        lPort = lFirewall.mGet(5000)
        Assert.Equal({3, 0}, {lPort.pCountAvailable, lPort.pCountEnabled})
        Assert.Equal("Old rule", lPort.pName)
      End Using
      File.WriteAllLines(lStore, {"profile STANDARD False"})
      Using lFirewall As New ApiFirewall(Nothing)
        Assert.False(lFirewall.mIsEnabled())
        Assert.Equal(0, lFirewall.mGet(4711).pCountAvailable)
      End Using
    Finally
      mDropStore(lStore)
    End Try
  End Sub

End Class
