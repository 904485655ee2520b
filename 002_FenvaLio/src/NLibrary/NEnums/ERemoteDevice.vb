Namespace NLibrary.NEnums
  ''' <summary>Models of mobile device; UNKNOWN (0) when none matches.</summary>
  Public Enum ERemoteDevice
    UNKNOWN = 0
    DATALOGIC_MEMOR_CE
    DATALOGIC_MEMOR_WM
    HP_IPAQ_NL
    HP_IPAQ_UK
    MOTOROLA_MC70
    MOTOROLA_MC75X
    MOTOROLA_MC90
    MOTOROLA_MC91
    MOTOROLA_ML2180
    MOTOROLA_MT2000
    PIDION
    PSION_WAP_2
    PSION_WAP_3
    PSION_WAP_4
  End Enum
End Namespace
