Imports System.Management
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NEnums
Imports Microsoft.Win32

Namespace NLibrary.NControllers
  ''' <summary>
  ''' Windows services through WMI's Win32_Service. The methods that change a service answer True only when
  ''' WMI returns 0 (the request was accepted), or when the service already is where it was asked to be;
  ''' every other return code and every exception is logged and gives False.
  ''' </summary>
  Public Class Service : Inherits Controller

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

#Region "Public - Methods"
    ''' <summary>All services, or with iName only the service of that name.</summary>
    Public Function mGetAll(ByVal iName As String) As IList(Of NModels.Service)
      Dim lQuery As String = "SELECT * FROM Win32_Service"
      If iName IsNot Nothing Then lQuery &= " WHERE Name = '" & mEscape(iName) & "'"
      Dim lResult As New List(Of NModels.Service)
      Using lSearcher As New ManagementObjectSearcher(lQuery)
        For Each lObject As ManagementObject In lSearcher.Get()
          lResult.Add(New NModels.Service With {
            .pName = CStr(lObject("Name")),
            .pPath = CStr(lObject("PathName")),
            .pState = mGetState(CStr(lObject("State"))),
            .pUser = mGetUser(CStr(lObject("StartName")))})
        Next
      End Using
      Return lResult
    End Function

    ''' <summary>The service named iName; Nothing when there is none.</summary>
    Public Function mGet(ByVal iName As String) As NModels.Service
      Return mGetAll(iName).FirstOrDefault()
    End Function

    ''' <summary>Reads path, state and account again; a service that is gone gets the state UNKNOWN.</summary>
    Public Sub mRefresh(ByVal iService As NModels.Service)
      Dim lService As NModels.Service = mGet(iService.pName)
      If lService Is Nothing Then
        iService.pState = EServiceState.UNKNOWN
        Return
      End If
      iService.pPath = lService.pPath
      iService.pState = lService.pState
      iService.pUser = lService.pUser
    End Sub

    Public Function mStart(ByVal iService As NModels.Service) As Boolean
      Return mControl(iService, "StartService", EServiceState.RUNNING)
    End Function

    Public Function mStop(ByVal iService As NModels.Service) As Boolean
      Return mControl(iService, "StopService", EServiceState.STOPPED)
    End Function

    ''' <summary>Stops the service first, so that Windows removes it at once rather than marking it for deletion.</summary>
    Public Function mUninstall(ByVal iService As NModels.Service) As Boolean
      mStop(iService)
      Return mInvoke(iService, "Delete")
    End Function

    ''' <summary>Creates pName for the program pPath, started automatically as LocalSystem; with iStart it is started now too.</summary>
    Public Function mInstall(ByVal iService As NModels.Service, ByVal iStart As Boolean) As Boolean
      Try
        ' Name, DisplayName, PathName, ServiceType (16: own process), ErrorControl (1: normal), StartMode,
        ' DesktopInteract; StartName and StartPassword Nothing give LocalSystem.
        Using lClass As New ManagementClass("Win32_Service")
          If Not mIsDone("Create", lClass.InvokeMethod("Create", New Object() {iService.pName, iService.pName, iService.pPath, CByte(16), CByte(1), "Automatic", False, Nothing, Nothing, Nothing, Nothing, Nothing})) Then Return False
        End Using
        mRefresh(iService)
      Catch lException As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, lException)
        Return False
      End Try
      Return Not iStart OrElse mStart(iService)
    End Function

    ''' <summary>Restart on every failure, as the service's FailureActions registry value (what the Recovery tab of services.msc writes).</summary>
    Public Function mSetRecovery(ByVal iService As NModels.Service) As Boolean
      Try
        If mGet(iService.pName) Is Nothing Then Return False
        Using lKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Services\" & iService.pName)
          lKey.SetValue("FailureActions", mGetFailureActions(86400, 60000, 3), RegistryValueKind.Binary)
        End Using
        Return True
      Catch lException As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, lException)
        Return False
      End Try
    End Function

    ''' <summary>Lets the service log on as iUser (pFullName, e.g. LocalSystem or .\user, and pPassword).</summary>
    Public Function mChangeAccount(ByVal iService As NModels.Service, ByVal iUser As NModels.User) As Boolean
      ' Change's parameters: DisplayName, PathName, ServiceType, ErrorControl, StartMode, DesktopInteract,
      ' StartName, StartPassword; Nothing keeps a value.
      Return mInvoke(iService, "Change", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, iUser.pFullName, iUser.pPassword)
    End Function
