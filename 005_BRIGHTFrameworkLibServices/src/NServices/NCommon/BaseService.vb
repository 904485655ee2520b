Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Namespace NServices.NCommon

  ''' <summary>
  ''' Client of a SOAP web service: keeps the address and the credentials, and checks the service
  ''' with one call, IsAvailable, that carries the credentials as a WS-Security UsernameToken.
  ''' </summary>
  Public MustInherit Class BaseService

#Region "Constants"
    Public Const cNamespace As String = "urn:bright-framework:services"
    Public Const cNamespaceSoap As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Public Const cNamespaceSecurity As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
    Public Const cPasswordText As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-username-token-profile-1.0#PasswordText"
#End Region

#Region "Methods"
    Public Sub mSetUrl(iUrl As String)
      _url = iUrl
    End Sub

    Public Sub mSetAuthentication(iUsername As String, iPassword As String)
      _username = iUsername
      _password = iPassword
    End Sub

    ''' <summary>
    ''' Calls IsAvailable at the address; True only when the service answers with HTTP 200 and an
    ''' IsAvailableResponse. A fault, a refused connection or any other answer gives False.
    ''' </summary>
    Public Overridable Function mIsAvailable() As Boolean
      Try
        Dim lSoap As XNamespace = cNamespaceSoap
        Dim lSecurity As XNamespace = cNamespaceSecurity
        Dim lService As XNamespace = cNamespace
        Dim lEnvelope As New XElement(lSoap + "Envelope",
          New XElement(lSoap + "Header",
            New XElement(lSecurity + "Security",
              New XElement(lSecurity + "UsernameToken",
                New XElement(lSecurity + "Username", _username),
                New XElement(lSecurity + "Password", New XAttribute("Type", cPasswordText), _password)))),
          New XElement(lSoap + "Body", New XElement(lService + "IsAvailable", mGetParameters())))

        Dim lRequest = DirectCast(WebRequest.Create(_url), HttpWebRequest)
        lRequest.Method = "POST"
        lRequest.ContentType = "text/xml; charset=utf-8"
        lRequest.Headers.Add("SOAPAction", """" & cNamespace & "/IsAvailable""")
        Dim lBytes = Encoding.UTF8.GetBytes(lEnvelope.ToString(SaveOptions.DisableFormatting))
        Using lStream = lRequest.GetRequestStream()
          lStream.Write(lBytes, 0, lBytes.Length)
        End Using

        Using lResponse = DirectCast(lRequest.GetResponse(), HttpWebResponse), lReader As New StreamReader(lResponse.GetResponseStream())
          Dim lBody = XElement.Parse(lReader.ReadToEnd()).Element(lSoap + "Body")
          Return lResponse.StatusCode = HttpStatusCode.OK AndAlso lBody IsNot Nothing AndAlso lBody.Element(lService + "IsAvailableResponse") IsNot Nothing
        End Using
      Catch iException As Exception
        Return False
      End Try
    End Function

    ''' <summary>The elements that the service needs inside the call besides the credentials; none here.</summary>
    Protected Overridable Function mGetParameters() As IEnumerable(Of XElement)
      Return Enumerable.Empty(Of XElement)()
    End Function
#End Region

#Region "Members"
    Protected _url As String
    Protected _username As String
    Protected _password As String
#End Region

  End Class

End Namespace
