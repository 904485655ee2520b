Namespace NServices.NBSSupport.NEnums

  ''' <summary>States that Service.mDownloadFile reports to its callback and returns.</summary>
  Public Enum EDownloadState
    CHECKING
    NOT_FOUND
    SKIPPED
    UPDATING
    SUCCESS
    FAILED
  End Enum

End Namespace
