' Panel that starts a remote-support session through the Support controller. On load it creates
' the controller, centres the logo, button and status label, calls mDownload(False), and
' subscribes to the parent form's Shown event. When the arguments hold remote=start, Shown
' triggers the same start path as the logo or button. Starting disables both triggers, resets the
' progress display and runs mExecute, whose eStateChange events update the bar and label as it
' goes.
Imports FenvaLio.NLibrary

Namespace NUserControls
Public Class Remote
    Inherits BaseControl

#Region "Standaard"

    Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Standaard.Overng"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs)

        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            _controller = New NLibrary.NControllers.Support(Me.pForm)

            Me.mUpdatePosition()


            ' An exception here or earlier is logged by the catch and skips the AddHandler below,
            ' so auto-start would not be wired.
            Me.mUpdateTeamviewer()

            ' Auto-start waits for Shown rather than load so the form is on screen before the
            ' progress display runs.
            AddHandler Me.ParentForm.Shown, AddressOf Me.hOnControlShown

        Catch iException As Exception

            BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, iException)

        End Try

    End Sub

    Private Sub hOnControlShown(iSender As Object, iEventArgs As EventArgs)

        ' Only the exact value "start" under key "remote" starts automatically; anything else
        ' leaves starting to the user.
        If Me.pForm.pArguments.ContainsKey("remote") AndAlso String.Equals(Me.pForm.pArguments("remote"), "start") Then

            Me.hOnRemoteStart(iSender, iEventArgs)

        End If

    End Sub


#End Region

#Region "Events"


    Private Sub hOnRemoteStart(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wPbxRemoteLogo.Click, wBtnStart.Click

        ' Both triggers are disabled so a second click cannot start another run during mExecute;
        ' they are re-enabled after the Try whether it succeeded or failed.
        wPbxRemoteLogo.Enabled = False
        wBtnStart.Enabled = False

        Try

            wPgbStatus.Value = 0
            wPgbStatus.Visible = True

            wLblState.Text = "Starten.."
            wLblState.Visible = True
            wLblState.Refresh()

            ' DoEvents lets the form paint the reset bar and label before the blocking mExecute
            ' call.
            Application.DoEvents()


            _controller.mExecute()

            wLblState.Text = "Gereed.."
            wLblState.Refresh()

            Application.DoEvents()

        Catch iException As Exception

            BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, iException)

            MsgBox("Failed to start teamviewer.", MsgBoxStyle.Critical)

        End Try

        wPbxRemoteLogo.Enabled = True
        wBtnStart.Enabled = True

    End Sub

    Private Sub hOnRemoteStateChange(ByVal iPercentage As Integer, ByVal iState As String) Handles _controller.eStateChange

        ' iPercentage goes straight into the progress bar, so it must lie within the bar's Minimum
        ' to Maximum range or the assignment throws.
        wPgbStatus.Value = iPercentage
        wLblState.Text = iState
        wLblState.Refresh()

    End Sub

#End Region

#Region "Methods"
#Region "Private"


    Private Sub mUpdatePosition()

        ' Centres the logo; with a 400-wide control and a 100-wide logo, Left becomes 150.
        wPbxRemoteLogo.Left = (Me.Width - wPbxRemoteLogo.Width) / 2
        wPbxRemoteLogo.Top = (Me.Height - wPbxRemoteLogo.Height) / 2

        wBtnStart.Left = (Me.Width - wBtnStart.Width) / 2
        wBtnStart.Top = wPbxRemoteLogo.Bottom + 5

        wLblState.Left = (Me.Width - wPbxRemoteLogo.Width) / 2
        wLblState.Top = wBtnStart.Bottom + 5

    End Sub

    Private Sub mUpdateTeamviewer()

        Call _controller.mDownload(False)

    End Sub

#End Region
#End Region

#Region "Properties"

    Private WithEvents _controller As NLibrary.NControllers.Support

    Private _lastExecuted As Date = Date.MinValue

#End Region

End Class
End Namespace
