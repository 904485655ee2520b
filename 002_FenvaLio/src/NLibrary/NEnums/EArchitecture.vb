Namespace NLibrary.NEnums
  ''' <summary>
  ''' UNKNOWN (0) is the default until an architecture is set.
  ''' </summary>
  Public Enum EArchitecture
    UNKNOWN = 0
    X86
    X64
  End Enum
End Namespace
