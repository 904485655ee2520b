Namespace NServices.NVki

  ''' <summary>
  ''' SKV VKI web service for sheep (InfoSchaap).
  ''' </summary>
  Public Class InfoSchaap
    Inherits NCommon.BaseService
  End Class

End Namespace
