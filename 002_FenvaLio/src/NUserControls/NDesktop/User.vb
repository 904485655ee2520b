Imports BRIGHT_Framework_Lib_Log
Imports System.Threading
Imports FenvaLio.NLibrary.NControllers

Namespace NUserControls.NDesktop
''' <summary>
''' Class that represents all user data
''' </summary>
Public Class User
    Inherits BaseControl
    ''' <summary>
    ''' Instance of user controller
    ''' </summary>
    Private _controllerUser As NLibrary.NControllers.User

    ''' <summary>
    ''' Action executed only when design mode is deactivated
    ''' </summary>
    ''' <param name="iSender">Source of the event</param>
    ''' <param name="iEventArgs">Event arguments</param>
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        ' The controller is created only outside design mode. mUpdateAdministrator reads
        ' _controllerUser, so if it runs before this, the error is caught and the label shows
        ' "Failed".
        MyBase.hOnControlLoad(iSender, iEventArgs)

        'Se è in design mode skip the update
        If Not DesignMode Then

            'Istanzio il controller
            _controllerUser = New NLibrary.NControllers.User(pForm)

            'Si aggiorna tutto
            mUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Action executed when the user clicks the refresh system user button
    ''' </summary>
    ''' <param name="iSender">Source of the event</param>
    ''' <param name="iEventArgs">Event arguments</param>
    Private Sub hOnSystemUserRefresh(iSender As Object, iEventArgs As EventArgs) Handles wBtnSystemUserRefresh.Click

        'Si aggiorna tutto
        mUpdate()

    End Sub

#Region "Update"

    ''' <summary>
    ''' Action that updates all system user information
    ''' </summary>
    Private Sub mUpdate()

        ' Each lookup is passed as its own delegate with its own Try/Catch, so one failed lookup
        ' shows "Failed" on its own label and leaves the other two labels to their own results.
        mStart(
            New ThreadStart(AddressOf mUpdateDomain),
            New ThreadStart(AddressOf mUpdateUsername),
            New ThreadStart(AddressOf mUpdateAdministrator))

    End Sub

    ''' <summary>
    ''' Action that updates the user domain
    ''' </summary>
    Private Sub mUpdateDomain()
        'Prova ad eseguire tutte le funzioni
        Try
            ' "Loading.." stays visible only while the next line reads the value; on an error the
            ' Catch replaces it with "Failed".
            mSetLabel(wLblSystemUserDomainValue, "Loading..")
            ' Environment.UserDomainName can throw when the domain name cannot be retrieved; the
            ' Catch below handles that.
            mSetLabel(wLblSystemUserDomainValue, Environment.UserDomainName)
        Catch iExc As Exception
            'Failed
            mSetLabel(wLblSystemUserDomainValue, "Failed")

            'Log
            Log.mWrite(NEnums.EState.DEBUGGING, iExc)
        End Try

    End Sub

    ''' <summary>
    ''' Action that updates the user name
    ''' </summary>
    Private Sub mUpdateUsername()
        'Prova ad eseguire tutte le funzioni
        Try
            ' Same Loading, value, Failed sequence as the domain label.
            mSetLabel(wLblSystemUserUsernameValue, "Loading..")
            mSetLabel(wLblSystemUserUsernameValue, Environment.UserName)
        Catch iExc As Exception
            'Failed
            mSetLabel(wLblSystemUserUsernameValue, "Failed")

            'Log
            Log.mWrite(NEnums.EState.DEBUGGING, iExc)
        End Try

    End Sub

    ''' <summary>
    ''' Action that update if user is administrator
    ''' </summary>
    Private Sub mUpdateAdministrator()

        'Prova ad eseguire tutte le funzioni
        Try

            'Loading
            mSetLabel(wLblSystemUserAdministratorValue, "Loading..")

            'It is admin
            mSetLabel(wLblSystemUserAdministratorValue, If(_controllerUser.mIsAdministrator, "Yes", "No"))

        Catch ex As Exception

            'Failed
            mSetLabel(wLblSystemUserAdministratorValue, "Failed")

            'Log
            Log.mWrite(NEnums.EState.DEBUGGING, ex)
        End Try

    End Sub

#End Region

End Class
End Namespace
