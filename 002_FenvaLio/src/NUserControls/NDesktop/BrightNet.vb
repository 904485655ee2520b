' Shows whether the BRIGHT-Net server component is installed, registered as a service and
' answering locally, and launches its agent program. All paths are built from the folder returned
' by Folder.mGetBright plus a "BRIGHT-Net" subfolder. On load, and on each Refresh click, mUpdate
' passes four update routines to the base control's mStart as ThreadStart delegates. Each routine
' writes to the labels and buttons only through mSetLabel and mSetButton. Each routine catches its
' own exceptions, so one failing check does not stop the others.
Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NModels
Imports File = FenvaLio.NLibrary.NControllers.File
Imports System.ComponentModel
Imports Service = FenvaLio.NLibrary.NControllers.Service
Imports System.IO
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Namespace NUserControls.NDesktop
Public Class BrightNet
    Inherits BaseControl

    Private Sub hOnSystemBrightNetNavigationRefresh(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemBrightNetNavigationRefresh.Click
        Me.mUpdate()
    End Sub

    ''' <summary>
    ''' Starts the agent with the "/monitor" argument. The button is disabled while the start is
    ''' attempted, so repeated clicks cannot launch several copies. It is enabled again after either
    ''' catch block has run.
    ''' </summary>
    Private Sub hOnSystemBrightNetNavigationMonitor(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemBrightNetNavigationMonitor.Click
        Me.wBtnSystemBrightNetNavigationMonitor.Enabled = False

        Try
            Dim Folder As Folder = New Folder(Me.pForm)

            Dim Path As String = System.IO.Path.Combine(Folder.mGetBright(), "BRIGHT-Net")
            Path = System.IO.Path.Combine(Path, "Agent\BRIGHT-Net-Server-Agent.exe")

            Call Diagnostics.Process.Start(Path, "/monitor")
        Catch Exception As Win32Exception
            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)

            ' Every Win32Exception is logged, but native error code 1223 is not shown to the user;
            ' any other code opens a critical message box.
            If Exception.NativeErrorCode = 1223 Then
            Else
                Call MsgBox("Unknown exception, make a screenshot and print it out please." & vbNewLine & Exception.ToString(), MsgBoxStyle.Critical)
            End If
        Catch Exception As Exception
            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
            Call MsgBox("Unknown exception, make a screenshot and print it out please." & vbNewLine & Exception.ToString(), MsgBoxStyle.Critical)
        End Try

        Me.wBtnSystemBrightNetNavigationMonitor.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as the monitor handler, except the agent is started without arguments.
    ''' </summary>
    Private Sub hOnSystemBrightNetNavigationAgent(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemBrightNetNavigationAgent.Click
        Me.wBtnSystemBrightNetNavigationAgent.Enabled = False

        Try
            Dim Folder As Folder = New Folder(Me.pForm)

            Dim Path As String = System.IO.Path.Combine(Folder.mGetBright(), "BRIGHT-Net")
            Path = System.IO.Path.Combine(Path, "Agent\BRIGHT-Net-Server-Agent.exe")

            Call Diagnostics.Process.Start(Path)
        Catch Exception As Win32Exception
            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)

            If Exception.NativeErrorCode = 1223 Then
            Else
                Call MsgBox("Unknown exception, make a screenshot and print it out please." & vbNewLine & Exception.ToString(), MsgBoxStyle.Critical)
            End If
        Catch Exception As Exception
            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
            Call MsgBox("Unknown exception, make a screenshot and print it out please." & vbNewLine & Exception.ToString(), MsgBoxStyle.Critical)
        End Try

        Me.wBtnSystemBrightNetNavigationAgent.Enabled = True
    End Sub

    ''' <summary>
    ''' Created in hOnControlLoad. mUpdateInstalled depends on it, so mUpdate must not run before
    ''' load has set it.
    ''' </summary>
    Private _controllerFile As File

    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        Call MyBase.hOnControlLoad(iSender, iEventArgs)

        ' In the designer, the controller is not created and no checks run.
        If Not DesignMode Then
            Me._controllerFile = New File(pForm)

            Call Me.mUpdate()
        End If
    End Sub

    ''' <summary>
    ''' The order in the array is only the order the delegates are handed to mStart. None of the
    ''' four routines reads another's result.
    ''' </summary>
    Private Sub mUpdate()
        Call mStart({
                New ThreadStart(AddressOf Me.mUpdateInstalled),
                New ThreadStart(AddressOf Me.mUpdateService),
                New ThreadStart(AddressOf Me.mUpdateOnline),
                New ThreadStart(AddressOf Me.mUpdateNavigation)
            })

    End Sub

    Private Sub mUpdateInstalled()
        Try
            Call mSetLabel(wLblSystemBrightNetInstalledValue, "Loading..")

            Dim Folder As Folder = New Folder(Me.pForm)

            Dim FilePath As String = System.IO.Path.Combine(Folder.mGetBright(), "BRIGHT-Net")
            FilePath = System.IO.Path.Combine(FilePath, "Service\BRIGHT-Net-Server-Service.exe")

            ' The version is read before the existence check. If mGetVersion returns Nothing, the
            ' label reads "Yes (Unknown)" rather than showing no version.
            Dim Version As String = Me._controllerFile.mGetVersion(FilePath)
            Dim Exists As Boolean = System.IO.File.Exists(FilePath)

            Call mSetLabel(wLblSystemBrightNetInstalledValue, If(Exists, "Yes (" & (If(Version, "Unknown")) & ")", "No"))
        Catch Exception As Exception
            Call mSetLabel(wLblSystemBrightNetInstalledValue, "Failed")

            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the service by the name "BRIGHT-Net". The label shows its state as text, or "No
    ''' service" when the lookup returns Nothing.
    ''' </summary>
    Private Sub mUpdateService()
        Try
            Call mSetLabel(wLblSystemBrightNetServiceValue, "Loading..")

            Dim Service As NLibrary.NControllers.Service = New NLibrary.NControllers.Service(pForm)
            Dim BrightNetService As NLibrary.NModels.Service = Service.mGet("BRIGHT-Net")

            If BrightNetService IsNot Nothing Then
                Call mSetLabel(wLblSystemBrightNetServiceValue, BrightNetService.pState.ToString())
            Else
                Call mSetLabel(wLblSystemBrightNetServiceValue, "No service")
            End If
        Catch Exception As Exception
            Call mSetLabel(wLblSystemBrightNetServiceValue, "Failed")

            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
        End Try
    End Sub

    Private Sub mUpdateOnline()
        Try
            Call mSetLabel(wLblSystemBrightNetOnlineValue, "Loading..")

            ' Replaces the process-wide ServicePointManager callback. A certificate with no policy
            ' errors passes, and so does any certificate on an HttpWebRequest whose URI is a
            ' loopback address.
            ServicePointManager.ServerCertificateValidationCallback = Function(iRequest As Object, iCertificate As X509Certificate, iChain As X509Chain, iErrors As SslPolicyErrors) iErrors = SslPolicyErrors.None OrElse (TypeOf iRequest Is HttpWebRequest AndAlso DirectCast(iRequest, HttpWebRequest).RequestUri.IsLoopback)

            ' Three states: Nothing means no endpoint has answered yet, True means HTTPS answered,
            ' False means only plain HTTP answered.
            Dim Secure As Boolean? = Nothing

            Using Client As WebClient = New WebClient

                Try
                    If Secure Is Nothing Then
                        ' Any failure here is swallowed, leaving Secure as Nothing so the HTTP
                        ' attempt below still runs.
                        Call Client.DownloadString("https://localhost:5001/")
                        Secure = True
                    End If
                Catch Exception As Exception
                End Try

                Try
                    ' This runs only if HTTPS failed. For example, if HTTPS throws and HTTP
                    ' returns, Secure becomes False and the label reads "Yes (Unsecure)". If both
                    ' throw, it reads "No".
                    If Secure Is Nothing Then
                        Call Client.DownloadString("http://localhost:5001/")
                        Secure = False
                    End If
                Catch Exception As Exception
                End Try
            End Using

            If Secure IsNot Nothing Then
                Call mSetLabel(wLblSystemBrightNetOnlineValue, $"Yes ({If(Secure.Value, "Secure", "Unsecure")})")
            Else
                Call mSetLabel(wLblSystemBrightNetOnlineValue, "No")
            End If
        Catch Exception As Exception
            Call mSetLabel(wLblSystemBrightNetOnlineValue, "Failed")

            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
        End Try
    End Sub

    Private Sub mUpdateNavigation()
        Try
            ' Both buttons start disabled. Each early return, and any exception, leaves them
            ' disabled; they are enabled only when the folder and the agent executable both exist.
            Call mSetButton(wBtnSystemBrightNetNavigationAgent, False)
            Call mSetButton(wBtnSystemBrightNetNavigationMonitor, False)

            Dim Folder As Folder = New Folder(Me.pForm)

            Dim FolderPath As String = System.IO.Path.Combine(Folder.mGetBright(), "BRIGHT-Net")

            If Not System.IO.Directory.Exists(FolderPath) Then
                Return
            End If

            ' Only the agent executable is checked, since both buttons start that same file.
            If Not System.IO.File.Exists(Path.Combine(FolderPath, "Agent\BRIGHT-Net-Server-Agent.exe")) Then
                Return
            End If

            Call mSetButton(wBtnSystemBrightNetNavigationAgent, True)
            Call mSetButton(wBtnSystemBrightNetNavigationMonitor, True)
        Catch Exception As Exception
            Call Log.mWrite(NEnums.EState.CRITICAL, Exception)
        End Try
    End Sub

End Class
End Namespace
