Namespace NLibrary.NControllers
  ''' <summary>The MISCommunicator agent: where it is installed and whether it answers.</summary>
  Public Class MisCommunicator : Inherits Controller

    ''' <summary>How long mIsOnline waits for the connection.</summary>
    Private Const cTimeoutMilliseconds As Integer = 2000

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>
    ''' The agent's executable, MISCommunicator\MISCommunicator.exe in the Program Files folder
    ''' (%ProgramFiles(x86)%, else %ProgramFiles%); Nothing when it is not installed.
    ''' </summary>
    Public Function mGetPath() As String
      For Each lVariable As String In {"ProgramFiles(x86)", "ProgramFiles"}
        Dim lFolder As String = Environment.GetEnvironmentVariable(lVariable)
        If String.IsNullOrEmpty(lFolder) Then Continue For
        Dim lPath As String = IO.Path.Combine(lFolder, "MISCommunicator", "MISCommunicator.exe")
        If IO.File.Exists(lPath) Then Return lPath
      Next
      Return Nothing
    End Function

    ''' <summary>The file version of the agent's executable; Nothing when it is not installed.</summary>
    Public Function mGetVersion() As String
      Dim lPath As String = mGetPath()
      If lPath Is Nothing Then Return Nothing
      Return New File(pForm).mGetVersion(lPath)
    End Function

    ''' <summary>True when a TCP connection to iHost:iPort opens within cTimeoutMilliseconds.</summary>
    Public Function mIsOnline(ByVal iHost As String, ByVal iPort As Integer) As Boolean
      Using lClient As New Net.Sockets.TcpClient
        Try
          Return lClient.ConnectAsync(iHost, iPort).Wait(cTimeoutMilliseconds) AndAlso lClient.Connected
        Catch lException As AggregateException
          Return False
        End Try
      End Using
    End Function

  End Class
End Namespace
