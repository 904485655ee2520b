Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace NLibrary.NControllers
    ''' <summary>
    ''' Offers four separate ways to install a font file: copying it and adding a registry entry,
    ''' loading it through GDI, running the FontReg tool elevated, or invoking the shell's Install
    ''' verb.
    ''' </summary>
    Public Class Font
        Inherits Controller

        Public Sub New(iForm As Form)
            MyBase.New(iForm)
        End Sub

#Region "Add"
        ''' <summary>
        ''' SetLastError lets mAddB read the reason for a failed call through
        ''' Marshal.GetLastWin32Error.
        ''' </summary>
        <Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint:="AddFontResourceW", SetLastError:=True)>
        Private Shared Function AddFontResource(<[In]> <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As Integer
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint:="RemoveFontResourceW", SetLastError:=True)>
        Private Shared Function RemoveFontResource(<[In]> <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As Integer
        End Function

        Public Sub mAddA(iFile As String)
            'Method behind this code:
            '1. Copy file to 'Windows/Fonts'-directory.
            '2. Add entry to Windows-Registry.

            Dim fFilename = IO.Path.GetFileName(iFile)
            Dim fPathDestination = IO.Path.Combine(IO.Path.Combine(Environment.GetEnvironmentVariable("SystemRoot"), "Fonts"), fFilename)

            ' An existing file of the same name ends the method with a debug log entry and leaves
            ' the registry untouched.
            If (New FileInfo(fPathDestination).Exists) Then
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DEBUG, $"Font {fFilename} already exists.")
                Exit Sub
            End If

            ' Copying into the Windows folder and writing under HKLM need administrator rights;
            ' without them the exception reaches the caller.
            IO.File.Copy(iFile, fPathDestination, True)

            Using PFC As New PrivateFontCollection()
                PFC.AddFontFile(iFile)
                ' The registry value is named after the first font family in the file and holds
                ' the bare file name; a file with no family makes Families(0) throw after the copy
                ' is already done.
                Dim fFontFamily = PFC.Families(0)
                Using fKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts")
                    fKey.SetValue(fFontFamily.Name, IO.Path.GetFileName(iFile))
                End Using
            End Using
        End Sub

        Public Sub mAddB(iFile As String)
            ' The call gives the number of fonts added: 0 is a failure, whose reason is the last error.
            Dim fAdded = AddFontResource(iFile)
            ' The last error is read straight after the call, before other interop can overwrite
            ' it.
            Dim fError = Marshal.GetLastWin32Error()

            If fAdded = 0 Then
                Throw New Exception(New Win32Exception(fError).Message)
            End If
        End Sub

        Public Sub mAddC(iFile As String)
            Dim fTool As New Tool(pForm)
            Dim fToolPath As String = Nothing
            ' The FontReg build is chosen to match the operating system's bitness.
            If Me.mIs64Bit() Then
                fToolPath = fTool.mGetPath(NLibrary.NEnums.ETool.DESKTOP_FONTREG_X64)
            Else
                fToolPath = fTool.mGetPath(NLibrary.NEnums.ETool.DESKTOP_FONTREG_X86)
            End If

            ' The runas verb asks for elevation and works only with UseShellExecute on; a declined
            ' prompt makes Process.Start throw, and a nonzero exit code is thrown below.
            Dim fProcess = Diagnostics.Process.Start(New ProcessStartInfo(
                ) With {
                    .WorkingDirectory = IO.Path.GetDirectoryName(iFile),
                    .FileName = fToolPath,
                    .Arguments = $"/copy ""{iFile}""",
                    .UseShellExecute = True,
                    .CreateNoWindow = True,
                    .WindowStyle = ProcessWindowStyle.Hidden,
                    .Verb = "runas"
                }
            )
            fProcess.WaitForExit()

            If fProcess.ExitCode <> 0 Then
                Throw New Exception($"Failed with exit code {fProcess.ExitCode}.")
            End If
        End Sub

        <STAThread>
        Public Sub mAddD(iFile As String)
            ' Calls the shell's Install verb on the file's folder item; nothing waits for or
            ' checks the result.
            Dim shell = CreateObject("Shell.Application")
            Dim folder = shell.NameSpace(System.IO.Path.GetDirectoryName(iFile))
            Dim file = folder.ParseName(System.IO.Path.GetFileName(iFile))
            file.InvokeVerb("Install")
        End Sub

        Private Function mIs64Bit() As Boolean
            Return New OS(pForm).mIs64Bit()
        End Function
#End Region
    End Class

End Namespace
