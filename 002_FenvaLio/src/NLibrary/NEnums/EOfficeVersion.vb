Namespace NLibrary.NEnums
  ''' <summary>
  ''' Office.ToString drops OFFICE_ and turns _ into /, giving e.g. "2016/2019/365".
  ''' </summary>
  Public Enum EOfficeVersion
    UNKNOWN = 0
    OFFICE_1997
    OFFICE_1998
    OFFICE_2000
    OFFICE_2002
    OFFICE_2003
    OFFICE_2007
    OFFICE_2010
    OFFICE_2013
    OFFICE_2016
    OFFICE_2019
    OFFICE_365
    OFFICE_2016_2019_365
  End Enum
End Namespace
