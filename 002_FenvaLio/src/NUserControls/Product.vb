Namespace NUserControls
Public Class Product
    Inherits BaseControl

#Region "Standaard"

    Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.


    End Sub


#End Region

#Region "Standaard.Overng"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs)

        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            Me.mLoadProducts()

        Catch iException As Exception

            BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, iException)

        End Try


    End Sub

#End Region

#Region "Methods"
#Region "Private"

    Private Sub mLoadProducts()

        ' Both caches are emptied first; otherwise entries from an earlier scan would be reused
        ' and their application lists would grow again.
        _databases.Clear()
        _applications.Clear()

        Dim lFolderController As NLibrary.NControllers.Folder = New NLibrary.NControllers.Folder(Me.pForm)

        ' The search is recursive, and with no BRIGHT.ini found the loops add nothing and the tree
        ' ends up empty.
        Dim lBrightIniFiles As String() = IO.Directory.GetFiles(lFolderController.mGetBright(), "BRIGHT.ini", IO.SearchOption.AllDirectories)
        For Each lBrightIniFile As String In lBrightIniFiles

            Dim lFile As BRIGHT_Framework_Lib_Ini.NModels.File = New BRIGHT_Framework_Lib_Ini.NModels.File(lBrightIniFile)
            For Each lSection As BRIGHT_Framework_Lib_Ini.NModels.Section In lFile.Values

                Dim lSpecificIniFile As String = IO.Path.GetDirectoryName(lBrightIniFile)
                ' For C:\X\BRIGHT.ini with section [Y], the entry path becomes C:\X\Y.
                lSpecificIniFile = IO.Path.Combine(lSpecificIniFile, lSection.pName)

                ' A section holding both keys is registered as an application and as a database.
                If lSection.ContainsKey("AppsVersie") Then
                    Me.mGetApplication(lSpecificIniFile)
                End If

                If lSection.ContainsKey("DataVersie") Then
                    Me.mGetDatabase(lSpecificIniFile)
                End If

            Next

        Next

        ' Only databases become root nodes, so an application without a database never appears in
        ' the tree.
        wTrvProductOverview.Nodes.Clear()
        For Each lDatabasePair As KeyValuePair(Of String, SDatabase) In _databases

            Dim lTreeNode As TreeNode = New TreeNode(lDatabasePair.Value.Name & " (" & lDatabasePair.Value.Path & ")")
            wTrvProductOverview.Nodes.Add(lTreeNode)

            For Each lApplication As SApplication In lDatabasePair.Value.Applications

                Dim lApplicationNode As TreeNode = New TreeNode(lApplication.Name & " (" & lApplication.Path & ")")
                lTreeNode.Nodes.Add(lApplicationNode)

            Next

        Next

    End Sub

    Private Function mGetDatabase(ByVal iPath As String) As SDatabase

        If Not _databases.ContainsKey(iPath) Then

            ' This reverses the path construction: for C:\X\Y it reads section Y of
            ' C:\X\BRIGHT.ini, and a missing key gives Nothing.
            Dim lDataVersion As String = BRIGHT_Framework_Lib_Ini.Ini.mGet(IO.Path.Combine(IO.Path.GetDirectoryName(iPath), "BRIGHT.ini"), IO.Path.GetFileName(iPath), "DataVersie", Nothing)

            Dim lDatabase As SDatabase = New SDatabase
            lDatabase.Path = iPath
            lDatabase.Name = IO.Path.GetFileName(iPath)
            lDatabase.Version = lDataVersion
            ' The entry is built even when no file exists at the path; Exists only records the
            ' check.
            lDatabase.Exists = IO.File.Exists(iPath)

            _databases.Add(iPath, lDatabase)

        End If

        ' Repeat calls return the cached instance, so every application naming the same path
        ' shares one SDatabase.
        Return _databases.Item(iPath)

    End Function

    Private Function mGetApplication(ByVal iPath As String) As SApplication

        If Not _applications.ContainsKey(iPath) Then

            Dim lBrightIniFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(iPath), "BRIGHT.ini")

            Dim lAppVersion As String = BRIGHT_Framework_Lib_Ini.Ini.mGet(lBrightIniFile, IO.Path.GetFileName(iPath), "AppsVersie", Nothing)
            ' DataPadNaam holds a database path that mGetDatabase resolves against that path's own
            ' folder BRIGHT.ini and section.
            Dim lDataPathName As String = BRIGHT_Framework_Lib_Ini.Ini.mGet(lBrightIniFile, IO.Path.GetFileName(iPath), "DataPadNaam", Nothing)

            Dim lApplication As SApplication = New SApplication
            lApplication.Path = iPath
            ' DirectoryInfo.Name gives the last path segment, Y for C:\X\Y.
            lApplication.Name = New IO.DirectoryInfo(iPath).Name
            lApplication.Version = lAppVersion
            lApplication.Exists = IO.File.Exists(iPath)
            ' An application without DataPadNaam has no database, and so no node.
            If lDataPathName IsNot Nothing Then lApplication.Database = Me.mGetDatabase(lDataPathName)

            _applications.Add(iPath, lApplication)

            ' This runs only when the application is first created, so within one scan an
            ' application is listed once under its database.
            If lApplication.Database IsNot Nothing Then lApplication.Database.Applications.Add(lApplication)

        End If

        Return _applications.Item(iPath)

    End Function

#End Region
#End Region

#Region "Properties"
#Region "Prive"

    ''' <summary>
    ''' Keyed by the full entry path, which is also the lookup key used by mGetDatabase.
    ''' </summary>
    Private _databases As IDictionary(Of String, SDatabase) = New Dictionary(Of String, SDatabase)
    Private Class SDatabase
        Public Name As String
        Public Path As String
        Public Version As String
        Public Exists As Boolean
        Public Applications As List(Of SApplication) = New List(Of SApplication)
    End Class

    Private _applications As IDictionary(Of String, SApplication) = New Dictionary(Of String, SApplication)
    Private Class SApplication
        Public Name As String
        Public Path As String
        Public Version As String
        Public Exists As Boolean
        Public Database As SDatabase
    End Class

#End Region
#End Region

#Region "Instance"
#End Region

End Class
End Namespace
