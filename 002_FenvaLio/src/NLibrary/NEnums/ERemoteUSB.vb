Namespace NLibrary.NEnums
  ''' <summary>
  ''' The value of RemoteDevice.pUsb; UNKNOWN (0) is the default.
  ''' </summary>
  Public Enum ERemoteUSB
    UNKNOWN = 0
    SERIAL_CLASS
    RNDIS
    MASS_STORAGE_CLASS
  End Enum
End Namespace
