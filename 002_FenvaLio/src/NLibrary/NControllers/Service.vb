Namespace NLibrary.NControllers
  ''' <summary>Windows services through WMI's Win32_Service.</summary>
  Public Class Service : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    Public Function mGetAll(ByVal iName As String) As IList(Of NModels.Service)
      Throw New NotImplementedException()
    End Function

    Public Function mGet(ByVal iName As String) As NModels.Service
      Throw New NotImplementedException()
    End Function

    Public Sub mRefresh(ByVal iService As NModels.Service)
      Throw New NotImplementedException()
    End Sub

    Public Function mStart(ByVal iService As NModels.Service) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mStop(ByVal iService As NModels.Service) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mUninstall(ByVal iService As NModels.Service) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mInstall(ByVal iService As NModels.Service, ByVal iStart As Boolean) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mSetRecovery(ByVal iService As NModels.Service) As Boolean
      Throw New NotImplementedException()
    End Function

    Public Function mChangeAccount(ByVal iService As NModels.Service, ByVal iUser As NModels.User) As Boolean
      Throw New NotImplementedException()
    End Function

  End Class
End Namespace
