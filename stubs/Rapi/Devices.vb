' Stand-in for System.Devices (RemoteDeviceManager, RemoteDevice) of the RAPI library: reads the connected
' Windows Mobile device from <RAPI_DEVICE>\device.ini, e.g.
'   [Device]
'   Id=6f0e6a4c-3b7a-4a57-9d2c-1b2e3f405060
'   Name=MC75
'   Platform=PocketPC
'   OSVersion=5.2.21234
'   Battery=80
'   [HKLM\Software\Microsoft\Today]
'   [HKLM\Drivers\USB\FunctionDrivers]
'   DefaultClientDriver=serial_class
'   [HKLM\SOFTWARE\Microsoft\.NETCompactFramework]
'   2.0.7045.00=1
' Registry key names and value names are matched regardless of case, as on the device.
Imports System.IO
Imports OpenNETCF.Desktop.Communication

Namespace System.Devices

  Public Class RemoteDeviceManager : Implements IDisposable

    Public ReadOnly Property Devices As New RemoteDeviceList

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

  End Class

  Public Class RemoteDeviceList

    ''' <summary>The device of the device folder, Nothing while the folder is absent.</summary>
    Public ReadOnly Property FirstConnectedDevice As RemoteDevice
      Get
        If Not DeviceFolder.pPresent Then Return Nothing
        Return New RemoteDevice(Path.Combine(DeviceFolder.pFolder, "device.ini"))
      End Get
    End Property

  End Class

  Public Class RemoteDevice

    Private ReadOnly _sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(ByVal iFile As String)
      Dim lSection As Dictionary(Of String, String) = Nothing
      For Each lLine As String In File.ReadAllLines(iFile)
        lLine = lLine.Trim
        If lLine.StartsWith("[") AndAlso lLine.EndsWith("]") Then
          Dim lName As String = lLine.Substring(1, lLine.Length - 2).Trim("\"c)
          If Not _sections.TryGetValue(lName, lSection) Then
            lSection = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            _sections(lName) = lSection
          End If
        ElseIf lSection IsNot Nothing AndAlso lLine.Contains("=") AndAlso Not lLine.StartsWith(";") Then
          lSection(lLine.Substring(0, lLine.IndexOf("=")).Trim) = lLine.Substring(lLine.IndexOf("=") + 1).Trim
        End If
      Next
    End Sub

    Private Function mIdentity(ByVal iName As String) As String
      Dim lSection As Dictionary(Of String, String) = Nothing
      Dim lValue As String = Nothing
      If _sections.TryGetValue("Device", lSection) AndAlso lSection.TryGetValue(iName, lValue) Then Return lValue
      Return Nothing
    End Function

    Public ReadOnly Property DeviceId As Guid
      Get
        Return Guid.Parse(mIdentity("Id"))
      End Get
    End Property

    Public ReadOnly Property Name As String
      Get
        Return mIdentity("Name")
      End Get
    End Property

    Public ReadOnly Property Platform As String
      Get
        Return mIdentity("Platform")
      End Get
    End Property

    Public ReadOnly Property OSVersion As Version
      Get
        Dim lValue As String = mIdentity("OSVersion")
        Return If(lValue Is Nothing, Nothing, Version.Parse(lValue))
      End Get
    End Property

    Public ReadOnly Property PowerStatus As PowerStatus
      Get
        Return New PowerStatus With {.BatteryLifePercent = Byte.Parse(mIdentity("Battery"))}
      End Get
    End Property

    Public ReadOnly Property DeviceRegistryLocalMachine As DeviceRegistryKey
      Get
        Return New DeviceRegistryKey(_sections, "HKLM")
      End Get
    End Property

  End Class

  Public Class PowerStatus
    Public Property BatteryLifePercent As Byte
  End Class

  ''' <summary>A key of the device registry: a [HKLM\...] section of device.ini; a key exists when it or a key beneath it is listed.</summary>
  Public Class DeviceRegistryKey : Implements IDisposable

    Private ReadOnly _sections As Dictionary(Of String, Dictionary(Of String, String))
    Private ReadOnly _name As String

    Friend Sub New(ByVal iSections As Dictionary(Of String, Dictionary(Of String, String)), ByVal iName As String)
      _sections = iSections
      _name = iName
    End Sub

    Public Function OpenSubKey(ByVal iName As String) As DeviceRegistryKey
      Dim lName As String = _name & "\" & iName.Trim("\"c)
      If _sections.Keys.Any(Function(k) String.Equals(k, lName, StringComparison.OrdinalIgnoreCase) OrElse k.StartsWith(lName & "\", StringComparison.OrdinalIgnoreCase)) Then Return New DeviceRegistryKey(_sections, lName)
      Return Nothing
    End Function

    Private ReadOnly Property pValues As Dictionary(Of String, String)
      Get
        Dim lValues As Dictionary(Of String, String) = Nothing
        If _sections.TryGetValue(_name, lValues) Then Return lValues
        Return New Dictionary(Of String, String)
      End Get
    End Property

    Public Function GetValue(ByVal iName As String, ByVal iDefault As Object) As Object
      Dim lValue As String = Nothing
      ' Every value comes back as the text after "=" in device.ini. A DWORD value in a device's
      ' registry would come back as a number.
      If pValues.TryGetValue(iName, lValue) Then Return lValue
      Return iDefault
    End Function

    Public Function GetValueNames() As String()
      Return pValues.Keys.ToArray
    End Function

    ''' <summary>Closes the key; a section of device.ini holds no handle.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

  End Class

End Namespace
