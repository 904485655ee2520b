Imports System.IO

Namespace NLibrary.NControllers
  Public Class Disk : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>
    ''' Free and total megabytes of the drive that holds iPath, in the shape of the memory row: 10240 free
    ''' of 40960 gives "10240/40960 (25% free)". The drive is the one with the longest root that iPath
    ''' lies under (C:\ for C:\Tools; on a machine with mount points, the mount that holds it).
    ''' </summary>
    Public Function mGetDiskspace(ByVal iPath As String) As String
      Dim lSeparator As Char = Path.DirectorySeparatorChar
      Dim lPath As String = Path.GetFullPath(iPath).TrimEnd(lSeparator) & lSeparator
      Dim lDrive As DriveInfo = (From lCandidate In DriveInfo.GetDrives()
                                 Let lRoot = lCandidate.RootDirectory.FullName.TrimEnd(lSeparator) & lSeparator
                                 Where lPath.StartsWith(lRoot, StringComparison.OrdinalIgnoreCase)
                                 Order By lRoot.Length Descending
                                 Select lCandidate).First()
      Return Math.Round(lDrive.AvailableFreeSpace / 1024 / 1024) & "/" & Math.Round(lDrive.TotalSize / 1024 / 1024) &
             " (" & Math.Round(lDrive.AvailableFreeSpace / lDrive.TotalSize * 100) & "% free)"
    End Function

  End Class
End Namespace
