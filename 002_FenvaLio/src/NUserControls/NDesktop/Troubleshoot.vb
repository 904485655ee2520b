' Backs a desktop troubleshooting panel whose buttons re-register engine registry keys, open the
' ODBC administrator, start a Windows Update check, and add or remove a scheduled task that reruns
' the registry fix with /fixregistry. The update, office and registry controllers are built once
' on load, outside design mode, and the registry handler uses them, so it depends on load having
' run. The field _taskExists caches whether the FixAccessRegistry task exists; load and each task
' click refresh it through mUpdateTaskSchedulerState, and the task button both reads it to choose
' create or delete and shows it in its caption. Each handler disables its own button while working
' and logs and shows any exception.
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NEnums
Imports FenvaLio.NLibrary.NModels
Imports System.IO
Imports System.Runtime.InteropServices

Namespace NUserControls.NDesktop
Public Class Troubleshoot
    Inherits BaseControl

#Region "Private - Member - Controllers"

    Private _controllerApiUpdate As ApiUpdate
    Private _controllerOffice As NLibrary.NControllers.Office
    Private _controllerRegistry As Registry
    ''' <summary>
    ''' Cached result of the last mTaskExists check for FixAccessRegistry in BRIGHT; False until
    ''' load runs mUpdateTaskSchedulerState, and the task button treats True as a request to delete.
    ''' </summary>
    Private _taskExists As Boolean = False

#End Region

#Region "Protected - Event - BaseControl"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)
        ' The controllers need pForm and the scheduler query touches the system, so both are
        ' skipped in the designer, where these fields stay Nothing.
        If Not Me.DesignMode Then
            _controllerApiUpdate = New ApiUpdate(pForm)
            _controllerOffice = New NLibrary.NControllers.Office(pForm)
            _controllerRegistry = New Registry(pForm)

            mUpdateTaskSchedulerState()
        End If
    End Sub

#End Region

