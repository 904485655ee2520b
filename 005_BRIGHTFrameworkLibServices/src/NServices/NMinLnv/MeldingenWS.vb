Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) MeldingenWS: notifications of a holder.
  ''' </summary>
  Public Class MeldingenWS
    Inherits NCommon.BaseRelationService
  End Class

End Namespace
