' Stand-in for the vendor's support web service (SOAP 1.1, contract IIndex, namespace
' http://api.vendor.example/webservice), as called by BRIGHT_Framework_Lib_Services
' (ref.nl.bright_software.support.Index) and by FenvaLio's service/Reference.vb (service.Index).
'   mono SupportService.exe [--port 8081] [--folder <served folder>] [--password <valid password>] [--timeout <seconds>]
' It listens on http://127.0.0.1:<port>/ (any path) and answers:
'   mGetFile          the file <folder>/<pFilePath> (online paths with / or \): pExists, pName, pMd5, pSize, and
'                     pContent = pChunkSize bytes from pOffset (0 or none: the rest), left out when pFileMd5
'                     equals the file's MD5; pExists "false" when there is no such file.
'   mGetIPAddress     the address the call came from.
'   mIsValidPassword  pIsValid True only for the --password given at start (none given: nothing is valid).
' It stops on SIGTERM/Ctrl+C, or by itself after --timeout seconds when given.
' Copied under another name (the remote-support program TeamViewer.exe, the updater BRIGHT-Support.exe), it
' stands in for that host program: it appends its arguments as one line to <its path>.log and ends.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Xml.Linq

Module Program

  Private ReadOnly _soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
  Private ReadOnly _api As XNamespace = "http://api.vendor.example/webservice"
  Private Const _models As String = "http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions."

  Private _folder As String = Environment.CurrentDirectory
  Private _password As String

  Sub Main(iArguments As String())
    Dim lProgram = Reflection.Assembly.GetEntryAssembly().Location
    If Not String.Equals(Path.GetFileNameWithoutExtension(lProgram), "SupportService", StringComparison.OrdinalIgnoreCase) Then
      File.AppendAllText(lProgram & ".log", String.Join(" ", iArguments) & Environment.NewLine)
      Exit Sub
    End If

    Dim lPort = 8081
    Dim lTimeout = 0
    For lIndex = 0 To iArguments.Length - 2 Step 2
      Select Case iArguments(lIndex)
        Case "--port" : lPort = Integer.Parse(iArguments(lIndex + 1))
        Case "--folder" : _folder = Path.GetFullPath(iArguments(lIndex + 1))
        Case "--password" : _password = iArguments(lIndex + 1)
        Case "--timeout" : lTimeout = Integer.Parse(iArguments(lIndex + 1))
      End Select
    Next

    Dim lListener As New HttpListener
    lListener.Prefixes.Add($"http://127.0.0.1:{lPort}/")
    lListener.Start()
    If lTimeout > 0 Then
      Dim lTimer As New Timer(Sub() Environment.Exit(0), Nothing, lTimeout * 1000, Timeout.Infinite)
      GC.KeepAlive(lTimer)
    End If
    Console.WriteLine($"Support service on http://127.0.0.1:{lPort}/ serving {_folder}")

    While True
      Dim lContext = lListener.GetContext()
      ThreadPool.QueueUserWorkItem(Sub() mHandle(lContext))
    End While
  End Sub

  Private Sub mHandle(iContext As HttpListenerContext)
    Dim lAnswer As XElement
    Try
      Dim lCall = XDocument.Load(iContext.Request.InputStream).Root.Element(_soap + "Body").Elements().First()
      Console.WriteLine($"{lCall.Name.LocalName} {mValue(lCall, "pFilePath")}")

      Select Case lCall.Name.LocalName
        Case "mGetFile"
          lAnswer = mResult("mGetFile", "NGetFile", New XElement(XNamespace.Get(_models & "NGetFile.NModels") + "pFile", mGetFile(lCall)))
        Case "mGetIPAddress"
          lAnswer = mResult("mGetIPAddress", "NGetIPAddress", New XElement("pIPAddress", iContext.Request.RemoteEndPoint.Address.ToString()), New XElement("pState", "Success"))
        Case "mIsValidPassword"
          Dim lValid = Not String.IsNullOrEmpty(_password) AndAlso String.Equals(mValue(lCall, "pPassword"), _password, StringComparison.Ordinal)
          lAnswer = mResult("mIsValidPassword", "NIsValidPassword", New XElement("pIsValid", If(lValid, "true", "false")), New XElement("pState", "Success"))
        Case Else
          Throw New NotSupportedException($"Unknown operation '{lCall.Name.LocalName}'.")
      End Select
    Catch iException As Exception
      iContext.Response.StatusCode = 500
      lAnswer = New XElement(_soap + "Fault", New XElement("faultcode", "s:Server"), New XElement("faultstring", iException.Message))
    End Try

    Dim lEnvelope As New XDocument(New XElement(_soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", _soap), New XElement(_soap + "Body", lAnswer)))
    iContext.Response.ContentType = "text/xml; charset=utf-8"
    Using lWriter As New StreamWriter(iContext.Response.OutputStream, New Text.UTF8Encoding(False))
      lEnvelope.Save(lWriter, SaveOptions.DisableFormatting)
    End Using
  End Sub

  ''' <summary>The file's members, in the namespace of GetFile_Response_File.</summary>
  Private Function mGetFile(iCall As XElement) As XElement()
    Dim lNamespace = XNamespace.Get(_models & "NGetFile.NModels.NResponse")
    Dim lPathOnline = If(mValue(iCall, "pFilePath"), "").Replace("\"c, "/"c).TrimStart("/"c)
    Dim lPath = Path.Combine(_folder, lPathOnline.Replace("/"c, Path.DirectorySeparatorChar))
    Dim lName = New XElement(lNamespace + "pName", Path.GetFileName(lPath))
    If Not File.Exists(lPath) Then Return {New XElement(lNamespace + "pExists", "false"), lName}

    Dim lBytes = File.ReadAllBytes(lPath)
    Dim lMd5 As String
    Using lHash = MD5.Create()
      lMd5 = BitConverter.ToString(lHash.ComputeHash(lBytes)).Replace("-", "")
    End Using

    Dim lResult As New List(Of XElement) From {New XElement(lNamespace + "pExists", "true"), New XElement(lNamespace + "pMd5", lMd5), lName, New XElement(lNamespace + "pSize", lBytes.Length)}
    If Not String.Equals(mValue(iCall, "pFileMd5"), lMd5, StringComparison.OrdinalIgnoreCase) Then
      Dim lOffset = Math.Min(CInt(If(mValue(iCall, "pOffset"), "0")), lBytes.Length)
      Dim lCount = CInt(If(mValue(iCall, "pChunkSize"), "0"))
      If lCount <= 0 OrElse lCount > lBytes.Length - lOffset Then lCount = lBytes.Length - lOffset
      lResult.Add(New XElement(lNamespace + "pContent", Convert.ToBase64String(lBytes, lOffset, lCount)))
    End If
    Return lResult.ToArray()
  End Function

  ''' <summary>The wrapped answer of an operation; unqualified members are put in the namespace of its response type.</summary>
  Private Function mResult(iOperation As String, iAction As String, ParamArray iMembers As XElement()) As XElement
    Dim lNamespace = XNamespace.Get(_models & iAction & ".NModels")
    For Each lMember In iMembers.Where(Function(iMember) iMember.Name.Namespace = XNamespace.None)
      lMember.Name = lNamespace + lMember.Name.LocalName
    Next
    Return New XElement(_api + (iOperation & "Response"), New XElement(_api + (iOperation & "Result"), iMembers))
  End Function

  ''' <summary>The text of the first element of that local name in the call, whatever its namespace; Nothing when absent or nil.</summary>
  Private Function mValue(iCall As XElement, iName As String) As String
    Dim lElement = iCall.Descendants().FirstOrDefault(Function(iElement) iElement.Name.LocalName = iName)
    Return If(lElement Is Nothing OrElse lElement.IsEmpty, Nothing, lElement.Value)
  End Function

End Module
