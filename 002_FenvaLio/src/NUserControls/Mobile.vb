' Provides a panel for working with a connected mobile device and with the desktop host that links
' to it. The device handlers upload files from this machine through _remote to a folder on the
' device, then install or execute them. The host handlers kill processes, edit registry values,
' run powercfg and reconfigure the WcesComm and RapiMgr services. Label refreshes go through the
' inherited mStart: mUpdateDevice runs on load, on a StateChange from _remote and on refresh, and
' mUpdateHostInfo runs on load, on refresh and after service or registry changes. Most click
' handlers disable their own control while working and enable it again afterwards, reporting
' results in message boxes and logging failures.
Imports System.Data.OleDb
Imports System.IO
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NEnums
Imports FenvaLio.NLibrary.NModels
Imports Microsoft.Win32

Namespace NUserControls
''' <summary>
''' Derives from BaseControl: its hOnControlLoad and hOnControlClosing are called first through
''' MyBase, and its pForm, mStart and mSetLabel are used throughout.
''' </summary>
Public Class Mobile
    Inherits BaseControl

    ''' <summary>
    ''' Signature used only to re-enter mUpdateDeviceSettings on the control's thread through
    ''' Invoke.
    ''' </summary>
    Private Delegate Sub dUpdateDevice()

    ''' <summary>
    ''' Declared WithEvents so that its StateChange event reaches hOnDeviceChanged; every folder
    ''' create, upload, install and execute on the device goes through it.
    ''' </summary>
    Private WithEvents _remote As ApiRemote

    ''' <summary>
    ''' Looks up, stops, starts and changes the account of the WcesComm and RapiMgr services, for
    ''' both the troubleshoot handlers and the host labels.
    ''' </summary>
    Private _controllerService As NLibrary.NControllers.Service
    ''' <summary>
    ''' Kept across clicks so that a CerDisp host that is still running is reused rather than
    ''' started again, and so that it can be killed on disconnect or when the control closes.
    ''' </summary>
    Private _processCerdispHost As NLibrary.NModels.Process

    ''' <summary>
    ''' Device type that was selected in the combo box before its last rebuild, so
    ''' mUpdateDeviceSettings can select it again; UNKNOWN means no preference.
    ''' </summary>
    Private _lastDevice As ERemoteDevice = ERemoteDevice.UNKNOWN

