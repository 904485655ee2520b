Namespace NLibrary.NControllers
  ''' <summary>A Windows shortcut (.lnk) written through the Windows shell.</summary>
  Public Class Shortcut
    Implements IDisposable

    Public Property pPath As String
    Public Property pArguments As String
    Public Property pWorkDirectory As String
    Public Property pIcon As String

    Public Sub mSaveTo(ByVal iFile As String)
      Throw New NotImplementedException()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

  End Class
End Namespace
