Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) DierenWS: animals of a holder.
  ''' </summary>
  Public Class DierenWS
    Inherits NCommon.BaseRelationService
  End Class

End Namespace
