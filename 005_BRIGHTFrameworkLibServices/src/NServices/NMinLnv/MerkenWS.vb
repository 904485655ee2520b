Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) MerkenWS: ear tags of a holder.
  ''' </summary>
  Public Class MerkenWS
    Inherits NCommon.BaseRelationService
  End Class

End Namespace
