' Shows the communicator's status on a desktop control: whether it is installed (with version),
' the state of its service, whether it answers on local port 8003, and whether the agent can be
' launched. On load, outside the designer, it builds one controller from pForm and runs mUpdate,
' which hands four updaters to mStart. Each updater first shows a loading text, then writes its
' result, or a failure text plus a log entry. The Refresh button reruns all four, and the Agent
' button starts the program at the controller's path.
Imports BRIGHT_Framework_Lib_Log

Namespace NUserControls.NDesktop
Public Class MISCommunicator

    ''' <summary>
    ''' Created only in hOnControlLoad, and stays Nothing in the designer; the click handler and
    ''' three updaters read it.
    ''' </summary>
    Private _controllerMISCommunicator As NLibrary.NControllers.MisCommunicator

    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        If Not DesignMode Then
            _controllerMISCommunicator = New NLibrary.NControllers.MisCommunicator(pForm)
            mUpdate()
        End If
    End Sub

    Private Sub hOnSystemMISCommuniactorNavigationAgent(ByVal Sender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemMISCommuniactorNavigationAgent.Click
        wBtnSystemMISCommuniactorNavigationRefresh.Enabled = False

        Try
            ' The Agent button is only enabled by mUpdateNavigation when a path exists; any
            ' exception here is shown in a dialog and logged.
            Process.Start(_controllerMISCommunicator.mGetPath())
        Catch e As Exception
            MsgBox("Failed to start the agent", MsgBoxStyle.Critical)
            Log.mWrite(NEnums.EState.Failure, e)
        End Try

        wBtnSystemMISCommuniactorNavigationRefresh.Enabled = True
    End Sub

    Private Sub hOnSystemMISCommuniactorNavigationRefresh(ByVal Sender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemMISCommuniactorNavigationRefresh.Click
        mUpdate()
    End Sub

    Private Sub mUpdate()
        ' Each delegate owns one label or button, so a failure in one never blanks the others.
        mStart(New System.Threading.ThreadStart() {AddressOf mUpdateInstalled, AddressOf mUpdateService, AddressOf mUpdateOnline, AddressOf mUpdateNavigation})
    End Sub

    Private Sub mUpdateInstalled()
        Try
            mSetLabel(wLblSystemMISCommuniactorInstalledValue, "Loading..")

            Dim vPath As String = _controllerMISCommunicator.mGetPath()
            Dim vVersion As String = _controllerMISCommunicator.mGetVersion()
            ' Installed depends only on the path; a missing version still reads as installed, e.g.
            ' "Yes (Unknown)".
            Dim vIsInstalled As Boolean = (vPath IsNot Nothing)

            mSetLabel(wLblSystemMISCommuniactorInstalledValue, If(vIsInstalled, "Yes (" & If(vVersion, "Unknown") & ")", "No"))

        Catch e As Exception
            mSetLabel(wLblSystemMISCommuniactorInstalledValue, "Failed..")
            Log.mWrite(NEnums.EState.Failure, e)
        End Try
    End Sub

    Private Sub mUpdateService()
        Try
            mSetLabel(wLblSystemMISCommuniactorServiceValue, "Loading..")

            Dim vControllerService As New NLibrary.NControllers.Service(pForm)
            ' A Nothing result means no service with this name exists; otherwise its state is
            ' shown via ToString.
            Dim vService As NLibrary.NModels.Service = vControllerService.mGet("MISCommunicator")
            If vService IsNot Nothing Then
                mSetLabel(wLblSystemMISCommuniactorServiceValue, vService.pState.ToString())
            Else
                mSetLabel(wLblSystemMISCommuniactorServiceValue, "No service")
            End If
        Catch e As Exception
            mSetLabel(wLblSystemMISCommuniactorServiceValue, "Failed")
            Log.mWrite(NEnums.EState.Failure, e)
        End Try
    End Sub

    Private Sub mUpdateOnline()
        Try
            mSetLabel(wLblSystemMISCommuniactorOnlineValue, "Loading..")

            ' Checks a fixed loopback address and port.
            If _controllerMISCommunicator.mIsOnline("127.0.0.1", 8003) Then
                mSetLabel(wLblSystemMISCommuniactorOnlineValue, "Yes")
            Else
                mSetLabel(wLblSystemMISCommuniactorOnlineValue, "No")
            End If
        Catch ex As Exception
            mSetLabel(wLblSystemMISCommuniactorOnlineValue, "Failed..")
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try
    End Sub

    Private Sub mUpdateNavigation()
        Try
            ' Disabled first, so the button stays disabled if the path lookup throws.
            mSetButton(wBtnSystemMISCommuniactorNavigationAgent, False)

            Dim vInstalled As Boolean = (_controllerMISCommunicator.mGetPath() IsNot Nothing)
            mSetButton(wBtnSystemMISCommuniactorNavigationAgent, vInstalled)
        Catch e As Exception
            Log.mWrite(NEnums.EState.Failure, e)
        End Try
    End Sub
End Class
End Namespace
