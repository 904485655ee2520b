' Declares a Backup class whose only constructor does nothing.
Namespace NLibrary.NControllers
  Public Class Backup
    Public Sub New()

    End Sub

  End Class
End Namespace
