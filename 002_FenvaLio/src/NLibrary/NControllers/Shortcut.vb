' Writes .lnk files through a WScript.Shell COM object. The object is created on the first
' mSaveTo, reused by later saves and released by Dispose. Each shortcut object is released right
' after its save.
Imports System.Runtime.InteropServices

Namespace NLibrary.NControllers
  ''' <summary>A Windows shortcut (.lnk) written through the Windows shell.</summary>
  Public Class Shortcut
    Implements IDisposable

    Private _shell As Object

    Public Property pPath As String
    Public Property pArguments As String
    Public Property pWorkDirectory As String
    Public Property pIcon As String

    ''' <summary>Writes the shortcut to iFile (a .lnk path), replacing one that is there.</summary>
    Public Sub mSaveTo(ByVal iFile As String)
      ' Created lazily. After Dispose sets it to Nothing, the next save creates a new shell
      ' object.
      If _shell Is Nothing Then _shell = CreateObject("WScript.Shell")
      Dim lShortcut As Object = _shell.CreateShortcut(iFile)
      Try
        lShortcut.TargetPath = pPath
        lShortcut.Arguments = pArguments
        lShortcut.WorkingDirectory = pWorkDirectory
        lShortcut.IconLocation = pIcon
        lShortcut.Save()
      Finally
        ' Runs even when a property set or Save throws, so the shortcut's COM object is always
        ' released.
        mRelease(lShortcut)
      End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      mRelease(_shell)
      _shell = Nothing
    End Sub

    Private Shared Sub mRelease(ByVal iObject As Object)
      If iObject IsNot Nothing AndAlso Marshal.IsComObject(iObject) Then Marshal.FinalReleaseComObject(iObject)
    End Sub

  End Class
End Namespace
