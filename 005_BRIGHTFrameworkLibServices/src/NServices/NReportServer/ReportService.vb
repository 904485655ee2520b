Namespace NServices.NReportServer

  ''' <summary>
  ''' The Microsoft Reporting Services web service (ReportService2010).
  ''' </summary>
  Public Class ReportService
    Inherits NCommon.BaseService
  End Class

End Namespace
