Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) MutatieWS: mutations.
  ''' </summary>
  Public Class MutatiesWS
    Inherits NCommon.BaseService
  End Class

End Namespace
