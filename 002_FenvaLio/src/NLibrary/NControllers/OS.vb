Imports System.Management

Namespace NLibrary.NControllers
  Public Class OS : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>True on a 64-bit Windows, also when this program runs as a 32-bit process.</summary>
    Public Function mIs64Bit() As Boolean
      Return Environment.Is64BitOperatingSystem
    End Function

    ''' <summary>
    ''' Reads the version from WMI's Win32_OperatingSystem, since Environment.OSVersion reports 6.2 on
    ''' Windows 10 to programs without a manifest that names it.
    ''' </summary>
    Public Function mIsWindows10OrGreater() As Boolean
      Using lSearcher As New ManagementObjectSearcher("SELECT Version FROM Win32_OperatingSystem")
        Dim lOs As ManagementObject = lSearcher.Get().Cast(Of ManagementObject)().First()
        Return New Version(CStr(lOs.GetPropertyValue("Version"))).Major >= 10
      End Using
    End Function

  End Class
End Namespace
