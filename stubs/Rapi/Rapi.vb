' Stand-in for OpenNETCF.Desktop.Communication.RAPI (the desktop side of ActiveSync/WMDC RAPI).
' The Windows Mobile device is a folder named by the environment variable RAPI_DEVICE:
'   <RAPI_DEVICE>\device.ini     identity ([Device]) and registry keys ([HKLM\...]), see System.Devices
'   <RAPI_DEVICE>\files\         the device's file system; device path \Windows\x.exe -> files\Windows\x.exe
'   <RAPI_DEVICE>\processes.log  one line per CreateProcess: program TAB arguments
' The device is present while that folder exists.
Imports System.IO

Namespace OpenNETCF.Desktop.Communication

  Public Class RAPI

    Private _connected As Boolean

    Public ReadOnly Property DevicePresent As Boolean
      Get
        Return DeviceFolder.pPresent
      End Get
    End Property

    Public ReadOnly Property Connected As Boolean
      Get
        Return _connected
      End Get
    End Property

    Public Sub Connect()
      If Not DevicePresent Then Throw New IOException("No device connected.")
      _connected = True
    End Sub

    Public Sub Disconnect()
      _connected = False
    End Sub

    Public Function DeviceFileExists(ByVal iRemoteFileName As String) As Boolean
      mCheck()
      Dim lPath As String = DeviceFolder.mMap(iRemoteFileName)
      Return File.Exists(lPath) OrElse Directory.Exists(lPath)
    End Function

    Public Sub CreateDeviceDirectory(ByVal iPathName As String)
      mCheck()
      Directory.CreateDirectory(DeviceFolder.mMap(iPathName))
    End Sub

    Public Sub CopyFileToDevice(ByVal iLocalFileName As String, ByVal iRemoteFileName As String, ByVal iOverwrite As Boolean)
      mCheck()
      File.Copy(iLocalFileName, DeviceFolder.mMap(iRemoteFileName), iOverwrite)
    End Sub

    Public Sub CreateProcess(ByVal iApplicationName As String)
      CreateProcess(iApplicationName, "")
    End Sub

    Public Sub CreateProcess(ByVal iApplicationName As String, ByVal iCommandLine As String)
      mCheck()
      If Not File.Exists(DeviceFolder.mMap(iApplicationName)) Then Throw New FileNotFoundException("Program not found on the device.", iApplicationName)
      File.AppendAllText(Path.Combine(DeviceFolder.pFolder, "processes.log"), iApplicationName & vbTab & iCommandLine & vbLf)
    End Sub

    Private Sub mCheck()
      If Not (_connected AndAlso DevicePresent) Then Throw New IOException("Not connected to a device.")
    End Sub

  End Class

  ''' <summary>The device folder (RAPI_DEVICE) and the mapping of device paths into its files folder.</summary>
  Friend Module DeviceFolder

    Public ReadOnly Property pFolder As String
      Get
        Return Environment.GetEnvironmentVariable("RAPI_DEVICE")
      End Get
    End Property

    Public ReadOnly Property pPresent As Boolean
      Get
        Return Not String.IsNullOrEmpty(pFolder) AndAlso Directory.Exists(pFolder)
      End Get
    End Property

    ''' <summary>Maps a device path (\Program Files\x) to the host; each part matches a present entry regardless of case, as on the device.</summary>
    Public Function mMap(ByVal iDevicePath As String) As String
      Dim lPath As String = Path.Combine(pFolder, "files")
      For Each lPart As String In iDevicePath.Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        If lPart = ".." Then Throw New IOException("Invalid device path.")
        Dim lNext As String = Path.Combine(lPath, lPart)
        If Directory.Exists(lPath) AndAlso Not (File.Exists(lNext) OrElse Directory.Exists(lNext)) Then
          lNext = If(Directory.GetFileSystemEntries(lPath).FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), lPart, StringComparison.OrdinalIgnoreCase)), lNext)
        End If
        lPath = lNext
      Next
      Return lPath
    End Function

  End Module

End Namespace
