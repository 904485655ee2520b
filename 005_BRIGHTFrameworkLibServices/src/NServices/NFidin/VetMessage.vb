Namespace NServices.NFidin

  ''' <summary>
  ''' FIDIN VetMessage, version 3 of the BCT web service.
  ''' </summary>
  Public Class VetMessage
    Inherits NCommon.BaseService
  End Class

End Namespace
