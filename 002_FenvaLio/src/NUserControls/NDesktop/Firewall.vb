' A desktop user control lets the user check whether a port is open in the Windows Firewall and
' add a rule for it. On load, outside the designer, it creates one ApiFirewall controller bound to
' the hosting form, and both button handlers share it. Each handler disables its button, validates
' the text fields, and confirms that the firewall API is available and enabled. It then queries or
' adds the port and reports the result in a message box. The FirewallPort counts of profiles that
' have the rule and profiles that enable it decide which message is shown.
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NModels

Namespace NUserControls.NDesktop
Public Class Firewall
    Inherits BaseControl

    ''' <summary>
    ''' Set only in hOnControlLoad and only outside design mode; both click handlers read it, so
    ''' they rely on the load having run first.
    ''' </summary>
    Private _controllerApiFirewall As ApiFirewall

    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        ' In the designer the controller is not constructed, so no firewall API is touched at
        ' design time.
        If Not Me.DesignMode Then
            _controllerApiFirewall = New ApiFirewall(pForm)
        End If
    End Sub

    Private Sub hOnSystemPortCheck(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemPortCheck.Click
        ' The button stays disabled for the whole check and is re-enabled after the Try block,
        ' which every Exit Try path and the Catch branch also reach.
        wBtnSystemPortCheck.Enabled = False

        Try
            If String.IsNullOrEmpty(wTxtSystemPortNumberValue.Text) Then
                MsgBox("Number field is required.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If Not IsNumeric(wTxtSystemPortNumberValue.Text) Then
                MsgBox("Portnumber has a invalid value.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            ' The API and enabled checks come before any port query, so the user sees the first
            ' precondition that fails.
            If Not _controllerApiFirewall.mIsAvailable Then
                MsgBox("Windows Firewall API not available.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If Not _controllerApiFirewall.mIsEnabled Then
                MsgBox("All Windows Firewall profiles are disabled.", MsgBoxStyle.Exclamation, Nothing)
                Exit Try
            End If

            Dim objFirewallPort As FirewallPort = _controllerApiFirewall.mGet(CInt(wTxtSystemPortNumberValue.Text))
            ' A port with no matching rule gives pCountAvailable 0 and stops here.
            If objFirewallPort.pCountAvailable = 0 Then
                MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is not configured in the Windows Firewall.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            ' If three profiles have the rule but only two enable it, this reports partial
            ' enabling; only equal non-zero counts reach the success message.
            If objFirewallPort.pCountAvailable > 0 AndAlso objFirewallPort.pCountEnabled < objFirewallPort.pCountAvailable Then
                MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is configured but not enabled for all Windows Firewall Profiles.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is open at the Windows Firewall with name '" & objFirewallPort.pName & "'", MsgBoxStyle.Information, Nothing)
        Catch iException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, iException)
            MsgBox("Unknown exception, make a screenshot and print it out please." + vbNewLine + iException.ToString, MsgBoxStyle.Critical)
        End Try

        wBtnSystemPortCheck.Enabled = True
    End Sub

    Private Sub hOnSystemPortOpen(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemPortOpen.Click
        wBtnSystemPortOpen.Enabled = False

        Try
            If String.IsNullOrEmpty(wTxtSystemPortNameValue.Text) OrElse String.IsNullOrEmpty(wTxtSystemPortNumberValue.Text) Then
                MsgBox("Name and number fields are required.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If Not IsNumeric(wTxtSystemPortNumberValue.Text) Then
                MsgBox("Portnumber has a invalid value.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If Not _controllerApiFirewall.mIsAvailable Then
                MsgBox("Windows Firewall API not available.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If Not _controllerApiFirewall.mIsEnabled Then
                MsgBox("All Windows Firewall profiles are disabled.", MsgBoxStyle.Exclamation, Nothing)
                Exit Try
            End If

            Dim objFirewallPort As FirewallPort = _controllerApiFirewall.mGet(CInt(wTxtSystemPortNumberValue.Text))
            ' Adding is skipped only when every profile that has the port already enables it, such
            ' as 3 of 3; a 2 of 3 state still goes on to mAdd.
            If objFirewallPort.pCountAvailable > 0 AndAlso objFirewallPort.pCountAvailable = objFirewallPort.pCountEnabled Then
                MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is already enabled at the Windows Firewall.", MsgBoxStyle.Exclamation, Nothing)
                Exit Try
            End If

            ' The rule name is the user's name with a fixed prefix. The returned FirewallPort
            ' replaces the earlier lookup, so the checks below judge the state after adding.
            objFirewallPort = _controllerApiFirewall.mAdd("BRIGHT-" & wTxtSystemPortNameValue.Text, CInt(wTxtSystemPortNumberValue.Text))
            If objFirewallPort.pCountAvailable = 0 Then
                MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is not configured in the Windows Firewall.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            If objFirewallPort.pCountAvailable > 0 AndAlso objFirewallPort.pCountEnabled < objFirewallPort.pCountAvailable Then
                MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is configured but not enabled for all Windows Firewall Profiles.", MsgBoxStyle.Critical, Nothing)
                Exit Try
            End If

            MsgBox("Port '" & wTxtSystemPortNumberValue.Text & "' is add to the Windows Firewall with name '" & objFirewallPort.pName & "'", MsgBoxStyle.Information, Nothing)
        Catch iException As Exception
            ' Any exception from validation, the controller or CInt is logged, and its full text
            ' is shown so the user can capture it.
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, iException)
            MsgBox("Unknown exception, make a screenshot and print it out please." + vbNewLine + iException.ToString, MsgBoxStyle.Critical)
        End Try

        ' Reached after success, after any Exit Try, and after a caught exception.
        wBtnSystemPortOpen.Enabled = True
    End Sub
End Class
End Namespace
