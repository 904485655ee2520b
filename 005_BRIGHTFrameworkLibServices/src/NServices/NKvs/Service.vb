Namespace NServices.NKvs

  ''' <summary>
  ''' The SKV KVS web service.
  ''' </summary>
  Public Class Service
    Inherits NCommon.BaseService
  End Class

End Namespace
