Imports System.Net
Imports System.Net.Sockets
Imports BRIGHT_Framework_Lib_Log

Namespace NLibrary.NControllers
    ''' <summary>
    ''' A TCP server with one accept thread and one reader thread per client; _state, read by every
    ''' loop, decides when they stop, and events are raised on those worker threads.
    ''' </summary>
    Public Class PortServer
        Inherits Controller

        Public Enum EState
            NOTSET
            STARTING
            RUNNING
            STOPPING
            STOPPED
        End Enum

        Private _tcpListener As TcpListener
        Private _thread As Threading.Thread
        Private _state As EState
        ''' <summary>
        ''' Holds each connected client with its reader thread; the accept, reader and stop code all
        ''' lock on it.
        ''' </summary>
        Private _client As New Dictionary(Of TcpClient, Threading.Thread)
        Public Event StateChanged(iState As EState)
        Public Event ClientConnected(iClient As TcpClient)
        Public Event DataReceived(iClient As TcpClient, iData As String)

        Public Sub New(iForm As Form)
            MyBase.New(iForm)
        End Sub

        Public Sub mStart(iPort As Integer)
            mSetState(EState.STARTING)

            'Setup
            _tcpListener = New TcpListener(IPAddress.Any, iPort)
            ' If the port is taken, Start throws here before any thread exists, leaving the state
            ' at STARTING; the accept thread sets RUNNING later.
            _tcpListener.Start()
            _thread = New Threading.Thread(AddressOf mAcceptTcpClient)
            _thread.Start()
        End Sub

        Public Sub mStop()
            If _thread Is Nothing Then Return
            mSetState(EState.STOPPING)

            Try
                ' Stopping the listener makes the blocking AcceptTcpClient throw, which ends the
                ' accept loop through its Catch with a log entry and STOPPED.
                _tcpListener.Stop()
            Catch ex As Exception
            End Try

            ' Reader threads ended by these closes wait on this lock to remove themselves, so the
            ' dictionary does not change while it is walked.
            SyncLock _client
                For Each fClient In _client
                    Try
                        fClient.Key.Close()
                    Catch ex As Exception
                    End Try
                    Try
                        fClient.Value.Abort()
                    Catch ex As Exception
                    End Try
                Next
            End SyncLock
        End Sub

        Private Sub mSetState(iState As EState)
            _state = iState

            RaiseEvent StateChanged(iState)
        End Sub

        Private Sub mAcceptTcpClient()
            mSetState(EState.RUNNING)
            Try
                ' _state is checked only between accepts, so a change is seen only after the next
                ' client arrives or the listener stops.
                While _state = EState.RUNNING
                    Dim fClient = _tcpListener.AcceptTcpClient()
                    RaiseEvent ClientConnected(fClient)

                    Dim fThread = New Threading.Thread(Sub() mClientRead(fClient))
                    ' Added under the lock before its thread can end and take it out again.
                    SyncLock _client
                        fThread.Start()
                        _client.Add(fClient, fThread)
                    End SyncLock
                End While
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try
            mSetState(EState.STOPPED)
        End Sub

        Private Sub mClientRead(iClient As TcpClient)
            Try
                Using fStream = iClient.GetStream()
                    Dim fBuffer As New List(Of Byte)
                    ' Bytes pile up until the client ends its sending side; then the whole buffer
                    ' is raised as ASCII text, and the next -1 ends the loop. Example: a client
                    ' sends AB and shuts down, giving bytes 65 and 66, one DataReceived with AB,
                    ' then an exit.
                    While _state = EState.RUNNING
                        Dim fCurrent = fStream.ReadByte()
                        If fCurrent >= 0 Then
                            fBuffer.Add(fCurrent)
                        ElseIf fBuffer.Any Then
                            Dim fResult = System.Text.Encoding.ASCII.GetString(fBuffer.ToArray)
                            RaiseEvent DataReceived(iClient, fResult)
                            fBuffer.Clear()
                        Else
                            Exit While
                        End If
                    End While
                End Using
            Catch ex As Exception

            End Try
            ' A client that has ended is dropped.
            SyncLock _client
                _client.Remove(iClient)
            End SyncLock
        End Sub

    End Class
End Namespace
