' A user control that shows which folders can be cleaned and lets the user clean each one. On
' load, and again after every successful cleanup, mLoadCleanup asks a new controller in check mode
' (True) which of four folders can be cleaned. It shows only the matching buttons, counts them and
' resizes the group and the control. Each button handler disables its button and runs the
' controller in action mode (False). It treats a False result as failure, logs any error, reports
' the outcome in a message box and re-enables the button.
Option Explicit On


Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace NUserControls
Public Class Cleanup
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        ' Load errors are only logged, so the control still appears, with the buttons keeping
        ' whatever visibility they had before the failure.
        Try
            'Load cleanup options
            mLoadCleanup()
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)
        End Try
    End Sub

#Region "Cleanup"
    Private Sub hOnCleanupSupport(iSender As System.Object, iEventArgs As System.EventArgs) Handles wBtnCleanupSupport.Click
        ' The button stays disabled while the cleanup and its message box are pending.
        wBtnCleanupSupport.Enabled = False

        Try
            Dim lCleanup As New NLibrary.NControllers.Cleanup(pForm)

            ' A False result is turned into an exception so that it shares the log-and-error-box
            ' path with thrown errors.
            If Not lCleanup.mCleanupSupport(False) Then
                Throw New Exception("Failed to cleanup")
            End If

            'Load cleanup options
            mLoadCleanup()

            MsgBox("Cleaning up 'Support' folder is completed.", vbInformation)
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)

            MsgBox("Cleaning up 'Support' folder is failed.", vbCritical)
        End Try

        ' This runs after both success and failure because the Catch does not rethrow; if the
        ' reload hid this button, it is re-enabled but stays invisible.
        wBtnCleanupSupport.Enabled = True
    End Sub

    Private Sub hOnCleanupDownload(iSender As System.Object, iEventArgs As System.EventArgs) Handles wBtnCleanupDownload.Click
        wBtnCleanupDownload.Enabled = False

        Try
            Dim lCleanup As New NLibrary.NControllers.Cleanup(pForm)

            If Not lCleanup.mCleanupDownload(False) Then
                Throw New Exception("Failed to cleanup")
            End If

            'Load cleanup options
            mLoadCleanup()

            MsgBox("Cleaning up 'Download' folder is completed.", vbInformation)
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)

            MsgBox("Cleaning up 'Download' folder is failed.", vbCritical)
        End Try

        wBtnCleanupDownload.Enabled = True
    End Sub

    Private Sub hOnCleanupUpdate(iSender As System.Object, iEventArgs As System.EventArgs) Handles wBtnCleanupUpdate.Click
        wBtnCleanupUpdate.Enabled = False

        Try
            Dim lCleanup As New NLibrary.NControllers.Cleanup(pForm)

            If Not lCleanup.mCleanupUpdate(False) Then
                Throw New Exception("Failed to cleanup")
            End If

            'Load cleanup options
            mLoadCleanup()

            MsgBox("Cleaning up 'Update' folder is completed.", vbInformation)
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)

            MsgBox("Cleaning up 'Update' folder is failed.", vbCritical)
        End Try

        wBtnCleanupUpdate.Enabled = True
    End Sub

    Private Sub hOnCleanupFont(iSender As System.Object, iEventArgs As System.EventArgs) Handles wBtnCleanupFont.Click
        wBtnCleanupFont.Enabled = False

        Try
            Dim lCleanup As New NLibrary.NControllers.Cleanup(pForm)

            If Not lCleanup.mCleanupFont(False) Then
                Throw New Exception("Failed to cleanup")
            End If

            'Load cleanup options
            mLoadCleanup()

            MsgBox("Cleaning up 'Font' folder is completed.", vbInformation)
        Catch ex As Exception
            Log.mWrite(EState.Error, ex)

            MsgBox("Cleaning up 'Font' folder is failed.", vbCritical)
        End Try

        wBtnCleanupFont.Enabled = True
    End Sub

    ''' <summary>
    ''' With True, each controller call only reports whether that folder can be cleaned, and the
    ''' result becomes the button's visibility.
    ''' </summary>
    Private Sub mLoadCleanup()
        Dim lCleanup As New NLibrary.NControllers.Cleanup(pForm)

        wBtnCleanupSupport.Visible = lCleanup.mCleanupSupport(True)
        wBtnCleanupDownload.Visible = lCleanup.mCleanupDownload(True)
        wBtnCleanupUpdate.Visible = lCleanup.mCleanupUpdate(True)
        wBtnCleanupFont.Visible = lCleanup.mCleanupFont(True)

        ' Every visible Button in the group is counted, so any other button placed in wGrpCleanup
        ' would change both the count and the height.
        Dim lResult = (From cControl As Control In wGrpCleanup.Controls
                  Where TypeOf cControl Is Button
                  Where cControl.Visible
                  Select cControl).Count

        wLblCleanup.Text = $"Er zijn {lResult} folders die opgeschoond kunnen worden."

        'Set the group height
        Dim lGrpHeight As Integer = (wGrpCleanup.Height - wGrpCleanup.DisplayRectangle.Height)
        ' The height is the caption and border space, plus 25 for the label, plus 30 per visible
        ' button; for example, a 20-pixel border and 3 buttons gives 20 + 25 + 90 = 135.
        wGrpCleanup.Height = lGrpHeight + 25 + (lResult * 30)

        'Set the control height
        Me.Height = wGrpCleanup.Height
    End Sub
#End Region
End Class
End Namespace
