Namespace NLibrary.NEnums
  ''' <summary>State of a Windows service, as WMI's Win32_Service reports it.</summary>
  Public Enum EServiceState
    UNKNOWN = 0
    STOPPED
    STARTPENDING
    STOPPENDING
    RUNNING
    CONTINUEPENDING
    PAUSEPENDING
    PAUSED
  End Enum
End Namespace
