Imports System.IO

''' <summary>
''' Appends dated lines to the log file of the running program: Log\yyyy-MM-dd.log beside it.
''' </summary>
Public Class Log

  Private Shared ReadOnly _lock As New Object

  ''' <summary>
  ''' Writes one line with the time, the state and the message, or the exception with its stack.
  ''' A failure to write is swallowed: logging never breaks the caller.
  ''' </summary>
  Public Shared Sub mWrite(ByVal iState As NEnums.EState, ByVal iMessage As Object)
    Try
      Dim lText As String
      If TypeOf iMessage Is Exception Then
        lText = iMessage.ToString()
      Else
        lText = Convert.ToString(iMessage)
      End If
      Dim lFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log")
      Dim lLine As String = String.Format("{0:yyyy-MM-dd HH:mm:ss.fff} [{1}] {2}{3}", DateTime.Now, iState.ToString().ToUpper(), lText, Environment.NewLine)
      SyncLock _lock
        Directory.CreateDirectory(lFolder)
        File.AppendAllText(Path.Combine(lFolder, String.Format("{0:yyyy-MM-dd}.log", DateTime.Now)), lLine)
      End SyncLock
    Catch
    End Try
  End Sub

End Class
