' Fills an about panel with the running assembly's file version and path, plus the download,
' extract and Bright folders from a Folder controller built on pForm. A click on any of the four
' path labels copies that path to the clipboard. The labels are filled from the base control's
' load hook, and failures there are logged rather than raised.
Option Strict Off
Option Explicit On

Imports BRIGHT_Framework_Lib_Log.Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports FenvaLio.NLibrary.NControllers


Namespace NUserControls
Public Class About
    Inherits BaseControl


#Region "Properties"
#End Region

#Region "Construction"
#End Region

#Region "BaseControl Methods"
#End Region

#Region "Overrides"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        ' An exception raised inside this block, such as one from mSetLabels, skips the remaining
        ' steps, including the Shown subscription, and is written to the log with the ERROR state.
        Try
            mUpdatePosition()
            mSetLabels()
            AddHandler ParentForm.Shown, AddressOf hOnControlShown

        Catch ex As Exception
            mWrite(EState.ERROR, ex)
        End Try

    End Sub

    Private Sub hOnControlShown(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    End Sub


#End Region

#Region "Methods"

    Private Sub mSetLabels()
        Dim lFolders As NLibrary.NControllers.Folder
        Dim lFileVersionInfo As FileVersionInfo

        lFileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location)
        lFolders = New NLibrary.NControllers.Folder(pForm)

        mSetLabel(wLblCurrentVersionValue, "v" & lFileVersionInfo.FileVersion, Nothing)
        mSetLabel(wLblInstallationLocationValue, Reflection.Assembly.GetExecutingAssembly().Location, Nothing)
        mSetLabel(wLblDownloadLocationValue, lFolders.mGetDownload, Nothing)
        mSetLabel(wLblExtractLocationValue, lFolders.mGetExtract, Nothing)
        mSetLabel(wLblBrightLocationValue, lFolders.mGetBright, Nothing)

    End Sub

    Private Sub mUpdatePosition()
    End Sub

    ''' <summary>
    ''' Each path label copies its own current text, which is whatever mSetLabels last put there.
    ''' </summary>
    Private Sub wLblBrightLocationValue_Click(sender As Object, e As EventArgs) Handles wLblBrightLocationValue.Click
        Clipboard.SetText(wLblBrightLocationValue.Text)
    End Sub

    Private Sub wLblInstallationLocationValue_Click(sender As Object, e As EventArgs) Handles wLblInstallationLocationValue.Click
        Clipboard.SetText(wLblInstallationLocationValue.Text)
    End Sub

    Private Sub wLblDownloadLocationValue_Click(sender As Object, e As EventArgs) Handles wLblDownloadLocationValue.Click
        Clipboard.SetText(wLblDownloadLocationValue.Text)
    End Sub

    Private Sub wLblExtractLocationValue_Click(sender As Object, e As EventArgs) Handles wLblExtractLocationValue.Click
        Clipboard.SetText(wLblExtractLocationValue.Text)
    End Sub

#End Region

End Class
End Namespace
