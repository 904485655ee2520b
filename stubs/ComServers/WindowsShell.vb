' Stand-in for the Windows Script Host shell (the COM server "WScript.Shell" of wshom.ocx), which this
' machine lacks; CreateObject("WScript.Shell") makes WshShell. Only shortcuts are made: a shortcut's
' Save writes its fields as plain text lines into the .lnk file, e.g.
'   TargetPath=C:\Office\MSACCESS.EXE
'   Arguments=/runtime "D:\BRIGHT\Admin\XApps.mde"
'   WorkingDirectory=D:\BRIGHT\Admin
'   IconLocation=D:\BRIGHT\Admin\Admin.ico
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell
    ''' <summary>A shortcut to be saved at iPath; like Windows, only a .lnk or .url path is taken.</summary>
    Public Function CreateShortcut(ByVal iPath As String) As WshShortcut
        If Not {".lnk", ".url"}.Contains(Path.GetExtension(iPath).ToLowerInvariant()) Then
            Throw New COMException("The shortcut pathname must end with .lnk or .url.", &H80020009)
        End If
        Return New WshShortcut With {.FullName = iPath}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property TargetPath As String
    Public Property Arguments As String
    Public Property WorkingDirectory As String
    Public Property IconLocation As String

    Public Sub Save()
        File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
                                      "WorkingDirectory=" & WorkingDirectory, "IconLocation=" & IconLocation})
    End Sub
End Class
