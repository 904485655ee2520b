Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports BRIGHT_Framework_Lib_Services.NServices.NBSSupport.NEnums
Imports BRIGHT_Framework_Lib_Services.ref.nl.bright_software.support

Namespace NServices.NBSSupport

  ''' <summary>
  ''' The support web service: availability, sign-in, public address and file downloads.
  ''' </summary>
  Public Class Service

#Region "Delegates"
    ''' <summary>Informs about a download: the state, the bytes written so far and the size of the file.</summary>
    Public Delegate Sub dDownloadFileCallback(iState As EDownloadState, iOffset As Integer, iSize As Integer)
#End Region

#Region "Methods"
    Public Sub mSetUrl(iUrl As String)
      _client.Url = iUrl
    End Sub

    Public Sub mSetAuthentication(iUsername As String, iPassword As String)
      _client.Credentials = New NetworkCredential(iUsername, iPassword)
    End Sub

    ''' <summary>True when the service answers a call; the cheapest one, the address, is used.</summary>
    Public Function mIsAvailable() As Boolean
      Try
        Return mGetIPAddress().pState = EResponseState.Success
      Catch iException As Exception
        _lastException = iException
        Return False
      End Try
    End Function

    ''' <summary>Asks the service (a sign-in service) whether the password is valid. Throws when the service cannot be reached.</summary>
    Public Function mIsValidPassword(iPassword As String) As Boolean
      Dim lResponse = _client.mIsValidPassword(New IsValidPassword_Request With {.pPassword = iPassword})
      Return lResponse IsNot Nothing AndAlso lResponse.pState = EResponseState.Success AndAlso lResponse.pIsValid
    End Function

    ''' <summary>The address the service sees this machine's calls come from.</summary>
    Public Function mGetIPAddress() As GetIPAddress_Response
      Return _client.mGetIPAddress(New GetIPAddress_Request)
    End Function

    ''' <summary>
    ''' Brings the local file up to date with the online one: CHECKING, then NOT_FOUND, SKIPPED (same
    ''' MD5) or UPDATING for each chunk written, and SUCCESS; FAILED on any error. The chunks go to a
    ''' ".part" file that replaces the local file only when its MD5 matches the server's.
    ''' </summary>
    Public Function mDownloadFile(iPathLocal As String, iPathOnline As String, iChunkSize As Integer, iCallback As dDownloadFileCallback) As EDownloadState
      Dim lPathPart = iPathLocal & ".part"

      Try
        mReport(iCallback, EDownloadState.CHECKING, 0, 0)

        Dim lMd5Local = mGetMd5(iPathLocal)
        Dim lFile = _client.mGetFile(New GetFile_Request With {.pFilePath = iPathOnline, .pFileMd5 = lMd5Local, .pChunkSize = iChunkSize})?.pFile
        Dim lExists As Boolean
        If lFile Is Nothing OrElse Not Boolean.TryParse(lFile.pExists, lExists) OrElse Not lExists Then
          Return mReport(iCallback, EDownloadState.NOT_FOUND, 0, 0)
        End If

        Dim lMd5Online = lFile.pMd5
        Dim lSize = lFile.pSize
        If String.Equals(lMd5Online, lMd5Local, StringComparison.OrdinalIgnoreCase) Then
          Return mReport(iCallback, EDownloadState.SKIPPED, lSize, lSize)
        End If

        Using lStream As New FileStream(lPathPart, FileMode.Create, FileAccess.Write)
          Dim lOffset = 0
          While lOffset < lSize
            If lFile.pContent Is Nothing OrElse lFile.pContent.Length = 0 Then Throw New IOException($"No content at offset {lOffset} of '{iPathOnline}'.")

            lStream.Write(lFile.pContent, 0, lFile.pContent.Length)
            lOffset += lFile.pContent.Length
            mReport(iCallback, EDownloadState.UPDATING, lOffset, lSize)

            If lOffset < lSize Then lFile = _client.mGetFile(New GetFile_Request With {.pFilePath = iPathOnline, .pOffset = lOffset, .pChunkSize = iChunkSize}).pFile
          End While
        End Using

        If Not String.Equals(mGetMd5(lPathPart), lMd5Online, StringComparison.OrdinalIgnoreCase) Then Throw New IOException($"MD5 of '{iPathOnline}' does not match.")

        If File.Exists(iPathLocal) Then File.Delete(iPathLocal)
        File.Move(lPathPart, iPathLocal)

        Return mReport(iCallback, EDownloadState.SUCCESS, lSize, lSize)
      Catch iException As Exception
        _lastException = iException
        If File.Exists(lPathPart) Then File.Delete(lPathPart)
        Return mReport(iCallback, EDownloadState.FAILED, 0, 0)
      End Try
    End Function

    Private Shared Function mReport(iCallback As dDownloadFileCallback, iState As EDownloadState, iOffset As Integer, iSize As Integer) As EDownloadState
      iCallback?.Invoke(iState, iOffset, iSize)
      Return iState
    End Function

    ''' <summary>Upper-case hex MD5 of a file, Nothing when it does not exist.</summary>
    Private Shared Function mGetMd5(iPath As String) As String
      If Not File.Exists(iPath) Then Return Nothing

      Using lMd5 = MD5.Create(), lStream As New FileStream(iPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Return BitConverter.ToString(lMd5.ComputeHash(lStream)).Replace("-", "")
      End Using
    End Function
#End Region

#Region "Properties"
    ''' <summary>The last error of mIsAvailable or mDownloadFile.</summary>
    Public ReadOnly Property pLastException As Exception
      Get
        Return _lastException
      End Get
    End Property
#End Region

    Private ReadOnly _client As New Index()
    Private _lastException As Exception

  End Class

End Namespace
