' Loads the device list from an XML file beside the running assembly. When nothing usable loads,
' it fills the list with built-in defaults and writes them back to that file. The constructor sets
' the path, then imports, then generates, so defaults are produced only when the import left no
' items. The list is exposed through a property, and changes made through it are not saved here.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization
Imports BRIGHT_Framework_Lib_Log

Namespace NData.NControllers

''' -----------------------------------------------------------------------------
''' <summary>
''' The controller to access and persist devices
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class Device
#Region "Class-Variables"

    ''' <summary>
    ''' Stays Nothing when the file is absent or unreadable, until mInitGenerate replaces it.
    ''' </summary>
    Private _items As List(Of NModels.Device)
    Private _path As String

#End Region	'Class-Variables

#Region "Private-Methods"

    Sub New()
        ' The folder string ends with a backslash, so the file name can be appended directly.
        _path = mGetCurrentFolder() & "Devices.xml"

        ' Import must run first, because mInitGenerate acts only when this step left the list
        ' Nothing or empty.
        mInitImport()
        mInitGenerate()
    End Sub	'New

    Private Sub mInitImport()
        If Not File.Exists(_path) Then Return

        'Deserialize xml to class
        Try
            Using lFileStream As New FileStream(_path, FileMode.Open)
                Dim lXmlSerializer As New XmlSerializer(GetType(List(Of NModels.Device)))

                _items = CType(lXmlSerializer.Deserialize(lFileStream), List(Of NModels.Device))
            End Using 'lFileStream

            'Catch Exception and log
        Catch lEx As Exception
            BRIGHT_Framework_Lib_Log.Log.mWrite(NEnums.EState.Critical, lEx)

            ' A file that fails to deserialize is removed, so the defaults written right after
            ' take its place instead of failing again on every start.
            File.Delete(_path)
        End Try 'lFileStream
    End Sub	'mInitImport

    Private Sub mInitGenerate()
        ' An empty but readable list counts the same as a missing one and is replaced by the
        ' defaults.
        If Not _items Is Nothing AndAlso _items.Count > 0 Then Return

        'Add standard items
        _items = New List(Of NModels.Device)
        ' Each default pairs a device name with its root folder; an empty root shows as the bare
        ' name in ToString.
        _items.Add(New NModels.Device("Motorola MC70", "\Application"))
        _items.Add(New NModels.Device("Motorola MC75x", "\Application"))
        _items.Add(New NModels.Device("Motorola MC90", "\Application"))
        _items.Add(New NModels.Device("Motorola MC91", "\Application"))
        _items.Add(New NModels.Device("Motorola MT2000", "\Application"))
        _items.Add(New NModels.Device("Motorola ML2180", "\Application"))
        _items.Add(New NModels.Device("Datalogic Memor WM", "\Backup"))
        _items.Add(New NModels.Device("Datalogic Memor CE", "\Backup"))
        _items.Add(New NModels.Device("Psion WAP 2", "\Flash Disk"))
        _items.Add(New NModels.Device("Psion WAP 3", "\Flash Disk"))
        _items.Add(New NModels.Device("HP IPAQ NL", ""))
        _items.Add(New NModels.Device("HP IPAQ UK", ""))
        _items.Add(New NModels.Device("Pidion", ""))

        'Try to serialize class to xml
        Try
            Using lFileStream As New FileStream(_path, FileMode.OpenOrCreate)
                Dim lXmlSerializer As New XmlSerializer(GetType(List(Of NModels.Device)))

                lXmlSerializer.Serialize(lFileStream, _items)
            End Using 'lFileStream

            'Catch Exception and log
        Catch lEx As Exception
            ' Write failures are only logged, and the defaults stay in memory for this run.
            BRIGHT_Framework_Lib_Log.Log.mWrite(NEnums.EState.Critical, lEx)
        End Try
    End Sub	'mInitGenerate

    Private Function mGetCurrentFolder() As String
        Dim lPathName As String, lDirName As String = Nothing
        Dim lUncPath As Uri

        ' CodeBase is a file URI, and LocalPath turns it into a file system path, for example
        ' C:\App\Tool.dll.
        lPathName = New Uri([Assembly].GetExecutingAssembly.GetName.CodeBase).LocalPath
        lDirName = System.IO.Path.GetDirectoryName(lPathName)
        lUncPath = New Uri(lDirName)

        ' Continuing the example, the result is C:\App\, with the trailing backslash added here.
        mGetCurrentFolder = lUncPath.LocalPath & "\"
    End Function 'mGetCurrentFolder

#End Region	'Private-Methods

#Region "Public-Properties"

''' <summary>
''' Returns the held list itself, so callers edit it in place; the setter swaps the list without
''' writing the file.
''' </summary>
Public Property pItems() As List(Of NModels.Device)
    Get
        Return _items
    End Get

    Set(ByVal Value As List(Of NModels.Device))
        _items = Value
    End Set
End Property	'pItems

#End Region	'Public-Properties

End Class	'Device

End Namespace 'FenvaLio.NData.NControllers
