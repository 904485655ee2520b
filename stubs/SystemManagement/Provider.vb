' Part of the stand-in for System.Management (see Management.vb): which WMI classes it answers and
' from where. Win32_OperatingSystem, Win32_Processor and Win32_Process (root\cimv2) come from this
' machine (Machine.vb); Win32_Service (root\cimv2) and the security centre's FirewallProduct,
' AntiVirusProduct and AntiSpywareProduct (root\SecurityCenter2 and root\SecurityCenter) come from the
' store file (Store.vb). Any other class or namespace fails as WMI does, with "Invalid class" or
' "Invalid namespace".
Imports System.Text.RegularExpressions

Friend Module Provider

    Friend Const cDefaultNamespace As String = "root\cimv2"

    Private ReadOnly _products As String() = {"displayName", "instanceGuid", "pathToSignedProductExe", "pathToSignedReportingExe", "productState", "timestamp"}

    ''' <summary>Class -> namespaces that hold it, and the properties of the classes kept in the store.</summary>
    Private ReadOnly _classes As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"Win32_OperatingSystem", {cDefaultNamespace}},
        {"Win32_Processor", {cDefaultNamespace}},
        {"Win32_Process", {cDefaultNamespace}},
        {"Win32_Service", {cDefaultNamespace}},
        {"FirewallProduct", {"root\SecurityCenter", "root\SecurityCenter2"}},
        {"AntiVirusProduct", {"root\SecurityCenter", "root\SecurityCenter2"}},
        {"AntiSpywareProduct", {"root\SecurityCenter", "root\SecurityCenter2"}}}

    ''' <summary>Method -> its parameters in order; an out-parameter starts with "&gt;".</summary>
    Private ReadOnly _methods As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"Win32_Process.GetOwner", {">User", ">Domain"}},
        {"Win32_Service.StartService", {}},
        {"Win32_Service.StopService", {}},
        {"Win32_Service.Delete", {}},
        {"Win32_Service.Change", {"DisplayName", "PathName", "ServiceType", "ErrorControl", "StartMode", "DesktopInteract", "StartName", "StartPassword", "LoadOrderGroup", "LoadOrderGroupDependencies", "ServiceDependencies"}},
        {"Win32_Service.Create", {"Name", "DisplayName", "PathName", "ServiceType", "ErrorControl", "StartMode", "DesktopInteract", "StartName", "StartPassword", "LoadOrderGroup", "LoadOrderGroupDependencies", "ServiceDependencies"}}}

    ''' <summary>"\\.\root\cimv2" and "root\CIMV2" are both "root\cimv2"; Nothing or "" is the default namespace.</summary>
    Private Function mNamespace(ByVal iScope As String) As String
        If String.IsNullOrEmpty(iScope) Then Return cDefaultNamespace
        ' Any computer name in front of the namespace is dropped, so a scope that names another
        ' computer is answered from this one, unlike WMI, which connects to that computer.
        Return Regex.Replace(iScope, "^\\\\[^\\]+\\", "")
    End Function

    ''' <summary>Splits "Class[.Key='value']" (of the default namespace); the key is Nothing when absent.</summary>
    Friend Sub mParsePath(ByVal iPath As String, ByRef oClass As String, ByRef oKey As String)
        ' Only a bare class path with at most one key is accepted here, so a path with a namespace
        ' prefix such as root\cimv2:Win32_Service.Name='x' fails with "Invalid object path",
        ' though WMI accepts it.
        Dim lMatch As Match = Regex.Match(iPath, "^(?<class>\w+)(?:\.\w+='(?<key>(?:\\.|[^'])*)')?$")
        If Not lMatch.Success Then Throw New ManagementException("Invalid object path")
        oClass = lMatch.Groups("class").Value
        oKey = If(lMatch.Groups("key").Success, Regex.Replace(lMatch.Groups("key").Value, "\\(.)", "$1"), Nothing)
    End Sub

    Friend Function mKeyOf(ByVal iClass As String) As String
        Select Case iClass.ToLowerInvariant()
            Case "win32_process" : Return "Handle"
            Case "win32_service" : Return "Name"
            Case Else : Return "instanceGuid"
        End Select
    End Function

    Friend Function mGetInstances(ByVal iNamespace As String, ByVal iClass As String) As List(Of ManagementObject)
        Dim lNamespaces As String() = Nothing
        If Not _classes.TryGetValue(iClass, lNamespaces) Then Throw New ManagementException("Invalid class")
        Dim lNamespace As String = lNamespaces.FirstOrDefault(Function(n) n.Equals(mNamespace(iNamespace), StringComparison.OrdinalIgnoreCase))
        If lNamespace Is Nothing Then Throw New ManagementException("Invalid namespace")
        Dim lRows As IEnumerable(Of IDictionary(Of String, Object))
        Try
            Select Case iClass.ToLowerInvariant()
                Case "win32_operatingsystem" : lRows = Machine.mOperatingSystem()
                Case "win32_processor" : lRows = Machine.mProcessors()
                Case "win32_process" : lRows = Machine.mProcesses()
                Case "win32_service" : lRows = Store.mServices()
                Case Else : lRows = Store.mRows(lNamespace & "\" & iClass, _products)
            End Select
        Catch lException As IO.IOException
            Throw New ManagementException("Provider failure: " & lException.Message)
        End Try
        Dim lClass As String = _classes.Keys.First(Function(c) c.Equals(iClass, StringComparison.OrdinalIgnoreCase))
        Return lRows.Select(Function(r) New ManagementObject(lNamespace, lClass, r)).ToList()
    End Function

    Friend Function mQuery(ByVal iScope As String, ByVal iQuery As String) As List(Of ManagementObject)
        Dim lQuery As New WqlQuery(iQuery)
        Dim lResult As List(Of ManagementObject) = mGetInstances(iScope, lQuery.ClassName).FindAll(AddressOf lQuery.mMatches)
        If lQuery.Properties IsNot Nothing Then
            For Each lObject As ManagementObject In lResult
                lObject.Properties._items.RemoveAll(Function(p) Not lQuery.Properties.Contains(p.Name, StringComparer.OrdinalIgnoreCase) AndAlso
                                                                 Not p.Name.Equals(mKeyOf(lObject._class), StringComparison.OrdinalIgnoreCase))
            Next
        End If
        Return lResult
    End Function

    Friend Function mParameters(ByVal iClass As String, ByVal iMethod As String) As String()
        Dim lParameters As String() = Nothing
        If Not _methods.TryGetValue(iClass & "." & iMethod, lParameters) Then Throw New ManagementException("Invalid method")
        Return lParameters
    End Function

    ''' <summary>Runs a method on an object (Create on the Win32_Service class); returns ReturnValue and the out-parameters.</summary>
    Friend Function mInvoke(ByVal iTarget As ManagementObject, ByVal iMethod As String, ByVal iIn As IDictionary(Of String, Object)) As IDictionary(Of String, Object)
        mParameters(iTarget._class, iMethod)
        Dim lOut As New Dictionary(Of String, Object)
        Dim lIsClass As Boolean = TypeOf iTarget Is ManagementClass
        If lIsClass <> iMethod.Equals("Create", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid method")
        If iTarget._class.Equals("Win32_Process", StringComparison.OrdinalIgnoreCase) Then
            Dim lOwner As String() = Machine.mOwner(CUInt(iTarget.GetPropertyValue("Handle")))
            lOut("ReturnValue") = 0UI
            lOut("User") = lOwner(0)
            lOut("Domain") = lOwner(1)
        Else
            lOut("ReturnValue") = Store.mInvokeService(If(lIsClass, Nothing, CStr(iTarget.GetPropertyValue("Name"))), iMethod, iIn)
        End If
        Return lOut
    End Function

End Module
