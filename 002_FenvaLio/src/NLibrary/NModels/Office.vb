Imports FenvaLio.NLibrary.NEnums

Namespace NLibrary.NModels
  ''' <summary>An installed Office suite with its programs.</summary>
  Public Class Office
    Public Property pRegistryKey As String
    Public Property pArchitecture As EArchitecture
    Public Property pVersion As EOfficeVersion
    Public Property pApplications As Dictionary(Of EOfficeApplication, String)

    ''' <summary>The version and architecture, e.g. "Office 2016/2019/365 (X64)".</summary>
    Public Overrides Function ToString() As String
      Return String.Format("Office {0} ({1})", pVersion.ToString().Replace("OFFICE_", "").Replace("_", "/"), pArchitecture)
    End Function
  End Class
End Namespace
