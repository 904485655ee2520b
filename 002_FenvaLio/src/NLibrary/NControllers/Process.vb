' Lists, finds, starts, stops and focuses Windows processes for a controller tied to a form.
' Lookups read the WMI Win32_Process class and pair each entry with a live
' System.Diagnostics.Process of the same id. Both start methods launch through Process.Start,
' while mFocus uses user32 window calls. Each owner is read by invoking the WMI GetOwner method.
' Every public method catches and logs its exceptions instead of throwing, so callers get Nothing,
' a partial list or an unchanged model.
Imports System.ComponentModel
Imports System.Management
Imports BRIGHT_Framework_Lib_Log

Namespace NLibrary.NControllers
    Public Class Process : Inherits Controller

#Region "Constants & Variables"

#Region "External Methods"
    ''' <summary>
    ''' Passing Nothing as the class name makes FindWindow match on the window title alone.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Function BringWindowToTop Lib "user32" Alias "BringWindowToTop" (ByVal lngHWnd As IntPtr) As Long
    Private Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal hwnd As IntPtr, ByVal nCmdShow As Long) As Long
    Private Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As IntPtr) As Long
    Private Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
#End Region

#End Region


#Region "Constructors"
    ''' <summary>
    ''' The form goes to the base Controller, and mStart later reads it back as pForm to build a
    ''' User for the administrator check.
    ''' </summary>
    Public Sub New(iForm As Form)
        MyBase.New(iForm)
    End Sub

#End Region


