Namespace NEnums
''' <summary>
''' Enumeration of ftp/http methods
''' </summary>
Public Enum EMethod
    ''' <summary>
    ''' Mapped in mGetFtpRequest to LIST, RETR, STOR, SIZE and MKD.
    ''' </summary>
    LIST
    DOWNLOAD
    UPLOAD
    SIZE
    CREATEDIRECTORY
End Enum
End Namespace