#End Region

#Region "Private - Rules"
    ''' <summary>Win32_Service.State ("Running", "Start Pending", ...) as EServiceState; UNKNOWN for anything else.</summary>
    Private Shared Function mGetState(ByVal iState As String) As EServiceState
      Dim lState As EServiceState
      If iState IsNot Nothing AndAlso Not IsNumeric(iState) AndAlso [Enum].TryParse(iState.Replace(" ", ""), True, lState) Then Return lState
      Return EServiceState.UNKNOWN
    End Function

    ''' <summary>Win32_Service.StartName as a user: "NT AUTHORITY\LocalService" is domain and name, "LocalSystem" a name only.</summary>
    Private Shared Function mGetUser(ByVal iStartName As String) As NModels.User
      Dim lIndex As Integer = If(iStartName, "").IndexOf("\")
      If lIndex < 0 Then Return New NModels.User With {.pUsername = iStartName}
      Return New NModels.User With {.pDomain = iStartName.Substring(0, lIndex), .pUsername = iStartName.Substring(lIndex + 1)}
    End Function

    ''' <summary>A WMI return code as done (0) or not; the others are logged.</summary>
    Private Shared Function mIsDone(ByVal iMethod As String, ByVal iReturnValue As Object) As Boolean
      If Convert.ToUInt32(iReturnValue) = 0 Then Return True
      Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, "Win32_Service." & iMethod & " returned " & iReturnValue.ToString())
      Return False
    End Function

    ''' <summary>
    ''' SERVICE_FAILURE_ACTIONS as Windows keeps it in FailureActions: the reset period (s), no reboot message,
    ''' no command, the number of actions and their offset (20), then per action SC_ACTION_RESTART (1) and its delay (ms).
    ''' </summary>
    Private Shared Function mGetFailureActions(ByVal iResetSeconds As Integer, ByVal iDelayMilliseconds As Integer, ByVal iCount As Integer) As Byte()
      Dim lValues As New List(Of Integer) From {iResetSeconds, 0, 0, iCount, 20}
      For i As Integer = 1 To iCount
        lValues.AddRange({1, iDelayMilliseconds})
      Next
      Return lValues.SelectMany(Function(v) BitConverter.GetBytes(v)).ToArray()
    End Function
#End Region

#Region "Private - Methods"
    Private Function mControl(ByVal iService As NModels.Service, ByVal iMethod As String, ByVal iState As EServiceState) As Boolean
      Try
        If iService Is Nothing Then Return False
        mRefresh(iService)
        If iService.pState = iState Then Return True
      Catch lException As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, lException)
        Return False
      End Try
      Return mInvoke(iService, iMethod)
    End Function

    ''' <summary>Calls iMethod on the service and reads the service again.</summary>
    Private Function mInvoke(ByVal iService As NModels.Service, ByVal iMethod As String, ByVal ParamArray iArgs As Object()) As Boolean
      Try
        Dim lDone As Boolean
        Using lObject As New ManagementObject("Win32_Service.Name='" & mEscape(iService.pName) & "'")
          lDone = mIsDone(iMethod, lObject.InvokeMethod(iMethod, iArgs))
        End Using
        mRefresh(iService)
        Return lDone
      Catch lException As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, lException)
        Return False
      End Try
    End Function

    ''' <summary>A string for '...' in WQL or an object path, where a backslash escapes the next character.</summary>
    Private Shared Function mEscape(ByVal iValue As String) As String
      Return iValue.Replace("\", "\\").Replace("'", "\'")
    End Function
#End Region

  End Class
End Namespace