#Region "Private - Events - Registry permissions"

    ''' <summary>
    ''' Collects engine registry key paths, passes each distinct one to mRegister, then passes a
    ''' fixed list of settings to mRegisterWin11, and reports the count of each result kind from
    ''' both passes in one message box.
    ''' </summary>
    Private Sub hOnSystemTroubleshootRegistryPermissions(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemTroubleshootRegistryPermissions.Click
        wBtnSystemTroubleshootRegistryPermissions.Enabled = False
        Try
            Dim lRegistryKeys As IList(Of String) = New List(Of String)
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Jet\4.0\Engines\Jet 4.0")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Jet\4.0\Engines\Jet 4.0")

            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\14.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\14.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\15.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\15.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")

            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\Wow6432Node\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
            lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")

            'LA-2710
            For Each lOffice As NLibrary.NModels.Office In _controllerOffice.mGetAll(False)
                ' Each entry from mGetAll(False) adds its own registry root plus the engine
                ' subpath, so installs outside the fixed paths above are also covered.
                lRegistryKeys.Add(lOffice.pRegistryKey & "\Access Connectivity Engine\Engines\ACE")
            Next

            Dim lStates As List(Of ERegisteryResult) = New List(Of ERegisteryResult)
            Dim lStatesWin11 As List(Of ERegisteryResult) = New List(Of ERegisteryResult)
            ' Distinct compares paths exactly, including letter case. Example: the 10 fixed paths
            ' plus 2 from mGetAll, one of them identical to a fixed path, give 11 mRegister calls
            ' and a checked count of 11.
            For Each lKey In lRegistryKeys.Distinct
                lStates.Add(_controllerRegistry.mRegister(lKey, True))
            Next

            ' Each entry passes a key path, a second string that is empty or a name such as
            ' LocalizedString or #8, and a third string; several keys appear twice with a
            ' different second argument.
            Dim lRegistrySettings As New List(Of RegistrySetting) From {
                New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}", "", "Bitmap Image"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}\Conversion\Readable\Main", "", "8"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}\MiscStatus", "", "512"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}\Ole1Class", "", "PBrush"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}\ProgID", "", "PBrush"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{0003000A-0000-0000-C000-000000000046}\TreatAs", "", "{D3E34B21-9D75-101A-8C3D-00AA001A1652}"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}", "", "Paintbrush Picture"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}", "LocalizedString", "@%systemroot%\system32\mspaint.exe,-59418"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\AuxUserType\2", "", "Bitmap Image"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\AuxUserType\2", "LocalizedString", "@%SystemRoot%\system32\mspaint.exe,-59419"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\AuxUserType\3", "", "Paint"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\AuxUserType\3", "LocalizedString", "@%SystemRoot%\system32\mspaint.exe,-57344"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\DataFormats\PriorityCacheFormats", "#8", ""),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\DefaultIcon", "", "%systemroot%\system32\mspaint.exe,-3"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\InProcHandler32", "", "ole32.dll"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\LocalServer32", "", "%systemroot%\system32\mspaint.exe"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\MiscStatus", "", "32"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\PersistentHandler", "", "{098f2470-bae0-11cd-b579-08002b30bfeb}"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\ProgID", "", "Paint.Picture"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\Verb\0", "", "&Edit,0,2"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\Verb\0", "LocalizedString", "@%SystemRoot%\system32\mspaint.exe,-59420"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\Verb\1", "", "&Open,0,2"),
New RegistrySetting("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\CLSID\{D3E34B21-9D75-101A-8C3D-00AA001A1652}\Verb\1", "LocalizedString", "@%SystemRoot%\system32\mspaint.exe,-59421")}

            ' Replaces the empty list made above; these results feed only the second section of
            ' the message, never the icon choice.
            lStatesWin11 = _controllerRegistry.mRegisterWin11(lRegistrySettings)

            'Display result
            Dim lMessage As String = ""
            ' The checked total covers only the first, distinct-key pass; the Windows 11 section
            ' has no total line.
            lMessage += String.Format("{0} checked", lStates.Count)
            lMessage += Environment.NewLine + String.Format("{0} unavailable", lStates.Where(Function(iT) iT = ERegisteryResult.UNAVAILABLE).Count)
            lMessage += Environment.NewLine + String.Format("{0} failed", lStates.Where(Function(iT) iT = ERegisteryResult.FAILED).Count)
            lMessage += Environment.NewLine + String.Format("{0} already set", lStates.Where(Function(iT) iT = ERegisteryResult.EXISTSALREADY).Count)
            lMessage += Environment.NewLine + String.Format("{0} changed", lStates.Where(Function(iT) iT = ERegisteryResult.REGISTERED).Count)

            lMessage += Environment.NewLine + "==== Windows 11 ===="
            lMessage += Environment.NewLine + String.Format("{0} unavailable", lStatesWin11.Where(Function(iT) iT = ERegisteryResult.UNAVAILABLE).Count)
            lMessage += Environment.NewLine + String.Format("{0} failed", lStatesWin11.Where(Function(iT) iT = ERegisteryResult.FAILED).Count)
            lMessage += Environment.NewLine + String.Format("{0} already set", lStatesWin11.Where(Function(iT) iT = ERegisteryResult.EXISTSALREADY).Count)
            lMessage += Environment.NewLine + String.Format("{0} changed", lStatesWin11.Where(Function(iT) iT = ERegisteryResult.REGISTERED).Count)

            ' The icon depends only on the first pass: Information if at least one key was already
            ' set or newly registered, else Critical. Example: 12 checked, all UNAVAILABLE or
            ' FAILED, gives Critical even if every Windows 11 entry changed.
            If lStates.Where(Function(iT) iT = ERegisteryResult.EXISTSALREADY OrElse iT = ERegisteryResult.REGISTERED).Any() Then
                MsgBox(lMessage, MsgBoxStyle.Information)
            Else
                MsgBox(lMessage, MsgBoxStyle.Critical)
            End If
        Catch iException As Exception
            ' An exception from either pass ends the whole run, so no counts are shown, only the
            ' exception text.
            Log.mWrite(NEnums.EState.FAILED, iException)
            MsgBox("Execution failed. (" & iException.ToString & ")", MsgBoxStyle.Information)
        End Try

        ' Reached after both the success path and the caught-failure path, so the button comes
        ' back either way.
        wBtnSystemTroubleshootRegistryPermissions.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the ODBC administrator, preferring the SysWOW64 copy when that file exists and
    ''' otherwise starting the System32 copy.
    ''' </summary>
    Private Sub hOnSystemTroubleshootOdbc(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemTroubleshootOdbc.Click
        wBtnSystemTroubleshootOdbc.Enabled = False
        Try
            ' windir is tried first and SystemRoot only when windir is unset or empty; if both are
            ' unset, lWindir is Nothing, Path.Combine throws, and the Catch reports it.
            Dim lWindir As String = Environment.GetEnvironmentVariable("windir")
            If String.IsNullOrEmpty(lWindir) Then
                lWindir = Environment.GetEnvironmentVariable("SystemRoot")
            End If

            Dim lODBC32Path As String = Path.Combine(lWindir, "System32\odbcad32.exe")
            Dim lODBC64Path As String = Path.Combine(lWindir, "SysWOW64\odbcad32.exe")
            ' File.Exists returns False rather than throwing on an invalid or inaccessible path,
            ' so such a case also falls back to System32.
            If IO.File.Exists(lODBC64Path) Then
                Diagnostics.Process.Start(lODBC64Path)
            Else
                Diagnostics.Process.Start(lODBC32Path)
            End If
        Catch iException As Exception
            Log.mWrite(NEnums.EState.FAILED, iException)
            MsgBox("Execution failed. (" & iException.ToString & ")", MsgBoxStyle.Information)
        End Try

        wBtnSystemTroubleshootOdbc.Enabled = True
    End Sub

    ''' <summary>
    ''' On Windows 10 or newer opens the Windows Update settings page through the ms-settings URI;
    ''' on older systems runs wuapp.exe from System32 with /detectnow.
    ''' </summary>
    Private Sub hOnSystemTroubleshootWindowsUpdate(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemTroubleshootWindowsUpdate.Click
        wBtnSystemTroubleshootWindowsUpdate.Enabled = False
        Try
            ' Unlike the other controllers, OS is created per click and not kept in a field.
            Dim lController As New OS(pForm)
            If lController.mIsWindows10OrGreater Then
                Diagnostics.Process.Start("ms-settings:windowsupdate-action")
            Else
                ' Same windir-then-SystemRoot lookup as the ODBC handler, with the same exception
                ' on both being unset.
                Dim lWindir As String = Environment.GetEnvironmentVariable("windir")
                If String.IsNullOrEmpty(lWindir) Then
                    lWindir = Environment.GetEnvironmentVariable("SystemRoot")
                End If
                Diagnostics.Process.Start(Path.Combine(lWindir, "System32\wuapp.exe"), "/detectnow")
            End If
        Catch iException As Exception
            Log.mWrite(NEnums.EState.FAILED, iException)
            MsgBox("Execution failed. (" & iException.ToString & ")", MsgBoxStyle.Information)
        End Try

        wBtnSystemTroubleshootWindowsUpdate.Enabled = True
    End Sub

#End Region

#Region "Private - Registration task"

    ''' <summary>
    ''' Toggles the FixAccessRegistry task: with _taskExists set it deletes it, otherwise it checks
    ''' again and, after the user confirms, registers a task that starts this executable with
    ''' /fixregistry, passing NT AUTHORITY\SYSTEM.
    ''' </summary>
    Private Sub hOnSystemTroubleshootRegistryPermissionsTask(sender As Object, e As EventArgs) Handles wBtnSystemTroubleshootRegistryPermissionsTask.Click
        wBtnSystemTroubleshootRegistryPermissionsTask.Enabled = False
        Try
            Dim lControllerFolder As New Folder(pForm)
            ' Resolved on every click, the delete path included, since it is only needed as an
            ' argument to mRegisterBootTask.
            Dim lBrightDirectory As String = lControllerFolder.mGetBright
            ' Using disposes the scheduler controller when the block ends, also when an exception
            ' leaves it.
            Using lController As New TaskSchedulerController(pForm)
                ' Uses the cached flag without a new query; only the create branch asks the
                ' scheduler again.
                If _taskExists Then
                    'Delete the task
                    If Not lController.mDeleteTask("FixAccessRegistry", "BRIGHT") Then
                        MsgBox("Kan taak niet verwijderen", MsgBoxStyle.Information)
                    Else
                        MsgBox("Taak verwijderd", MsgBoxStyle.Information)
                    End If
                Else
                    'Create the task
                    If lController.mTaskExists("FixAccessRegistry", "BRIGHT") Then
                        ' A task that appeared since the last refresh is reported here rather than
                        ' registered again.
                        MsgBox("Taak reeds aangemaakt", MsgBoxStyle.Information)
                    Else
                        Dim lDialogResult As DialogResult = MessageBox.Show("Taak 'Register rechten zetten' wordt iedere keer dat de gebruiker aanmeld/dagelijks opnieuw uitgevoerd." & vbNewLine & "Taak installeren?", "Taak installeren", MessageBoxButtons.OKCancel)
                        ' Only OK proceeds; Cancel, or closing the dialog, leaves the scheduler
                        ' untouched.
                        If lDialogResult <> DialogResult.OK Then
                        Else
                            ' A False return from mRegisterBootTask shows the exclamation message
                            ' instead of the success message.
                            If Not lController.mRegisterBootTask("FixAccessRegistry", "", Application.ExecutablePath, "/fixregistry", lBrightDirectory, "NT AUTHORITY\SYSTEM", Nothing) Then
                                MsgBox("Fout bij aanmaken taak", MsgBoxStyle.Exclamation)
                            Else
                                MsgBox("Taak aangemaakt", MsgBoxStyle.Information)
                            End If
                        End If
                    End If
                End If
            End Using
        Catch iException As Exception
            Log.mWrite(NEnums.EState.FAILED, iException)
            MsgBox("Execution failed. (" & iException.ToString & ")", MsgBoxStyle.Information)
        End Try

        ' Runs after every outcome, a caught exception included, so the flag and caption match the
        ' scheduler before the next click.
        mUpdateTaskSchedulerState()
        wBtnSystemTroubleshootRegistryPermissionsTask.Enabled = True
    End Sub

    ''' <summary>
    ''' Queries the scheduler for FixAccessRegistry in BRIGHT, stores the answer and relabels the
    ''' button. Called on load and after each task click; an exception here is not caught locally.
    ''' </summary>
    Private Sub mUpdateTaskSchedulerState()
        Using lController As TaskSchedulerController = New TaskSchedulerController(pForm)
            _taskExists = lController.mTaskExists("FixAccessRegistry", "BRIGHT")
        End Using

        ' The caption names the action the next click will take: delete when the task exists,
        ' install when it does not.
        wBtnSystemTroubleshootRegistryPermissionsTask.Text = If(_taskExists, "(Verwijder taak)", "(Installeer taak)")
    End Sub

#End Region

End Class
End Namespace
