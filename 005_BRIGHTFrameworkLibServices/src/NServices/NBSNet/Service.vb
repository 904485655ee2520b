Namespace NServices.NBSNet

  ''' <summary>
  ''' The BRIGHT-Net web service.
  ''' </summary>
  Public Class Service
    Inherits NCommon.BaseService
  End Class

End Namespace
