Imports System.IO
Imports BRIGHT_Framework_Lib_Log

Namespace NLibrary.NControllers
  ''' <summary>
  ''' The program's folders, all under the BRIGHT folder. The program runs from
  ''' &lt;BRIGHT&gt;\BRIGHT-Support\Application; the work folders lie beside BRIGHT-Support in
  ''' &lt;BRIGHT&gt;, under names that Cleanup does not take for old ones (BRIGHT-Download(s),
  ''' BRIGHT-Update, BRIGHT-Font(s), anything in BRIGHT-Support but Application).
  ''' </summary>
  Public Class Folder : Inherits Controller

    ' The /root: folder, kept for every instance; Nothing while none was given.
    Private Shared _bright As String

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

#Region "Public - Methods"
    Public Sub mSetBright(ByVal iPath As String)
      _bright = iPath
    End Sub

    ''' <summary>The /root: folder, else the folder two levels above the executable's.</summary>
    Public Function mGetBright() As String
      Return mCreate(If(_bright, Path.GetDirectoryName(Path.GetDirectoryName(mGetExecutable()))))
    End Function

    Public Function mGetSupport() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Support"))
    End Function

    Public Function mGetDownload() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Temp", "Download"))
    End Function

    Public Function mGetExtract() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Temp", "Extract"))
    End Function

    Public Function mGetUpdate() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Temp", "Update"))
    End Function

    Public Function mGetArchive() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Archive"))
    End Function

    Public Function mGetBackup() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Backup"))
    End Function

    Public Function mGetOcx() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-OCX"))
    End Function

    Public Function mGetShortcut() As String
      Return mCreate(Path.Combine(mGetBright(), "BRIGHT-Shortcut"))
    End Function

    ''' <summary>The folder the program runs from (its tools lie beside it).</summary>
    Public Function mGetExecutable() As String
      Return Path.GetDirectoryName(GetType(Folder).Assembly.Location)
    End Function

    ''' <summary>Copies the tree iSource into iDestination; False when a file fails (e.g. exists and not iOverwrite).</summary>
    Public Function mCopy(ByVal iSource As String, ByVal iDestination As String, ByVal iOverwrite As Boolean) As Boolean
      Return mTransfer(iSource, iDestination, iOverwrite, False)
    End Function

    ''' <summary>Moves the tree iSource into iDestination (which may hold iSource) and removes iSource.</summary>
    Public Function mMove(ByVal iSource As String, ByVal iDestination As String, ByVal iOverwrite As Boolean) As Boolean
      Return mTransfer(iSource, iDestination, iOverwrite, True)
    End Function
#End Region

#Region "Private - Methods"
    Private Function mCreate(ByVal iPath As String) As String
      Directory.CreateDirectory(iPath)
      Return iPath
    End Function

    Private Function mTransfer(ByVal iSource As String, ByVal iDestination As String, ByVal iOverwrite As Boolean, ByVal iMove As Boolean) As Boolean
      Try
        Dim lSource As New DirectoryInfo(iSource)
        Directory.CreateDirectory(iDestination)
        For Each lFile As FileInfo In lSource.GetFiles()
          Dim lTarget As String = Path.Combine(iDestination, lFile.Name)
          If iMove Then
            If iOverwrite AndAlso IO.File.Exists(lTarget) Then IO.File.Delete(lTarget)
            lFile.MoveTo(lTarget)
          Else
            lFile.CopyTo(lTarget, iOverwrite)
          End If
        Next
        For Each lFolder As DirectoryInfo In lSource.GetDirectories()
          If Not mTransfer(lFolder.FullName, Path.Combine(iDestination, lFolder.Name), iOverwrite, iMove) Then Return False
        Next
        If iMove Then lSource.Delete()
        Return True
      Catch lException As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILURE, lException)
        Return False
      End Try
    End Function
#End Region

  End Class
End Namespace
