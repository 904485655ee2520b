Imports BRIGHT_Framework_Lib_Log.NEnums
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary
Imports FenvaLio.NLibrary.NForms
Imports System.IO
Imports FenvaLio.NLibrary.NEnums
Imports System.Globalization
Imports System.Management
Imports System.Threading

Namespace NUserControls
''' <summary>
''' User control with one panel per download-and-install task plus a shortcut builder. The download
''' panels share a pattern: a Download button queues a job on pForm.pDownload with a callback, the
''' callback calls that panel's mUpdate method to refresh lists and buttons, and the Install/Start
''' button works only on what is already on disk.
''' </summary>
Public Class Install
    Inherits BaseControl

#Region "Declarations"

    ''' <summary>
    ''' Values are added to wLstInstallToolTool as boxed enum items, and the list shows their names.
    ''' The handlers convert SelectedItem back with CType to pick file names. Because the values
    ''' start at 1, CType(Nothing, ETool) gives 0, which matches no Case.
    ''' </summary>
    Private Enum ETool
        BRIGHT_UPDATE = 1
        BRIGHT_ACCESSUPDATER = 2
    End Enum

    ''' <summary>
    ''' Wraps a FileInfo for the font and OCX list boxes. The install handlers cast selected items
    ''' back to SFile to read Info.FullName.
    ''' </summary>
    Private Class SFile
        Public Info As IO.FileInfo
        Public Sub New(iInfo As IO.FileInfo)
            Info = iInfo
        End Sub
        ''' <summary>
        ''' The list box displays ToString, so users see only the file name while the full path
        ''' stays in Info.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Info.Name
        End Function
    End Class

    ''' <summary>
    ''' _office feeds the shortcut runtime list in mUpdateInstallShortcut, and _folder supplies
    ''' mGetBright and mGetShortcut for the shortcut panel. Both are created in hOnControlLoad, so
    ''' the shortcut handlers depend on the load having run.
    ''' </summary>
    Private _office As NControllers.Office
    Private _folder As NControllers.Folder

#End Region

#Region "Exposed"

#End Region


#Region "NOverrides"

    ''' <summary>
    ''' Creates the shared controllers first, because mUpdateInstallShortcut reads _office and the
    ''' runtime install handler reads _controllerOffice, then fills every panel. Each mUpdate method
    ''' catches and logs its own errors, so one failing panel does not stop the rest.
    ''' </summary>
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            _office = New NControllers.Office(Me.pForm)
            _folder = New NControllers.Folder(Me.pForm)
            _controllerOffice = New NControllers.Office(Me.pForm)

            Me.mUpdateInstallOffice()
            Me.mUpdateInstallTool()
            Me.mUpdateInstallFont()
            Me.mUpdateInstallOcx()
            Me.mUpdateInstallBrightNet()
            Me.mUpdateInstallShortcut()

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try

    End Sub

#End Region

