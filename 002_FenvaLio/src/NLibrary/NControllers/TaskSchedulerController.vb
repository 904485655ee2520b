Imports System.Runtime.InteropServices
Imports BRIGHT_Framework_Lib_Log

Namespace NLibrary.NControllers
  ''' <summary>
  ''' Scheduled tasks through the Task Scheduler 2.0 COM API (ProgId "Schedule.Service"), late bound.
  ''' Folders are named below the root folder, e.g. "BRIGHT" for "\BRIGHT".
  ''' </summary>
  Public Class TaskSchedulerController : Inherits Controller
    Implements IDisposable

    Private Const cTriggerBoot As Integer = 8           ' TASK_TRIGGER_BOOT
    Private Const cActionExec As Integer = 0            ' TASK_ACTION_EXEC
    Private Const cCreateOrUpdate As Integer = 6        ' TASK_CREATE_OR_UPDATE
    Private Const cLogonPassword As Integer = 1         ' TASK_LOGON_PASSWORD
    Private Const cLogonServiceAccount As Integer = 5   ' TASK_LOGON_SERVICE_ACCOUNT

    Private _service As Object

    Public Sub New(ByVal iForm As Form)
      MyBase.New(iForm)
    End Sub

    ''' <summary>False when the task, its folder or the Task Scheduler is missing.</summary>
    Public Function mTaskExists(ByVal iName As String, ByVal iFolder As String) As Boolean
      Try
        mGetFolder(iFolder).GetTask(iName)
        Return True
      Catch ex As COMException
        Return False
      Catch ex As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        Return False
      End Try
    End Function

    Public Function mDeleteTask(ByVal iName As String, ByVal iFolder As String) As Boolean
      Try
        mGetFolder(iFolder).DeleteTask(iName, 0)
        Return True
      Catch ex As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Registers (or replaces) a task that runs iPath with iArguments in iWorkDirectory at system
    ''' start as iUser: a service account such as "NT AUTHORITY\SYSTEM" when no password is given.
    ''' The folder is created when missing.
    ''' </summary>
    Public Function mRegisterBootTask(ByVal iName As String, ByVal iDescription As String, ByVal iPath As String, ByVal iArguments As String, ByVal iWorkDirectory As String, ByVal iUser As String, ByVal iPassword As String, Optional ByVal iFolder As String = "BRIGHT") As Boolean
      Try
        Dim lDefinition As Object = mGetService().NewTask(0)
        lDefinition.RegistrationInfo.Description = iDescription
        lDefinition.Triggers.Create(cTriggerBoot)
        Dim lAction As Object = lDefinition.Actions.Create(cActionExec)
        lAction.Path = iPath
        lAction.Arguments = iArguments
        lAction.WorkingDirectory = iWorkDirectory

        Dim lFolder As Object
        Try
          lFolder = mGetFolder(iFolder)
        Catch ex As COMException
          lFolder = mGetFolder("").CreateFolder(iFolder)
        End Try
        lFolder.RegisterTaskDefinition(iName, lDefinition, cCreateOrUpdate, iUser, iPassword, If(String.IsNullOrEmpty(iPassword), cLogonServiceAccount, cLogonPassword))
        Return True
      Catch ex As Exception
        Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Failed, ex)
        Return False
      End Try
    End Function

    Private Function mGetService() As Object
      If _service Is Nothing Then
        _service = CreateObject("Schedule.Service")
        _service.Connect()
      End If
      Return _service
    End Function

    Private Function mGetFolder(ByVal iFolder As String) As Object
      Return mGetService().GetFolder("\" & iFolder)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
      If _service IsNot Nothing AndAlso Marshal.IsComObject(_service) Then Marshal.ReleaseComObject(_service)
      _service = Nothing
    End Sub

  End Class
End Namespace