#Region "Methods"
    ''' <summary>
    ''' With no search name every instance is kept. With one, a process is kept when its name
    ''' contains the text, ignoring case, so "note" matches "Notepad.exe". An entry whose Name is
    ''' Nothing is dropped by any search.
    ''' </summary>
    Public Function mGetAll(Optional iSearchName As String = Nothing) As IList(Of NModels.Process)
        Dim vResult As IList(Of NModels.Process) = New List(Of NModels.Process)

        ' Any exception inside the loop ends the scan, and the processes added so far are still
        ' returned; a process that ended after it was listed is left out.
        Try
            Dim vManagementClass As ManagementClass = New ManagementClass("Win32_Process")
            For Each vManagementObject As ManagementObject In vManagementClass.GetInstances()
                Dim vName As String = CStr(vManagementObject.GetPropertyValue("Name"))

                If iSearchName IsNot Nothing Then
                    If vName Is Nothing OrElse Not vName.ToLower().Contains(iSearchName.ToLower()) Then
                        Continue For
                    End If
                End If

                Dim vSystemProcess As System.Diagnostics.Process
                Try
                    ' GetProcessById throws ArgumentException when no running process has the id,
                    ' and only that exception is caught here.
                    vSystemProcess = System.Diagnostics.Process.GetProcessById(CInt(vManagementObject.GetPropertyValue("ProcessId")))
                Catch vException As ArgumentException
                    Continue For
                End Try
                ' ExecutablePath and CommandLine can come back Nothing, which is why the path trim
                ' below checks for empty first.
                Dim vProcess As New NModels.Process With {
                    .pSystem = vSystemProcess,
                    .pId = CUInt(vManagementObject.GetPropertyValue("ProcessId")),
                    .pName = CStr(vManagementObject.GetPropertyValue("Name")),
                    .pPath = CStr(vManagementObject.GetPropertyValue("ExecutablePath")),
                    .pCommandLine = CStr(vManagementObject.GetPropertyValue("CommandLine")),
                    .pUser = mGetUser(vManagementObject)
                }

                vResult.Add(vProcess)

                If Not String.IsNullOrEmpty(vProcess.pPath) Then
                    ' Trim removes double quotes at both ends only, so "C:\a b\x.exe" in quotes
                    ' becomes C:\a b\x.exe.
                    vProcess.pPath = vProcess.pPath.Trim(New Char() {""""c})
                End If
            Next
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try

        Return vResult
    End Function

    Public Function mGetByPath(iPath As String) As NModels.Process
        Dim vResult As NModels.Process = Nothing
        Dim vQuery As String

        Try
            ' Backslashes are doubled and single quotes escaped so the path fits inside the quoted
            ' WQL literal; C:\Apps\x.exe becomes C:\\Apps\\x.exe, and the match is exact equality
            ' on ExecutablePath.
            vQuery = String.Format("SELECT * FROM Win32_Process WHERE ExecutablePath = '{0}'", iPath.Replace("\", "\\").Replace("'", "\'"))
            Dim vManagementObjectSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(vQuery)
            Dim vManagementObjectCollection As ManagementObjectCollection = vManagementObjectSearcher.Get()
            For Each vManagementObject As ManagementObject In vManagementObjectCollection
                Dim vSystemProcess As System.Diagnostics.Process
                Try
                    vSystemProcess = System.Diagnostics.Process.GetProcessById(CInt(vManagementObject.GetPropertyValue("ProcessId")))
                Catch vException As ArgumentException
                    ' It ended after it was listed.
                    Continue For
                End Try
                Dim vProcess As New NModels.Process With {
                    .pSystem = vSystemProcess,
                    .pId = CUInt(vManagementObject.GetPropertyValue("ProcessId")),
                    .pName = CStr(vManagementObject.GetPropertyValue("Name")),
                    .pPath = CStr(vManagementObject.GetPropertyValue("ExecutablePath")),
                    .pCommandLine = CStr(vManagementObject.GetPropertyValue("CommandLine")),
                    .pUser = mGetUser(vManagementObject)
                }

                If Not String.IsNullOrEmpty(vProcess.pPath) Then
                    vProcess.pPath = vProcess.pPath.Trim(New Char() {""""c})
                End If

                ' Each match overwrites vResult, so when several instances run from the same file
                ' the last one WMI returns wins, and no match leaves Nothing.
                vResult = vProcess
            Next
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try

        Return vResult
    End Function

    Public Function mStart(iPath As String,
                           Optional iArguments As String = Nothing,
                           Optional iWorkingDirectory As String = Nothing,
                           Optional iAdministratorYN As Boolean = False) As NModels.Process
        Dim vResult As NModels.Process = Nothing

        Try
            Dim vUser As New User(pForm)
            Dim vProcessStartInfo As New ProcessStartInfo
            vProcessStartInfo.FileName = iPath
            vProcessStartInfo.Arguments = iArguments
            ' If() falls back only when iWorkingDirectory is Nothing, and an empty string is kept
            ' as given. For C:\Tools\app.exe the default is C:\Tools.
            vProcessStartInfo.WorkingDirectory = If(iWorkingDirectory,
                                                    IO.Path.GetDirectoryName(iPath))

            ' Elevation is requested only when asked for and the current user is not already an
            ' administrator. Otherwise the process starts with the caller's rights.
            If iAdministratorYN AndAlso Not vUser.mIsAdministrator() Then vProcessStartInfo.Verb = "runas"
            Dim vProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(vProcessStartInfo)
            ' Waits up to 5000 ms for the new program to accept input before its details are read; a
            ' program without a message loop (a console program) has nothing to wait for.
            Try
                vProcess.WaitForInputIdle(5000)
            Catch vException As InvalidOperationException
            End Try

            ' Path and command line are built from the inputs rather than read back from WMI. With
            ' iArguments "-v", the command line is the path, a space, then -v.
            vResult = New NModels.Process With {
                .pSystem = vProcess,
                .pId = CUInt(vProcess.Id),
                .pName = vProcess.ProcessName,
                .pUser = mGetUser(vProcess.Id),
                .pPath = iPath,
                .pCommandLine = iPath & If(iArguments IsNot Nothing, " " & iArguments, "")
            }
        Catch vException As Win32Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)

            ' Only native code 1223 on an elevated request leads to one retry without elevation.
            ' That retry passes False, so it cannot recurse again. Any other failure returns
            ' Nothing.
            If vException.NativeErrorCode = 1223 Then
                If iAdministratorYN Then
                    vResult = mStart(iPath, iArguments, iWorkingDirectory, False)
                End If
            End If
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try

        Return vResult
    End Function

    ''' <summary>
    ''' Starts the model's stored pPath with no arguments or working directory and updates its id,
    ''' name and owner in place. If the start fails, the model keeps its old values.
    ''' </summary>
    Public Sub mStart(iProcess As NModels.Process)
        Try
            Dim vSystemProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(iProcess.pPath)
            Try
                vSystemProcess.WaitForInputIdle(5000)
            Catch vException As InvalidOperationException
            End Try

            iProcess.pId = CUInt(vSystemProcess.Id)
            iProcess.pName = vSystemProcess.ProcessName
            ' pId is stored unsigned and is cast back to Integer for the WMI lookup.
            iProcess.pUser = mGetUser(CInt(iProcess.pId))
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try
    End Sub

    Public Sub mStop(iProcess As NModels.Process)
        Try
            ' The process is found again by the stored id rather than through pSystem. An id with
            ' no running process throws ArgumentException, which is only logged.
            System.Diagnostics.Process.GetProcessById(CInt(iProcess.pId)).Kill()
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try
    End Sub

    Public Sub mFocus(iProcess As NModels.Process)
        Try
            Dim vHandleWindow As IntPtr = iProcess.pHandleWindow

            ' With no stored window handle, the process handle is turned into a number and then
            ' into text, and that text is used as the window title for FindWindow.
            If vHandleWindow = IntPtr.Zero Then
                Dim vHandleProcess As String = CStr(CType(iProcess.pHandleProcess, Integer))
                vHandleWindow = FindWindow(Nothing, vHandleProcess)
            End If

            ' When FindWindow finds nothing, it returns zero, and that zero is still passed on
            ' here.
            SetForegroundWindow(vHandleWindow)
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try
    End Sub

    ''' <summary>
    ''' When no entry has the id, FirstOrDefault gives Nothing. The overload below then fails on it
    ''' and catches the error itself, so the result is an empty User rather than Nothing.
    ''' </summary>
    Private Function mGetUser(iProcessId As Integer) As NModels.User
        Dim vResult As NModels.User = Nothing

        Try
            Dim vQuery As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_Process WHERE ProcessID = '" & iProcessId & "'")
            Dim vManagementObjectSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(vQuery)
            Dim vManagementObject As ManagementObject = CType(vManagementObjectSearcher.Get().Cast(Of Object)().FirstOrDefault(), ManagementObject)
            vResult = mGetUser(vManagementObject)
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try

        Return vResult
    End Function

    Private Function mGetUser(iManagementObject As ManagementObject) As NModels.User
        ' The User is created before the call, so a failed GetOwner still returns an object, with
        ' its fields unset.
        Dim vResult As New NModels.User

        Try
            ' vArgs(1) declares two slots, indexes 0 and 1. GetOwner writes its out values into
            ' them, the user name first and the domain second.
            Dim vArgs(1) As String
            iManagementObject.InvokeMethod("GetOwner", vArgs)
            vResult.pDomain = vArgs(1)
            vResult.pUsername = vArgs(0)
        Catch vException As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, vException)
        End Try

        Return vResult
    End Function
#End Region

End Class
End Namespace
