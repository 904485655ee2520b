Namespace NLibrary.NEnums
  ''' <summary>
  ''' The keys of Office.pApplications; UNKNOWN (0) is the default.
  ''' </summary>
  Public Enum EOfficeApplication
    UNKNOWN = 0
    ACCESS
    EXCEL
    ONENOTE
    OUTLOOK
    POWERPOINT
    VISIO
    WORD
  End Enum
End Namespace
