Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) InfoVerstrekkingWS: information of a holder.
  ''' </summary>
  Public Class InfoVerstrekkingWS
    Inherits NCommon.BaseRelationService
  End Class

End Namespace
