Namespace NEnums
  ''' <summary>
  ''' Level of a log line. Names that callers use for the same level share its value.
  ''' </summary>
  Public Enum EState
    DEBUG = 0
    DEBUGGING = DEBUG
    EXCLAMATION = 1
    [ERROR] = 2
    ERROR_ = [ERROR]
    FAILED = [ERROR]
    FAILURE = [ERROR]
    EXCEPTION = 3
    CRITICAL = 4
  End Enum
End Namespace
