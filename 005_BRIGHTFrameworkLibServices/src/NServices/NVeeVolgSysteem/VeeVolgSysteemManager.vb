Namespace NServices.NVeeVolgSysteem

  ''' <summary>
  ''' The Twaka livestock tracking system (veevolgsysteem) web service.
  ''' </summary>
  Public Class VeeVolgSysteemManager
    Inherits NCommon.BaseService
  End Class

End Namespace
