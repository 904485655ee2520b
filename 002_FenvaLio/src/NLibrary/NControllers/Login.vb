Namespace NLibrary.NControllers
  ''' <summary>Checks the support password with the support web service.</summary>
  Public Class Login : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>True when the support web service (a sign-in service) accepts the password; False when it refuses it or cannot be reached.</summary>
    Public Function mIsValidPassword(ByVal iPassword As String) As Boolean
      Try
        Return New Support(pForm).mGetService().mIsValidPassword(iPassword)
      Catch lException As Exception
        BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, lException)
        Return False
      End Try
    End Function

  End Class
End Namespace
