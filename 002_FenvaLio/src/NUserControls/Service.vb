' Lists services in wLstServiceOverview and lets the user start, stop, uninstall or install them
' through NLibrary.NControllers.Service, with a new controller built from pForm for every action.
' mLoadServiceOverview ties the handlers together: control load, selection changes and each
' successful action call it, with True to rebuild the sorted list and False to refresh only the
' selected service. The three overview buttons are enabled according to the refreshed state of the
' selected service. Each action handler disables its own button first and re-enables it only on
' failure. Errors are logged with a Failed state and, except on load, also shown in a message box.
Namespace NUserControls
Public Class Service
    Inherits BaseControl

#Region "Control events"

    ''' <summary>
    ''' Runs the base load first, then fills the list; a failure here is only logged, with no
    ''' message to the user.
    ''' </summary>
    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            Call mLoadServiceOverview()

        Catch oEx As Exception

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)

        End Try
    End Sub

    ''' <summary>
    ''' Passes False so the list items stay as they are and only the newly selected service is
    ''' refreshed and its buttons set.
    ''' </summary>
    Private Sub hOnServiceOverviewSelect(iSender As Object, iEventArgs As EventArgs) Handles wLstServiceOverview.SelectedIndexChanged

        Call mLoadServiceOverview(False)

    End Sub

    Private Sub hOnServiceOverviewStart(iSender As Object, iEventArgs As EventArgs) Handles wBtnServiceOverviewStart.Click

        ' Disabled before the work so a second click cannot run it again meanwhile; within this
        ' handler only the Catch turns it back on.
        wBtnServiceOverviewStart.Enabled = False

        Try

            Dim oController As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
            Dim oSelected As NLibrary.NModels.Service = wLstServiceOverview.SelectedItem

            If oSelected Is Nothing Then

                MsgBox("No item selected", MsgBoxStyle.Critical)

                ' Exit Try skips the Catch, so no log entry is written, and the button stays disabled
                ' as the list leaves all three while nothing is selected.
                Exit Try
            End If

            ' A False result from the controller becomes an exception, so it takes the same
            ' log-and-message path as a thrown error.
            If Not oController.mStart(oSelected) Then Throw New Exception("Failed to start the service")

            ' The refresh enables the buttons by the new state.
            Call mLoadServiceOverview(False)

        Catch oEx As Exception

            wBtnServiceOverviewStart.Enabled = True

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)

            MsgBox("Failed to start the service.", MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub hOnServiceOverviewStop(iSender As Object, iEventArgs As EventArgs) Handles wBtnServiceOverviewStop.Click

        ' Same pattern as Start: disabled up front, re-enabled only in the Catch.
        wBtnServiceOverviewStop.Enabled = False

        Try

            Dim oController As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
            Dim oSelected As NLibrary.NModels.Service = wLstServiceOverview.SelectedItem

            If oSelected Is Nothing Then

                MsgBox("No item selected", MsgBoxStyle.Critical)

                ' As with Start, leaving here skips both the log entry and the re-enable.
                Exit Try
            End If

            If Not oController.mStop(oSelected) Then Throw New Exception("Failed to stop the service")

            Call mLoadServiceOverview(False)

        Catch oEx As Exception

            wBtnServiceOverviewStop.Enabled = True

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)

            MsgBox("Failed to stop the service.", MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub hOnServiceOverviewUninstall(iSender As Object, iEventArgs As EventArgs) Handles wBtnServiceOverviewUninstall.Click

        wBtnServiceOverviewUninstall.Enabled = False

        Try

            Dim oController As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
            Dim oSelected As NLibrary.NModels.Service = wLstServiceOverview.SelectedItem

            If oSelected Is Nothing Then

                MsgBox("No item selected", MsgBoxStyle.Critical)

                Exit Try
            End If

            If Not oController.mUninstall(oSelected) Then Throw New Exception("Failed to uninstall the service")

            ' True rebuilds the list so the removed service drops out; with the list refilled,
            ' nothing is selected, so the state shows UNKNOWN and all three buttons stay off until
            ' the user makes a new pick.
            Call mLoadServiceOverview(True)

        Catch oEx As Exception

            wBtnServiceOverviewUninstall.Enabled = True

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)

            MsgBox("Failed to uninstall the service.", MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region

#Region "Functions"

    Private Sub hOnServiceInstallPath(iSender As Object, iEventArgs As EventArgs) Handles wBtnServiceInstallPath.Click

        wBtnServiceInstallPath.Enabled = False

        Try

            Using oFileDialog As FileDialog = New OpenFileDialog
                ' Only .exe files are offered; cancelling the dialog leaves the path box
                ' unchanged.
                oFileDialog.Filter = "*.exe|*.exe"

                If oFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then wTxtServiceInstallPath.Text = oFileDialog.FileName
            End Using

        Catch oEx As Exception

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)
        End Try

        ' Unlike the overview buttons, this one is re-enabled after the Try whatever happened.
        wBtnServiceInstallPath.Enabled = True
    End Sub

    Private Sub hOnServiceInstallExecute(iSender As Object, iEventArgs As EventArgs) Handles wBtnServiceInstallExecute.Click

        wBtnServiceInstallExecute.Enabled = False

        Try

            ' Both checks jump to the end of the Try without logging; the button still comes back
            ' because that happens after End Try.
            If String.IsNullOrEmpty(wTxtServiceInstallPath.Text) Then

                MsgBox("Path is required", MsgBoxStyle.Critical)
                Exit Try
            End If

            If String.IsNullOrEmpty(wTxtServiceInstallName.Text) Then

                MsgBox("Name is required", MsgBoxStyle.Critical)
                Exit Try
            End If

            Dim oController As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
            Dim oModel As NLibrary.NModels.Service = New NLibrary.NModels.Service

            oModel.pName = wTxtServiceInstallName.Text
            oModel.pPath = wTxtServiceInstallPath.Text

            If Not oController.mInstall(oModel, True) Then Throw New Exception("Failed to install the service")

            ' True reloads the list so the newly installed service appears in sorted order.
            Call mLoadServiceOverview(True)

        Catch oEx As Exception

            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, oEx)

            MsgBox("Failed to install the service.", MsgBoxStyle.Critical)
        End Try

        wBtnServiceInstallExecute.Enabled = True
    End Sub

    ''' <summary>
    ''' With iInit True (the default, used on load, install and uninstall), it rebuilds the list
    ''' from mGetAll(Nothing) sorted by pName. With False, it keeps the items and works on the
    ''' current selection. In both cases the selected model is refreshed through the controller, its
    ''' pState is shown, and the three buttons are set from it.
    ''' </summary>
    Private Sub mLoadServiceOverview(Optional iInit As Boolean = True)

        Dim oController As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
        Dim oModel As NLibrary.NModels.Service

        If iInit Then

            Dim oServices As IList(Of NLibrary.NModels.Service) = oController.mGetAll(Nothing)

            wLstServiceOverview.Items.Clear()

            ' Sorting happens in the query, so services fetched as B, A, C are added as A, B, C.
            For Each oService In (From oItem In oServices Order By oItem.pName Select oItem)

                wLstServiceOverview.Items.Add(oService)
            Next

            ' Read right after the list is cleared and refilled, so this is normally Nothing and
            ' the code below falls back to UNKNOWN.
            oModel = wLstServiceOverview.SelectedItem
        Else

            oModel = wLstServiceOverview.SelectedItem
        End If

        If Not oModel Is Nothing Then

            Call oController.mRefresh(oModel)
        End If

        ' UNKNOWN remains when nothing is selected, which lands in Case Else and disables every
        ' button.
        Dim oState As NLibrary.NEnums.EServiceState = NLibrary.NEnums.EServiceState.UNKNOWN

        If Not oModel Is Nothing Then oState = oModel.pState

        wTxtServiceOverviewState.Text = oState.ToString

        ' Start is off only in RUNNING and STARTPENDING, Stop only in STOPPED, and Uninstall only
        ' in STOPPENDING; any other value, UNKNOWN included, disables all three.
        Select Case oState

            Case NLibrary.NEnums.EServiceState.RUNNING

                wBtnServiceOverviewStart.Enabled = False

                wBtnServiceOverviewStop.Enabled = True

                wBtnServiceOverviewUninstall.Enabled = True

            Case NLibrary.NEnums.EServiceState.PAUSED

                wBtnServiceOverviewStart.Enabled = True

                wBtnServiceOverviewStop.Enabled = True

                wBtnServiceOverviewUninstall.Enabled = True

            Case NLibrary.NEnums.EServiceState.PAUSEPENDING

                wBtnServiceOverviewStart.Enabled = True

                wBtnServiceOverviewStop.Enabled = True

                wBtnServiceOverviewUninstall.Enabled = True

            Case NLibrary.NEnums.EServiceState.STARTPENDING

                wBtnServiceOverviewStart.Enabled = False

                wBtnServiceOverviewStop.Enabled = True

                wBtnServiceOverviewUninstall.Enabled = True

            Case NLibrary.NEnums.EServiceState.STOPPED

                wBtnServiceOverviewStart.Enabled = True

                wBtnServiceOverviewStop.Enabled = False

                wBtnServiceOverviewUninstall.Enabled = True

            Case NLibrary.NEnums.EServiceState.STOPPENDING

                wBtnServiceOverviewStart.Enabled = True

                wBtnServiceOverviewStop.Enabled = True

                wBtnServiceOverviewUninstall.Enabled = False
            Case Else

                wBtnServiceOverviewStart.Enabled = False

                wBtnServiceOverviewStop.Enabled = False

                wBtnServiceOverviewUninstall.Enabled = False
        End Select
    End Sub

#End Region

End Class
End Namespace
