Namespace NServices.BSPortal

  ''' <summary>
  ''' The BRIGHT-Portal web service.
  ''' </summary>
  Public Class Service
    Inherits NCommon.BaseService
  End Class

End Namespace
