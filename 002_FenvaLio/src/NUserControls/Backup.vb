' Backs up chosen files by copying them into a timestamped folder under the backup directory,
' compressing that folder into a .7z archive and uploading it to the remote "/In/" folder.
' Restores by listing those archives, downloading the chosen one, extracting it beside itself and
' opening it in Explorer. Both directions share one Ftp instance, created on first use by mGetFtp,
' and its progress events drive the bar and label of whichever operation has its execute button
' disabled. The upload writes archive names as "yyyyMMdd-HHmmss - name.7z", and the refresh parses
' that same shape back into a date and a name, so the two must change together.
Imports BRIGHT_Framework_Lib_Ftp.NEnums
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports BRIGHT_Framework_Lib_Ftp
Imports BRIGHT_Framework_Lib_Ftp.NModels
Imports BRIGHT_Framework_Lib_Translation.NEnums
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Translation
Imports System.Text.RegularExpressions

Namespace NUserControls
Public Class Backup

    ''' <summary>
    ''' One entry in the download combo box, holding the remote list item plus the date and name
    ''' parsed from its file name; ToString gives both the text shown and the sort key used by the
    ''' refresh.
    ''' </summary>
    Public Class SBackup
        Private _item As NModels.ListItem
        Private _dateTime As Date
        Private _name As String

        Public Sub New(ByVal iItem As NModels.ListItem, ByVal iDateTime As Date, ByVal iName As String)
            _item = iItem
            _dateTime = iDateTime
            _name = iName
        End Sub

        Public Overrides Function ToString() As String
            ' Name comes first, then day-month-year and 24-hour time in brackets, so sorting by
            ' this text groups backups by name, and within one name orders them by day of month
            ' before month or year.
            Return _name & " (" & String.Format("{0:dd-MM-yyyy HH:mm:ss}", _dateTime) & ")"
        End Function

        Public ReadOnly Property pItem As NModels.ListItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Private WithEvents _form As Support
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on the upload and download state events bind to
    ''' whatever instance mGetFtp assigns here.
    ''' </summary>
    Private WithEvents _ftp As BRIGHT_Framework_Lib_Ftp.Ftp

    ''' <summary>
    ''' Progress is applied only while the upload button is disabled, so events from the shared Ftp
    ''' during a download leave these controls alone. The fixed "5/6" prefix matches the upload
    ''' being step five, and iSpeed 2048 shows as "2.00kb/s". DoEvents lets the form repaint while
    ''' the upload call blocks.
    ''' </summary>
    Private Sub hOnBackupUploadProcess(ByVal iPercentage As Integer, ByVal iSpeed As Integer, ByVal iPath As String, ByVal iReady As Boolean) Handles _ftp.eUploadStateChange
        If Not wBtnBackupUploadExecute.Enabled Then
            wPgbBackupUploadState.Value = iPercentage
            wLblBackupUploadSpeed.Text = "5/6 - " & String.Format("{0:0.00}", iSpeed / 1024) & "kb/s"
            Application.DoEvents()
        End If
    End Sub

    Private Sub hOnBackupUploadBrowse(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnBackupUploadFileBrowse.Click
        Dim lFolder As New NLibrary.NControllers.Folder(pForm)

        ' The folder of the first file chosen, else the BRIGHT folder.
        wOfdBackupUploadFile.InitialDirectory = If(wTxtBackupUploadFileValue.Text <> "", IO.Path.GetDirectoryName(wTxtBackupUploadFileValue.Text.Split(";"c)(0)), lFolder.mGetBright)
        wOfdBackupUploadFile.Multiselect = True
        ' Cancelling keeps the files chosen before. The ";" separator is what the upload splits on.
        If wOfdBackupUploadFile.ShowDialog() <> DialogResult.OK Then Exit Sub
        wTxtBackupUploadFileValue.Text = Join(wOfdBackupUploadFile.FileNames, ";")
    End Sub

    ''' <summary>
    ''' Runs six steps (validate, create folder, copy, compress, upload, optional cleanup). After
    ''' each one the bar is set to 100, the label moves on to the next step and the bar resets to 0.
    ''' Exit Try skips the remaining steps but still reaches the line that re-enables the button.
    ''' </summary>
    Private Sub hOnBackupUploadExecute(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnBackupUploadExecute.Click
        wBtnBackupUploadExecute.Enabled = False

        Try
            Dim lStep As Integer = 0
            Dim lSteps As Integer = 6

            Dim lFile As New NLibrary.NControllers.File(pForm)
            Dim lFolder As New NLibrary.NControllers.Folder(pForm)
            Dim lBackupFolderPath As String = lFolder.mGetBackup()
            Dim lFtp As BRIGHT_Framework_Lib_Ftp.Ftp = mGetFtp()
            Dim lInputFileInfoList As IList(Of IO.FileInfo) = New List(Of IO.FileInfo)
            Dim lOutputFileInfoList As IList(Of IO.FileInfo) = New List(Of IO.FileInfo)

            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Determine input file list.
            If String.IsNullOrEmpty(wTxtBackupUploadFileValue.Text) Then
                MsgBox("At least one file is required.", vbCritical)
                Exit Try

            Else
                ' Splits on ";", the separator the browse handler joins the chosen file names
                ' with.
                For Each lFilePath As String In wTxtBackupUploadFileValue.Text.Split(";")
                    Dim lInputFileInfo As New IO.FileInfo(lFilePath)

                    If Not lInputFileInfo.Exists() Then
                        MsgBox(String.Format("File '{0}' not found.", lFilePath), vbCritical)
                        Exit Try

                    ElseIf lInputFileInfoList.Where(Function(q) String.Equals(q.Name, lInputFileInfo.Name, StringComparison.InvariantCultureIgnoreCase)).Any() Then
                        MsgBox(String.Format("File name '{0}' already exists.", lInputFileInfo.Name), vbCritical)
                        Exit Try
                    End If

                    lInputFileInfoList.Add(lInputFileInfo)
                Next
            End If

            wPgbBackupUploadState.Value = 100
            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Create output directory.
            Dim lOutputFolderName As String = String.Format("{0:yyyyMMdd-HHmmss} - {1}", Date.Now, wTxtBackupUploadNameValue.Text)
            Dim lOutputDirectoryPath As String = System.IO.Path.Combine(lBackupFolderPath, lOutputFolderName)

            IO.Directory.CreateDirectory(lOutputDirectoryPath)
            wPgbBackupUploadState.Value = 100
            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Copy input files to output directory.
            For Each lInputFileInfo As IO.FileInfo In lInputFileInfoList
                ' Shows the share of files already copied before this one: with 4 files the bar
                ' reads 0, 25, 50 and then 75.
                wPgbBackupUploadState.Value = 100 / lInputFileInfoList.Count * lInputFileInfoList.IndexOf(lInputFileInfo)

                'Copy file to output directory.
                Dim lOutputFilePath As String = IO.Path.Combine(lOutputDirectoryPath, lInputFileInfo.Name)

                ' CopyTo without overwrite throws if the target exists. The folder is new, and the
                ' duplicate check keeps the names distinct.
                lInputFileInfo.CopyTo(lOutputFilePath)
                lOutputFileInfoList.Add(New IO.FileInfo(lOutputFilePath))
            Next
            wPgbBackupUploadState.Value = 100
            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Compress output directory to output archive.
            Dim lOutputArchiveName As String = lOutputFolderName & ".7z"
            Dim lOutputArchivePath As String = IO.Path.Combine(lBackupFolderPath, lOutputArchiveName)

            ' The archive takes the folder's name plus ".7z" and is placed in the backup folder
            ' next to the dated folder, not inside it.
            lFile.mCompress(IO.Path.Combine(lOutputDirectoryPath.Trim(), "*.*"), lOutputArchivePath, Nothing)
            wPgbBackupUploadState.Value = 100
            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Upload output archive.
            lFtp.mUpload("/In/" & lOutputArchiveName, lOutputArchivePath)
            ' The upload outcome is read from pLastException after the call and rethrown, so the
            ' Catch logs it and the cleanup prompt is skipped.
            If lFtp.pLastException IsNot Nothing Then Throw lFtp.pLastException
            wPgbBackupUploadState.Value = 100
            lStep += 1
            wLblBackupUploadSpeed.Text = lStep & "/" & lSteps
            wPgbBackupUploadState.Value = 0

            'Clean up output and archive files and directory.
            If MsgBox(String.Format("Wilt u de backup bestanden uit '{0}' opschonen?", lBackupFolderPath), vbYesNo) = MsgBoxResult.Yes Then
                IO.Directory.Delete(lOutputDirectoryPath, True)
                IO.File.Delete(lOutputArchivePath)
            End If

            wPgbBackupUploadState.Value = 100
            MsgBox("File upload is completed.", vbInformation)

        Catch lException As Exception
            Log.mWrite(EState.Error, lException)
            MsgBox("Failed uploading file.", vbCritical)
        End Try
        wBtnBackupUploadExecute.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses the same gating as the upload handler, keyed on the download button, so only a running
    ''' download updates these controls.
    ''' </summary>
    Private Sub hOnBackupDownloadProcess(ByVal iPercentage As Integer, ByVal iSpeed As Integer, ByVal iPath As String, ByVal iReady As Boolean) Handles _ftp.eDownloadStateChange
        If Not wBtnBackupDownloadExecute.Enabled Then
            wPgbBackupDownloadState.Value = iPercentage
            wLblBackupDownloadSpeed.Text = String.Format("{0:0.00}", iSpeed / 1024) & "kb/s"
            Application.DoEvents()
        End If
    End Sub

    Private Sub hOnBackupDownloadRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnBackupDownloadFileRefresh.Click
        wBtnBackupDownloadFileRefresh.Enabled = False

        Try
            ' Listing the remote backups requires the password dialog to return OK; any other
            ' result leaves the combo box unchanged.
            If Password.mShow() <> Password.EResult.OK Then
                Exit Try
            End If

            Dim lList As IList(Of SBackup) = New List(Of SBackup)
            Dim lFtp As BRIGHT_Framework_Lib_Ftp.Ftp = mGetFtp()

            For Each lItem As ListItem In lFtp.mGetFiles("/In/", False)
                ' Keeps only files whose name ends in ".7z" in any case.
                If lItem.pType = EListItemType.File AndAlso lItem.pName.ToLower.EndsWith(".7z") Then
                    ' Group 1 holds the eight yyyyMMdd digits, group 2 the six HHmmss digits and
                    ' group 3 the rest of the name; a group 3 of " weekly" becomes "weekly" after
                    ' Trim. A name without exactly one match is skipped.
                    Dim lMatches As MatchCollection = Regex.Matches(lItem.pName, "([0-9]{8})-([0-9]{6}) -(.*).7[zZ]")

                    If lMatches.Count() = 1 Then
                        Dim lDatePart = lMatches(0).Groups(1).Value
                        Dim lTimePart = lMatches(0).Groups(2).Value

                        If IsNumeric(lDatePart) AndAlso IsNumeric(lTimePart) Then
                            ' Digits that form no real moment, such as month 13, make the Date
                            ' constructor throw, which ends the whole refresh in the Catch.
                            Dim lBackupDateTime As New Date(CInt(lDatePart.Substring(0, 4)), CInt(lDatePart.Substring(4, 2)), CInt(lDatePart.Substring(6, 2)), CInt(lTimePart.Substring(0, 2)), CInt(lTimePart.Substring(2, 2)), CInt(lTimePart.Substring(4, 2)))
                            Dim lBackupName As String = lMatches(0).Groups(3).Value.Trim()
                            Dim lBackup As New SBackup(lItem, lBackupDateTime, lBackupName)

                            lList.Add(lBackup)
                        End If
                    End If
                End If
            Next

            ' The list is cleared only after all names are parsed, so a failure earlier keeps the
            ' previous entries.
            wCbbBackupDownloadFileValue.Items.Clear()

            For Each lItem As SBackup In (From lInstance As SBackup In lList Order By lInstance.ToString() Select lInstance).ToArray()
                wCbbBackupDownloadFileValue.Items.Add(lItem)
            Next

        Catch lException As Exception
            Log.mWrite(EState.Error, lException)
            MsgBox("Failed to refresh file list." & vbNewLine & lException.ToString(), vbCritical)
        End Try

        wBtnBackupDownloadFileRefresh.Enabled = True
    End Sub

    Private Sub hOnBackupDownloadBrowse(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnBackupDownloadFolderBrowse.Click
        ' The dialog result is ignored. Cancel leaves SelectedPath as it was set, so the text
        ' keeps its old value.
        wFbdBackupDownloadFolder.SelectedPath = wTxtBackupDownloadFolderValue.Text
        wFbdBackupDownloadFolder.ShowDialog()
        wTxtBackupDownloadFolderValue.Text = wFbdBackupDownloadFolder.SelectedPath
    End Sub

    ''' <summary>
    ''' Needs a selected backup and an existing target folder before anything is downloaded.
    ''' </summary>
    Private Sub hOnBackupDownloadExecute(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnBackupDownloadExecute.Click
        wBtnBackupDownloadExecute.Enabled = False

        Try

            If wCbbBackupDownloadFileValue.SelectedItem Is Nothing Then
                MsgBox("No backup file selected", vbCritical)
                Exit Try

            ElseIf Not IO.Directory.Exists(wTxtBackupDownloadFolderValue.Text) Then
                MsgBox("Folder doesn`t exist", vbCritical)
                Exit Try
            End If

            Dim lBackup As SBackup = CType(wCbbBackupDownloadFileValue.SelectedItem, SBackup)
            Dim lFtp As BRIGHT_Framework_Lib_Ftp.Ftp = mGetFtp()
            ' The archive is saved in the chosen folder under its remote file name.
            Dim lArchivePath As String = IO.Path.Combine(wTxtBackupDownloadFolderValue.Text, lBackup.pItem.pName)

            lFtp.mDownload(lBackup.pItem.pPath, lArchivePath)
            If lFtp.pLastException IsNot Nothing Then Throw lFtp.pLastException

            Dim lArchiveFileInfo As New IO.FileInfo(lArchivePath)
            ' Extracts into a sibling folder named after the archive without its extension, so "X
            ' - weekly.7z" goes into "X - weekly".
            Dim lExtractPath As String = System.IO.Path.Combine(lArchiveFileInfo.DirectoryName, System.IO.Path.GetFileNameWithoutExtension(lArchiveFileInfo.FullName))
            Dim lFile As New NLibrary.NControllers.File(pForm)

            lFile.mDecompress(lArchivePath, lExtractPath, Nothing)

            ' Only the downloaded archive is removed; the extracted folder stays and is opened in
            ' Explorer.
            If lArchiveFileInfo.Exists Then
                lArchiveFileInfo.Delete()
            End If

            Process.Start("explorer.exe", lExtractPath)
            MsgBox("File Download is completed.", vbInformation)

        Catch lException As Exception
            Log.mWrite(EState.Error, lException)
            MsgBox("Failed Downloading file.", vbCritical)
        End Try

        wBtnBackupDownloadExecute.Enabled = True
    End Sub

    ''' <summary>
    ''' Creates the Ftp client on first call and returns that same instance afterwards, so every
    ''' handler and the event subscriptions share one connection object.
    ''' </summary>
    Private Function mGetFtp() As BRIGHT_Framework_Lib_Ftp.Ftp
        If _ftp Is Nothing Then
            _ftp = New BRIGHT_Framework_Lib_Ftp.Ftp("ftp://files.vendor.example/", "files.vendor.example|UPLOAD", "<FTP_PASSWORD>", True, False, False)
        End If
        Return _ftp
    End Function

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


End Class
End Namespace
