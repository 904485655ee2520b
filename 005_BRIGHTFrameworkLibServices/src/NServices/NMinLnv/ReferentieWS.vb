Namespace NServices.NMinLnv

  ''' <summary>
  ''' MinLNV (RVO) ReferentieWS: reference tables.
  ''' </summary>
  Public Class ReferentieWS
    Inherits NCommon.BaseService
  End Class

End Namespace
