' Moves leftover folders and files under the application's support and base folders into a
' timestamped archive folder. Each mCleanup* method runs in two modes. With iCheckOnly it reports
' whether anything would be archived. Otherwise it asks for confirmation in a Dutch Yes/No message
' box and moves the items. The moves go through mArchiveDirectory and mArchiveFile, which rebuild
' the original relative layout under the archive path and then delete the emptied source folders.
Imports System.IO

Namespace NLibrary.NControllers
  Public Class Cleanup : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>
    ''' Returns True when something would be archived in check mode, or when the user confirmed and
    ''' the move ran. Errors are logged and leave False.
    ''' </summary>
    Public Function mCleanupSupport(Optional ByVal iCheckOnly As Boolean = True) As Boolean
      mCleanupSupport = False

      Try

        Dim mFolder As New Folder(pForm)
        Dim mBright As String = mFolder.mGetBright
        Dim mDirectory As String = mFolder.mGetSupport

        Dim mInfoFolder As New DirectoryInfo(mDirectory)

        Dim mFolders As DirectoryInfo() = mInfoFolder.GetDirectories
        Dim mFiles As FileInfo() = mInfoFolder.GetFiles

        ' Cleanup runs only when BRIGHT-Support.exe sits in the support folder; otherwise the
        ' method exits returning False.
        If Not (mFiles.Where(Function(mFile) String.Equals(mFile.Name, "BRIGHT-Support.exe", StringComparison.InvariantCultureIgnoreCase)).Any) Then Exit Function

        Dim mWhiteListFile As IList(Of String) = New List(Of String)
        mWhiteListFile.Add("bright-support.exe")
        mWhiteListFile.Add("bright-support.exe.config")
        mWhiteListFile.Add("bright-support.exe.settings")

        Dim mInfoFiles As IList(Of FileInfo) = New List(Of FileInfo)
        For Each mInfoFile In mFiles
          ' Whitelist entries are lower case and names are lowered before lookup, so the match
          ' ignores case.
          If Not (mWhiteListFile.Contains(mInfoFile.Name.ToLower)) Then mInfoFiles.Add(mInfoFile)
        Next

        Dim mWhiteListFolder As IList(Of String) = New List(Of String)
        mWhiteListFolder.Add("application")

        Dim mInfoFoldersArchief As IList(Of DirectoryInfo) = New List(Of DirectoryInfo)
        For Each mInfoFolder In mFolders
          If Not (mWhiteListFolder.Contains(mInfoFolder.Name.ToLower)) Then mInfoFoldersArchief.Add(mInfoFolder)
        Next

        If (mInfoFiles.Count <> 0) OrElse (mInfoFoldersArchief.Count <> 0) Then
          If (iCheckOnly) Then
            mCleanupSupport = True
          Else
            Dim mMessage As String = "De volgende oude support bestanden worden verplaatst naar het archief?"

            For Each mInfoFile In mInfoFiles
              mMessage += ControlChars.NewLine & "Bestand: " & mInfoFile.FullName
            Next
            For Each mInfoFolder In mInfoFoldersArchief
              mMessage += ControlChars.NewLine & "Map: " & mInfoFolder.FullName
            Next
            If (MsgBox(mMessage, vbYesNo) = MsgBoxResult.Yes) Then
              Dim mArchive As String = mFolder.mGetArchive
              ' The archive folder name is the current time in yyyyMMdd-HHmmss format plus " -
              ' BRIGHT-Support", so each run gets its own folder.
              Dim mArchiveName As String = String.Format("{0:yyyyMMdd-HHmmss} - BRIGHT-Support", Date.Now)
              Dim mPath As String = IO.Path.Combine(mArchive, mArchiveName)

              For Each mInfoFile In mInfoFiles
                ' mDirectory is passed as the base, so every moved item keeps its path relative to
                ' the support folder.
                mArchiveFile(mInfoFile, mDirectory, mPath)
              Next

              For Each mInfoFolder In mInfoFoldersArchief
                mArchiveDirectory(mInfoFolder, mDirectory, mPath)
              Next

              mCleanupSupport = True
            End If
          End If
        End If

      Catch ex As Exception
        BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, ex)
      End Try

    End Function

    Public Function mCleanupDownload(Optional ByVal iCheckOnly As Boolean = True)
      mCleanupDownload = False

      Try
        Dim mFolder As New Folder(pForm)
        Dim mBright As String = mFolder.mGetBright

        ' The results are combined with Or, so True means either folder qualified. The second call
        ' still runs when the first returned True.
        mCleanupDownload = mCleanupDownload Or mCleanup(IO.Path.Combine(mBright, "BRIGHT-Download"), iCheckOnly)
        mCleanupDownload = mCleanupDownload Or mCleanup(IO.Path.Combine(mBright, "BRIGHT-Downloads"), iCheckOnly)
      Catch ex As Exception
      End Try

    End Function

    Public Function mCleanupUpdate(Optional ByVal iCheckOnly As Boolean = True)
      mCleanupUpdate = False

      Try
        Dim mFolder As New Folder(pForm)
        Dim mBright As String = mFolder.mGetBright

        mCleanupUpdate = mCleanupUpdate Or mCleanup(IO.Path.Combine(mBright, "BRIGHT-Update"), iCheckOnly)
      Catch ex As Exception
      End Try

    End Function

    Public Function mCleanupFont(Optional ByVal iCheckOnly As Boolean = True)
      mCleanupFont = False

      Try
        Dim mFolder As New Folder(pForm)
        Dim mBright As String = mFolder.mGetBright

        mCleanupFont = mCleanupFont Or mCleanup(IO.Path.Combine(mBright, "BRIGHT-Font"), iCheckOnly)
        mCleanupFont = mCleanupFont Or mCleanup(IO.Path.Combine(mBright, "BRIGHT-Fonts"), iCheckOnly)

      Catch ex As Exception
      End Try

    End Function

    Public Function mCleanup(ByVal iFolder As String, Optional ByVal iCheckOnly As Boolean = True)
      mCleanup = False

      Try

        ' A missing folder returns False in both modes.
        If Not (Directory.Exists(iFolder)) Then Exit Function
        If (iCheckOnly) Then
          mCleanup = True
        Else
          If (MsgBox(String.Format("Folder '{0}' wordt verplaatst naar het archief, wilt u doorgaan?", iFolder), vbYesNo) = MsgBoxResult.Yes) Then
            Dim mFolder As New Folder(pForm)
            Dim mInfoDirectory As New DirectoryInfo(iFolder)

            Dim mArchive As String = mFolder.mGetArchive
            Dim mArchiveName As String = String.Format("{0:yyyyMMdd-HHmmss} - {1}", Date.Now, mInfoDirectory.Name)
            Dim mPath As String = IO.Path.Combine(mArchive, mArchiveName)

            ' iFolder is both the tree and its base, so its contents land directly under the
            ' "<timestamp> - <folder name>" archive folder with their sub-paths intact.
            mArchiveDirectory(mInfoDirectory, iFolder, mPath)
            mCleanup = True
          End If
        End If

      Catch ex As Exception
      End Try

    End Function

    Private Sub mArchiveFile(ByVal iFile As FileInfo, ByVal iOriginal As String, ByVal iArchive As String)
      Dim mFolder As String = iFile.Directory.FullName
      ' Takes the part of the file's folder below iOriginal. For example, original "C:\S" and a
      ' file in "C:\S\a\b" give "\a\b"; a file directly in "C:\S" gives "".
      Dim mSection As String = If(mFolder.Length > iOriginal.Length, mFolder.Substring(iOriginal.Length), "")


      ' The leading separator is stripped because Path.Combine discards iArchive when the second
      ' part is rooted. With the example above, "a\b" places the file in iArchive\a\b.
      If (mSection.StartsWith("\") OrElse mSection.StartsWith(IO.Path.DirectorySeparatorChar)) Then mSection = mSection.Substring(1)

      Dim mDestination As String = IO.Path.Combine(iArchive, mSection)
      If Not (Directory.Exists(mDestination)) Then Directory.CreateDirectory(mDestination)

      Dim mSource As String = iFile.FullName
      mDestination = IO.Path.Combine(mDestination, iFile.Name)

      ' File.Move throws if the destination file already exists, and the exception propagates to
      ' the caller's handler.
      IO.File.Move(mSource, mDestination)

    End Sub

    Private Sub mArchiveDirectory(ByVal iDirectory As DirectoryInfo, ByVal iOriginal As String, ByVal iArchive As String)
      ' Files are moved before recursing into subfolders, so each folder is empty when its own
      ' Delete runs.
      For Each mInfoFile As FileInfo In iDirectory.GetFiles
        mArchiveFile(mInfoFile, iOriginal, iArchive)
      Next

      For Each mInfoDirectory As DirectoryInfo In iDirectory.GetDirectories
        mArchiveDirectory(mInfoDirectory, iOriginal, iArchive)
      Next

      ' The parameterless Delete removes only an empty directory. If any move failed earlier, an
      ' exception has already left the source tree in place.
      iDirectory.Delete()

    End Sub

  End Class
End Namespace
