Namespace NEnums
''' <summary>
''' Enumeration of items in a list
''' </summary>
Public Enum EListItemType
    ''' <summary>
    ''' FILE is the default value, so a new ListItem reports FILE.
    ''' </summary>
    FILE
    FOLDER
End Enum
End Namespace
