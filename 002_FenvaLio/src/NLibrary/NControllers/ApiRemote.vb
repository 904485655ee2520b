' Tracks a Windows Mobile or Windows CE handheld over RAPI and exposes file, folder and process
' operations on it. The constructor starts a background thread that polls every 500 ms. Each poll
' builds a RemoteDevice snapshot into _device and raises StateChange when a device appears,
' disappears or changes identity. Every device operation goes through pRapi, which connects or
' disconnects as a side effect of being read. Most public methods swallow exceptions and report
' failure as False or Nothing.
Imports System.Devices
Imports OpenNETCF.Desktop.Communication
Imports FenvaLio.NLibrary.NEnums

Namespace NLibrary.NControllers

  Public Class ApiRemote : Inherits Controller

#Region "constructor"
    ''' <summary>
    ''' Raised from the monitor thread, not the UI thread, so handlers that touch controls must
    ''' marshal back to the form themselves.
    ''' </summary>
    Public Event StateChange(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    Public Sub New(ByVal iForm As Form)
      MyBase.new(iForm)
      ' The poller starts as soon as the controller exists, so StateChange can fire before the
      ' caller has finished wiring up handlers. As a background thread it does not keep the
      ' process alive on exit.
      _thread = New System.Threading.Thread(AddressOf mMonitor)
      _thread.IsBackground = True
      _thread.Start()
    End Sub

#End Region

#Region "interfaces"
    ''' <summary>
    ''' Maps known device models to fixed storage roots; any model not listed falls to "\".
    ''' </summary>
    Public Function mGetRoot(ByVal iDevice As ERemoteDevice) As String
      mGetRoot = Nothing

      Select Case iDevice
        Case ERemoteDevice.DATALOGIC_MEMOR_CE
          mGetRoot = "\Backup"
        Case ERemoteDevice.DATALOGIC_MEMOR_WM
          mGetRoot = "\Backup"
        Case ERemoteDevice.HP_IPAQ_NL
          mGetRoot = "\"
        Case ERemoteDevice.HP_IPAQ_UK
          mGetRoot = "\"
        Case ERemoteDevice.MOTOROLA_MC70
          mGetRoot = "\Application"
        Case ERemoteDevice.MOTOROLA_MC75X
          mGetRoot = "\Application"
        Case ERemoteDevice.MOTOROLA_MC90
          mGetRoot = "\Application"
        Case ERemoteDevice.MOTOROLA_MC91
          mGetRoot = "\Application"
        Case ERemoteDevice.MOTOROLA_ML2180
          mGetRoot = "\Application"
        Case ERemoteDevice.MOTOROLA_MT2000
          mGetRoot = "\Application"
        Case ERemoteDevice.PIDION
          mGetRoot = "\"
        Case ERemoteDevice.PSION_WAP_2
          mGetRoot = "\Flash Disk"
        Case ERemoteDevice.PSION_WAP_3
          mGetRoot = "\Flash Disk"
        Case ERemoteDevice.PSION_WAP_4
          mGetRoot = "\Flash Disk"
        Case Else
          mGetRoot = "\"
      End Select

    End Function

    ''' <summary>
    ''' Converts forward slashes and forces a trailing backslash before asking the device, so
    ''' "/Backup" and "\Backup" are checked as "\Backup\". Any exception, including a failed
    ''' connection, yields False.
    ''' </summary>
    Public Function mFolderExists(ByVal iPath As String) As Boolean
      mFolderExists = False

      Try
        Dim mPath As String = iPath.Replace("/", "\")
        If Not (mPath.EndsWith("\")) Then mPath += "\"

        mFolderExists = pRapi.DeviceFileExists(mPath)
      Catch ex As Exception
      End Try

    End Function

    ''' <summary>
    ''' Returns True only when CreateDeviceDirectory throws nothing; a failure is not distinguished
    ''' from any other error.
    ''' </summary>
    Public Function mFolderCreate(ByVal iPath As String) As Boolean
      mFolderCreate = False

      Try
        pRapi.CreateDeviceDirectory(iPath)
        mFolderCreate = True
      Catch ex As Exception
      End Try

    End Function

    ''' <summary>
    ''' By default an existing file at the destination is not overwritten, and the copy fails,
    ''' returning False.
    ''' </summary>
    Public Function mUpload(ByVal iSource As String, ByVal iDestination As String, Optional ByVal iOverwrite As Boolean = False) As Boolean
      mUpload = False

      Try
        pRapi.CopyFileToDevice(iSource, iDestination, iOverwrite)
        mUpload = True
      Catch ex As Exception
      End Try

    End Function

    Public Function mExecute(ByVal iPath As String, Optional iArguments As String = Nothing) As Boolean
      mExecute = False

      Try
        ' A null or empty argument string selects the single-argument overload, so no empty
        ' argument is passed.
        If Not (String.IsNullOrEmpty(iArguments)) Then pRapi.CreateProcess(iPath, iArguments) Else pRapi.CreateProcess(iPath)
        mExecute = True
      Catch ex As Exception
      End Try

    End Function

    Public Function mInstall(ByVal iPath As String) As Boolean
      ' Runs the device's own wceload.exe with iPath as its argument, so success means only that
      ' the process started, not that installation finished.
      mInstall = mExecute("\Windows\wceload.exe", iPath)
    End Function

    Public Sub mStartWmdc(Optional ByVal iKeepFocus As Boolean = True)
      ' Builds the desktop path %windir%\WindowsMobile\wmdc.exe.
      Dim mPath As String = IO.Path.Combine(Environment.GetEnvironmentVariable("windir"), "WindowsMobile\wmdc.exe")

      Dim mProcess = New Process(pForm)

      Dim mProcessExist As NModels.Process = mProcess.mGetByPath(mPath)
      ' An already running instance is left alone unless the caller gives up focus, in which case
      ' it is brought forward.
      If Not (mProcessExist Is Nothing) AndAlso (mProcessExist.pIsRunning) Then
        If Not (iKeepFocus) Then mProcess.mFocus(mProcessExist)
      Else
        mProcessExist = mProcess.mStart(mPath, "/show", Nothing, False)

        If (iKeepFocus) Then
          ' Switching TopMost on and then off pulls this form above the newly shown window without
          ' leaving it pinned on top.
          pForm.TopMost = True
          pForm.TopMost = False
        End If
      End If

    End Sub

    Public Sub mStopWmdc(Optional ByVal iKeepFocus As Boolean = True)
      Dim mPath As String = IO.Path.Combine(Environment.GetEnvironmentVariable("windir"), "WindowsMobile\wmdc.exe")

      Dim mProcess = New Process(pForm)

      Dim mProcessExist As NModels.Process = mProcess.mGetByPath(mPath)
      ' The lookup result goes to mStop as is, even when no running instance was found.
      mProcess.mStop(mProcessExist)
    End Sub

    Private Sub mMonitor()
      ' Loops forever. The thread ends only when the process does, because it is a background
      ' thread.
      While True

        mUpdateDevice()
        System.Threading.Thread.Sleep(500)
      End While
    End Sub

    Private Sub mUpdateDevice()
      Try

        ' Reading pRapi here also performs the connect or disconnect that matches current device
        ' presence.
        If Not (pRapi.Connected) Then
          ' Only the transition from known to absent raises StateChange; repeated polls with no
          ' device raise nothing.
          If Not (_device Is Nothing) Then
            _device = Nothing
            RaiseEvent StateChange(Me, New EventArgs)
          End If

          Exit Sub
        End If

        Using mManager As New RemoteDeviceManager

          Dim mRemoteDevice As RemoteDevice = mManager.Devices.FirstConnectedDevice

          ' Each getter catches its own errors, so one unreadable property leaves its default and
          ' does not stop the rest.
          Dim mDevice As New NModels.RemoteDevice

          mDevice.pId = mGetDeviceId(mRemoteDevice)
          mDevice.pName = mGetDeviceName(mRemoteDevice)
          mDevice.pOsType = mGetDeviceOsType(mRemoteDevice)
          mDevice.pOsPlatform = mGetDeviceOsPlatform(mRemoteDevice)
          mDevice.pOsVersion = mGetDeviceOsVersion(mRemoteDevice)
          mDevice.pUsb = mGetDeviceUSB(mRemoteDevice)
          mDevice.pBatteryState = mGetDeviceBatteryState(mRemoteDevice)
          mDevice.pFrameworkVersions = mGetDeviceFrameworkVersions(mRemoteDevice)
          mDevice.pFolderRoot = mGetDeviceFolderRoot(mRemoteDevice)

          ' _device is replaced only when the id differs. Battery level and other fields therefore
          ' keep their first-read values while the same device stays connected.
          If (_device Is Nothing) OrElse (_device.pId <> mDevice.pId) Then
            _device = mDevice
            RaiseEvent StateChange(Me, New EventArgs)
          End If
        End Using
      Catch ex As Exception
      End Try
    End Sub

    Private Function mGetDeviceId(ByVal iDevice As RemoteDevice) As String
      mGetDeviceId = Nothing

      Try
        mGetDeviceId = iDevice.DeviceId.ToString
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceName(ByVal iDevice As RemoteDevice) As String
      mGetDeviceName = Nothing

      Try
        mGetDeviceName = iDevice.Name
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceOsType(ByVal iDevice As RemoteDevice) As ERemoteOS
      ' Windows CE is the default; the thrown exception skips the upgrade to Windows Mobile when
      ' the Today key is absent.
      mGetDeviceOsType = ERemoteOS.WINDOWS_CE

      Try
        Using lKey As DeviceRegistryKey = iDevice.DeviceRegistryLocalMachine.OpenSubKey("\Software\Microsoft\Today")
          If (lKey Is Nothing) Then Throw New Exception("No 'today' found.")
        End Using
        mGetDeviceOsType = ERemoteOS.WINDOWS_MOBILE
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceOsPlatform(ByVal iDevice As RemoteDevice) As String
      mGetDeviceOsPlatform = Nothing

      Try
        If (iDevice.Platform Is Nothing) Then Throw New Exception("No OS plaform found")

        mGetDeviceOsPlatform = iDevice.Platform

      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceOsVersion(ByVal iDevice As RemoteDevice) As String
      mGetDeviceOsVersion = Nothing

      Try
        If (iDevice.OSVersion Is Nothing) Then Throw New Exception("No OS version found")

        mGetDeviceOsVersion = iDevice.OSVersion.ToString

      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceUSB(ByVal iDevice As RemoteDevice) As ERemoteUSB
      mGetDeviceUSB = ERemoteUSB.UNKNOWN

      Try
        Using lKey As DeviceRegistryKey = iDevice.DeviceRegistryLocalMachine.OpenSubKey("\Drivers\USB\FunctionDrivers")
          ' Missing values read as "", and comparison is case-insensitive through ToLower. A
          ' missing key throws on lKey and is caught, so both cases leave UNKNOWN.
          Select Case lKey.GetValue("DefaultClientDriver", "").ToString.ToLower
            Case "serial_class"
              mGetDeviceUSB = ERemoteUSB.SERIAL_CLASS
            Case "rndis"
              mGetDeviceUSB = ERemoteUSB.RNDIS
            Case "mass_storage_class"
              mGetDeviceUSB = ERemoteUSB.MASS_STORAGE_CLASS
          End Select
        End Using
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceBatteryState(ByVal iDevice As RemoteDevice) As Nullable(Of Byte)
      ' Nothing means the battery level could not be read.
      mGetDeviceBatteryState = Nothing

      Try
        mGetDeviceBatteryState = iDevice.PowerStatus.BatteryLifePercent
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceFrameworkVersions(ByVal iDevice As RemoteDevice) As String()
      mGetDeviceFrameworkVersions = Nothing

      Try
        Using lKey As DeviceRegistryKey = iDevice.DeviceRegistryLocalMachine.OpenSubKey("\SOFTWARE\Microsoft\.NETCompactFramework")
          ' Returns the value names under the .NETCompactFramework key, or Nothing when the key is
          ' missing.
          mGetDeviceFrameworkVersions = lKey.GetValueNames
        End Using
      Catch ex As Exception
      End Try

    End Function

    Private Function mGetDeviceFolderRoot(ByVal iDevice As RemoteDevice) As String
      ' Probes through pRapi, not iDevice, in a fixed order where the first existing folder wins.
      ' For example, a device with both \Application and \Flash Disk gets "\Application", and one
      ' with neither keeps "\".
      mGetDeviceFolderRoot = "\"

      Try
        If mFolderExists("\Backup") Then
          mGetDeviceFolderRoot = "\Backup"
        ElseIf mFolderExists("\Application") Then
          mGetDeviceFolderRoot = "\Application"
        ElseIf mFolderExists("\Flash Disk") Then
          mGetDeviceFolderRoot = "\Flash Disk"
        End If

      Catch ex As Exception
      End Try

    End Function
#End Region

#Region "properties"
    ''' <summary>
    ''' Created lazily on first access to pRapi.
    ''' </summary>
    Private WithEvents _rapi As RAPI
    Private ReadOnly _rapiLock As New Object
    Public ReadOnly Property pRapi As RAPI
      Get
        ' One thread at a time: the monitor thread reads it as the UI thread does.
        SyncLock _rapiLock
          If (_rapi Is Nothing) Then _rapi = New RAPI
          ' Connect and Disconnect run on every read of pRapi, keeping the connection in step with
          ' DevicePresent. Callers get the instance back already synchronised.
          If _rapi.DevicePresent AndAlso Not (_rapi.Connected) Then _rapi.Connect()
          If Not (_rapi.DevicePresent) AndAlso (_rapi.Connected) Then _rapi.Disconnect()
        End SyncLock

        ' The returned instance is used outside the lock by both threads.
        Return _rapi
      End Get
    End Property

    Public ReadOnly Property pDevice As NModels.RemoteDevice
      Get
        Return _device
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Last snapshot written by the monitor thread and read through pDevice without locking;
    ''' Nothing while no device is connected.
    ''' </summary>
    Private _device As NModels.RemoteDevice
    Private _thread As Threading.Thread

    Private Delegate Sub dRefreshDevices()

  End Class
End Namespace
