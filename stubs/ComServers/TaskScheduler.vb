' Stand-in for the Task Scheduler 2.0 COM API (the COM server "Schedule.Service" of taskschd.dll), which
' this machine lacks; CreateObject("Schedule.Service") makes TaskService. It keeps the registered tasks as
' files, as Windows does under System32\Tasks: the task folder "\A\B" is the directory A/B of the store,
' a task is a file named after it holding the task in the Task Scheduler's XML (the parts set here). The
' store is the folder in the environment variable TASKS_STORE, else ~/.tasks. As on Windows, nothing works
' before Connect (0x800704E3), a missing folder or task is "file not found" (0x80070002) and creating a
' folder that exists fails (0x800700B7). Only boot triggers and exec actions are made.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

<ProgId("Schedule.Service")>
Public Class TaskService

    Private _connected As Boolean

    Public Sub Connect(Optional ByVal serverName As Object = Nothing, Optional ByVal user As Object = Nothing, Optional ByVal domain As Object = Nothing, Optional ByVal password As Object = Nothing)
        _connected = True
    End Sub

    Public Function GetFolder(ByVal iPath As String) As TaskFolder
        mCheckConnected()
        Dim lFolder As New TaskFolder(iPath)
        If lFolder.Path = "\" Then Directory.CreateDirectory(lFolder.pDirectory)
        If Not Directory.Exists(lFolder.pDirectory) Then Throw TaskFolder.mNotFound()
        Return lFolder
    End Function

    Public Function NewTask(ByVal iFlags As Integer) As TaskDefinition
        mCheckConnected()
        Return New TaskDefinition
    End Function

    Private Sub mCheckConnected()
        If Not _connected Then Throw New COMException("This operation is supported only when you are connected to the server.", &H800704E3)
    End Sub
End Class

Public Class TaskFolder

    Private Shared ReadOnly _logonTypes As String() = {"None", "Password", "S4U", "InteractiveToken", "Group", "ServiceAccount", "InteractiveTokenOrPassword"}

    ''' <summary>"\" for the root, else "\A\B".</summary>
    Public ReadOnly Property Path As String

    Friend ReadOnly Property pDirectory As String

    Friend Sub New(ByVal iPath As String)
        Dim lParts As String() = iPath.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
        Path = "\" & String.Join("\", lParts)
        Dim lStore As String = Environment.GetEnvironmentVariable("TASKS_STORE")
        If String.IsNullOrEmpty(lStore) Then lStore = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".tasks")
        pDirectory = IO.Path.Combine({lStore}.Concat(lParts).ToArray())
    End Sub

    Friend Shared Function mNotFound() As COMException
        Return New COMException("The system cannot find the file specified.", &H80070002)
    End Function

    Public Function CreateFolder(ByVal iName As String, Optional ByVal sddl As Object = Nothing) As TaskFolder
        Dim lFolder As New TaskFolder(Path & "\" & iName)
        If Directory.Exists(lFolder.pDirectory) Then Throw New COMException("Cannot create a file when that file already exists.", &H800700B7)
        Directory.CreateDirectory(lFolder.pDirectory)
        Return lFolder
    End Function

    Public Function GetTask(ByVal iName As String) As RegisteredTask
        If Not File.Exists(mFile(iName)) Then Throw mNotFound()
        Return New RegisteredTask With {.Path = mUri(iName)}
    End Function

    Public Sub DeleteTask(ByVal iName As String, ByVal iFlags As Integer)
        If Not File.Exists(mFile(iName)) Then Throw mNotFound()
        File.Delete(mFile(iName))
    End Sub

    ''' <summary>Writes the task (a password is never kept); iFlags (create and/or update) are not checked.</summary>
    Public Function RegisterTaskDefinition(ByVal iName As String, ByVal iDefinition As TaskDefinition, ByVal iFlags As Integer, ByVal iUserId As Object, ByVal iPassword As Object, ByVal iLogonType As Integer, Optional ByVal sddl As Object = Nothing) As RegisteredTask
        Dim lNs As XNamespace = "http://schemas.microsoft.com/windows/2004/02/mit/task"
        Dim lTask As New XElement(lNs + "Task", New XAttribute("version", "1.2"),
            New XElement(lNs + "RegistrationInfo", New XElement(lNs + "Description", iDefinition.RegistrationInfo.Description), New XElement(lNs + "URI", mUri(iName))),
            New XElement(lNs + "Triggers", iDefinition.Triggers.pItems.Select(Function(t) New XElement(lNs + "BootTrigger", New XElement(lNs + "Enabled", "true")))),
            New XElement(lNs + "Principals", New XElement(lNs + "Principal", New XAttribute("id", "Author"),
                New XElement(lNs + "UserId", If(iUserId, "")), New XElement(lNs + "LogonType", _logonTypes(iLogonType)))),
            New XElement(lNs + "Actions", New XAttribute("Context", "Author"), iDefinition.Actions.pItems.Select(Function(a) New XElement(lNs + "Exec",
                New XElement(lNs + "Command", a.Path), New XElement(lNs + "Arguments", a.Arguments), New XElement(lNs + "WorkingDirectory", a.WorkingDirectory)))))
        lTask.Save(mFile(iName))
        Return GetTask(iName)
    End Function

    Private Function mFile(ByVal iName As String) As String
        Return IO.Path.Combine(pDirectory, iName)
    End Function

    Private Function mUri(ByVal iName As String) As String
        Return Path.TrimEnd("\"c) & "\" & iName
    End Function
End Class

Public Class RegisteredTask
    Public Property Path As String
End Class

Public Class TaskDefinition
    Public ReadOnly Property RegistrationInfo As New RegistrationInfo
    Public ReadOnly Property Triggers As New TriggerCollection
    Public ReadOnly Property Actions As New ActionCollection
End Class

Public Class RegistrationInfo
    Public Property Description As String
End Class

Public Class TriggerCollection
    Friend ReadOnly pItems As New List(Of BootTrigger)

    ''' <summary>Only TASK_TRIGGER_BOOT (8).</summary>
    Public Function Create(ByVal iType As Integer) As BootTrigger
        If iType <> 8 Then Throw New COMException("The parameter is incorrect.", &H80070057)
        pItems.Add(New BootTrigger)
        Return pItems.Last()
    End Function
End Class

Public Class BootTrigger
End Class

Public Class ActionCollection
    Friend ReadOnly pItems As New List(Of ExecAction)

    ''' <summary>Only TASK_ACTION_EXEC (0).</summary>
    Public Function Create(ByVal iType As Integer) As ExecAction
        If iType <> 0 Then Throw New COMException("The parameter is incorrect.", &H80070057)
        pItems.Add(New ExecAction)
        Return pItems.Last()
    End Function
End Class

Public Class ExecAction
    Public Property Path As String
    Public Property Arguments As String
    Public Property WorkingDirectory As String
End Class
