' Password gate inside the host form. On load it builds the login controller and focuses the
' password box. Pressing Enter in the box or clicking the button sends the typed text to the
' controller's check. A match enlarges the host form to 1000 by 750 and sets its pLoggedOn flag; a
' mismatch shows an error and clears the box.
Namespace NUserControls
Public Class Login

    Inherits BaseControl
    
#Region "Standaard"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Standaard.Overng"

    Protected Overrides Sub hOnControlLoad(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs)

        MyBase.hOnControlLoad(iSender, iEventArgs)

        Try

            ' The controller is created only here, so the control must have loaded before any
            ' login attempt can reach the password check.
            _controllerLogin = New NLibrary.NControllers.Login(Me.pForm)

            Me.mInitLogin()

        Catch iException As Exception

            BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, iException)

        End Try

    End Sub

#End Region

#Region "Events"

    Private Sub hOnLoginEnter(ByVal iSender As System.Object, ByVal iEventArgs As System.Windows.Forms.KeyPressEventArgs) Handles wTxtLoginPassword.KeyPress

        ' Enter takes the same path as the button.
        If iEventArgs.KeyChar = ControlChars.Cr Then

            Call Me.hOnLoginExecute(iSender, iEventArgs)

        End If

    End Sub

    Private Sub hOnLoginExecute(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnLoginExecute.Click

        If _controllerLogin.mIsValidPassword(wTxtLoginPassword.Text) Then

            pForm.Width = 1000
            pForm.Height = 750

            pForm.pLoggedOn = True

        Else

            MsgBox("Invalid password", MsgBoxStyle.Critical)
            ' Clearing the rejected text lets the user retype without first deleting the old
            ' entry.
            wTxtLoginPassword.Text = ""

        End If

    End Sub

#End Region
    
#Region "Methods"
#Region "Private"

    Private Sub mInitLogin()

        ' Focus goes to the box so the user can type and press Enter without clicking first.
        wTxtLoginPassword.Focus()

    End Sub

#End Region
#End Region

#Region "Properties"

    Private _controllerLogin As NLibrary.NControllers.Login

#End Region

End Class
End Namespace
