' Shows a progress overlay that fills pForm's client area, with a main progress bar and label and
' an optional sub bar and label beneath them. mSetState switches to the UI thread, updates one
' bar-and-label pair, shows or hides the overlay and lays it out again. Load and resize also call
' mUpdatePosition, and both log any exception instead of letting it escape.
Imports BRIGHT_Framework_Lib_Log

Namespace NUserControls
Public Class State
    Inherits BaseControl

#Region " Constructors "

    Public Sub New ()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region ' Constructors

#Region " Own Event Handlers "

    Protected Overrides Sub hOnControlLoad( ByVal iSender As Object, ByVal iEventArgs As EventArgs )

        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            mUpdatePosition()

        Catch iException As Exception

            Log.mWrite(NEnums.EState.Error, iException)

        End Try

    End Sub

    Private Sub hOnControlResize(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.Resize

        Try

            mUpdatePosition()

        Catch iException As Exception

            Log.mWrite(NEnums.EState.Error, iException)

        End Try

    End Sub

#End Region ' Own Event Handlers

#Region " Public Methods "

    Public Sub mSetState(ByVal iPercentage As Integer, ByVal iLabel As String, ByVal iVisible As Boolean, ByVal iSubstate As Boolean)

        If Me.InvokeRequired = True Then

            ' Invoke runs mSetState again on the control's own thread and waits for it, because
            ' WinForms controls may only be changed from the thread that created them.
            Me.Invoke(New dSetState(AddressOf mSetState), New Object() {iPercentage, iLabel, iVisible, iSubstate})

        Else

            ' A main update hides the sub pair, while a sub update leaves the main values as they
            ' are, so any later main update clears the shown sub-progress.
            If iSubstate = False Then

                Me.wPgbStateMain.Value = iPercentage
                Me.wLblStateMain.Text = iLabel
                Me.wPgbStateSub.Visible = False
                Me.wLblStateSub.Visible = False

            End If

            If iSubstate = True Then

                Me.wPgbStateSub.Value = iPercentage
                Me.wPgbStateSub.Visible = True
                Me.wLblStateSub.Text = iLabel
                Me.wLblStateSub.Visible = True

            End If

            Me.Visible = iVisible
            Me.BringToFront()

            mUpdatePosition()

            Me.Refresh()

        End If

    End Sub

#End Region ' Public Methods

#Region " Private Delegates "

    Private Delegate Sub dSetState(ByVal iPercentage As Integer, ByVal iLabel As String, ByVal iVisible As Boolean, ByVal iSubstate As Boolean)

#End Region ' Private Delegates

#Region " Private Methods "

    Private Sub mUpdatePosition()

        ' Without a form nothing is laid out, so the control keeps whatever size and position it
        ' already had.
        If Not Me.pForm Is Nothing Then

            Me.pForm.AutoScroll = False

            Me.Width = Me.pForm.ClientRectangle.Width
            Me.Height = Me.pForm.ClientRectangle.Height
            Me.Top = 0
            Me.Left = 0

            Me.wPgbStateMain.Width = Me.Width - 50
            Me.wPgbStateMain.Left = 25
            ' Centres the stack vertically, counting the sub heights even when they are hidden.
            ' For example, height 400 with 20-pixel bars and 15-pixel labels gives
            ' (400-20-15-20-15-50)/2 = 140.
            Me.wPgbStateMain.Top = CInt((Me.Height - Me.wPgbStateMain.Height - Me.wLblStateMain.Height - Me.wPgbStateSub.Height - Me.wLblStateSub.Height - 50) / 2)

            Me.wLblStateMain.Width = Me.Width - 50
            Me.wLblStateMain.Left = 25
            Me.wLblStateMain.Top = Me.wPgbStateMain.Bottom

            Me.wPgbStateSub.Width = Me.Width - 50
            Me.wPgbStateSub.Left = 25
            ' The 50 pixels here are the same gap that is subtracted in the centring sum above.
            Me.wPgbStateSub.Top = Me.wLblStateMain.Bottom + 50

            Me.wLblStateSub.Width = Me.Width - 50
            Me.wLblStateSub.Left = 25
            Me.wLblStateSub.Top = Me.wPgbStateSub.Bottom

        End If

    End Sub

#End Region ' Private Methods

End Class
End Namespace
