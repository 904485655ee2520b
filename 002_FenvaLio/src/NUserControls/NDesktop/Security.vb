' Lists the firewall, antivirus and antispyware names reported by the security controller, each
' group as a stack of labels in its own panel. When the control loads outside the designer, it
' creates the controller from pForm and runs a refresh; the refresh button runs the same refresh
' again. mUpdate passes the three loaders to mStart. Each loader shows "Loading..", fetches and
' sorts the names, builds one label per name and puts them in its panel; on any exception it shows
' "Failed.." and logs the error.
Imports BRIGHT_Framework_Lib_Log

Namespace NUserControls.NDesktop
Public Class Security

#Region "Delegate"

#End Region

#Region "Properties"
    ''' <summary>
    ''' Set only in hOnControlLoad outside design mode; while it is Nothing, a loader's call on it
    ''' throws and lands in that loader's Catch.
    ''' </summary>
    Private _controllerSecurity As NLibrary.NControllers.Security
#End Region

#Region "Events"
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)
        If (Not DesignMode) Then
            ' Skipped in the designer so that no security query runs at design time.
            _controllerSecurity = New FenvaLio.NLibrary.NControllers.Security(pForm)
            mUpdate()
        End If
    End Sub

    Private Sub hOnSystemSecurityRefresh(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnSystemSecurityRefresh.Click
        mUpdate()
    End Sub
#End Region

#Region "Methods"

#Region "Declaration"
    Private Sub mUpdate()
        ' Each loader has its own Try/Catch, so one failing group does not affect the other two
        ' panels.
        mStart({AddressOf mUpdateFirewall, AddressOf mUpdateAntivirus, AddressOf mUpdateAntispyware})
    End Sub

    Private Sub mUpdateFirewall()
        Try
            mSetPanel(wPnlSystemSecurityFirewallValue, New Label With {
                .Text = "Loading.."
            })
            Dim lAllFirewall As IList(Of String) = _controllerSecurity.mGetAllFirewall
            ' The names are sorted ascending and then walked in reverse, so {B, A, C} is built as
            ' labels C, B, A.
            lAllFirewall = (From lFirewall In lAllFirewall Order By lFirewall Select lFirewall).ToList
            Dim lControls As IList(Of Control) = New List(Of Control)
            For Each lFirewall As String In lAllFirewall.Reverse
                ' Null or empty names get no label; if every name is empty, mSetPanel receives an
                ' empty array.
                If (Not String.IsNullOrEmpty(lFirewall)) Then
                    Dim lControl As New Label
                    ' Fixed 15-pixel rows, docked Top, stack the labels without any manual
                    ' positioning.
                    lControl.Height = 15
                    lControl.Text = lFirewall
                    lControl.Dock = DockStyle.Top
                    lControl.Font = New Font(lControl.Font, FontStyle.Regular)
                    lControls.Add(lControl)
                End If
            Next
            mSetPanel(wPnlSystemSecurityFirewallValue, lControls.ToArray)
        Catch ex As Exception
            ' Replaces the placeholder so the panel does not stay on "Loading.." after an error.
            mSetPanel(wPnlSystemSecurityFirewallValue, New Label With {
                .Text = "Failed.."
            })
            Log.mWrite(NEnums.EState.Error, ex)
        End Try
    End Sub

    Private Sub mUpdateAntivirus()
        Try
            mSetPanel(wPnlSystemSecurityAntivirusValue, New Label With {
                .Text = "Loading.."
            })
            Dim lAllAntivirus As IList(Of String) = _controllerSecurity.mGetAllAntivirus
            ' Same sort-then-reverse order as the firewall list.
            lAllAntivirus = (From lAntivirus In lAllAntivirus Order By lAntivirus Select lAntivirus).ToList
            Dim lControls As IList(Of Control) = New List(Of Control)
            For Each lAntivirus As String In lAllAntivirus.Reverse
                If (Not String.IsNullOrEmpty(lAntivirus)) Then
                    Dim lControl As New Label
                    lControl.Height = 15
                    lControl.Text = lAntivirus
                    lControl.Dock = DockStyle.Top
                    lControl.Font = New Font(lControl.Font, FontStyle.Regular)
                    lControls.Add(lControl)
                End If
            Next
            mSetPanel(wPnlSystemSecurityAntivirusValue, lControls.ToArray)
        Catch ex As Exception
            mSetPanel(wPnlSystemSecurityAntivirusValue, New Label With {
                .Text = "Failed.."
            })
            Log.mWrite(NEnums.EState.Error, ex)
        End Try
    End Sub

    Private Sub mUpdateAntispyware()
        Try
            mSetPanel(wPnlSystemSecurityAntispywareValue, New Label With {
                .Text = "Loading.."
            })
            Dim lAllAntispyware As IList(Of String) = _controllerSecurity.mGetAllAntiSpyware
            ' Same sort-then-reverse order as the firewall list.
            lAllAntispyware = (From lAntispyware In lAllAntispyware Order By lAntispyware Select lAntispyware).ToList
            Dim lControls As IList(Of Control) = New List(Of Control)
            For Each lAntispyware As String In lAllAntispyware.Reverse
                If (Not String.IsNullOrEmpty(lAntispyware)) Then
                    Dim lControl As New Label
                    lControl.Height = 15
                    lControl.Text = lAntispyware
                    lControl.Dock = DockStyle.Top
                    lControl.Font = New Font(lControl.Font, FontStyle.Regular)
                    lControls.Add(lControl)
                End If
            Next
            mSetPanel(wPnlSystemSecurityAntispywareValue, lControls.ToArray)
        Catch ex As Exception
            mSetPanel(wPnlSystemSecurityAntispywareValue, New Label With {
                .Text = "Failed.."
            })
            ' Logged only after the panel already shows the failure.
            Log.mWrite(NEnums.EState.Error, ex)
        End Try
    End Sub
#End Region

#End Region

End Class
End Namespace
