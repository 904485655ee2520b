Imports FenvaLio.NLibrary.NEnums

Namespace NLibrary.NModels
  ''' <summary>The connected mobile device as the Mobile tab shows it.</summary>
  Public Class RemoteDevice
    Public Property pId As String
    Public Property pName As String
    ''' <summary>
    ''' pOsType and pUsb stay UNKNOWN (0) until they are set.
    ''' </summary>
    Public Property pOsType As ERemoteOS
    Public Property pOsPlatform As String
    Public Property pOsVersion As String
    Public Property pUsb As ERemoteUSB
    ''' <summary>
    ''' Nullable, so Nothing can stand for a battery state that is not known.
    ''' </summary>
    Public Property pBatteryState As Nullable(Of Byte)
    Public Property pFrameworkVersions As String()
    Public Property pFolderRoot As String
  End Class
End Namespace
