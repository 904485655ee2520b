Namespace NLibrary.NControllers
  ''' <summary>
  ''' Base of the controllers: holds the form they work for.
  ''' </summary>
  Public Class Controller

    Private _form As Form

    Public Sub New(ByVal iForm As Form)
      _form = iForm
    End Sub

    Public ReadOnly Property pForm As Form
      Get
        Return _form
      End Get
    End Property

  End Class
End Namespace
