' A Windows Forms control for browsing an FTP server in a tree, uploading one local file to a
' chosen remote folder and downloading a queued list of remote files. Logging in creates the FTP
' client, and the client's events drive the upload and download progress displays. The tree is
' loaded one level at a time: a folder is fetched only when it is first expanded. Selecting a node
' fills the upload folder, and adding or double-clicking a file node queues it for download.
' Client failures are read from pLastException and rethrown, so they reach the same
' log-and-message handling as other exceptions.
Imports System.IO
Imports BRIGHT_Framework_Lib_Ftp
Imports BRIGHT_Framework_Lib_Ftp.NModels
Imports BRIGHT_Framework_Lib_Log

Namespace NUserControls
Partial Public Class Ftp
    Inherits BaseControl

    ''' <summary>
    ''' Declared WithEvents, so each client assigned at login brings its upload and download
    ''' progress events to the two state-change handlers.
    ''' </summary>
    Private WithEvents _ftp As BRIGHT_Framework_Lib_Ftp.Ftp
    ''' <summary>
    ''' The number of files in the batch that is downloading, kept so the progress label can show
    ''' how far the batch has got.
    ''' </summary>
    Private _countDownload As Integer

    ''' <summary>
    ''' A tree node that carries the remote listing entry it shows, so handlers can read its path
    ''' and type from the node.
    ''' </summary>
    Public Class SNode
        Inherits TreeNode
        Private _item As ListItem

        Public Sub New(iItem As ListItem)
            _item = iItem
            Me.Text = _item.pName
            Me.ForeColor = If(iItem.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.File, Color.Black, Color.DarkBlue)
            If _item.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.Folder Then
                ' A placeholder child, so the tree shows an expand sign for a folder whose
                ' contents are not loaded yet; mUpdateFolders clears it on expand.
                Me.Nodes.Add("Busy loading..")
            End If
        End Sub

        Public ReadOnly Property pItem() As ListItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try
            'Check if command line arguments are supplied
            For Each lText As String In Environment.GetCommandLineArgs
                If lText.StartsWith("/ftppass=") Then
                    ' Everything after the prefix becomes the password; if several such arguments
                    ' are given, the last one wins.
                    wTxtFtpAccountPasswordValue.Text = lText.Substring("/ftppass=".Length)
                End If
            Next

            'Standard location
            wTxtFtpDownloadToValue.Text = Path.Combine(Environment.CurrentDirectory, "Download")

        Catch lEx As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, lEx)
        End Try
    End Sub

    Private Sub hOnFtpAccountEnter(iSender As Object, iEventArgs As KeyPressEventArgs) Handles wTxtFtpAccountUsernameValue.KeyPress, wTxtFtpAccountPasswordValue.KeyPress
        ' Enter focuses the first empty field in the order URL, user name, password, and logs in
        ' only when all three are filled.
        If iEventArgs.KeyChar = ControlChars.Cr Then
            If wCbbFtpAccountUrlValue.SelectedItem Is Nothing Then
                wCbbFtpAccountUrlValue.Focus()
            ElseIf String.IsNullOrEmpty(wTxtFtpAccountUsernameValue.Text) Then
                wTxtFtpAccountUsernameValue.Focus()
            ElseIf String.IsNullOrEmpty(wTxtFtpAccountPasswordValue.Text) Then
                wTxtFtpAccountPasswordValue.Focus()
            Else
                hOnFtpAccountLogin(iSender, Nothing)
            End If
        End If
    End Sub

    Private Sub hOnFtpAccountLogin(ByVal iSender As Object, iEventArgs As EventArgs) Handles wBtnFtpAccountLogin.Click
        Try
            Dim lText As String = CStr(wCbbFtpAccountUrlValue.SelectedItem)
            Select Case True
                Case lText.ToLower.EndsWith("download.vendor.example")
                    _ftp = New BRIGHT_Framework_Lib_Ftp.Ftp("ftp://" + lText, "download.vendor.example|" + wTxtFtpAccountUsernameValue.Text, wTxtFtpAccountPasswordValue.Text, True, False, False)
                Case lText.ToLower.EndsWith("backup.vendor.example")
                    _ftp = New BRIGHT_Framework_Lib_Ftp.Ftp("ftp://" + lText, "backup.vendor.example|" + wTxtFtpAccountUsernameValue.Text, wTxtFtpAccountPasswordValue.Text, True, False, False)
            End Select
            ' Client errors are read from pLastException rather than thrown, so they are rethrown
            ' here to reach the shared catch.
            If _ftp.pLastException IsNot Nothing Then Throw _ftp.pLastException()

            'Show first level in the tree
            mUpdateFolders()
            ' Loading the first tree level can also fail, so the property is checked again
            ' afterwards.
            If _ftp.pLastException IsNot Nothing Then Throw _ftp.pLastException()

        Catch lEx As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, lEx)
            MsgBox("Failed connecting to FTP.", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub hOnFtpFolderAfterExpand(iSender As Object, iEventArgs As TreeViewEventArgs) Handles wTrvFtpFolders.AfterExpand
        If TypeOf (iEventArgs.Node) Is SNode Then
            Dim lNode As SNode = CType(iEventArgs.Node, SNode)
            If lNode.pItem.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.Folder Then
                ' Lets the form repaint the expanded node before the folder listing is fetched.
                Application.DoEvents()
                mUpdateFolders(lNode)
            End If
        End If
    End Sub

    Private Sub hOnFtpFolderAfterSelect(iSender As Object, iEventArgs As TreeViewEventArgs) Handles wTrvFtpFolders.AfterSelect
        Dim lNode As TreeNode = iEventArgs.Node
        ' Walks up from a placeholder node to its SNode parent, so selecting "Busy loading.." acts
        ' like selecting the folder itself.
        Do While lNode IsNot Nothing AndAlso Not TypeOf lNode Is SNode
            lNode = lNode.Parent
        Loop

        If lNode IsNot Nothing Then
            Dim lItem As NModels.ListItem = CType(lNode, SNode).pItem
            If lItem.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.Folder Then
                ' A folder sets the upload target to itself; a file sets it to the folder it lies
                ' in.
                wTxtFtpUploadFolderValue.Text = lItem.pPath
            Else
                wTxtFtpUploadFolderValue.Text = lItem.pFolder
            End If
        End If
    End Sub

    Private Sub hOnFtpFolderDoubleClick() Handles wTrvFtpFolders.DoubleClick
        Dim lNode As TreeNode = wTrvFtpFolders.SelectedNode
        Do While lNode IsNot Nothing AndAlso Not TypeOf lNode Is SNode
            lNode = lNode.Parent
        Loop

        If lNode IsNot Nothing Then
            Dim lItem As NModels.ListItem = CType(lNode, SNode).pItem
            If lItem.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.File Then
                ' A double-click queues only a file, and only after confirmation; the Add button
                ' does the same without asking.
                If MsgBox("Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    wLstFtpDownloadItems.Items.Add(lItem)
                End If
            End If
        End If
    End Sub

    Private Sub hOnFtpUploadProcess(ByVal iPercentage As Integer, ByVal iSpeed As Integer, ByVal iPath As String, iReady As Boolean) Handles _ftp.eUploadStateChange
        ' The button is disabled only while an upload runs, so progress is applied only during a
        ' transfer started here.
        If Not wBtnFtpUploadExecute.Enabled Then
            wPgbFtpUploadState.Value = iPercentage
            ' Bytes per second are shown in kilobytes with two decimals, for example 2048 becomes
            ' "2.00kb/s".
            wLblFtpUploadSpeed.Text = String.Format("{0:0.00}", (iSpeed / 1024)) + "kb/s"
            Application.DoEvents()
        End If
    End Sub

    Private Sub hOnFtpUploadBrowse(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnFtpUploadPathBrowse.Click
        wOfdFtpUploadPath.InitialDirectory = wTxtFtpUploadPathValue.Text
        wOfdFtpUploadPath.Multiselect = False
        If wOfdFtpUploadPath.ShowDialog() <> DialogResult.OK Then Exit Sub
        wTxtFtpUploadPathValue.Text = wOfdFtpUploadPath.FileName
    End Sub

    Private Sub hOnFtpUploadPath(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wTxtFtpUploadPathValue.TextChanged
        If String.IsNullOrWhiteSpace(wTxtFtpUploadPathValue.Text) Then
            wTxtFtpUploadPathValue.ForeColor = Color.DarkRed
            Exit Sub
        End If
        ' File.Exists is False for a text that is no path (quoted, or with a character paths can't hold).
        If Not File.Exists(wTxtFtpUploadPathValue.Text) Then
            wTxtFtpUploadPathValue.ForeColor = Color.DarkRed
        Else
            wTxtFtpUploadPathValue.ForeColor = Color.Black
            wTxtFtpUploadNameValue.Text = New FileInfo(wTxtFtpUploadPathValue.Text).Name
        End If
    End Sub

    Private Sub hOnFtpUploadExecute(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnFtpUploadExecute.Click
        wBtnFtpUploadExecute.Enabled = False

        Try
            Dim lPath As String = wTxtFtpUploadFolderValue.Text
            ' Adds a slash only when it is missing, so "/in" with "a.txt" gives "/in/a.txt" and
            ' "/" gives "/a.txt".
            lPath += If(lPath.EndsWith("/"), "", "/")
            lPath += wTxtFtpUploadNameValue.Text

            _ftp.mUpload(lPath, wTxtFtpUploadPathValue.Text)
            If _ftp.pLastException IsNot Nothing Then Throw _ftp.pLastException()
            MsgBox("File upload is completed.", MsgBoxStyle.Information)
        Catch lEx As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, lEx)
            MsgBox("Failed uploading file." & vbCrLf & lEx.ToString, MsgBoxStyle.Critical)
        End Try
        ' Re-enabled outside the Try, so the button comes back after both success and failure.
        wBtnFtpUploadExecute.Enabled = True
    End Sub

    Private Sub hOnFtpDownloadAdd(iSender As Object, iEventArgs As EventArgs) Handles wBtnFtpDownloadAdd.Click
        Dim lNode As TreeNode = wTrvFtpFolders.SelectedNode
        Do While lNode IsNot Nothing AndAlso Not TypeOf lNode Is SNode
            lNode = lNode.Parent
        Loop

        If lNode IsNot Nothing Then
            Dim lItem As NModels.ListItem = CType(lNode, SNode).pItem
            If lItem.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.File Then
                wLstFtpDownloadItems.Items.Add(lItem)
            End If
        End If
    End Sub

    Private Sub hOnFtpDownloadDelete(iSender As Object, iEventArgs As EventArgs) Handles wBtnFtpDownloadDelete.Click
        ' The confirmation is asked before checking for a selection, so it appears even when
        ' nothing is selected.
        If MsgBox("Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim lItem As Object = wLstFtpDownloadItems.SelectedItem
            If lItem IsNot Nothing Then wLstFtpDownloadItems.Items.Remove(lItem)
        End If
    End Sub

    Private Sub hOnFtpDownloadProcess(ByVal iPercentage As Integer, ByVal iSpeed As Integer, ByVal iPath As String, iReady As Boolean) Handles _ftp.eDownloadStateChange
        If Not wBtnFtpDownloadExecute.Enabled Then
            ' The progress bar accepts only values inside its Minimum to Maximum range; the
            ' percentage is assigned to it unchanged.
            wPgbFtpDownloadState.Value = iPercentage
            ' The finished files have already been removed from the list, so with 3 queued the
            ' label reads "1/3" at first and "2/3" after the first file is removed.
            wLblFtpDownloadSpeed.Text = (_countDownload - wLstFtpDownloadItems.Items.Count + 1) & "/" & _countDownload & " - " & String.Format("{0:0.00}", (iSpeed / 1024)) + "kb/s"
            If iReady Then
                ' A finished file is matched by the end of the reported path, so a report ending
                ' in /logs/a.txt removes the queued item whose path is /logs/a.txt.
                Dim lItem As ListItem = (From q In wLstFtpDownloadItems.Items.Cast(Of Object) Let q2 As NModels.ListItem = q Where iPath.EndsWith(q2.pPath) Select q2).FirstOrDefault
                If lItem IsNot Nothing Then wLstFtpDownloadItems.Items.Remove(lItem)
            End If
            Application.DoEvents()
        End If
    End Sub

    Private Sub hOnFtpDownloadBrowse(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnFtpDownloadTo.Click
        ' Starts the dialog at the current target folder, and its selected path is written back to
        ' the text box.
        wFbdFtpDownloadPath.SelectedPath = wTxtFtpDownloadToValue.Text
        wFbdFtpDownloadPath.ShowDialog()
        wTxtFtpDownloadToValue.Text = wFbdFtpDownloadPath.SelectedPath
    End Sub

    Private Sub hOnFtpDownloadExecute(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnFtpDownloadExecute.Click
        wBtnFtpDownloadExecute.Enabled = False

        Try
            ' Creates the target folder when it does not exist yet, so each download has a folder
            ' to write into.
            If Not Directory.Exists(wTxtFtpDownloadToValue.Text) Then Directory.CreateDirectory(wTxtFtpDownloadToValue.Text)

            ' Takes a copy of the queue, because the progress handler removes finished items from
            ' the list box during the loop.
            Dim lItems As IList(Of NModels.ListItem) = (From q In wLstFtpDownloadItems.Items.Cast(Of Object) Let q2 As NModels.ListItem = q Where q2.pType = BRIGHT_Framework_Lib_Ftp.NEnums.EListItemType.File Select q2).ToList
            _countDownload = lItems.Count
            For Each lItem As NModels.ListItem In lItems
                ' Each file is saved under its remote name directly in the target folder.
                _ftp.mDownload(lItem.pPath, Path.Combine(wTxtFtpDownloadToValue.Text, lItem.pName))
                ' Checked after each file, as the next download clears it: the first failure stops the batch.
                If _ftp.pLastException IsNot Nothing Then Throw _ftp.pLastException()
            Next
            MsgBox("File download is completed.", MsgBoxStyle.Information)

        Catch lEx As Exception
            Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Error, lEx)
            MsgBox("Failed download file." & vbCrLf & lEx.ToString, MsgBoxStyle.Critical)
        End Try
        wBtnFtpDownloadExecute.Enabled = True
    End Sub

    ''' <summary>
    ''' Without a node, the whole tree is rebuilt from the root "/"; with a node, only that folder's
    ''' children are replaced.
    ''' </summary>
    Private Sub mUpdateFolders(Optional iNode As SNode = Nothing)
        'Clear tree
        If iNode Is Nothing Then
            wTrvFtpFolders.Nodes.Clear()
        Else
            iNode.Nodes.Clear()
        End If

        Dim lPath As String = "/"
        If iNode IsNot Nothing Then lPath = iNode.pItem.pPath

        'Get folders
        Dim lItems As IList(Of ListItem) = _ftp.mGetFiles(lPath, False)
        ' Sorts by entry type in descending order, so folders and files each appear as a group
        ' rather than mixed together.
        lItems = (From q In lItems Order By q.pType Descending Select q).ToArray

        For Each lItem As NModels.ListItem In lItems
            Dim lNode As SNode = New SNode(lItem)
            If iNode Is Nothing Then
                wTrvFtpFolders.Nodes.Add(lNode)
            Else
                iNode.Nodes.Add(lNode)
            End If
        Next
    End Sub
End Class
End Namespace