#Region "Init"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try
            ' _remote and _controllerService must exist before the two update calls below, since
            ' those updates read them; a throw here skips both updates and is only logged.
            _remote = New ApiRemote(pForm)
            _controllerService = New NLibrary.NControllers.Service(pForm)

            mUpdateDevice()

            mUpdateHostInfo()
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try
    End Sub

    Protected Overrides Sub hOnControlClosing(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlClosing(iSender, iEventArgs)

        ' The CerDisp question is asked only if this control started a host and it still runs;
        ' answering No leaves it open after the control closes. Every exception here is swallowed
        ' so closing carries on.
        SyncLock Me
            Try
                If _processCerdispHost IsNot Nothing AndAlso _processCerdispHost.pIsRunning AndAlso MsgBox("CerDisp is still open, would you like to close it?", MsgBoxStyle.YesNo, "CerDisp") = MsgBoxResult.Yes Then _processCerdispHost.pSystem.Kill()
            Catch ex As Threading.ThreadAbortException
                'nothing
            Catch ex As Exception
                'nothing
            End Try
        End SyncLock
    End Sub

#End Region

#Region "Device Handlers"

    Private Sub hOnDeviceChanged() Handles _remote.StateChange
        ' When the link change leaves no device, a running CerDisp host is killed; in every case
        ' the device labels and type list are then rebuilt.
        If _remote.pDevice Is Nothing AndAlso _processCerdispHost IsNot Nothing AndAlso _processCerdispHost.pIsRunning Then _processCerdispHost.pSystem.Kill()

        mUpdateDevice()
    End Sub

    Private Sub hOnDeviceInfoRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceInfoRefresh.Click
        mUpdateDevice()
    End Sub

    ''' <summary>
    ''' Opens the file dialog starting from the text currently in the path box, and replaces that
    ''' text with the chosen .cab path only when the user confirms with OK.
    ''' </summary>
    Private Sub hOnDeviceInstallationBrowser(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wLblDeviceInstallationFileBrowser.Click
        wLblDeviceInstallationFileBrowser.Enabled = False

        Try
            wOfdCabFile.InitialDirectory = wTxtDeviceInstallationFileValue.Text
            wOfdCabFile.Multiselect = False
            wOfdCabFile.Filter = "(*.cab)|*.cab"
            If wOfdCabFile.ShowDialog() <> DialogResult.OK Then Exit Try

            wTxtDeviceInstallationFileValue.Text = wOfdCabFile.FileName
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Information)
        End Try

        ' The label is enabled again whether the dialog was confirmed, cancelled or failed.
        wLblDeviceInstallationFileBrowser.Enabled = True
    End Sub

    Private Sub hOnDeviceInstallationInstall(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceInstallationInstall.Click
        ' Exits before disabling the button when the local file is missing, so the button stays
        ' usable.
        If Not IO.File.Exists(wTxtDeviceInstallationFileValue.Text) Then
            MsgBox("File doesn`t exist", MsgBoxStyle.Critical)
            Exit Sub
        End If

        wBtnDeviceInstallationInstall.Enabled = False

        Try
            Dim lPathLocal As String = wTxtDeviceInstallationFileValue.Text
            Dim lFile As New FileInfo(lPathLocal)
            Dim lFolderRemote As String = wTxtDeviceInstallationFolderValue.Text
            ' The remote path keeps only the local file name: for C:\Temp\app.cab and folder
            ' \BRIGHT\Download it becomes \BRIGHT\Download\app.cab. The folder text is used as
            ' typed, so a trailing backslash there gives a doubled one.
            Dim lPathRemote As String = lFolderRemote & "\" & lFile.Name

            ' Folder creation gives the upload a target and the install runs on the uploaded copy,
            ' so the three calls depend on this order; a throw in any of them skips the rest.
            _remote.mFolderCreate(lFolderRemote)

            _remote.mUpload(lPathLocal, lPathRemote, True)

            _remote.mInstall(lPathRemote)

            ' The message only says the installation was started; nothing here waits for it to
            ' finish.
            MsgBox("Installation is started", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Installation failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnDeviceInstallationInstall.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs whenever the selected device type changes, including when mUpdateDeviceSettings sets
    ''' SelectedItem after a rebuild, and derives the install folder from that type's root.
    ''' </summary>
    Private Sub hOnDeviceSettingsType(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wCbbDeviceSettingsTypeValue.SelectedIndexChanged
        wCbbDeviceSettingsTypeValue.Enabled = True

        Try
            ' Default kept when nothing is selected, for example after a rebuild in which no type
            ' matched the device.
            wTxtDeviceInstallationFolderValue.Text = "\BRIGHT\Download"

            If wCbbDeviceSettingsTypeValue.SelectedItem IsNot Nothing Then
                Dim lItem As SListItem = CType(wCbbDeviceSettingsTypeValue.SelectedItem, SListItem)

                Dim lFolderRoot As String = _remote.mGetRoot(CType(lItem.Key, ERemoteDevice))

                ' A backslash is added only when the root lacks one: root \Storage Card gives
                ' \Storage Card\BRIGHT\Download, and root \ gives \BRIGHT\Download.
                wTxtDeviceInstallationFolderValue.Text = lFolderRoot & If(lFolderRoot.EndsWith("\"), "", "\") & "BRIGHT\Download"
            End If
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Changing setting failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wCbbDeviceSettingsTypeValue.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a program already on the device; the path is not checked locally, and the arguments
    ''' are read from wTxtDeviceExecuteArgumentsTitle.
    ''' </summary>
    Private Sub hOnDeviceExecute(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceExecuteExecute.Click
        wBtnDeviceExecuteExecute.Enabled = False

        Try
            Dim lPathRemote As String = wTxtDeviceExecutePathValue.Text
            Dim lArguments As String = wTxtDeviceExecuteArgumentsTitle.Text

            _remote.mExecute(lPathRemote, lArguments)

            MsgBox("Application started", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Failed to start the application. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnDeviceExecuteExecute.Enabled = True
    End Sub

    ''' <summary>
    ''' Does two independent steps: it starts the CerDisp host tool on this machine, then uploads
    ''' the CerDisp client to the device apps folder and runs it there with -c. A failure in the
    ''' first step does not stop the second.
    ''' </summary>
    Private Sub hOnDeviceAppsCerdisp(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceAppsCerdisp.Click
        wBtnDeviceAppsCerdisp.Enabled = False

        Dim lTool As New Tool(pForm)
        Dim lProcess As New NLibrary.NControllers.Process(pForm)

        Dim lCerdispHostState As Boolean = False
        Dim lCerdispClientState As Boolean = False

        Try
            Dim lPathLocal As String = lTool.mGetPath(ETool.MOBILE_CERHOST)

            ' A new host process is started only when none was started before or the earlier one
            ' has exited; either way it is brought to the front.
            If _processCerdispHost Is Nothing OrElse Not _processCerdispHost.pIsRunning Then _processCerdispHost = lProcess.mStart(lPathLocal, Nothing, Nothing, False)
            lProcess.mFocus(_processCerdispHost)

            lCerdispHostState = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try

        Try
            Dim lPathLocal As String = lTool.mGetPath(ETool.MOBILE_CERDISP)
            Dim lFile As New FileInfo(lPathLocal)
            Dim lFolderRemote As String = wTxtDeviceAppsFolderValue.Text
            Dim lPathRemote As String = lFolderRemote & "\" & lFile.Name
            Dim lArguments As String = "-c"

            _remote.mFolderCreate(lFolderRemote)

            _remote.mUpload(lPathLocal, lPathRemote, False)

            _remote.mExecute(lPathRemote, lArguments)

            lCerdispClientState = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try

        ' A host failure is reported on its own, even if the client also failed. A client failure
        ' is shown as Critical while a device is connected and only as an Exclamation when none
        ' is.
        If Not lCerdispHostState Then
            MsgBox("Failed starting 'cerdisp-host'.", MsgBoxStyle.Critical)
        ElseIf _remote.pDevice IsNot Nothing AndAlso Not lCerdispClientState Then
            MsgBox("Failed starting 'cerdisp-client'.", MsgBoxStyle.Critical)
        ElseIf _remote.pDevice Is Nothing AndAlso Not lCerdispClientState Then
            MsgBox("Failed starting 'cerdisp-client'.", MsgBoxStyle.Exclamation)
        End If

        wBtnDeviceAppsCerdisp.Enabled = True
    End Sub

    ''' <summary>
    ''' Tries two warmboot tools in turn, the CE one and then the WM one, each uploaded to the apps
    ''' folder and run without arguments. Both are attempted regardless of the other's outcome, and
    ''' the operation counts as done if either one runs without throwing.
    ''' </summary>
    Private Sub hOnDeviceAppsWarmboot(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceAppsWarmboot.Click
        wBtnDeviceAppsWarmboot.Enabled = False

        Dim lWarmbootState As Boolean = False
        ' Collects each failure so that, when both attempts fail, the message shows both
        ' exceptions separated by ------ lines.
        Dim lWarmbootExceptionList As IList(Of Exception) = New List(Of Exception)
        Dim lTool As New Tool(pForm)
        Dim lProcess As New NLibrary.NControllers.Process(pForm)

        Try
            Dim lPathLocal As String = lTool.mGetPath(ETool.MOBILE_WARMBOOT_CE)
            Dim lFile As New FileInfo(lPathLocal)
            Dim lFolderRemote As String = wTxtDeviceAppsFolderValue.Text
            Dim lPathRemote As String = lFolderRemote & "\" & lFile.Name
            Dim lArguments As String = ""

            _remote.mFolderCreate(lFolderRemote)

            _remote.mUpload(lPathLocal, lPathRemote, False)

            _remote.mExecute(lPathRemote, lArguments)

            lWarmbootState = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            lWarmbootExceptionList.Add(ex)
        End Try

        Try
            Dim lPathLocal As String = lTool.mGetPath(ETool.MOBILE_WARMBOOT_WM)
            Dim lFile As New FileInfo(lPathLocal)
            Dim lFolderRemote As String = wTxtDeviceAppsFolderValue.Text
            Dim lPathRemote As String = lFolderRemote & "\" & lFile.Name
            Dim lArguments As String = ""

            _remote.mFolderCreate(lFolderRemote)

            _remote.mUpload(lPathLocal, lPathRemote, False)

            _remote.mExecute(lPathRemote, lArguments)

            lWarmbootState = True
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            lWarmbootExceptionList.Add(ex)
        End Try

        If Not lWarmbootState Then
            Dim lWarmbootMsg As String = ""

            For Each lWarmbootException In lWarmbootExceptionList
                lWarmbootMsg &= vbNewLine & "------"
                lWarmbootMsg &= vbNewLine & lWarmbootException.ToString
            Next

            MsgBox("Warmboot failed. (" & lWarmbootMsg & ")", MsgBoxStyle.Critical)
        End If

        ' When only one attempt failed, its error is logged but the user sees only the success
        ' message.
        If lWarmbootState Then MsgBox("Warmboot is executed.", MsgBoxStyle.Information)

        wBtnDeviceAppsWarmboot.Enabled = True
    End Sub

    ''' <summary>
    ''' Fetches a support package, extracts it on this machine, copies the files in the top level of
    ''' the extract folder to \BRIGHT\BRIGHT-Support\ on the device, and runs the .exe among them.
    ''' </summary>
    Private Sub hOnDeviceAppsSupport(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDeviceAppsSupport.Click
        wBtnDeviceAppsSupport.Enabled = False

        Try
            Dim lFolder As New Folder(pForm)
            Dim lFile As New NLibrary.NControllers.File(pForm)

            Dim lPathDownload As String = Path.Combine(lFolder.mGetDownload, "BRIGHT-Support-Mobile.zip")
            Dim lFolderExtract As String = Path.Combine(lFolder.mGetExtract, "BRIGHT-Support-Mobile")
            Dim lPathSupport As String = Nothing

            lFile.mDownload("/BRIGHT-Support/Downloads/BRIGHT-Support-Mobile.zip", lPathDownload)

            lFile.mDecompress(lPathDownload, lFolderExtract, Nothing)

            _remote.mFolderCreate("\BRIGHT\BRIGHT-Support\")

            ' Only files directly in the extract folder are uploaded; subfolders are not walked.
            For Each lPathFileLocal As String In Directory.GetFiles(lFolderExtract)
                Dim lPathFileRemote As String = "\BRIGHT\BRIGHT-Support\" & Path.GetFileName(lPathFileLocal)

                _remote.mUpload(lPathFileLocal, lPathFileRemote, False)

                ' The extension match ignores case, so Tool.EXE counts; when several files match,
                ' the one uploaded last is the one executed.
                If Path.GetExtension(lPathFileRemote).ToLower.EndsWith(".exe") Then lPathSupport = lPathFileRemote
            Next

            _remote.mExecute(lPathSupport, Nothing)

            MsgBox("Support tool is started.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Failed starting support tool." & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        End Try

        wBtnDeviceAppsSupport.Enabled = True
    End Sub

#End Region

#Region "Host Info Handlers"

    Private Sub hOnHostInfoRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostInfoRefresh.Click
        mUpdateHostInfo()
    End Sub

#End Region

#Region "Host Troubleshoot Handlers"

    ''' <summary>
    ''' Passes the work entirely to _remote.mStartWmdc with False; the message only confirms that
    ''' the call returned.
    ''' </summary>
    Private Sub hOnHostTroubleshootStartWindowsMobileDeviceCenter(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootStartWmdc.Click
        wBtnHostTroubleshootStartWmdc.Enabled = False

        Try
            _remote.mStartWmdc(False)

            MsgBox("Command is executed", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootStartWmdc.Enabled = True
    End Sub

    ''' <summary>
    ''' Gathers every process named wmdhost or wmdc on this machine and kills each one. When none
    ''' are found it shows a warning and skips the success message. An exception from one Kill stops
    ''' the loop, leaving later processes running, and is reported as a failure.
    ''' </summary>
    Private Sub hOnHostTroubleshootKillWindowsMobileDeviceCenter(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootKillWmdc.Click
        wBtnHostTroubleshootKillWmdc.Enabled = False

        Try
            Dim lProcesses As New List(Of System.Diagnostics.Process)

            lProcesses.AddRange(System.Diagnostics.Process.GetProcessesByName("wmdhost"))
            lProcesses.AddRange(System.Diagnostics.Process.GetProcessesByName("wmdc"))

            If lProcesses.Count = 0 Then
                MsgBox("No process found.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            For Each lProcess As System.Diagnostics.Process In lProcesses
                lProcess.Kill()
            Next

            MsgBox("Command is executed", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootKillWmdc.Enabled = True
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the handler above, for processes named dvcemumanager and
    ''' DeviceEmulator.
    ''' </summary>
    Private Sub hOnHostTroubleshootKillActiveSync(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootKillActiveSync.Click
        wBtnHostTroubleshootKillActiveSync.Enabled = False

        Try
            Dim lProcesses As New List(Of System.Diagnostics.Process)

            lProcesses.AddRange(System.Diagnostics.Process.GetProcessesByName("dvcemumanager"))
            lProcesses.AddRange(System.Diagnostics.Process.GetProcessesByName("DeviceEmulator"))

            If lProcesses.Count = 0 Then
                MsgBox("No process found.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            For Each lProcess As System.Diagnostics.Process In lProcesses
                lProcess.Kill()
            Next

            MsgBox("Command is executed", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootKillActiveSync.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes DEVMGR_SHOW_NONPRESENT_DEVICES as DWORD 1 into the machine-wide environment in the
    ''' registry, which needs write access to HKLM, and then opens the device manager console.
    ''' </summary>
    Private Sub hOnHostTroubleshootShowNonPresentDevices(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootShowNonPresent.Click
        wBtnHostTroubleshootShowNonPresent.Enabled = False

        Try
            Dim lPath As String = "SYSTEM\CurrentControlSet\Control\Session Manager\Environment"

            ' If the key cannot be opened for writing, the open throws or yields Nothing; SetValue
            ' then fails, and the failure is logged and shown.
            Using lEnvironment As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(lPath, True)
                lEnvironment.SetValue("DEVMGR_SHOW_NONPRESENT_DEVICES", 1, RegistryValueKind.DWord)
            End Using

            ' Set for this program, so that the shell below and the device manager it starts inherit it.
            Environment.SetEnvironmentVariable("DEVMGR_SHOW_NONPRESENT_DEVICES", "1")
            ' cmd /C opens the .msc through its file association and then exits.
            System.Diagnostics.Process.Start("cmd.exe", "/C ""devmgmt.msc""")

            MsgBox("Command is executed", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootShowNonPresent.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes every saved partner profile, then writes fixed values under Windows CE Services in
    ''' both HKLM and HKCU. The two steps run independently, and each adds one line to lStateList
    ''' with its outcome.
    ''' </summary>
    Private Sub hOnHostTroubleshootRemoveAllDevices(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootResetWmdc.Click
        wBtnHostTroubleshootResetWmdc.Enabled = False

        Dim lStateList As IDictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)

        Try
            Dim lCount As Integer = 0

            Using lPartners As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows CE Services\Partners", True)
                ' The name list is taken before the loop, so the deletions don't disturb it; each
                ' subkey goes with all its values. A missing Partners key makes lPartners Nothing,
                ' and the step lands in the catch.
                For Each lSubKey As String In lPartners.GetSubKeyNames.ToArray
                    lPartners.DeleteSubKeyTree(lSubKey)
                    lCount += 1
                Next
            End Using

            ' Zero profiles still counts as success.
            lStateList.Add("There are " & lCount & " profile(s) deleted", True)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)

            lStateList.Add("Failed deleting profiles. (" & ex.ToString & ")", False)
        End Try

        Try
            Dim lPath As String = "SOFTWARE\Microsoft\Windows CE Services"

            Using lServices As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(lPath, True)
                ' All four values are written as DWORDs, whatever type they had before.
                lServices.SetValue("ConnectTypesAllowed", 10, RegistryValueKind.DWord)
                lServices.SetValue("Dual-Home", 1, RegistryValueKind.DWord)
                lServices.SetValue("DisableCredentialSave", 0, RegistryValueKind.DWord)
                lServices.SetValue("GuestOnly", 1, RegistryValueKind.DWord)
            End Using

            ' The HKCU key is opened separately; a throw there leaves the HKLM writes above in
            ' place, and the step still reports failure.
            Using lServices As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(lPath, True)
                lServices.SetValue("Sync window display mode", 1, RegistryValueKind.DWord)
            End Using

            lStateList.Add("Wmdc settings reset completed", True)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)

            lStateList.Add("Failed resetting wmdc. (" & ex.ToString & ")", False)
        End Try

        ' Severity follows how many steps succeeded: 2 of 2 gives Information, 1 of 2 Exclamation,
        ' 0 Critical. The text lists every line, each with a leading dash.
        Dim lCountSuccess As Integer = lStateList.Where(Function(q) q.Value).Count
        Dim lMsg As String = ""

        For Each lState In lStateList
            lMsg &= If(lMsg.Length = 0, "", vbNewLine) & "- " & lState.Key
        Next

        If lCountSuccess = lStateList.Count Then
            MsgBox(lMsg, MsgBoxStyle.Information)
        ElseIf lCountSuccess > 0 Then
            MsgBox(lMsg, MsgBoxStyle.Exclamation)
        Else
            MsgBox(lMsg, MsgBoxStyle.Critical)
        End If

        wBtnHostTroubleshootResetWmdc.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the monitor, disk, standby and hibernate timeouts to 0, which powercfg treats as never,
    ''' for both mains (ac) and battery (dc) power. Each call is waited for before the next starts.
    ''' Exit codes are not read, so only a throw from Process.Start leads to the failure message.
    ''' </summary>
    Private Sub hOnHostTroubleshootDisableSleepMode(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootDisableSleepMode.Click
        wBtnHostTroubleshootDisableSleepMode.Enabled = False

        Try
            System.Diagnostics.Process.Start("powercfg.exe", "-change -monitor-timeout-ac 0").WaitForExit()
            System.Diagnostics.Process.Start("powercfg.exe", "-change -monitor-timeout-dc 0").WaitForExit()

            System.Diagnostics.Process.Start("powercfg.exe", "-change -disk-timeout-ac 0").WaitForExit()
            System.Diagnostics.Process.Start("powercfg.exe", "-change -disk-timeout-dc 0").WaitForExit()

            System.Diagnostics.Process.Start("powercfg.exe", "-change -standby-timeout-ac 0").WaitForExit()
            System.Diagnostics.Process.Start("powercfg.exe", "-change -standby-timeout-dc 0").WaitForExit()

            System.Diagnostics.Process.Start("powercfg.exe", "-change -hibernate-timeout-ac 0").WaitForExit()
            System.Diagnostics.Process.Start("powercfg.exe", "-change -hibernate-timeout-dc 0").WaitForExit()

            MsgBox("Command is executed", MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Execution failed. (" & ex.ToString & ")", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootDisableSleepMode.Enabled = True
    End Sub

    Private Sub hOnHostTroubleshootServiceAccount(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootServiceAccount.Click
        wBtnHostTroubleshootServiceAccount.Enabled = False

        Try
            ' Either lookup may come back Nothing when the host lacks that service; each is
            ' handled on its own below.
            Dim lService2003 As NLibrary.NModels.Service = _controllerService.mGet("WcesComm")
            Dim lServiceOther As NLibrary.NModels.Service = _controllerService.mGet("RapiMgr")
            Dim lAccountSystem As New NLibrary.NModels.User With {.pDomain = ".", .pUsername = "LocalSystem", .pPassword = ""}

            Dim lCountKeep As Integer = 0
            Dim lCountChange As Integer = 0

            ' Only the username is compared with "LocalSystem", not the domain. A change that
            ' returns False counts as neither changed nor kept, and a service the host lacks as neither.
            If lService2003 IsNot Nothing AndAlso lService2003.pUser.pUsername <> lAccountSystem.pUsername Then
                lCountChange += If(_controllerService.mChangeAccount(lService2003, lAccountSystem), 1, 0)
            ElseIf lService2003 IsNot Nothing Then
                lCountKeep += 1
            End If

            If lServiceOther IsNot Nothing AndAlso lServiceOther.pUser.pUsername <> lAccountSystem.pUsername Then
                lCountChange += If(_controllerService.mChangeAccount(lServiceOther, lAccountSystem), 1, 0)
            ElseIf lServiceOther IsNot Nothing Then
                lCountKeep += 1
            End If

            ' Restart happens only when at least one account changed. Both services are stopped
            ' before either starts, and RapiMgr is started before WcesComm.
            If lCountChange <> 0 Then
                _controllerService.mStop(lService2003)
                _controllerService.mStop(lServiceOther)

                _controllerService.mStart(lServiceOther)
                _controllerService.mStart(lService2003)
            End If

            ' Refreshes the host labels so that the new accounts and states show.
            mUpdateHostInfo()

            ' Example: with WcesComm missing and RapiMgr successfully changed, this reads 1
            ' services changed, 0 service already correct.
            MsgBox(String.Format("{0} services changed, {1} service already correct", lCountChange, lCountKeep), MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Failed changing service accounts", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootServiceAccount.Enabled = True
    End Sub

    Private Sub hOnHostTroubleshootServiceRestart(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootServiceRestart.Click
        wBtnHostTroubleshootServiceRestart.Enabled = False

        Try
            Dim lService2003 As NLibrary.NModels.Service = _controllerService.mGet("WcesComm")
            Dim lServiceOther As NLibrary.NModels.Service = _controllerService.mGet("RapiMgr")

            ' Both are stopped and started again (And, not AndAlso), RapiMgr first; it fails only when
            ' both fail, as a host may have only one of them.
            If Not _controllerService.mStop(lService2003) And Not _controllerService.mStop(lServiceOther) Then
                MsgBox("Failed to stop the service.", MsgBoxStyle.Critical)
                Exit Try
            End If

            If Not _controllerService.mStart(lServiceOther) And Not _controllerService.mStart(lService2003) Then
                MsgBox("Failed to start the service.", MsgBoxStyle.Critical)
                Exit Try
            End If

            MsgBox("Services herstart", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Failed to restart the services", MsgBoxStyle.Critical)
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try

        wBtnHostTroubleshootServiceRestart.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets SvcHostSplitDisable to DWORD 1 on each of the RapiMgr and WcesComm service keys that
    ''' exists and does not already hold 1, counting only the keys it actually changed.
    ''' </summary>
    Private Sub hOnHostTroubleshootHostSplitDisable(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHostTroubleshootHostSplitDisable.Click
        wBtnHostTroubleshootHostSplitDisable.Enabled = False

        Try
            Dim lKeyCount As Integer = 0

            Dim lKeyOther As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\RapiMgr", True)
            If lKeyOther IsNot Nothing Then
                Dim lValue As Object = lKeyOther.GetValue("SvcHostSplitDisable")

                ' A missing value or any value other than 1 is overwritten, while a service key
                ' that does not exist is skipped and not counted. Example: RapiMgr at 0 and no
                ' WcesComm key gives 1 key changed.
                If lValue Is Nothing OrElse lValue <> 1 Then
                    lKeyOther.SetValue("SvcHostSplitDisable", 1, RegistryValueKind.DWord)
                    lKeyCount += 1
                End If
                lKeyOther.Close()
            End If

            Dim lKey2003 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\WcesComm", True)
            If lKey2003 IsNot Nothing Then
                Dim lValue As Object = lKey2003.GetValue("SvcHostSplitDisable")

                If lValue Is Nothing OrElse lValue <> 1 Then
                    lKey2003.SetValue("SvcHostSplitDisable", 1, RegistryValueKind.DWord)
                    lKeyCount += 1
                End If
                lKey2003.Close()
            End If

            ' Refreshes the host labels so that the new registry state shows.
            mUpdateHostInfo()

            MsgBox(String.Format("{0} registery keys changed", lKeyCount), MsgBoxStyle.Information)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            MsgBox("Failed changing registry keys", MsgBoxStyle.Critical)
        End Try

        wBtnHostTroubleshootHostSplitDisable.Enabled = True
    End Sub

#End Region

#Region "Setters"

    ''' <summary>
    ''' Hands both device refreshes to the inherited mStart; mUpdateDeviceSettings checks
    ''' InvokeRequired itself before touching the combo box.
    ''' </summary>
    Private Sub mUpdateDevice()
        Try
            mStart(AddressOf mUpdateDeviceInfo, AddressOf mUpdateDeviceSettings)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every label to - first, so a disconnect or a failure part way through leaves no value
    ''' from the previous device.
    ''' </summary>
    Private Sub mUpdateDeviceInfo()
        Try
            'Reset
            mSetLabel(wLblDeviceInfoStateValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoNameValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoOSValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoPlatformValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoUSBValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoBatteryValue, "-", Nothing)
            mSetLabel(wLblDeviceInfoFrameworkValue, "-", Nothing)

            Dim lRemoteDevice As RemoteDevice = _remote.pDevice

            mSetLabel(wLblDeviceInfoStateValue, If(lRemoteDevice IsNot Nothing, "Connected", "Disconnected"), Nothing)

            ' With no device only the state label changes, and the rest stay -.
            If lRemoteDevice Is Nothing Then Exit Sub

            mSetLabel(wLblDeviceInfoNameValue, lRemoteDevice.pName, Nothing)
            ' The OS text is the type, followed by the version in brackets when it is known.
            mSetLabel(wLblDeviceInfoOSValue, lRemoteDevice.pOsType.ToString & If(lRemoteDevice.pOsVersion IsNot Nothing, " (" & lRemoteDevice.pOsVersion & ")", ""), Nothing)
            mSetLabel(wLblDeviceInfoPlatformValue, lRemoteDevice.pOsPlatform, Nothing)
            mSetLabel(wLblDeviceInfoUSBValue, lRemoteDevice.pUsb.ToString(), Nothing)
            ' A battery state of 80 shows as 80%.
            mSetLabel(wLblDeviceInfoBatteryValue, lRemoteDevice.pBatteryState & "%", Nothing)

            ' Framework versions are joined with commas; when there are none the label keeps -.
            If lRemoteDevice.pFrameworkVersions IsNot Nothing Then mSetLabel(wLblDeviceInfoFrameworkValue, String.Join(", ", lRemoteDevice.pFrameworkVersions), Nothing)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            ' Any throw marks the state label Failed in dark red; labels already set before the
            ' throw keep their values.
            mSetLabel(wLblDeviceInfoStateValue, "Failed", Color.DarkRed)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the device-type list so that types whose root matches the connected device's root
    ''' come first under their plain name, while the others are shown as *** NAME ***.
    ''' </summary>
    Private Sub mUpdateDeviceSettings()
        Try
        ' When called off the control's thread, it re-enters itself there with Invoke and returns,
        ' so the combo box is only touched on its own thread.
        If Me.InvokeRequired Then
            Me.Invoke(New dUpdateDevice(AddressOf mUpdateDeviceSettings))

            Exit Sub
        End If

            Dim lActiveDevice As SListItem = CType(wCbbDeviceSettingsTypeValue.SelectedItem, SListItem)

            ' Remembers the current selection before Clear wipes it, so a rebuild can keep the
            ' user's choice.
            If lActiveDevice IsNot Nothing Then _lastDevice = CType(lActiveDevice.Key, ERemoteDevice)

            Dim lDevice As SListItem = Nothing
            Dim lDeviceList As IList(Of SListItem) = New List(Of SListItem)

            wCbbDeviceSettingsTypeValue.Items.Clear()

            For Each lDeviceType As ERemoteDevice In [Enum].GetValues(GetType(ERemoteDevice))
                Dim lDeviceListItem As New SListItem With {.Key = lDeviceType, .Value = "*** " & lDeviceType.ToString & " ***"}
                lDeviceList.Add(lDeviceListItem)

                ' A type matches when the device root equals mGetRoot for that type, compared
                ' exactly and case-sensitively; when no device is connected, no type matches.
                If _remote.pDevice IsNot Nothing AndAlso String.Equals(_remote.pDevice.pFolderRoot, _remote.mGetRoot(lDeviceType)) Then
                    lDeviceListItem.Value = lDeviceType.ToString
                    lDeviceListItem.Order = 1

                    ' The first match is chosen, unless a later match equals the remembered type.
                    ' Example: with types A, B and C, where B and C match and C is remembered, C
                    ' is chosen.
                    If lDevice Is Nothing OrElse (_lastDevice <> ERemoteDevice.UNKNOWN AndAlso _lastDevice = lDeviceType) Then lDevice = lDeviceListItem
                End If
            Next

            ' Order 1 sorts matches ahead of the rest; the sort is stable, so each group keeps
            ' enum order. With the example above the list reads B, C, *** A ***.
            wCbbDeviceSettingsTypeValue.Items.AddRange(lDeviceList.OrderByDescending(Function(q) q.Order).ToArray)

            ' lDevice is Nothing when no type matched, which clears the selection; setting it can
            ' raise SelectedIndexChanged and so update the install folder.
            wCbbDeviceSettingsTypeValue.SelectedItem = lDevice
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the three host label refreshes through the inherited mStart.
    ''' </summary>
    Private Sub mUpdateHostInfo()
        Try
            mStart(AddressOf mUpdateHostInfoService2003, AddressOf mUpdateHostInfoServiceOther, AddressOf mUpdateHostInfoHostSplitDisable)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows WcesComm's state and account. The label is black only when the service is Running
    ''' under an account whose full name is exactly LocalSystem; otherwise it is dark red, as is Not
    ''' found.
    ''' </summary>
    Private Sub mUpdateHostInfoService2003()
        Try
            mSetLabel(wLblHostInfoService2003Value, "Loading..", Nothing)

            Dim lService As NLibrary.NModels.Service = _controllerService.mGet("WcesComm")
            Dim lText As String = "Not found"
            Dim lColor As Color = Color.DarkRed

            If lService IsNot Nothing Then
                lText = String.Format("{0} ({1})", lService.pState.ToString, lService.pUser.pFullName)
                lColor = If(lService.pState <> EServiceState.Running OrElse Not String.Equals(lService.pUser.pFullName, "LocalSystem"), Color.DarkRed, Color.Black)
            End If

            mSetLabel(wLblHostInfoService2003Value, lText, lColor)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            mSetLabel(wLblHostInfoService2003Value, "Failed", Color.DarkRed)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same state and account check as mUpdateHostInfoService2003, to RapiMgr.
    ''' </summary>
    Private Sub mUpdateHostInfoServiceOther()
        Try
            mSetLabel(wLblHostInfoServiceOtherValue, "Loading..", Nothing)

            Dim lService As NLibrary.NModels.Service = _controllerService.mGet("RapiMgr")
            Dim lText As String = "Not found"
            Dim lColor As Color = Color.DarkRed

            If lService IsNot Nothing Then
                lText = String.Format("{0} ({1})", lService.pState.ToString, lService.pUser.pFullName)
                lColor = If(lService.pState <> EServiceState.Running OrElse Not String.Equals(lService.pUser.pFullName, "LocalSystem"), Color.DarkRed, Color.Black)
            End If

            mSetLabel(wLblHostInfoServiceOtherValue, lText, lColor)
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            mSetLabel(wLblHostInfoServiceOtherValue, "Failed", Color.DarkRed)
        End Try
    End Sub

    ''' <summary>
    ''' Reads SvcHostSplitDisable from both service keys without write access and counts the values
    ''' equal to 1. Example: only RapiMgr set gives 1x set in dark red, and both set gives 2x set in
    ''' black; missing keys or values count as 0.
    ''' </summary>
    Private Sub mUpdateHostInfoHostSplitDisable()
        Try
            mSetLabel(wLblHostInfoRegistryHostSplitDisableValue, "Loading..", Nothing)

            Dim lKeyCount As Integer = 0

            Dim lKeyOther As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\RapiMgr")
            If lKeyOther IsNot Nothing Then
                Dim lValue As Object = lKeyOther.GetValue("SvcHostSplitDisable")

                If lValue IsNot Nothing AndAlso lValue = 1 Then
                    lKeyCount += 1
                End If
                lKeyOther.Close()
            End If

            Dim lKey2003 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\WcesComm")
            If lKey2003 IsNot Nothing Then
                Dim lValue As Object = lKey2003.GetValue("SvcHostSplitDisable")

                If lValue IsNot Nothing AndAlso lValue = 1 Then
                    lKeyCount += 1
                End If
                lKey2003.Close()
            End If

            mSetLabel(wLblHostInfoRegistryHostSplitDisableValue, String.Format("{0}x set", lKeyCount), If(lKeyCount = 2, Color.Black, Color.DarkRed))
        Catch ex As Exception
            Log.mWrite(NEnums.EState.Failure, ex)
            mSetLabel(wLblHostInfoRegistryHostSplitDisableValue, "Failed", Color.DarkRed)
        End Try
    End Sub

#End Region

#Region "Object - SListItem"

    ''' <summary>
    ''' Combo box entry: Key holds the ERemoteDevice value, Value is the text the box shows through
    ''' ToString, and Order ranks matching types first.
    ''' </summary>
    Private Class SListItem
        Public Key As Object
        Public Value As String
        Public Order As Integer

        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class

#End Region
End Class
End Namespace
