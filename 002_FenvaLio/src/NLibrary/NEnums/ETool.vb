Namespace NLibrary.NEnums
  ''' <summary>Tools that the program ships with.</summary>
  Public Enum ETool
    DESKTOP_7ZA
    DESKTOP_FONTREG_X64
    DESKTOP_FONTREG_X86
    MOBILE_CERDISP
    MOBILE_CERHOST
    MOBILE_WARMBOOT_CE
    MOBILE_WARMBOOT_WM
  End Enum
End Namespace
