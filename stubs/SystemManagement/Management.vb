' Stand-in for the .NET Framework's System.Management (the WMI client), whose Mono build throws
' NotImplementedException. FenvaLio references this assembly instead when it is not built on Windows.
' Only the classes and members that the program calls are here; the classes they reach are answered by
' Provider.vb (from this machine, or from the store file of Store.vb).
Imports System.Collections

Public Class ManagementException
    Inherits Exception

    Public Sub New(ByVal iMessage As String)
        MyBase.New(iMessage)
    End Sub
End Class

Public Class ObjectQuery
    Public Sub New(ByVal iQueryString As String)
        QueryString = iQueryString
    End Sub

    Public Property QueryString As String
End Class

Public Class PropertyData
    Friend Sub New(ByVal iName As String, ByVal iValue As Object)
        Name = iName
        Value = iValue
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property Value As Object
End Class

Public Class PropertyDataCollection
    Implements IEnumerable

    Friend ReadOnly _items As New List(Of PropertyData)

    ''' <summary>Property names are matched without regard to case, as WMI does.</summary>
    Default Public ReadOnly Property Item(ByVal iName As String) As PropertyData
        Get
            Dim lProperty As PropertyData = _items.Find(Function(p) String.Equals(p.Name, iName, StringComparison.OrdinalIgnoreCase))
            If lProperty Is Nothing Then Throw New ManagementException("Not found")
            Return lProperty
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

Public Class ManagementBaseObject
    Implements IDisposable

    Friend _namespace As String = Provider.cDefaultNamespace
    Friend _class As String
    Private ReadOnly _properties As New PropertyDataCollection

    Friend Sub New()
    End Sub

    Friend Sub New(ByVal iNamespace As String, ByVal iClass As String, ByVal iProperties As IDictionary(Of String, Object))
        _namespace = iNamespace
        _class = iClass
        mSetProperties(iProperties)
    End Sub

    Friend Sub mSetProperties(ByVal iProperties As IDictionary(Of String, Object))
        _properties._items.Clear()
        For Each lPair As KeyValuePair(Of String, Object) In iProperties
            _properties._items.Add(New PropertyData(lPair.Key, lPair.Value))
        Next
    End Sub

    ''' <summary>Reads the object from its source first when it was made from a path only.</summary>
    Friend Overridable Sub mEnsureRead()
    End Sub

    Public ReadOnly Property Properties As PropertyDataCollection
        Get
            mEnsureRead()
            Return _properties
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal iName As String) As Object
        Get
            Return GetPropertyValue(iName)
        End Get
    End Property

    Public Function GetPropertyValue(ByVal iName As String) As Object
        Return Properties(iName).Value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObject
    Inherits ManagementBaseObject

    ''' <summary>Key value of an object made from a path (e.g. Win32_Service.Name='x') and not read yet.</summary>
    Friend _key As String

    Public Sub New(ByVal iPath As String)
        Provider.mParsePath(iPath, _class, _key)
    End Sub

    Friend Sub New(ByVal iNamespace As String, ByVal iClass As String, ByVal iProperties As IDictionary(Of String, Object))
        MyBase.New(iNamespace, iClass, iProperties)
    End Sub

    Friend Overrides Sub mEnsureRead()
        If _key IsNot Nothing Then [Get]()
    End Sub

    ''' <summary>Reads the object again from its source, found by its key property.</summary>
    Public Sub [Get]()
        Dim lKeyName As String = Provider.mKeyOf(_class)
        Dim lKey As String = If(_key, CStr(MyBase.Properties(lKeyName).Value))
        Dim lFound As ManagementObject = Provider.mGetInstances(_namespace, _class).Find(
            Function(o) String.Equals(CStr(o.Properties(lKeyName).Value), lKey, StringComparison.OrdinalIgnoreCase))
        If lFound Is Nothing Then Throw New ManagementException("Not found")
        _key = Nothing
        mSetProperties(lFound.Properties._items.ToDictionary(Function(p) p.Name, Function(p) p.Value))
    End Sub

    ''' <summary>Calls a method with its parameters in order; out-parameters are written back into iArgs.</summary>
    Public Function InvokeMethod(ByVal iMethod As String, ByVal iArgs As Object()) As Object
        Dim lParameters As String() = Provider.mParameters(_class, iMethod)
        Dim lIn As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To Math.Min(lParameters.Length, If(iArgs Is Nothing, 0, iArgs.Length)) - 1
            If Not lParameters(i).StartsWith(">") Then lIn(lParameters(i)) = iArgs(i)
        Next
        Dim lOut As IDictionary(Of String, Object) = Provider.mInvoke(Me, iMethod, lIn)
        For i As Integer = 0 To Math.Min(lParameters.Length, If(iArgs Is Nothing, 0, iArgs.Length)) - 1
            If lParameters(i).StartsWith(">") Then iArgs(i) = lOut(lParameters(i).Substring(1))
        Next
        Return lOut("ReturnValue")
    End Function
End Class

Public Class ManagementClass
    Inherits ManagementObject

    ''' <summary>A class path such as "Win32_Process".</summary>
    Public Sub New(ByVal iPath As String)
        MyBase.New(iPath)
    End Sub

    Friend Overrides Sub mEnsureRead()
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
        Return New ManagementObjectCollection(Provider.mGetInstances(_namespace, _class))
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable, IDisposable

    Private ReadOnly _objects As List(Of ManagementObject)

    Friend Sub New(ByVal iObjects As List(Of ManagementObject))
        _objects = iObjects
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _objects.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _objects.GetEnumerator()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObjectSearcher
    Implements IDisposable

    Private ReadOnly _scope As String
    Private ReadOnly _query As String

    Public Sub New(ByVal iQuery As String)
        Me.New(Provider.cDefaultNamespace, iQuery)
    End Sub

    Public Sub New(ByVal iQuery As ObjectQuery)
        Me.New(Provider.cDefaultNamespace, iQuery.QueryString)
    End Sub

    ''' <summary>iScope is a namespace such as "root\SecurityCenter2".</summary>
    Public Sub New(ByVal iScope As String, ByVal iQuery As String)
        _scope = iScope
        _query = iQuery
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Return New ManagementObjectCollection(Provider.mQuery(_scope, _query))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