#Region "Events"

    ' Office
    Private Sub hOnInstallOfficeChange(iSender As Object, iEventArgs As EventArgs) Handles wLstInstallOfficeLanguage.SelectedIndexChanged
        ' The selected version/language entry decides which files mGetOfficeFiles expects, so the
        ' Install button is recomputed on every change.
        Me.mUpdateInstallOffice()
    End Sub
    ''' <summary>
    ''' Queues every runtime file for the selected entry. The button is disabled only while the jobs
    ''' are being queued; mAdd receives a callback for when each job finishes.
    ''' </summary>
    Private Sub hOnInstallOfficeDownload(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallOfficeNavigationDownload.Click
        Me.wBtnInstallOfficeNavigationDownload.Enabled = False
        Try

            ' Exit Try jumps past End Try, so the button is still re-enabled below.
            If (String.IsNullOrEmpty(Me.wLstInstallOfficeLanguage.SelectedItem)) Then
                MsgBox("Language is required.", MsgBoxStyle.Critical)
                Exit Try
            End If

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lFiles As IList(Of String) = Me.mGetOfficeFiles()
            Dim lSegment As Decimal = 100 / lFiles.Count
            For lIndex = 0 To lFiles.Count - 1
                Dim lFile As String = lFiles(lIndex)
                ' The local name is the text after the last "/", e.g. "/a/b/setup.exe" gives
                ' "setup.exe". The install handler and mUpdateInstallOffice derive the same name,
                ' so all three must agree.
                Dim lFileName As String = lFile.Substring(lFile.LastIndexOf("/") + 1)
                Dim lClientFile As String = lFile
                Dim lServerFile As String = Path.Combine(lControllerFolder.mGetDownload(), lFileName)
                ' No extract folder is passed, so the installers stay as plain files in the
                ' download folder. The callback re-runs mUpdateInstallOffice, which enables
                ' Install once every expected file is there.
                Me.pForm.pDownload.mAdd(lClientFile, lServerFile, Nothing, AddressOf Me.hOnInstallOfficeDownloaded)
            Next

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            MsgBox("Failed to download runtime.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallOfficeNavigationDownload.Enabled = True
    End Sub
    ''' <summary>
    ''' Download-complete callback registered through pDownload.mAdd.
    ''' </summary>
    Private Sub hOnInstallOfficeDownloaded(iSender As Object, iEventArgs As EventArgs)
        Me.mUpdateInstallOffice()
    End Sub
    ''' <summary>
    ''' Runs each downloaded installer in list order and waits for the user to confirm that it has
    ''' finished before starting the next one.
    ''' </summary>
    Private Sub hOnInstallOfficeInstall(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallOfficeNavigationInstall.Click
        Me.wBtnInstallOfficeNavigationInstall.Enabled = False
        Try

            If (String.IsNullOrEmpty(Me.wLstInstallOfficeLanguage.SelectedItem)) Then
                MsgBox("Language is required.", MsgBoxStyle.Critical)
                Exit Try
            End If

            ' If any installed entry already has EOfficeApplication.ACCESS in one of the listed
            ' versions, the user confirms once. Cancel leaves through Exit Try without installing
            ' anything. OK leaves the loop, so no further prompts follow.
            Dim lInstalledOffice As IList(Of NModels.Office) = Me._controllerOffice.mGetAll(True)
            For Each lOffice In lInstalledOffice
                If (lOffice.pApplications.ContainsKey(EOfficeApplication.ACCESS) AndAlso {EOfficeVersion.OFFICE_2016, EOfficeVersion.OFFICE_2019, EOfficeVersion.OFFICE_365, EOfficeVersion.OFFICE_2016_2019_365}.Contains(lOffice.pVersion)) Then
                    Dim lResult As MsgBoxResult = MsgBox(String.Format("{0} already installed. Are you sure you want to install this runtime?", lOffice.ToString), MsgBoxStyle.OkCancel)
                    If (lResult = MsgBoxResult.Cancel) Then
                        Exit Try
                    Else
                        Exit For
                    End If
                End If
            Next

            pForm.mSetState(0, "Initializing..", True, False)

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)
            Dim lControllerProcess As NControllers.Process = New NControllers.Process(Me.pForm)

            Dim lFiles As IList(Of String) = Me.mGetOfficeFiles()
            ' This is each file's share of the progress bar. With three files lSegment is about
            ' 33.33, so the states show 0, 33 and 67 (Convert.ToInt32 rounds 66.67 up), then 100
            ' after the loop.
            Dim lSegment As Decimal = 100 / lFiles.Count
            For lIndex = 0 To lFiles.Count - 1
                Dim lFile As String = lFiles(lIndex)
                Dim lFileName As String = lFile.Substring(lFile.LastIndexOf("/") + 1)
                pForm.mSetState(Convert.ToInt32(lIndex * lSegment), String.Format("Installing {0}..", lFileName), True, False)

                Dim lFilePath As String = Path.Combine(lControllerFolder.mGetDownload(), lFileName)
                ' The installer path is rebuilt from the download folder and the same file name
                ' the download used.
                lControllerProcess.mStart(lFilePath, Nothing, Nothing, False)

                ' Blocks the UI thread for five seconds after launching, before the confirmation
                ' prompt appears.
                Thread.Sleep(5000)

                ' With MsgBoxStyle.OkCancel the box returns Ok or Cancel (closing it counts as
                ' Cancel), so in practice each file gets one prompt. Ok moves on to the next
                ' installer and Cancel throws.
                While (True)
                    Dim lResult As MsgBoxResult = MsgBox("If the installation of '" + lFileName + "' is completed, press 'Ok'. If you want to cancel the installation press 'Cancel'.", MsgBoxStyle.OkCancel)
                    If (lResult = MsgBoxResult.Ok) Then
                        Exit While
                    ElseIf (lResult = MsgBoxResult.Cancel) Then
                        pForm.mSetState(Convert.ToInt32(lIndex * lSegment), String.Format("Installing canceled..", lFileName), True, False)
                        ' Throwing routes the cancellation through the Catch, which logs it, shows
                        ' "Failed.." and the failure message, and re-enables the button.
                        Throw New Exception("Installation canceled")
                    End If
                    Application.DoEvents()
                End While

            Next

            pForm.mSetState(100, "Complete..", False, False)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            pForm.mSetState(100, "Failed..", False, False)
            MsgBox("Failed to install runtime.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallOfficeNavigationInstall.Enabled = True
    End Sub

    ' Tool
    Private Sub hOnInstallToolChange(iSender As Object, iEventArgs As EventArgs) Handles wLstInstallToolTool.SelectedIndexChanged
        ' Refreshes the Start button for the newly chosen tool.
        Me.mUpdateInstallTool()
    End Sub
    ''' <summary>
    ''' Both tools are zip archives extracted into the same mGetUpdate folder. The Start handler and
    ''' mUpdateInstallTool look for each tool's launcher there.
    ''' </summary>
    Private Sub hOnInstallToolDownload(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallToolsNavigationDownload.Click
        Me.wBtnInstallToolsNavigationDownload.Enabled = False
        Try

            If (String.IsNullOrEmpty(Me.wLstInstallOfficeLanguage.SelectedItem)) Then
                MsgBox("Tool is required.", MsgBoxStyle.Critical)
                Exit Try
            End If

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lClientFile As String = Nothing
            Dim lServerFile As String = Nothing
            Dim lExtractFolder As String = Nothing

            ' CType on the boxed list item recovers the ETool value. With nothing selected it
            ' yields 0, no Case matches and lClientFile stays Nothing, so the Substring below
            ' throws into the Catch.
            Select Case CType(Me.wLstInstallToolTool.SelectedItem, ETool)
                Case ETool.BRIGHT_UPDATE
                    lClientFile = "/BRIGHT-Update/BRIGHT-Update.zip"
                    lServerFile = Path.Combine(lControllerFolder.mGetDownload(), "BRIGHT-Update.zip")
                    lExtractFolder = lControllerFolder.mGetUpdate()
                Case ETool.BRIGHT_ACCESSUPDATER
                    lClientFile = "/BRIGHT-Update/BRIGHT-AccessUpdater.zip"
                    lServerFile = Path.Combine(lControllerFolder.mGetDownload(), "BRIGHT-AccessUpdater.zip")
                    lExtractFolder = lControllerFolder.mGetUpdate()
            End Select

            Dim lFileName As String = lClientFile.Substring(lClientFile.LastIndexOf("/") + 1)
            ' The callback refreshes the Start button once extraction has put the launcher in
            ' place.
            Me.pForm.pDownload.mAdd(lClientFile, lServerFile, lExtractFolder, AddressOf Me.hOnInstallToolDownloaded)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            MsgBox("Failed to download the tool.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallToolsNavigationDownload.Enabled = True
    End Sub
    ''' <summary>
    ''' Download-complete callback; it re-checks whether the selected tool's launcher exists.
    ''' </summary>
    Private Sub hOnInstallToolDownloaded(iSender As Object, iEventArgs As EventArgs)
        Me.mUpdateInstallTool()
    End Sub
    ''' <summary>
    ''' Launches the selected tool's batch file or executable from the update folder.
    ''' mUpdateInstallTool keeps this button disabled until that file exists.
    ''' </summary>
    Private Sub hOnInstallToolStart(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallToolsNavigationStart.Click
        Me.wBtnInstallToolsNavigationStart.Enabled = False
        Try

            If (String.IsNullOrEmpty(Me.wLstInstallOfficeLanguage.SelectedItem)) Then
                MsgBox("Tool is required.", MsgBoxStyle.Critical)
                Exit Try
            End If

            pForm.mSetState(0, "Initializing..", True, False)

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)
            Dim lControllerProcess As NControllers.Process = New NControllers.Process(Me.pForm)

            Dim lFilePath As String = Nothing

            ' These file names match those in mUpdateInstallTool, so changing one requires
            ' changing the other.
            Select Case CType(Me.wLstInstallToolTool.SelectedItem, ETool)
                Case ETool.BRIGHT_UPDATE
                    lFilePath = Path.Combine(lControllerFolder.mGetUpdate(), "_Start_Update.bat")
                Case ETool.BRIGHT_ACCESSUPDATER
                    lFilePath = Path.Combine(lControllerFolder.mGetUpdate(), "BRIGHT-AccessUpdater.exe")
            End Select

            ' Progress jumps to Complete as soon as mStart returns; no result from the tool is
            ' checked here.
            lControllerProcess.mStart(lFilePath, Nothing, Nothing, False)

            pForm.mSetState(100, "Complete..", False, False)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            pForm.mSetState(100, "Failed..", False, False)
            MsgBox("Failed to start the tool.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallToolsNavigationStart.Enabled = True
    End Sub

    ' Font
    Private Sub hOnInstallFontMouseDown(iSender As Object, iEventArgs As MouseEventArgs) Handles wLstInstallFontFile.MouseDown
        ' A right-click toggles between selecting every font and selecting none, via mFlipList.
        If (iEventArgs.Button = MouseButtons.Right) Then
            Me.mFlipList(Me.wLstInstallFontFile)
        End If
    End Sub
    ''' <summary>
    ''' Downloads one font archive and extracts it into the Fonts subfolder of mGetExtract, which is
    ''' the folder mUpdateInstallFont lists.
    ''' </summary>
    Private Sub hOnInstallFontDownload(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallFontNavigationDownload.Click
        Me.wBtnInstallFontNavigationDownload.Enabled = False
        Try
            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lClientFile As String = "/BS-Installatie-Tools/BRIGHT-Tools/Fonts/Fonts.zip"
            Dim lServerFile As String = Path.Combine(lControllerFolder.mGetDownload(), "Fonts.zip")
            Dim lExtractFolder As String = Path.Combine(lControllerFolder.mGetExtract(), "Fonts")

            Me.pForm.pDownload.mAdd(lClientFile, lServerFile, lExtractFolder, AddressOf Me.hOnInstallFontDownloaded)
        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            MsgBox("Failed to download the fonts.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallFontNavigationDownload.Enabled = True
    End Sub
    ''' <summary>
    ''' Reloads the font list from the extracted folder.
    ''' </summary>
    Private Sub hOnInstallFontDownloaded(iSender As Object, iEventArgs As EventArgs)
        Me.mUpdateInstallFont()
    End Sub
    ''' <summary>
    ''' Installs each selected font independently and reports the failed and installed names
    ''' together at the end.
    ''' </summary>
    Private Sub hOnInstallFontInstall(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallFontNavigationInstall.Click
        Me.wBtnInstallFontNavigationInstall.Enabled = False
        Try

            If (Me.wLstInstallFontFile.SelectedItems.Count = 0) Then
                MsgBox("No item selected", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            Me.pForm.mSetState(0, "Initializing..", True, False)

            ' The selected items are SFile objects. Their full paths are de-duplicated, so a file
            ' is installed once even if it is listed twice.
            Dim lFiles As IList(Of String) = (From lFile In Me.wLstInstallFontFile.SelectedItems Select CType(lFile, SFile)).Select(Function(q) q.Info.FullName).Distinct.ToList()
            Dim lInstalled As IList(Of String) = New List(Of String)
            Dim lFailed As IList(Of String) = New List(Of String)
            ' Uses the same progress split as the runtime install: four fonts give 25 per step,
            ' showing 0, 25, 50 and 75 before Complete.
            Dim lSegment As Decimal = 100 / lFiles.Count
            For lIndex = 0 To lFiles.Count - 1
                Dim lFile As String = lFiles(lIndex)
                Dim lFileName As String = Path.GetFileName(lFile)

                Me.pForm.mSetState(Convert.ToInt32(lSegment * lIndex), String.Format("Installing {0}..", lFileName), True, False)

                ' mInstallFont catches its own errors and returns False, so one bad font is
                ' recorded in lFailed and the loop continues.
                If (Me.mInstallFont(lFile)) Then
                    lInstalled.Add(lFileName)
                Else
                    lFailed.Add(lFileName)
                End If
            Next

            Dim lMessageStyle As MsgBoxStyle = MsgBoxStyle.Information
            Dim lMessageText As String = ""

            ' Failures are listed first and switch the box to Exclamation. Example: two failed and
            ' one installed gives "Items failed:" with the two names, a blank line, then "Items
            ' installed:" with the one name.
            If (lFailed.Any) Then
                lMessageStyle = MsgBoxStyle.Exclamation
                ' String.Any is true when the text is non-empty, so the blank-line separator
                ' appears only between the two sections.
                lMessageText += If(lMessageText.Any, vbNewLine + vbNewLine, "")
                lMessageText += "Items failed:" + vbNewLine
                lMessageText += String.Join(vbNewLine, lFailed.ToArray)
            End If

            If (lInstalled.Any) Then
                lMessageText += If(lMessageText.Any, vbNewLine + vbNewLine, "")
                lMessageText += "Items installed:" + vbNewLine
                lMessageText += String.Join(vbNewLine, lInstalled.ToArray)
            End If

            Me.pForm.mSetState(100, "Complete..", False, False)
            MsgBox(lMessageText, lMessageStyle)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            pForm.mSetState(100, "Failed..", False, False)
            MsgBox("Failed to installing ocx.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallFontNavigationInstall.Enabled = True
    End Sub

    ' Ocx
    Private Sub hOnInstallOcxMouseDown(iSender As Object, iEventArgs As MouseEventArgs) Handles wLstInstallOcxFile.MouseDown
        ' A right-click toggles between selecting every OCX batch file and selecting none.
        If (iEventArgs.Button = MouseButtons.Right) Then
            Me.mFlipList(Me.wLstInstallOcxFile)
        End If
    End Sub
    ''' <summary>
    ''' The archive is extracted into mGetOcx; hOnInstallOcxDownloaded then flattens it if needed.
    ''' </summary>
    Private Sub hOnInstallOcxDownload(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallOcxNavigationDownload.Click
        Me.wBtnInstallOcxNavigationDownload.Enabled = False
        Try
            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lClientFile As String = "/BS-Installatie-Tools/BRIGHT-OCX/BRIGHT-OCX-W7.zip"
            Dim lServerFile As String = Path.Combine(lControllerFolder.mGetDownload(), "BRIGHT-OCX-W7.zip")
            Dim lExtractFolder As String = lControllerFolder.mGetOcx()

            Me.pForm.pDownload.mAdd(lClientFile, lServerFile, lExtractFolder, AddressOf Me.hOnInstallOcxDownloaded)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            MsgBox("Failed to download the ocx.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallOcxNavigationDownload.Enabled = True
    End Sub
    ''' <summary>
    ''' Callback from the download queue; its event args carry the finished job.
    ''' </summary>
    Private Sub hOnInstallOcxDownloaded(iSender As Object, iEventArgs As EventArgs)

        ' The implicit conversion to Download.SJob gives access to the job's PathExtract.
        Dim lJob As Download.SJob = iEventArgs

        ' Check if the downloaded ocx is installer 
        Dim lFolder = Path.Combine(lJob.PathExtract, "BRIGHT-OCX")
        ' mUpdateInstallOcx lists only *.bat files at the top of the OCX folder. When the archive
        ' unpacks into the lFolder subfolder, its content is moved up a level with overwrite;
        ' otherwise the batch files would not appear in the list.
        If (IO.Directory.Exists(lFolder)) Then
            ' installer; move the content to the parent folder (overwrite)
            Dim lFolderController As NControllers.Folder = New NControllers.Folder(Me.pForm)
            lFolderController.mMove(lFolder, lJob.PathExtract, True)
        End If

        Me.mUpdateInstallOcx()

    End Sub
    ''' <summary>
    ''' Runs each selected batch file elevated and silently, then reports failures and successes in
    ''' one message.
    ''' </summary>
    Private Sub hOnInstallOcxInstall(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallOcxNavigationInstall.Click
        Me.wBtnInstallOcxNavigationInstall.Enabled = False
        Try

            If (Me.wLstInstallOcxFile.SelectedItems.Count = 0) Then
                MsgBox("No item selected", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            Me.pForm.mSetState(0, "Initializing..", True, False)

            ' Full paths come from the selected SFile items and are de-duplicated.
            Dim lFiles As IList(Of String) = (From lFile In Me.wLstInstallOcxFile.SelectedItems Select CType(lFile, SFile)).Select(Function(q) q.Info.FullName).Distinct.ToList()
            Dim lInstalled As IList(Of String) = New List(Of String)
            Dim lFailed As IList(Of String) = New List(Of String)
            Dim lSegment As Decimal = 100 / lFiles.Count
            For lIndex = 0 To lFiles.Count - 1
                Dim lFile As String = lFiles(lIndex)
                Dim lFileName As String = Path.GetFileName(lFile)

                Me.pForm.mSetState(Convert.ToInt32(lSegment * lIndex), String.Format("Installing {0}..", lFileName), True, False)

                ' mInstallOcx returns False on a non-zero exit code or any start failure, so the
                ' loop keeps going and the file is recorded in lFailed.
                If (Me.mInstallOcx(lFile)) Then
                    lInstalled.Add(lFileName)
                Else
                    lFailed.Add(lFileName)
                End If

            Next

            Dim lMessageStyle As MsgBoxStyle = MsgBoxStyle.Information
            Dim lMessageText As String = ""

            If (lFailed.Any) Then
                lMessageStyle = MsgBoxStyle.Exclamation
                lMessageText += If(lMessageText.Any, vbNewLine + vbNewLine, "")
                lMessageText += "Items failed:" + vbNewLine
                lMessageText += String.Join(vbNewLine, lFailed.ToArray)
            End If

            If (lInstalled.Any) Then
                lMessageText += If(lMessageText.Any, vbNewLine + vbNewLine, "")
                lMessageText += "Items installed:" + vbNewLine
                lMessageText += String.Join(vbNewLine, lInstalled.ToArray)
            End If

            Me.pForm.mSetState(100, "Complete..", False, False)
            MsgBox(lMessageText, lMessageStyle)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            pForm.mSetState(100, "Failed..", False, False)
            MsgBox("Failed to installing ocx.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallOcxNavigationInstall.Enabled = True
    End Sub

    ' BRIGHT-Net
    Private Sub hOnInstallBrightNetBrowse(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallBrightNetFolderBrowse.Click
        ' Seeds the folder dialog with the current destination so it opens there. Cancel leaves
        ' the text unchanged.
        Me.wFbDialog.SelectedPath = Me.wTxtInstallBrightNetFolderValue.Text
        If (wFbDialog.ShowDialog() = DialogResult.OK) Then
            Me.wTxtInstallBrightNetFolderValue.Text = Me.wFbDialog.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Downloads the server archive and extracts it to a fixed subfolder of mGetExtract, which is
    ''' the folder the install handler copies from.
    ''' </summary>
    Private Sub hOnInstallBrightNetDownload(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallBrightNetNavigationDownload.Click
        Me.wBtnInstallBrightNetNavigationDownload.Enabled = False
        Try
            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lClientFile As String = "/BRIGHT-Net/Downloads/BRIGHT-Net-Server.zip"
            Dim lServerFile As String = Path.Combine(lControllerFolder.mGetDownload(), "BRIGHT-Net-Server.zip")
            Dim lExtractFolder As String = Path.Combine(lControllerFolder.mGetExtract(), "BRIGHT-Net-Server")
            ' Deleting the previous extraction first keeps files from an older archive from mixing
            ' with the new ones.
            If (IO.Directory.Exists(lExtractFolder)) Then
                IO.Directory.Delete(lExtractFolder, True)
            End If

            Me.pForm.pDownload.mAdd(lClientFile, lServerFile, lExtractFolder, AddressOf Me.hOnInstallBrightNetDownloaded)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            MsgBox("Failed to download the BRIGHT-Net.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallBrightNetNavigationDownload.Enabled = True
    End Sub

    ''' <summary>
    ''' Callback; mUpdateInstallBrightNet enables Install once the extract folder exists.
    ''' </summary>
    Private Sub hOnInstallBrightNetDownloaded(iSender As Object, iEventArgs As EventArgs)
        Me.mUpdateInstallBrightNet()
    End Sub
    ''' <summary>
    ''' Stops the existing service if there is one, copies the extracted files into the destination,
    ''' installs the service if it did not exist, then starts it. Failures in the service steps are
    ''' collected and shown together, while an exception such as one from the copy aborts to the
    ''' Catch.
    ''' </summary>
    Private Sub hOnInstallBrightNetInstall(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallBrightNetNavigationInstall.Click
        Me.wBtnInstallBrightNetNavigationInstall.Enabled = False
        Try

            If (String.IsNullOrEmpty(Me.wTxtInstallBrightNetFolderValue.Text)) Then
                MsgBox("No folder selected", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            Me.pForm.mSetState(10, "Initializing..", False, False)

            Dim lControllerService = New NControllers.Service(Me.pForm)
            ' A Nothing result means no such service exists yet. This decides between restarting
            ' the existing service and installing a new one.
            Dim lService As NModels.Service = lControllerService.mGet("BRIGHT-Net")

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lFolderSource As String = Path.Combine(lControllerFolder.mGetExtract(), "BRIGHT-Net-Server")
            Dim lFolderDestination As String = Me.wTxtInstallBrightNetFolderValue.Text
            Dim lMessages As IList(Of String) = New List(Of String)

            Me.pForm.mSetState(25, "Stopping service..", False, False)
            ' The service is stopped before the copy so that its files can be overwritten.
            If (lService IsNot Nothing AndAlso Not lControllerService.mStop(lService)) Then
                lMessages.Add("Failed to stop the service..")
            End If

            Me.pForm.mSetState(50, "Copy application..", False, False)
            lControllerFolder.mCopy(lFolderSource, lFolderDestination, True)

            Me.pForm.mSetState(75, "Installing service..", False, False)
            ' An existing service is left registered as it is, so its executable path is not
            ' updated even if the destination folder changed.
            If (lService Is Nothing) Then
                lService = New NModels.Service
                lService.pName = "BRIGHT-Net"
                ' The service executable is expected in the Service subfolder of the copied files.
                lService.pPath = Path.Combine(lFolderDestination, "Service\BRIGHT-Net-Server-Service.exe")
                If (Not lControllerService.mInstall(lService, False)) Then
                    lMessages.Add("Failed to install the service..")
                End If
                If (Not lControllerService.mSetRecovery(lService)) Then
                    lMessages.Add("Failed to set the recovery options for this service..")
                End If
            End If

            Me.pForm.mSetState(90, "Starting service..", False, False)
            ' Start is attempted in both cases, including after a failed install, which has then
            ' already added its own message.
            If (lService IsNot Nothing AndAlso Not lControllerService.mStart(lService)) Then
                lMessages.Add("Failed to start the service..")
            End If

            Me.pForm.mSetState(100, "Complete..", False, False)
            ' An empty lMessages means every service step succeeded; otherwise each failed step is
            ' listed below the summary line.
            If (lMessages.Count = 0) Then
                MsgBox("Installation of BRIGHT-Net is completed.", MsgBoxStyle.Information)
            Else
                MsgBox("Installation of BRIGHT-Net is completed with failures." + vbNewLine + String.Join(vbNewLine, lMessages.ToArray), MsgBoxStyle.Exclamation)
            End If

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
            pForm.mSetState(100, "Failed..", False, False)
            MsgBox("Failed to installing BrightNet.", MsgBoxStyle.Critical)
        End Try
        Me.wBtnInstallBrightNetNavigationInstall.Enabled = True
    End Sub

    ' Install shortcut
    Private Sub hOnInstallShortcutAdministrationChange(iSender As Object, iEventArgs As EventArgs) Handles wTxtInstallShortcutAdministrationValue.TextChanged
        ' Runs on every text change, so partial paths are common. An invalid path just returns and
        ' leaves the previous user count, icon and app list in place.
        Try
            Dim lAdministration As String = Me.wTxtInstallShortcutAdministrationValue.Text
            If Not IO.Directory.Exists(lAdministration) Then Exit Sub

            ' The presence of a Users subfolder switches the app search here and the shortcut
            ' paths in the Create handler.
            Dim lDirectory As New IO.DirectoryInfo(IO.Path.Combine(lAdministration, "Users"))

            ' Update the available users
            If lDirectory.Exists Then
                ' The count is the number of immediate subfolders of Users.
                Me.wLblInstallShortcutUsersValue.Text = lDirectory.GetDirectories().Count & " users"
            Else
                Me.wLblInstallShortcutUsersValue.Text = "no users"
            End If

            ' Update the icon
            Dim lIcons = IO.Directory.GetFiles(lAdministration, "*.ico")
            ' Takes the first .ico in the folder. Setting the text fires
            ' hOnInstallShortcutIconChange, which loads the preview.
            If lIcons.Any Then
                Me.wTxtInstallShortcutIconValue.Text = lIcons(0)
            Else
                Me.wTxtInstallShortcutIconValue.Text = ""
            End If

            Dim lPath As String = If(lDirectory.Exists, lDirectory.FullName, lAdministration)
            ' With Users present, the search runs recursively through all its subfolders;
            ' otherwise it covers only the administration folder itself.
            Dim lOption As IO.SearchOption = If(lDirectory.Exists, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)

            Me.wLstInstallShortcutAppsValue.Items.Clear()
            ' Names are de-duplicated because the same app file can appear in several user
            ' folders. The .mde and .accde results are added as separate batches.
            Me.wLstInstallShortcutAppsValue.Items.AddRange(IO.Directory.GetFiles(lPath, "*Apps.mde", lOption).Select(Function(q As String) IO.Path.GetFileName(q)).Distinct().ToArray())
            Me.wLstInstallShortcutAppsValue.Items.AddRange(IO.Directory.GetFiles(lPath, "*Apps.accde", lOption).Select(Function(q As String) IO.Path.GetFileName(q)).Distinct().ToArray())
            ' Preselects the first app so that Create has a value.
            If Me.wLstInstallShortcutAppsValue.Items.Count > 0 Then Me.wLstInstallShortcutAppsValue.SelectedIndex = 0
        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Starts the dialog at mGetBright. Choosing a folder fires the text-change handler above.
    ''' </summary>
    Private Sub hOnInstallShortcutAdministrationBrowse(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallShortcutAdministrationBrowse.Click
        Dim lBrowser As New FolderBrowserDialog
        lBrowser.SelectedPath = Me._folder.mGetBright()
        If lBrowser.ShowDialog = DialogResult.OK Then
            Me.wTxtInstallShortcutAdministrationValue.Text = lBrowser.SelectedPath
        End If
    End Sub

    Private Sub hOnInstallShortcutIconChange(iSender As Object, iEventArgs As EventArgs) Handles wTxtInstallShortcutIconValue.TextChanged
        Try
            Dim lIcon As String = Me.wTxtInstallShortcutIconValue.Text
            ' Non-existent paths are ignored, so the preview keeps the last valid icon.
            If Not IO.File.Exists(lIcon) Then Exit Sub
            Me.wPbxInstallShortcutIconImage.ImageLocation = lIcon
        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the file dialog in the administration folder.
    ''' </summary>
    Private Sub hOnInstallShortcutIconBrowse(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallShortcutIconBrowse.Click
        Dim lBrowser As New OpenFileDialog
        lBrowser.InitialDirectory = Me.wTxtInstallShortcutAdministrationValue.Text
        If lBrowser.ShowDialog = DialogResult.OK Then
            Me.wTxtInstallShortcutIconValue.Text = lBrowser.FileName
        End If
    End Sub

    Private Sub hOnInstallShortcutNavigationOpenBrightShortcut(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallShortcutNavigationOpenBrightShortcut.Click
        ' Opens the shortcut output folder in Explorer.
        Process.Start("explorer.exe", _folder.mGetShortcut)
    End Sub

    ''' <summary>
    ''' Builds one .lnk that starts the selected runtime with /runtime and the chosen app. A second
    ''' .lnk is built for the lBright folder when it exists.
    ''' </summary>
    Private Sub hOnInstallShortcutNavigationCreate(iSender As Object, iEventArgs As EventArgs) Handles wBtnInstallShortcutNavigationCreate.Click
        Me.wBtnInstallShortcutNavigationCreate.Enabled = False
        Try

            ' The runtime list holds only entries that have EOfficeApplication.ACCESS, so the
            ' lookup finds a path. With no runtime selected, the cast gives Nothing and the access
            ' throws into the Catch.
            Dim lRuntime As String = CType(Me.wLstInstallShortcutRuntimeValue.SelectedItem, NModels.Office).pApplications(EOfficeApplication.ACCESS)
            Dim lAdministration As String = Me.wTxtInstallShortcutAdministrationValue.Text
            Dim lUsers As String = IO.Path.Combine(lAdministration, "Users")
            Dim lIcon As String = Me.wTxtInstallShortcutIconValue.Text

            Dim lArguments As String = Nothing
            Dim lWorkDirectory As String = lAdministration
            Dim lDestination As String = Me._folder.mGetShortcut
            Dim lBright As String = IO.Path.Combine(lUsers, "BRIGHT")

            Dim lDirectoryInfo As IO.DirectoryInfo = New IO.DirectoryInfo(lAdministration)

            ' The shortcut file name is the administration folder's last segment, e.g.
            ' D:\Data\Admin gives Admin.lnk.
            Dim lName As String = lDirectoryInfo.Name
            Dim lApp As String = Me.wLstInstallShortcutAppsValue.SelectedItem

            ' RDS enabled
            If (IO.Directory.Exists(lUsers)) Then
                ' Path.Combine keeps %username% as literal text. Example: administration
                ' D:\Data\Admin and app XApps.accde give
                ' D:\Data\Admin\Users\%username%\XApps.accde, and the shortcut goes into a
                ' %username% folder under the shortcut folder.
                lArguments = IO.Path.Combine(lUsers, "%username%", lApp)
                lWorkDirectory = IO.Path.Combine(lUsers, "%username%")
                lDestination = IO.Path.Combine(lDestination, "%username%")
            Else
                ' Without Users, the app is opened straight from the administration folder and the
                ' shortcut is saved directly in the shortcut folder.
                lArguments = IO.Path.Combine(lAdministration, lApp)
            End If

            ' Directory.CreateDirectory does not expand %username%, so in the per-user case a
            ' folder with that literal name is created.
            If Not IO.Directory.Exists(lDestination) Then IO.Directory.CreateDirectory(lDestination)
            Using lShortcut As New NControllers.Shortcut
                lShortcut.pPath = lRuntime
                ' The app path is quoted so that folders with spaces stay a single argument.
                lShortcut.pArguments = "/runtime """ + lArguments + """"
                lShortcut.pWorkDirectory = lWorkDirectory
                lShortcut.pIcon = lIcon
                lShortcut.mSaveTo(IO.Path.Combine(lDestination, lName + ".lnk"))
            End Using

            ' RDS enabled
            If (IO.Directory.Exists(lBright)) Then
                ' The second shortcut points at lBright and is saved under a BRIGHT subfolder of
                ' the shortcut folder, using the same name, runtime and icon.
                lArguments = IO.Path.Combine(lBright, lApp)
                lWorkDirectory = lBright
                lDestination = IO.Path.Combine(Me._folder.mGetShortcut(), "BRIGHT")
                If Not IO.Directory.Exists(lDestination) Then IO.Directory.CreateDirectory(lDestination)
                Using lShortcut As New NControllers.Shortcut
                    lShortcut.pPath = lRuntime
                    lShortcut.pArguments = "/runtime """ + lArguments + """"
                    lShortcut.pWorkDirectory = lWorkDirectory
                    lShortcut.pIcon = lIcon
                    lShortcut.mSaveTo(IO.Path.Combine(lDestination, lName + ".lnk"))
                End Using
            End If

        Catch ex As Exception
            MsgBox("Failed to create shortcuts", MsgBoxStyle.Critical)
            Log.mWrite(EState.ERROR, ex)
        End Try
        Me.wBtnInstallShortcutNavigationCreate.Enabled = True
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills the version/language list once, picks a default from the UI culture and the installed
    ''' versions, then enables Install only when every file for the selection is already downloaded.
    ''' </summary>
    Private Sub mUpdateInstallOffice()
        Try

            ' Add language
            If (Me.wLstInstallOfficeLanguage.Items.Count = 0) Then
                ' Produces nine entries in version-major order: "2010 NL", "2010 UK", "2010 DE",
                ' "2016 NL" and so on. These strings must match the Case labels in
                ' mGetOfficeFiles.
                Dim lLanguages As String() = {"NL", "UK", "DE"}
                Dim lVersions As String() = {"2010", "2016", "365"}
                For Each lVersionValue In lVersions
                    For Each lLanguageValue In lLanguages
                        Me.wLstInstallOfficeLanguage.Items.Add(String.Format("{0} {1}", lVersionValue, lLanguageValue))
                    Next
                Next

                Dim lLanguage As String = "UK"
                ' This is the uppercased two-letter code of the UI language. "nl" and "de" map to
                ' NL and DE; any other language leaves lLanguage at "UK".
                Dim lDefault As String = System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToUpper()
                Select Case lDefault
                    Case "NL" : lLanguage = "NL"
                    Case "DE" : lLanguage = "DE"
                    Case Else : Me.wLstInstallOfficeLanguage.SelectedItem = "UK"
                End Select

                Dim lVersion As String = "2010"
                Dim lControllerOffice As New NControllers.Office(Me.pForm)
                Dim lAllOffices = lControllerOffice.mGetAll(True)
                ' The later check wins: with both 2016 and 365 installed the version becomes
                ' "365", and with neither it stays "2010". Example: a Dutch UI with 365 installed
                ' selects "365 NL".
                If (lAllOffices.Any(Function(q) q.pVersion = EOfficeVersion.OFFICE_2016)) Then lVersion = "2016"
                If (lAllOffices.Any(Function(q) q.pVersion = EOfficeVersion.OFFICE_365)) Then lVersion = "365"

                ' Setting SelectedItem fires SelectedIndexChanged, which calls this method again.
                ' The list is no longer empty by then, so the nested call only runs the button
                ' check below.
                Me.wLstInstallOfficeLanguage.SelectedItem = String.Format("{0} {1}", lVersion, lLanguage)
            End If

            Dim lControllerFolder = New NControllers.Folder(Me.pForm)

            Dim lDownloadFolder As String = lControllerFolder.mGetDownload()

            Dim lSource As IList(Of String) = Me.mGetOfficeFiles()
            ' Maps each remote path to its expected local file in the download folder, using the
            ' same last-"/" rule as the download handler.
            Dim lDestination As IList(Of String) = lSource.Select(Function(q As String) Path.Combine(lDownloadFolder, q.Substring(q.LastIndexOf("/") + 1))).ToList()
            Dim lMissing As IList(Of String) = lDestination.Where(Function(q As String) Not File.Exists(q)).ToList()

            ' Example: a 2010 entry needs three files, so with two downloaded lMissing has one
            ' entry and Install stays disabled. An empty list, as with no selection, also disables
            ' it.
            Me.wBtnInstallOfficeNavigationInstall.Enabled = (lSource.Any AndAlso lMissing.Count = 0)

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the tool list once from ETool and enables Start only when the selected tool's launcher
    ''' exists in the update folder.
    ''' </summary>
    Private Sub mUpdateInstallTool()
        Try

            If (Me.wLstInstallToolTool.Items.Count = 0) Then
                For Each lValue As Object In [Enum].GetValues(GetType(ETool))
                    Me.wLstInstallToolTool.Items.Add(lValue)
                Next
                ' Selecting the first item fires SelectedIndexChanged, which re-enters this
                ' method. The list is filled by then, so only the button check runs.
                Me.wLstInstallToolTool.SelectedItem = Me.wLstInstallToolTool.Items(0)
            End If

            Dim lControllerFolder = New NControllers.Folder(Me.pForm)

            Dim lToolFolder As String = lControllerFolder.mGetUpdate()

            Dim lToolFile As String = Nothing
            Select Case CType(Me.wLstInstallToolTool.SelectedItem, ETool)
                Case ETool.BRIGHT_UPDATE
                    lToolFile = Path.Combine(lToolFolder, "_Start_Update.bat")
                Case ETool.BRIGHT_ACCESSUPDATER
                    lToolFile = Path.Combine(lToolFolder, "BRIGHT-AccessUpdater.exe")
            End Select

            ' Enable start button if the execuitable file exists.
            Me.wBtnInstallToolsNavigationStart.Enabled = (lToolFile IsNot Nothing AndAlso IO.File.Exists(lToolFile))

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the font list from the .ttf files directly inside the Fonts extract folder, sorted
    ''' by name.
    ''' </summary>
    Private Sub mUpdateInstallFont()
        Try

            ' Update fileList
            Me.wLstInstallFontFile.Items.Clear()
            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)

            Dim lFontsFolder As String = Path.Combine(lControllerFolder.mGetExtract(), "Fonts")
            Dim lDirectory As DirectoryInfo = New DirectoryInfo(lFontsFolder)
            ' The list was cleared above, so a missing folder leaves it empty.
            If (Not lDirectory.Exists) Then Exit Sub
            For Each lFileInfo As IO.FileInfo In lDirectory.GetFiles("*.ttf", SearchOption.TopDirectoryOnly).OrderBy(Function(q) q.Name).ToList

                ' Add to list
                Me.wLstInstallFontFile.Items.Add(New SFile(lFileInfo))

            Next

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the OCX list from the batch files in mGetOcx, sorted by name; a missing folder
    ''' leaves the list empty.
    ''' </summary>
    Private Sub mUpdateInstallOcx()
        Try

            Me.wLstInstallOcxFile.Items.Clear()

            ' Update fileList
            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)
            Dim lDirectory As DirectoryInfo = New DirectoryInfo(lControllerFolder.mGetOcx())
            If (Not lDirectory.Exists) Then Exit Sub
            ' Only top-level *.bat files are listed, which is why the download callback flattens a
            ' nested folder.
            For Each lFileInfo As FileInfo In lDirectory.GetFiles("*.bat", SearchOption.TopDirectoryOnly).OrderBy(Function(q) q.Name).ToList

                ' Add to list
                Me.wLstInstallOcxFile.Items.Add(New SFile(lFileInfo))

            Next

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets a default destination when the box is empty and enables Install only when the extracted
    ''' server files exist.
    ''' </summary>
    Private Sub mUpdateInstallBrightNet()
        Try

            Dim lControllerFolder As NControllers.Folder = New NControllers.Folder(Me.pForm)
            Dim lExtractFolder As String = Path.Combine(lControllerFolder.mGetExtract(), "BRIGHT-Net-Server")
            Dim lDirectory As DirectoryInfo = New DirectoryInfo(lExtractFolder)

            ' Update the destination
            If (String.IsNullOrEmpty(Me.wTxtInstallBrightNetFolderValue.Text)) Then
                ' A destination the user entered is kept; the default is a subfolder of
                ' mGetBright.
                Me.wTxtInstallBrightNetFolderValue.Text = Path.Combine(lControllerFolder.mGetBright(), "BRIGHT-Net")
            End If

            ' Update the install button
            Me.wBtnInstallBrightNetNavigationInstall.Enabled = lDirectory.Exists

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the distinct installed entries that include EOfficeApplication.ACCESS for the shortcut
    ''' runtime choice, and preselects an OFFICE_2010 one.
    ''' </summary>
    Private Sub mUpdateInstallShortcut()
        Try

            Me.wLstInstallShortcutRuntimeValue.Items.Clear()
            ' NModels.OfficeComparer decides which entries count as duplicates.
            Dim lRuntimes As List(Of NModels.Office) = Me._office.mGetAll(False).ToList().Distinct(New NModels.OfficeComparer()).ToList()
            For Each lRuntime As NModels.Office In lRuntimes
                If (lRuntime.pApplications.ContainsKey(EOfficeApplication.ACCESS)) Then
                    Me.wLstInstallShortcutRuntimeValue.Items.Add(lRuntime)
                    ' If several OFFICE_2010 entries exist, the last one stays selected. With
                    ' none, nothing is selected and Create fails until the user picks a runtime.
                    If (lRuntime.pVersion = EOfficeVersion.OFFICE_2010) Then
                        Me.wLstInstallShortcutRuntimeValue.SelectedItem = lRuntime
                    End If
                End If
            Next

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Created in hOnControlLoad alongside _office; the runtime install handler uses it to detect
    ''' versions that are already installed.
    ''' </summary>
    Private _controllerOffice As NControllers.Office
    ''' <summary>
    ''' Returns the remote paths for the selected version/language entry, in install order. 2010
    ''' entries need three files; 2016 and 365 entries need one each.
    ''' </summary>
    Private Function mGetOfficeFiles() As IList(Of String)
        Dim lResult As IList(Of String) = New List(Of String)
        ' With no selection the result is empty, which keeps Install disabled and makes the
        ' download loop queue nothing.
        If (Me.wLstInstallOfficeLanguage.SelectedItem IsNot Nothing) Then
            ' SelectedItem is an Object compared against string labels, so the labels must exactly
            ' match the entries built in mUpdateInstallOffice.
            Select Case Me.wLstInstallOfficeLanguage.SelectedItem
                Case "2010 NL"
                    lResult.Add("/BS-Installatie-Tools/Runtime2010NL/AccessRuntime-NL.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010NL/office2010-kb2553116-fullfile-x86-glb.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010NL/accessruntime2010sp2-kb2687444-fullfile-x86-nl-nl.exe")
                Case "2010 UK"
                    lResult.Add("/BS-Installatie-Tools/Runtime2010UK/AccessRuntime-UK.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010UK/office2010-kb2553116-fullfile-x86-glb.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010UK/accessruntime2010sp2-kb2687444-fullfile-x86-en-us.exe")
                Case "2010 DE"
                    lResult.Add("/BS-Installatie-Tools/Runtime2010DE/AccessRuntime-DE.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010DE/office2010-kb2553116-fullfile-x86-glb.exe")
                    lResult.Add("/BS-Installatie-Tools/Runtime2010DE/accessruntime2010sp2-kb2687444-fullfile-x86-de-de.exe")
                Case "2016 NL"
                    lResult.Add("/BS-Installatie-Tools/Runtime2016NL/accessruntime_4288-1001_x86_nl-nl.exe")
                Case "2016 UK"
                    lResult.Add("/BS-Installatie-Tools/Runtime2016UK/accessruntime_4288-1001_x86_en-us.exe")
                Case "2016 DE"
                    lResult.Add("/BS-Installatie-Tools/Runtime2016DE/accessruntime_4288-1001_x86_de-de.exe")
                Case "365 NL"
                    lResult.Add("/BS-Installatie-Tools/Runtime365NL/setupaccessruntimeretail.x86.nl-nl_.exe")
                Case "365 UK"
                    lResult.Add("/BS-Installatie-Tools/Runtime365UK/setupaccessruntimeretail.x86.en-us_.exe")
                Case "365 DE"
                    lResult.Add("/BS-Installatie-Tools/Runtime365DE/setupaccessruntimeretail.x86.de-de_.exe")
                ' An unknown label shows a message and still returns an empty list.
                Case Else
                    MsgBox("Incorrect office version")
            End Select
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Toggles a multi-select list: if every item is selected it clears the selection, otherwise it
    ''' selects all items.
    ''' </summary>
    Private Sub mFlipList(iList As ListBox)
        If (iList.SelectedItems.Count = iList.Items.Count) Then

            iList.SelectedItems.Clear()

        Else

            ' The items are copied to an array before the selection is changed.
            Dim lSource As Object() = (From lObject As Object In iList.Items Select lObject).ToArray
            For Each lObject As Object In lSource
                iList.SelectedItems.Add(lObject)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Runs a batch file with "/s" through the shell using the runas verb, which raises an
    ''' elevation prompt, then waits for it to finish and maps the outcome to True or False.
    ''' </summary>
    Private Function mInstallOcx(iFile As String) As Boolean
        Dim lResult As Boolean = False
        Try

            ' Verb requires UseShellExecute to be True. The working directory is the batch file's
            ' own folder, so relative paths inside it resolve next to it.
            Dim lInfo As New ProcessStartInfo(iFile, "/s") With {.WorkingDirectory = Path.GetDirectoryName(iFile),
                                                                 .UseShellExecute = True,
                                                                 .CreateNoWindow = True,
                                                                 .WindowStyle = ProcessWindowStyle.Hidden,
                                                                 .Verb = "runas"}

            Using lProcess = Process.Start(lInfo)

                ' Blocks the UI thread until the batch file exits.
                lProcess.WaitForExit()

                ' A non-zero exit is turned into an exception so it takes the same
                ' log-and-return-False path as a failed start, such as a declined elevation
                ' prompt.
                If (lProcess.ExitCode <> 0) Then
                    Throw New Exception("Failed with exit code " & lProcess.ExitCode & ".")
                End If
            End Using

            lResult = True

        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
        Return lResult
    End Function

    ''' <summary>
    ''' Returns True when NControllers.Font.mAddA completes without throwing; any exception is
    ''' logged and gives False.
    ''' </summary>
    Private Function mInstallFont(iFile As String) As Boolean
        Dim lResult As Boolean = False
        Try
            Dim lControllerFont = New NControllers.Font(Me.pForm)
            lControllerFont.mAddA(iFile)
            lResult = True
        Catch ex As Exception
            Log.mWrite(EState.ERROR, ex)
        End Try
        Return lResult
    End Function

#End Region

End Class
End Namespace
