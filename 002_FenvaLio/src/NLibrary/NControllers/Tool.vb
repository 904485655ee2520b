Namespace NLibrary.NControllers
  ''' <summary>Where each tool that the program ships with lies: the Tools folder beside the executable.</summary>
  Public Class Tool : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>
    ''' Returns the path of the tool's file in the Tools folder beside the executable, e.g.
    ''' MOBILE_CERHOST gives ...\Tools\CERHOST.exe. Each ETool member has a case here.
    ''' </summary>
    Public Function mGetPath(ByVal iTool As NEnums.ETool) As String
      Dim lName As String = Nothing
      Select Case iTool
        Case NEnums.ETool.DESKTOP_7ZA : lName = "7za.exe"
        Case NEnums.ETool.DESKTOP_FONTREG_X64 : lName = "FontReg-x64.exe"
        Case NEnums.ETool.DESKTOP_FONTREG_X86 : lName = "FontReg-x86.exe"
        Case NEnums.ETool.MOBILE_CERHOST : lName = "CERHOST.exe"
        Case NEnums.ETool.MOBILE_CERDISP : lName = "CERDISP.exe"
        Case NEnums.ETool.MOBILE_WARMBOOT_CE : lName = "WarmBoot-CE.exe"
        Case NEnums.ETool.MOBILE_WARMBOOT_WM : lName = "WarmBoot-WM.exe"
      End Select
      ' The path is built whether or not the file is actually there.
      Return IO.Path.Combine(New Folder(pForm).mGetExecutable(), "Tools", lName)
    End Function

  End Class
End Namespace
