' A modal password prompt whose mShow returns OK only after a password is accepted, and FAILED
' otherwise. On load it builds a Login controller from the form, and pressing Enter or clicking
' Continue has that controller validate the typed text. Rejected entries are alerted and cleared,
' and the dialog stays open.
Option Strict On
Option Explicit On 
Option Infer Off

Imports FenvaLio.NLibrary.NControllers

Public Class Password

    ' Variables
    Private _result As EResult = EResult.FAILED

    Private _controllerLogin As Login

    Public Enum EResult
        FAILED = 0
        OK
    End Enum

    Public Shared Function mShow() As EResult
        ' The result is read before the Using block disposes the form.
        Using loPassword As New Password

            ' show the login
            loPassword.ShowDialog()

            'return the result
            mShow = loPassword._result
        End Using
    End Function


    '========================================================================================
    ' Events
    '========================================================================================
#Region "UI EVENTS"

    Protected Sub hOnFormLoad(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles Me.Load
        ' init the login controllers
        _controllerLogin = New FenvaLio.NLibrary.NControllers.Login(Me)
    End Sub

    Private Sub hOnLoginEnter(ByVal iSender As Object, ByVal iEventArgs As KeyPressEventArgs) Handles wTxtPassword.KeyPress
        ' Only Enter triggers validation; other keys type normally.
        If iEventArgs.KeyChar = ChrW(Keys.Enter) Then
            Me.hOnLoginExecute(iSender, iEventArgs)
        End If
    End Sub

    Private Sub hOnLoginExecute(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs) Handles wBtnContinue.Click
        ' The controller exists here because Load runs before the user can type or click.
        If _controllerLogin.mIsValidPassword(Me.wTxtPassword.Text) = False Then
            ' alert invalid password
            MsgBox("Invalid password", MsgBoxStyle.Critical)

            ' clear the passwword
            Me.wTxtPassword.Text = ""
        Else
            ' save the result
            _result = EResult.OK

            ' exit
            Me.Close()
        End If
    End Sub
#End Region

End Class
