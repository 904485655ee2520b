Imports System.IO
Imports System.Text
Imports System.Threading

''' <summary>J1 and J6: the main form as a guest, and the command-line arguments that size and place it.</summary>
Public Class StartTests

  <Fact>
  Public Sub GuestSeesRemoteAndLoginWithVersion()
    ' A shown form that has not been logged on into has exactly the tabs Remote and Login, in that
    ' order, and shows "v" followed by the file version of the program's assembly.
    Using lForm As New Support()
      lForm.Show()
      Try
        ' Pumps the queued messages so the form's load work has run before its tabs and labels are
        ' read.
        Application.DoEvents()
        Dim lTitles = lForm.wTbcDefault.TabPages.Cast(Of TabPage)().Select(Function(q) q.Text).ToArray()
        Assert.Equal({"Remote", "Login"}, lTitles)
        Assert.False(lForm.pLoggedOn)
        Dim lVersion = FileVersionInfo.GetVersionInfo(GetType(Support).Assembly.Location).FileVersion
        Assert.Equal("v" & lVersion, lForm.wLblVersionValue.Text)
      Finally
        ' Closing waits first for the update check thread and any downloads, so no thread of the
        ' form outlives the test.
        mCloseWhenIdle(lForm)
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub LogonKeyIsAHashThatChangesWithTheTime()
    Using lForm As New Support()
      Dim lKey = lForm.mGetLogonKey(DateTime.Now)
      Assert.Matches("^[0-9a-f]{32}$", lKey)
      ' The key is 32 lowercase hex digits, and a time 101 seconds earlier gives a different key.
      Assert.NotEqual(lKey, lForm.mGetLogonKey(DateTime.Now.AddSeconds(-101)))
    End Using
  End Sub

  <Fact>
  Public Sub ArgumentsSizeAndPlaceTheWindow()
    Dim lExe = GetType(Support).Assembly.Location
    ' Starts the program in its own process with the switches; a width of 700 and a height of 500
    ' should give a window of about that size at 30,40.
    Dim lInfo As New ProcessStartInfo("mono", $"""{lExe}"" /width:700 /height:500 /left:30 /top:40 /tab:login") With {.UseShellExecute = False}
    Using lProcess = Diagnostics.Process.Start(lInfo)
      Try
        ' The X window is the client area and Mono's own frame, a few pixels less than the form.
        Dim lFound As Boolean = False
        ' Tries up to 180 times with 500 ms between tries, about 90 seconds, which leaves room for
        ' a slow start.
        For lTry = 1 To 180
          Dim lGeometry = mRunProgram("xdotool", "search --name ""^BRIGHT-Support$"" getwindowgeometry %@")
          For Each lMatch As RegularExpressions.Match In RegularExpressions.Regex.Matches(lGeometry, "Position: (\d+),(\d+).*\n\s*Geometry: (\d+)x(\d+)")
            Dim lValues = lMatch.Groups.Cast(Of RegularExpressions.Group)().Skip(1).Select(Function(q) CInt(q.Value)).ToArray()
            ' The position must match exactly, while the size only has to fall within 40 pixels
            ' below the requested one: a width of 700 passes for any width from 661 to 700.
            lFound = lFound OrElse (lValues(0) = 30 AndAlso lValues(1) = 40 AndAlso lValues(2) > 660 AndAlso lValues(2) <= 700 AndAlso lValues(3) > 460 AndAlso lValues(3) <= 500)
          Next
          If lFound Then Exit For
          Thread.Sleep(500)
        Next
        Assert.True(lFound)
      Finally
        ' Kills the process because it does not exit on its own.
        If Not lProcess.HasExited Then lProcess.Kill()
      End Try
    End Using
  End Sub

End Class
