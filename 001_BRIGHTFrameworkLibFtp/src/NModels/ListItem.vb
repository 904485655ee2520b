Namespace NModels
''' <summary>
''' Object who content a file or directory
''' </summary>
Public Class ListItem
#Region "Signatures Attributes"

    'Attributes
#Region "Privates"
    ''' <summary>File or directory name[String]</summary>
    Private _name As String
    ''' <summary>Current folder [String]</summary>
    Private _folder As String
    ''' <summary>Last Modification datetime [Date]</summary>
    Private _dateTime As Date
    ''' <summary>Type of item [EListItemType]</summary>
    Private _type As NEnums.EListItemType
    ''' <summary>Size of the item [ULong]</summary>
    Private _size As System.Nullable(Of ULong)
#End Region
#End Region

#Region "Constructor"
    Sub New()

    End Sub
#End Region
#Region "Functions and Methods"
    ''' <summary>
    ''' Method for display the object content or path
    ''' </summary>
    ''' <returns>String [String]</returns>
    Public Overrides Function ToString() As String
        Return pPath
    End Function
#End Region
#Region "Properties"
    ''' <summary>File or directory name[String]</summary>
    Public Property pName() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
    ''' <summary>Current folder [String]</summary>
    Public Property pFolder() As String
        Get
            Return _folder
        End Get
        Set(value As String)
            _folder = value
            ' A trailing slash is added so that pPath can concatenate folder and name, e.g.
            ' "/docs" becomes "/docs/" and gives "/docs/a.txt". Setting Nothing throws
            ' NullReferenceException.
            If _folder.EndsWith("/") = False Then _folder &= "/"
        End Set
    End Property
    ''' <summary>Last Modification datetime [Date]</summary>
    Public Property pDateTime() As DateTime
        Get
            Return _dateTime
        End Get
        Set(value As DateTime)
            _dateTime = value
        End Set
    End Property
    ''' <summary>Type of item [EListItemType]</summary>
    Public Property pType() As NEnums.EListItemType
        Get
            Return _type
        End Get
        Set(value As NEnums.EListItemType)
            _type = value
        End Set
    End Property
    ''' <summary>Size of the item [ULong]</summary>
    Public Property pSize() As System.Nullable(Of ULong)
        Get
            ' Nothing for folders, or when the listing's size column is not numeric.
            Return _size
        End Get
        Set(value As System.Nullable(Of ULong))
            _size = value
        End Set
    End Property
    ''' <summary>Get the folder with the name of the item [String]</summary>
    Public ReadOnly Property pPath() As String
        Get
            ' mGetFiles passes this path when listing subfolders recursively.
            Return (_folder & _name)
        End Get
    End Property
#End Region
End Class
End Namespace
