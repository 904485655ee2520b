Imports System.IO
Imports System.Web.Services.Protocols

Namespace NServices

  ''' <summary>
  ''' Settings shared by every web service of the library.
  ''' </summary>
  Public Class Settings

#Region "Properties"
    ''' <summary>When True, each SOAP request and response of a client method marked SoapLog is written to pSoapLogFolder.</summary>
    Public Shared Property pSoapLogEnabled As Boolean
    ''' <summary>Folder of the SOAP log; created when missing.</summary>
    Public Shared Property pSoapLogFolder As String
#End Region

  End Class

  ''' <summary>
  ''' Marks a SOAP client method whose messages go to the SOAP log (see Settings).
  ''' </summary>
  <AttributeUsage(AttributeTargets.Method)>
  Public Class SoapLogAttribute
    Inherits SoapExtensionAttribute

    Public Overrides ReadOnly Property ExtensionType As Type
      Get
        Return GetType(SoapLogExtension)
      End Get
    End Property

    Public Overrides Property Priority As Integer

  End Class

  ''' <summary>
  ''' Copies each message through a buffer and, while the log is enabled, writes it to a file named
  ''' after the time, the method and the direction.
  ''' </summary>
  Public Class SoapLogExtension
    Inherits SoapExtension

    Private _streamWire As Stream
    Private _streamBuffer As Stream

    Public Overloads Overrides Function GetInitializer(iMethodInfo As LogicalMethodInfo, iAttribute As SoapExtensionAttribute) As Object
      Return Nothing
    End Function

    Public Overloads Overrides Function GetInitializer(iServiceType As Type) As Object
      Return Nothing
    End Function

    Public Overrides Sub Initialize(iInitializer As Object)
    End Sub

    Public Overrides Function ChainStream(iStream As Stream) As Stream
      _streamWire = iStream
      _streamBuffer = New MemoryStream()
      Return _streamBuffer
    End Function

    Public Overrides Sub ProcessMessage(iMessage As SoapMessage)
      Select Case iMessage.Stage
        Case SoapMessageStage.AfterSerialize
          mWrite(iMessage, "Request")
          _streamBuffer.Position = 0
          _streamBuffer.CopyTo(_streamWire)
        Case SoapMessageStage.BeforeDeserialize
          _streamWire.CopyTo(_streamBuffer)
          mWrite(iMessage, "Response")
          _streamBuffer.Position = 0
      End Select
    End Sub

    Private Sub mWrite(iMessage As SoapMessage, iDirection As String)
      If Not Settings.pSoapLogEnabled OrElse String.IsNullOrEmpty(Settings.pSoapLogFolder) Then Exit Sub

      Directory.CreateDirectory(Settings.pSoapLogFolder)
      Dim lPath = Path.Combine(Settings.pSoapLogFolder, $"{Date.Now:yyyyMMdd-HHmmss-fffffff}-{iMessage.MethodInfo.Name}-{iDirection}.xml")
      Using lFile As New FileStream(lPath, FileMode.Create)
        _streamBuffer.Position = 0
        _streamBuffer.CopyTo(lFile)
      End Using
    End Sub

  End Class

End Namespace
