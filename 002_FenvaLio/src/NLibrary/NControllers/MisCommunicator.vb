Namespace NLibrary.NControllers
  ''' <summary>The MISCommunicator agent: where it is installed and whether it answers.</summary>
  Public Class MisCommunicator : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    Public Function mGetPath() As String
      Throw New NotImplementedException()
    End Function

    Public Function mGetVersion() As String
      Throw New NotImplementedException()
    End Function

    Public Function mIsOnline(ByVal iHost As String, ByVal iPort As Integer) As Boolean
      Throw New NotImplementedException()
    End Function

  End Class
End Namespace
