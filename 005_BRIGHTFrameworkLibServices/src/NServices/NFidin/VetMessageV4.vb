Namespace NServices.NFidin

  ''' <summary>
  ''' FIDIN VetMessage, version 4 of the BCT web service.
  ''' </summary>
  Public Class VetMessageV4
    Inherits NCommon.BaseService
  End Class

End Namespace
