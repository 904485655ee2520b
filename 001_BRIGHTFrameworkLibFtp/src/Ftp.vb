Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Library for execute ftp services and tasks [Ftp]
''' </summary>
Public Class Ftp
#Region "Signatures Instruments"

    'Instruments
#Region "Delegates"
    ''' <summary>Delegate who informs about the change in the download status</summary>
    ''' <param name="iPercentage">Percentaje of the total</param>
    ''' <param name="iSpeed">Average download speed (KB/sec)</param>
    ''' <param name="iFile">Current download file</param>
    ''' <param name="iReady">True if the process is completed</param>
    Public Delegate Sub eDownloadStateChangeEventHandler(iPercentage As Integer, iSpeed As Integer, iFile As String, iReady As Boolean)
    ''' <summary>Delegate who informs about the change in the upload status</summary>
    ''' <param name="iPercentage">Percentaje of the total</param>
    ''' <param name="iSpeed">Average upload speed (KB/sec)</param>
    ''' <param name="iFile">Current upload file</param>
    ''' <param name="iReady">True if the process is completed</param>
    Public Delegate Sub eUploadStateChangeEventHandler(iPercentage As Integer, iSpeed As Integer, iFile As String, iReady As Boolean)
#End Region
#Region "Events"
    ''' <summary>Event what informs about the change in the download status</summary>
    Public Event eDownloadStateChange As eDownloadStateChangeEventHandler
    ''' <summary>Event what informs about the change in the upload status</summary>
    Public Event eUploadStateChange As eUploadStateChangeEventHandler
#End Region
#End Region
#Region "Signatures Attributes"

    'Attributes
#Region "Privates"
    ''' <summary>Active or passive mode flag [Boolean]</summary>
    Private _passiveYN As Boolean = False
    ''' <summary>FTP url [String]</summary>
    Private _url As String
    ''' <summary>FTP username [String]</summary>
    Private _username As String
    ''' <summary>FTP password [String]</summary>
    Private _password As String
    ''' <summary>Determine if the FTP connection use SSL encryption [Boolean]</summary>
    Private _useSslYN As Boolean
    ''' <summary>Determine if the FTP connection remain active</summary>
    Private _keepAliveYN As Boolean
    ''' <summary>Last exception [Exception]</summary>
    Private _lastException As Exception
#End Region
#End Region
#Region "Constructor"
    Sub New(iUrl As String, iUsername As String, iPassword As String, Optional iPassiveYN As Boolean = False, Optional iUseSslYN As Boolean = False, Optional iKeepAliveYN As Boolean = False)
        _url = iUrl
        _username = iUsername
        _password = iPassword
        _passiveYN = iPassiveYN
        _useSslYN = iUseSslYN
        _keepAliveYN = iKeepAliveYN
        ' This callback is set on ServicePointManager, so it applies to every SSL connection in
        ' the process, not just this instance. The last Ftp created with SSL sets it.
        If _useSslYN = True Then System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf myCertificateValidation)
        ' The probe sends a LIST to the base URL. Any failure switches the instance to passive
        ' mode for all later requests.
        Try
            Dim ftpRequest As FtpWebRequest = mGetFtpRequest(NEnums.EMethod.LIST, _url)
            Using response As FtpWebResponse = ftpRequest.GetResponse
            End Using
        Catch ex As Exception
            ' An exception is kept only when the probe failed while already passive. A failure in
            ' active mode is taken as the cue to switch to passive.
            If _passiveYN = True Then _lastException = ex
            _passiveYN = True
        End Try

    End Sub
