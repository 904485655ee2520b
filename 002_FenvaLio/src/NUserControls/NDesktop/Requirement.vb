' Fills two requirement labels: whether the support service is available and how many screens meet
' a minimum resolution. On load outside design mode it builds a Support controller from pForm and
' then calls mUpdate, and the refresh button calls mUpdate as well. mUpdate passes the two checks
' to mStart as separate ThreadStart delegates. Each check first shows "Loading..", then sets its
' final text and colour, or shows "Failed" and logs the exception.
Imports System.Threading
Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers

Namespace NUserControls.NDesktop
Public Class Requirement
#Region "Members"
    ''' <summary>
    ''' Set only in hOnControlLoad; if it is still Nothing when mUpdateSupportService runs, the
    ''' resulting exception is caught and shown as "Failed".
    ''' </summary>
    Private _controllerSupport As NLibrary.NControllers.Support
#End Region

#Region "Methods"
    ' OnControlLoad
    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)
        ' Do nothing in design mode
        If Me.DesignMode Then Return

        ' Must come before mUpdate, since the service check reads this controller.
        _controllerSupport = New NLibrary.NControllers.Support(pForm)

        ' Update informations
        mUpdate()
    End Sub

    ' OnSystemRequirementRefresh
    Private Sub hOnSystemRequirementRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles _
        wBtnSystemRequirementRefresh.Click

        ' Update informations
        mUpdate()
    End Sub

    ' Update
    Private Sub mUpdate()
        ' Update informations
        Me.mStart(New ThreadStart() {New ThreadStart(AddressOf mUpdateSupportService), _
                                     New ThreadStart(AddressOf mUpdateResolution)})
    End Sub

    ' UpdateSupportService
    Private Sub mUpdateSupportService()
        Try
            ' Start loading informations
            Me.mSetLabel(wLblSystemRequirementSupportServiceValue, "Loading..")

            ' Update informations support service
            Dim lReady As Boolean = _controllerSupport.mGetService.mIsAvailable()

            ' Update informations
            Me.mSetLabel(wLblSystemRequirementSupportServiceValue, _
                         If(lReady, "available", "unavailable"), _
                         If(lReady, Color.Black, Color.DarkRed))
        Catch lException As Exception
            ' Any exception from the check, including one from the controller call, ends here
            ' instead of leaving the label at "Loading..".
            Me.mSetLabel(wLblSystemRequirementSupportServiceValue, "Failed")
            Log.mWrite(NEnums.EState.Failure, lException)
        End Try
    End Sub

    ' UpdateResolution
    Private Sub mUpdateResolution()
        Try
            ' Start loading informations
            Me.mSetLabel(wLblSystemRequirementResolutionValue, "Loading..")

            ' Initialization
            Dim lCountScreens As Integer = 0
            Dim lCountOk As Integer = 0

            ' Get each screens
            For Each lScreen As Screen In Screen.AllScreens
                lCountScreens += 1

                ' Test resolution
                If lScreen.Bounds.Width >= 1280 AndAlso lScreen.Bounds.Height >= 1024 Then
                    lCountOk += 1
                End If
            Next

            ' Update informations
            If lCountOk = 0 Then
                Me.mSetLabel(wLblSystemRequirementResolutionValue, _
                             String.Format("{0}/{1} screens", lCountOk, lCountScreens), Color.DarkRed)
            ElseIf lCountOk < lCountScreens Then
                Me.mSetLabel(wLblSystemRequirementResolutionValue, _
                             String.Format("{0}/{1} screens", lCountOk, lCountScreens), Color.DarkOrange)
            Else
                Me.mSetLabel(wLblSystemRequirementResolutionValue, _
                             String.Format("{0}/{1} screens", lCountOk, lCountScreens), Color.Black)
            End If
        Catch lException As Exception
            Me.mSetLabel(wLblSystemRequirementResolutionValue, "Failed")
            Log.mWrite(NEnums.EState.Failure, lException)
        End Try
    End Sub
#End Region

End Class
End Namespace
