Namespace NServices.NVki

  ''' <summary>
  ''' SKV VKI web service for goats (InfoGeit).
  ''' </summary>
  Public Class InfoGeit
    Inherits NCommon.BaseService
  End Class

End Namespace
