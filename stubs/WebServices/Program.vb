' Stand-in for the third-party web services that the Webservice tab tests through
' BRIGHT_Framework_Lib_Services (BRIGHT-Net, BRIGHT-Portal, FIDIN, Microsoft Report, MinLNV,
' Sanitrace, SKV VKI/KVS/GTSKV, Twaka), as its clients call them:
'   mono WebServices.exe [--port 8082] [--username <user>] [--password <password>] [--places <file>] [--timeout <seconds>]
' It listens on http://127.0.0.1:<port>/ and http://localhost:<port>/ (any path) and answers the SOAP calls:
'   IsAvailable            (NServices.NCommon.BaseService) IsAvailableResponse when the WS-Security
'                          UsernameToken holds the --username and --password given at start.
'   GetRegistrationplaces  (ref.nl.skv.gtskv.TransportWebservice) the registration places of the --places
'                          file, one name a line, read at each call, when username and password are the ones given.
' Anything else, wrong credentials included, gets a SOAP fault (HTTP 500); with no credentials given nothing is valid.
' It stops on SIGTERM/Ctrl+C, or by itself after --timeout seconds when given.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Xml.Linq

Module Program

  Private ReadOnly _soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
  Private ReadOnly _security As XNamespace = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
  Private ReadOnly _services As XNamespace = "urn:bright-framework:services"
  Private ReadOnly _gtskv As XNamespace = "http://gtskv.skv.nl/"

  Private _username As String
  Private _password As String
  Private _places As String

  Sub Main(iArguments As String())
    Dim lPort = 8082
    Dim lTimeout = 0
    For lIndex = 0 To iArguments.Length - 2 Step 2
      Select Case iArguments(lIndex)
        Case "--port" : lPort = Integer.Parse(iArguments(lIndex + 1))
        Case "--username" : _username = iArguments(lIndex + 1)
        Case "--password" : _password = iArguments(lIndex + 1)
        Case "--places" : _places = Path.GetFullPath(iArguments(lIndex + 1))
        Case "--timeout" : lTimeout = Integer.Parse(iArguments(lIndex + 1))
      End Select
    Next

    Dim lListener As New HttpListener
    lListener.Prefixes.Add($"http://127.0.0.1:{lPort}/")
    lListener.Prefixes.Add($"http://localhost:{lPort}/")
    lListener.Start()
    If lTimeout > 0 Then
      Dim lTimer As New Timer(Sub() Environment.Exit(0), Nothing, lTimeout * 1000, Timeout.Infinite)
      GC.KeepAlive(lTimer)
    End If
    Console.WriteLine($"Web services on http://127.0.0.1:{lPort}/, registration places from {If(_places, "(none)")}")

    While True
      Dim lContext = lListener.GetContext()
      ThreadPool.QueueUserWorkItem(Sub() mHandle(lContext))
    End While
  End Sub

  Private Sub mHandle(iContext As HttpListenerContext)
    Dim lAnswer As XElement
    Try
      Dim lEnvelope = XDocument.Load(iContext.Request.InputStream).Root
      Dim lCall = lEnvelope.Element(_soap + "Body").Elements().First()
      Console.WriteLine($"{iContext.Request.Url.AbsolutePath} {lCall.Name.LocalName}")

      If lCall.Name = _services + "IsAvailable" Then
        Dim lToken = lEnvelope.Element(_soap + "Header")?.Element(_security + "Security")?.Element(_security + "UsernameToken")
        mCheck(lToken?.Element(_security + "Username")?.Value, lToken?.Element(_security + "Password")?.Value)
        lAnswer = New XElement(_services + "IsAvailableResponse")
      ElseIf lCall.Name = _gtskv + "GetRegistrationplaces" Then
        mCheck(lCall.Element(_gtskv + "username")?.Value, lCall.Element(_gtskv + "password")?.Value)
        Dim lNames = If(_places IsNot Nothing AndAlso File.Exists(_places), File.ReadAllLines(_places), New String() {})
        lAnswer = New XElement(_gtskv + "GetRegistrationplacesResponse", New XElement(_gtskv + "GetRegistrationplacesResult",
          New XElement(_gtskv + "Registrationplaces", lNames.Select(Function(iName) iName.Trim()).Where(Function(iName) iName <> "").
            Select(Function(iName) New XElement(_gtskv + "Registrationplace", New XElement(_gtskv + "Name", iName))))))
      Else
        Throw New NotSupportedException($"Unknown operation '{lCall.Name}'.")
      End If
    Catch iException As Exception
      iContext.Response.StatusCode = 500
      lAnswer = New XElement(_soap + "Fault", New XElement("faultcode", "s:Client"), New XElement("faultstring", iException.Message))
    End Try

    Dim lDocument As New XDocument(New XElement(_soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", _soap), New XElement(_soap + "Body", lAnswer)))
    iContext.Response.ContentType = "text/xml; charset=utf-8"
    Using lWriter As New StreamWriter(iContext.Response.OutputStream, New Text.UTF8Encoding(False))
      lDocument.Save(lWriter, SaveOptions.DisableFormatting)
    End Using
  End Sub

  ''' <summary>Throws unless both are the credentials given at start (none given: nothing is valid).</summary>
  Private Sub mCheck(iUsername As String, iPassword As String)
    If String.IsNullOrEmpty(_username) OrElse iUsername <> _username OrElse iPassword <> _password Then
      Throw New UnauthorizedAccessException("Unauthorised")
    End If
  End Sub

End Module
