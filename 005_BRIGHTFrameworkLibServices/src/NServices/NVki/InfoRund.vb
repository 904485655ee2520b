Namespace NServices.NVki

  ''' <summary>
  ''' SKV VKI web service for cattle (InfoRund).
  ''' </summary>
  Public Class InfoRund
    Inherits NCommon.BaseService
  End Class

End Namespace
