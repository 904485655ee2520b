Namespace NLibrary.NEnums
  ''' <summary>
  ''' The value of RemoteDevice.pOsType; UNKNOWN (0) is the default.
  ''' </summary>
  Public Enum ERemoteOS
    UNKNOWN = 0
    WINDOWS_CE
    WINDOWS_MOBILE
  End Enum
End Namespace
