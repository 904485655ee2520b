Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) MachtigingenWS: authorisations of a holder.
  ''' </summary>
  Public Class MachtigingenWS
    Inherits NCommon.BaseRelationService
  End Class

End Namespace
