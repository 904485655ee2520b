Imports System.Threading
Imports NBSSupport = BRIGHT_Framework_Lib_Services.NServices.NBSSupport

Namespace NLibrary.NControllers
  ''' <summary>The support web service and the remote-support program it serves.</summary>
  Public Class Support : Inherits Controller

    ''' <summary>Progress of the remote-support download; raised on the form's thread when the form has a handle.</summary>
    Public Event eStateChange(ByVal iPercentage As Integer, ByVal iState As String)

    ''' <summary>Where the support service keeps the remote-support program.</summary>
    Private Const _REMOTE_ONLINE As String = "BRIGHT-Support\Downloads\TeamViewer.exe"
    Private Const _REMOTE_FILE As String = "TeamViewer.exe"

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>The support web service at the address of the setting BRIGHT_Support_Desktop_service_Index.</summary>
    Public Function mGetService() As NBSSupport.Service
      Dim lService As New NBSSupport.Service
      lService.mSetUrl(My.Settings.BRIGHT_Support_Desktop_service_Index)
      Return lService
    End Function

    ''' <summary>
    ''' Brings the remote-support program in the download folder up to date; without iWait on a
    ''' background thread. One download runs at a time, a second one waits for the first.
    ''' </summary>
    Public Sub mDownload(ByVal iWait As Boolean)
      If iWait Then
        mDownloadRemote()
      Else
        Dim lThread As New Thread(AddressOf mDownloadRemote) With {.IsBackground = True}
        lThread.Start()
      End If
    End Sub

    ''' <summary>Starts the remote-support program, fetching it first when it is missing.</summary>
    Public Sub mExecute()
      Dim lPath = mGetPath()
      If Not IO.File.Exists(lPath) Then mDownload(True)

      System.Diagnostics.Process.Start(lPath)
    End Sub

    Private Function mGetPath() As String
      Return IO.Path.Combine(New Folder(pForm).mGetDownload(), _REMOTE_FILE)
    End Function

    Private Sub mDownloadRemote()
      SyncLock _lock
        Try
          Dim lPath = mGetPath()
          IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(lPath))
          mGetService().mDownloadFile(lPath, _REMOTE_ONLINE, 1024 * 1024, AddressOf hOnDownloadState)
        Catch lException As Exception
          BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, lException)
        End Try
      End SyncLock
    End Sub

    Private Sub hOnDownloadState(ByVal iState As NBSSupport.NEnums.EDownloadState, ByVal iOffset As Integer, ByVal iSize As Integer)
      Select Case iState
        Case NBSSupport.NEnums.EDownloadState.CHECKING
          mRaiseStateChange(0, "Controleren..")
        Case NBSSupport.NEnums.EDownloadState.UPDATING
          mRaiseStateChange(CInt(iOffset / iSize * 100), "Downloaden..")
        Case NBSSupport.NEnums.EDownloadState.SKIPPED, NBSSupport.NEnums.EDownloadState.SUCCESS
          mRaiseStateChange(100, "Gereed..")
        Case NBSSupport.NEnums.EDownloadState.NOT_FOUND
          mRaiseStateChange(0, "Niet gevonden..")
        Case Else
          mRaiseStateChange(0, "Mislukt..")
      End Select
    End Sub

    ''' <summary>BeginInvoke, not Invoke: the form's thread may itself be waiting for this download.</summary>
    Private Sub mRaiseStateChange(ByVal iPercentage As Integer, ByVal iState As String)
      If pForm IsNot Nothing AndAlso pForm.IsHandleCreated AndAlso pForm.InvokeRequired Then
        pForm.BeginInvoke(New Action(Of Integer, String)(AddressOf mRaiseStateChange), iPercentage, iState)
      Else
        RaiseEvent eStateChange(iPercentage, iState)
      End If
    End Sub

    Private Shared ReadOnly _lock As New Object

  End Class
End Namespace
