Namespace NLibrary.NControllers
  ''' <summary>Scheduled tasks through the Task Scheduler's COM API.</summary>
  Public Class TaskSchedulerController : Inherits Controller
    Implements IDisposable

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    Public Function mTaskExists(ByVal iName As String, ByVal iFolder As String) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mDeleteTask(ByVal iName As String, ByVal iFolder As String) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mRegisterBootTask(ByVal iName As String, ByVal iDescription As String, ByVal iPath As String, ByVal iArguments As String, ByVal iWorkDirectory As String, ByVal iUser As String, ByVal iPassword As String) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

  End Class
End Namespace
