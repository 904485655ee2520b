Namespace NLibrary.NModels
  ''' <summary>A running process with its owner.</summary>
  Public Class Process
    Public Property pSystem As System.Diagnostics.Process
    Public Property pId As UInteger
    Public Property pName As String
    Public Property pPath As String
    Public Property pCommandLine As String
    Public Property pUser As User

    ''' <summary>True while the process lives; False without one or when it cannot be asked.</summary>
    Public ReadOnly Property pIsRunning As Boolean
      Get
        Try
          Return pSystem IsNot Nothing AndAlso Not pSystem.HasExited
        Catch ex As Exception
          Return False
        End Try
      End Get
    End Property

    ''' <summary>The main window of the process, IntPtr.Zero when it has none.</summary>
    Public ReadOnly Property pHandleWindow As IntPtr
      Get
        Return If(pIsRunning, pSystem.MainWindowHandle, IntPtr.Zero)
      End Get
    End Property

    Public ReadOnly Property pHandleProcess As IntPtr
      Get
        Return If(pIsRunning, pSystem.Handle, IntPtr.Zero)
      End Get
    End Property
  End Class
End Namespace
