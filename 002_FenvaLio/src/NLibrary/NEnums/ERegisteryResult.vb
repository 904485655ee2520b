Namespace NLibrary.NEnums
  ''' <summary>Result of registering a registry key.</summary>
  Public Enum ERegisteryResult
    FAILED = 0
    UNAVAILABLE
    EXISTSALREADY
    REGISTERED
  End Enum
End Namespace