#End Region
#Region "Functions and Methods"
    ''' <summary>
    ''' Method for get a file size in kb
    ''' </summary>
    ''' <param name="iFtpFile">Ftp file path</param>
    ''' <returns>Int [Int]</returns>
    Public Function mGetSize(iFtpFile As String) As Integer
        Dim result As Integer = 0
        Dim data As Byte() = mExecute(NEnums.EMethod.LIST, iFtpFile)
        If data IsNot Nothing Then
            Dim listing As String = Encoding.UTF8.GetString(data)
            ' Reads the size from columns 31–39 of the LIST output, the same fixed layout
            ' mGetFiles parses. Non-numeric text there makes CType throw. Returns 0 when the
            ' listing fails.
            result = CType(listing.Substring(31, 9), Integer)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Method for get files contend on a ftp server
    ''' </summary>
    ''' <param name="iFolder">Ftp folder path</param>
    ''' <returns>ListItem() [List]</returns>
    Public Function mGetFiles(Optional iFolder As String = "/", Optional iIncludeSub As Boolean = False) As IList(Of NModels.ListItem)
        Dim result As New List(Of NModels.ListItem)
        Dim data As Byte() = mExecute(NEnums.EMethod.LIST, iFolder)
        If data IsNot Nothing Then
            Dim listing As String = Encoding.UTF8.GetString(data)
            ' Lines are split on LF, and any CR is stripped below, so both LF and CRLF listings
            ' parse.
            For Each line As String In listing.Split(CChar(vbLf))
                line = line.Replace(vbLf, "")
                line = line.Replace(vbCr, "")
                line = line.Trim
                If String.IsNullOrEmpty(line) = False Then
                    Dim itm As New NModels.ListItem
                    ' Fixed-column listing layout: month 0–1, day 3–4, year 6–9, hour 12–13,
                    ' minute 15–16, "<DIR>" at 26, size 31–39, name from 41.
                    itm.pName = line.Substring(41)
                    itm.pFolder = iFolder
                    itm.pType = If(line.Substring(26, 5) = "<DIR>", NEnums.EListItemType.FOLDER, NEnums.EListItemType.FILE)
                    ' Folders have no numeric size, so pSize stays Nothing.
                    If IsNumeric(line.Substring(31, 9)) = True Then
                        itm.pSize = CULng(line.Substring(31, 9))
                    End If
                    result.Add(itm)
                    Dim year As Integer = CType(line.Substring(6, 4), Integer)
                    Dim month As Integer = CType(line.Substring(0, 2), Integer)
                    Dim day As Integer = CType(line.Substring(3, 2), Integer)
                    Dim hour As Integer = CType(line.Substring(12, 2), Integer)
                    ' The hour is on a 12-hour clock with its AM/PM marker at 17-18: 12AM is 0, 1PM is 13.
                    If line.Substring(17, 2) = "PM" AndAlso hour < 12 Then hour += 12
                    If line.Substring(17, 2) = "AM" AndAlso hour = 12 Then hour = 0
                    Dim minute As Integer = CType(line.Substring(15, 2), Integer)
                    itm.pDateTime = New DateTime(year, month, day, hour, minute, 0)
                    ' Recursion lists pPath (folder plus name), so subfolder items follow their
                    ' parent in one flat list.
                    If iIncludeSub = True AndAlso itm.pType = NEnums.EListItemType.FOLDER Then
                        result.AddRange(mGetFiles(itm.pPath, iIncludeSub))
                    End If
                End If
            Next
        End If
        Return result
    End Function
    ''' <summary>
    ''' Method for get a file from ftp server and download on a folder
    ''' </summary>
    ''' <param name="iFtpFile">Ftp download file path</param>
    ''' <param name="iLocalFile">Local filepath to store</param>
    Public Sub mDownload(iFtpFile As String, iLocalFile As String)
        Dim data As Byte() = mExecute(NEnums.EMethod.DOWNLOAD, iFtpFile)
        ' A failed download leaves the local file as it was; the reason is in pLastException.
        If data Is Nothing Then Return
        ' The old file is deleted first, otherwise OpenOrCreate would leave trailing bytes from a
        ' longer previous file.
        If File.Exists(iLocalFile) = True Then File.Delete(iLocalFile)
        Using stream As New FileStream(iLocalFile, FileMode.OpenOrCreate)
            stream.Write(data, 0, data.Length)
        End Using
    End Sub
    ''' <summary>
    ''' Method for get a file from ftp server and download on a byte array
    ''' </summary>
    ''' <param name="iFtpFile">Ftp download file path</param>
    Public Function mDownload(iFtpFile As String) As Byte()
        ' Returns Nothing when the download failed. The reason is in pLastException.
        Return mExecute(NEnums.EMethod.DOWNLOAD, iFtpFile)
    End Function
    ''' <summary>
    ''' Method for upload a file into a ftp server
    ''' </summary>
    ''' <param name="iFtpFile">Ftp path file to create</param>
    ''' <param name="iLocalFile">Local file path</param>
    ''' <returns>True if successfully uploaded [Boolean] </returns>
    Public Function mUpload(iFtpFile As String, iLocalFile As String) As Boolean
        Dim result As Boolean = False
        Dim data As Byte()
        Using stream As New FileStream(iLocalFile, FileMode.Open, FileAccess.Read)
            ' The upper bound is Length - 1, giving exactly Length elements. CType throws
            ' OverflowException for files of 2 GB or more.
            ReDim data(CType(stream.Length - 1, Integer))
            stream.Read(data, 0, CType(stream.Length, Integer))
        End Using
        result = mUpload(iFtpFile, data)
        Return result
    End Function
    ''' <summary>
    ''' Method for upload a file into a ftp server
    ''' </summary>
    ''' <param name="iFtpFile">Ftp path file to create</param>
    ''' <param name="iLocalFile">Local file byte array</param>
    ''' <returns>True if successfully uploaded [Boolean] </returns>
    Public Function mUpload(iFtpFile As String, iLocalFile As Byte()) As Boolean
        Dim result As Boolean = False
        Dim data As Byte() = mExecute(NEnums.EMethod.UPLOAD, iFtpFile, iLocalFile)
        ' mExecute returns Nothing on any failure, so a non-Nothing result means the STOR
        ' completed.
        If data IsNot Nothing Then result = True
        Return result
    End Function
    ''' <summary>
    ''' Method for upload a file into a ftp server
    ''' </summary>
    ''' <param name="iPath">Ftp path file to create</param>
    ''' <param name="iStream">Stream to upload</param>
    ''' <returns>True if successfully uploaded [Boolean] </returns>
    Public Function mUpload(iPath As String, iStream As Stream) As Boolean
        Dim result As Boolean = False
        Try
            Dim url As String = mGetUrl(iPath)
            Dim ftpRequest As FtpWebRequest = mGetFtpRequest(NEnums.EMethod.UPLOAD, url)
            ftpRequest.ContentLength = iStream.Length
            Using requestStream As Stream = ftpRequest.GetRequestStream
                Dim buffer As Byte()
                Dim percentage As Integer = 0
                ' Gives bytes per percent, e.g. 250,000 bytes gives 2,500. A zero-length stream
                ' gives 0.
                Dim bytesPerPercent As Integer = CInt(1 / (100 / iStream.Length))
                Dim nextStep As Integer = bytesPerPercent
                Dim speedCounters As New Dictionary(Of String, Integer)
                Dim speed As Integer = 0
                RaiseEvent eUploadStateChange(0, 0, url, False)
                ReDim buffer(1024)
                Dim read As Integer = iStream.Read(buffer, 0, 1024)
                Dim totalRead As Long = 0
                While read > 0
                    ' One bucket a second, as in mExecute: the speed is the average of the finished seconds.
                    Dim secondKey As String = String.Format("{0:yyyyMMddHHmmss}", Date.Now)
                    If speedCounters.ContainsKey(secondKey) = False Then speedCounters.Add(secondKey, 0)
                    requestStream.Write(buffer, 0, read)
                    speedCounters(secondKey) += 1
                    If totalRead >= nextStep Then
                        nextStep += bytesPerPercent
                        percentage += 1
                        Dim currentSpeed As Integer() = (From pair As KeyValuePair(Of String, Integer) In speedCounters Where pair.Key <> secondKey Select pair.Value).ToArray
                        If currentSpeed.Length > 0 Then speed = CInt(currentSpeed.Average)
                        RaiseEvent eUploadStateChange(percentage, speed, url, False)
                    End If
                    read = iStream.Read(buffer, 0, 1024)
                    totalRead += read
                End While
                ' The final event always reports 100 and ready, whatever intermediate events were
                ' raised.
                RaiseEvent eUploadStateChange(100, speed, url, True)
            End Using
            result = True
        Catch ex As System.Net.WebException When TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable
            ' A 550 reply is taken to mean a missing folder. The file name and its separator are
            ' stripped ("a/b/c.txt" becomes "a/b"), the tree is created, and the upload is retried
            ' from the stream start.
            Dim response As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                Dim path As String = String.Empty
                If (iPath.Length - System.IO.Path.GetFileName(iPath).Length - 1) > 0 Then path = iPath.Substring(0, iPath.Length - System.IO.Path.GetFileName(iPath).Length - 1)
                'if the directory don't exist, create it
                If mCreateDirectory(path, True) = True Then
                    iStream.Position = 0
                    result = mUpload(iPath, iStream)
                End If
            End If
        Catch ex As Exception
            ' Every failure but the 550 above ends here, a web error too: the first one in active mode
            ' retries in passive mode. Retrying requires a seekable stream.
            If _passiveYN = True Then _lastException = ex
            If _passiveYN = False Then
                _passiveYN = True
                iStream.Position = 0
                result = mUpload(iPath, iStream)
            End If
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Method for create a directory into a ftp server
    ''' </summary>
    ''' <param name="iPath">Ftp path to create</param>
    ''' <returns>True if successfully created [Boolean] </returns>
    Public Function mCreateDirectory(iPath As String, Optional iRecursiveYN As Boolean = True) As Boolean
        Dim result As Boolean = False
        Dim path As String = iPath.Replace("\", "/")
        ' The leading slash is removed so the parent-path logic below works on a relative path,
        ' e.g. "a/b/c" gives "a/b".
        If path.StartsWith("/") = True Then path = path.Substring(1)
        Try
            Dim url As String = mGetUrl(path)
            Dim ftpRequest As FtpWebRequest = mGetFtpRequest(NEnums.EMethod.CREATEDIRECTORY, url)
            Dim response As FtpWebResponse = CType(ftpRequest.GetResponse, FtpWebResponse)
            ' MKD counts as done on either 200 or 257. Any other status is recorded in
            ' pLastException without throwing.
            If response.StatusCode = FtpStatusCode.CommandOK Then result = True
            If response.StatusCode = FtpStatusCode.PathnameCreated Then result = True
            If result = False Then _lastException = New Exception(String.Format("Failed to createDirectory: {0} {1}", response.StatusCode, response.StatusDescription))
            response.Close()
        Catch ex As System.Net.WebException
            Dim response As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
            ' A 550 is treated as a missing parent. The parent is created recursively, then this
            ' folder is retried with recursion off, so a second 550 stops instead of looping. A
            ' top-level folder has no parent and returns False.
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                If iRecursiveYN = True Then
                    Dim pathOriginal As String = path
                    If (path.Length - System.IO.Path.GetFileName(path).Length - 1) > 0 Then path = path.Substring(0, path.Length - System.IO.Path.GetFileName(path).Length - 1) Else path = String.Empty
                    'create parent folder
                    If path.Length > 0 Then result = mCreateDirectory(path)
                    'create current folder
                    If result = True Then result = mCreateDirectory(pathOriginal, False)
                End If
            End If
            If result = False Then _lastException = ex
        Catch ex As Exception
            If _passiveYN = True Then _lastException = ex
            If _passiveYN = False Then
                _passiveYN = True 'try again in passive
                ' The retry uses the caller's original path.
                result = mCreateDirectory(iPath, True)
            End If
        End Try
        Return result
    End Function
#End Region

#Region "Internal Functions and Methods"
    ''' <summary>
    ''' Internal method for get a specific server and path into a ftp url
    ''' </summary>
    ''' <param name="iPath">Server path</param>
    ''' <returns>String [String]</returns>
    Private Function mGetUrl(iPath As String) As String
        Dim result As String = _url.Replace("\", "/")
        If iPath IsNot Nothing Then
            If result.EndsWith("/") = False Then result &= "/"
            Dim tmppath As String = iPath.Replace("\", "/")
            If tmppath.StartsWith("/") = True Then
                result &= tmppath.Substring(1)
            Else
                result &= tmppath
            End If
        End If

        Return result
    End Function
    ''' <summary>
    ''' Internal method for get a class object into a ftp url
    ''' </summary>
    ''' <param name="iMethod">EMethod value</param>
    ''' <param name="iUrl">Url</param>
    ''' <returns>FtpWebRequest [System.Net.FtpWebRequest]</returns>
    Private Function mGetFtpRequest(iMethod As NEnums.EMethod, iUrl As String) As System.Net.FtpWebRequest
        ' The cast throws InvalidCastException unless the URL uses the ftp scheme.
        Dim result As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(iUrl), System.Net.FtpWebRequest)
        result.Credentials = New NetworkCredential(_username, _password)
        result.KeepAlive = _keepAliveYN
        result.Timeout = 60000
        ' The flag is read when each request is built, so a switch to passive applies to every
        ' later request.
        result.UsePassive = _passiveYN
        ' Binary mode transfers file bytes unchanged.
        result.UseBinary = True
        result.EnableSsl = _useSslYN
        Select Case iMethod
            Case NEnums.EMethod.SIZE : result.Method = "SIZE"
            Case NEnums.EMethod.LIST : result.Method = "LIST"
            Case NEnums.EMethod.DOWNLOAD : result.Method = "RETR"
            Case NEnums.EMethod.UPLOAD : result.Method = "STOR"
            Case NEnums.EMethod.CREATEDIRECTORY : result.Method = "MKD"
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Internal method for execute uploads and prepare downloads
    ''' </summary>
    ''' <param name="iMethod">Method to execute [UPLOAD,DOWNLOAD]</param>
    ''' <param name="iPath">Path to process, file to upload or download</param>
    ''' <param name="iBytes">Bytes to upload</param>
    ''' <returns>Data to download if any [Byte()]</returns>
    Private Function mExecute(iMethod As NEnums.EMethod, Optional iPath As String = Nothing, Optional iBytes As Byte() = Nothing) As Byte()
        Dim result As Byte() = Nothing
        Try
            ' This is cleared on every call, including the passive retry.
            _lastException = Nothing
            Dim url As String = mGetUrl(iPath)
            Dim fileLength As Integer = 0
            ' The size is fetched by a separate LIST before the transfer, only to scale progress.
            ' If it returns 0, bytesPerPercent becomes 0 and only the 0 and 100 events are raised.
            If iMethod = NEnums.EMethod.DOWNLOAD Then fileLength = mGetSize(iPath)
            Dim ftpRequest As FtpWebRequest = mGetFtpRequest(iMethod, url)
            If iMethod = NEnums.EMethod.UPLOAD Then ftpRequest.ContentLength = iBytes.Length
            ' An upload still falls through to read the response below. A completed STOR therefore
            ' returns an empty array rather than Nothing, and mUpload relies on that to report
            ' success.
            If iBytes IsNot Nothing Then
                'Upload
                Using requestStream As Stream = ftpRequest.GetRequestStream
                    Dim percentage As Integer = 0
                    ' This is bytes per percent: L/100, rounded up so that no more than 100 steps
                    ' fire. For example, 250,000 bytes gives 2,500, so an event fires at bytes
                    ' 2,500, 5,000 and so on.
                    Dim bytesPerPercent As Integer = CInt(Math.Ceiling(iBytes.Length / 100))
                    Dim nextStep As Integer = bytesPerPercent
                    Dim speedCounters As New Dictionary(Of String, Integer)
                    Dim speed As Integer = 0
                    If iMethod = NEnums.EMethod.UPLOAD Then RaiseEvent eUploadStateChange(0, 0, url, False)
                    For i As Integer = 0 To iBytes.Length - 1
                        ' Counts are kept in one-second buckets keyed by the timestamp. Speed is
                        ' the average of the finished seconds, leaving out the current partial
                        ' one. The counts are bytes, so the value is bytes per second.
                        Dim secondKey As String = String.Format("{0:yyyyMMddHHmmss}", Date.Now)
                        If speedCounters.ContainsKey(secondKey) = False Then speedCounters.Add(secondKey, 0)
                        requestStream.WriteByte(iBytes(i))
                        speedCounters(secondKey) += 1
                        ' The test is for equality, so each step fires exactly once as the index
                        ' passes it.
                        If nextStep = i Then
                            nextStep += bytesPerPercent
                            percentage += 1
                            Dim currentSpeed As Integer() = (From pair As KeyValuePair(Of String, Integer) In speedCounters Where pair.Key <> secondKey Select pair.Value).ToArray
                            If currentSpeed.Length > 0 Then speed = CInt(currentSpeed.Average)
                            If iMethod = NEnums.EMethod.UPLOAD Then RaiseEvent eUploadStateChange(percentage, speed, url, False)
                        End If
                    Next
                    If iMethod = NEnums.EMethod.UPLOAD Then RaiseEvent eUploadStateChange(100, speed, url, True)
                End Using
            End If
            'Download
            Using response As FtpWebResponse = CType(ftpRequest.GetResponse, FtpWebResponse)
                ' A plain 200 reply to a transfer is routed into the Catch as a failure. That
                ' means a passive retry or pLastException.
                If response.StatusCode = FtpStatusCode.CommandOK Then
                    Throw New Exception("FTP status is " & response.StatusCode.ToString & ".")
                End If
                Using stream As Stream = response.GetResponseStream
                    Dim temp As New List(Of Byte)
                    Dim percentage As Integer = 0
                    Dim bytesPerPercent As Integer = CInt(Math.Ceiling(fileLength / 100))
                    Dim nextStep As Integer = bytesPerPercent
                    Dim speedCounters As New Dictionary(Of String, Integer)
                    Dim speed As Integer = 0
                    If iMethod = NEnums.EMethod.DOWNLOAD Then RaiseEvent eDownloadStateChange(0, 0, url, False)
                    While True
                        Dim secondKey As String = String.Format("{0:yyyyMMddHHmmss}", Date.Now)
                        If speedCounters.ContainsKey(secondKey) = False Then speedCounters.Add(secondKey, 0)
                        ' The transfer reads and stores one byte at a time. The whole file is held
                        ' in memory before it is returned.
                        Dim i As Integer = stream.ReadByte
                        If i = -1 Then Exit While
                        speedCounters(secondKey) += 1
                        temp.Add(CType(i, Byte))
                        If nextStep = temp.Count Then
                            nextStep += bytesPerPercent
                            percentage += 1
                            Dim currentSpeed As Integer() = (From pair As KeyValuePair(Of String, Integer) In speedCounters Where pair.Key <> secondKey Select pair.Value).ToArray
                            If currentSpeed.Length > 0 Then speed = CInt(currentSpeed.Average)
                            If iMethod = NEnums.EMethod.DOWNLOAD Then RaiseEvent eDownloadStateChange(percentage, speed, url, False)
                        End If
                    End While
                    If iMethod = NEnums.EMethod.DOWNLOAD Then RaiseEvent eDownloadStateChange(100, speed, url, True)
                    result = temp.ToArray
                End Using
            End Using
        Catch ex As Exception
            ' The first failure in active mode flips the instance to passive and repeats the whole
            ' call once, including the size lookup and resending the bytes. A failure that is
            ' already passive returns Nothing.
            If _passiveYN = True Then _lastException = ex
            If _passiveYN = False Then
                _passiveYN = True
                result = mExecute(iMethod, iPath, iBytes)
            End If
        End Try
        Return result
    End Function
    Private Function myCertificateValidation(sender As Object, cert As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, Errors As System.Net.Security.SslPolicyErrors) As Boolean
        ' The certificate is accepted only when there are no policy errors at all.
        Return Errors = System.Net.Security.SslPolicyErrors.None
    End Function
#End Region

#Region "Properties"
    ''' <summary>Active or passive mode flag [Boolean]</summary>
    Public Property pPassiveYN() As Boolean
        Get
            Return _passiveYN
        End Get
        Set(value As Boolean)
            ' Setting False re-arms the one-time fallback to passive for the next failing call.
            _passiveYN = value
        End Set
    End Property
    ''' <summary>Last exception [Exception]</summary>
    Public ReadOnly Property pLastException() As Exception
        Get
            ' Only mExecute clears this at its start. mCreateDirectory and the stream upload leave
            ' an earlier value in place when they succeed, and set it when they fail.
            Return _lastException
        End Get
    End Property
#End Region
End Class
