Imports System.IO
Imports System.Runtime.InteropServices
Imports NetFwTypeLib

Namespace NLibrary.NControllers
    ''' <summary>
    ''' Wraps the Windows Firewall COM manager, which is created late-bound by ProgID. mIsEnabled
    ''' and mGet return their defaults when no manager exists; mAdd reaches the manager inside its
    ''' Try, so a missing manager there is only logged.
    ''' </summary>
    Public Class ApiFirewall
        Inherits Controller
        Implements IDisposable

        ''' <summary>
        ''' Stays Nothing when creation failed in the constructor, and Dispose sets it back to
        ''' Nothing; mIsAvailable reports exactly this.
        ''' </summary>
        Private _manager As INetFwMgr
        Private _disposed As Boolean = False

        Public Sub New(iForm As System.Windows.Forms.Form)
            MyBase.New(iForm)

            ' A failure to create the manager is logged rather than thrown, so construction goes
            ' on without a manager and callers must check mIsAvailable.
            Try
                mInitFirewall()
            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try
        End Sub

        Public Function mIsAvailable() As Boolean
            Dim fResult As Boolean = False

            If _manager IsNot Nothing Then
                fResult = True
            End If

            Return fResult
        End Function

        Public Function mIsEnabled() As Boolean
            Dim fResult As Boolean = False

            If mIsAvailable() Then
                For Each fProfileType In [Enum].GetValues(GetType(NET_FW_PROFILE_TYPE_))
                    ' NET_FW_PROFILE_TYPE_MAX is an upper bound, not a real profile, so it is
                    ' skipped; the loop stops at the first profile whose firewall is on.
                    If fProfileType = NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_TYPE_MAX Then Continue For
                    Dim fProfile = _manager.LocalPolicy.GetProfileByType(fProfileType)
                    If fProfile.FirewallEnabled Then
                        fResult = True
                        Exit For
                    End If
                Next
            End If

            Return fResult
        End Function

        ''' <summary>
        ''' pCountAvailable counts profiles with the firewall on, and pCountEnabled counts those
        ''' among them whose TCP entry for the port is enabled; pName comes from the last profile
        ''' that holds the entry. Example: only one profile is on, and it lists the port as enabled,
        ''' which gives 1 and 1.
        ''' </summary>
        Public Function mGet(iPortNumber As Integer) As NLibrary.NModels.FirewallPort
            Dim fResult As New NLibrary.NModels.FirewallPort With {.pNumber = iPortNumber}

            If mIsAvailable() Then
                For Each fProfileType As NET_FW_PROFILE_TYPE_ In [Enum].GetValues(GetType(NET_FW_PROFILE_TYPE_))
                    Dim fProfile As INetFwProfile = Nothing
                    Dim fPort As INetFwOpenPort = Nothing

                    If fProfileType = NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_TYPE_MAX Then Continue For

                    Try
                        fProfile = _manager.LocalPolicy.GetProfileByType(fProfileType)
                        If fProfile.FirewallEnabled = False Then Continue For

                        fResult.pCountAvailable += 1
                        ' A FileNotFoundException from this lookup is passed over without logging,
                        ' other errors are logged, and either way the loop goes on with the next
                        ' profile.
                        fPort = fProfile.GloballyOpenPorts.Item(iPortNumber, NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_TCP)
                        If fPort Is Nothing Then Exit Try

                        fResult.pName = fPort.Name
                        fResult.pCountEnabled += If(fPort.Enabled, 1, 0)

                    Catch exFile As FileNotFoundException

                    Catch ex As Exception
                        BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
                    End Try

                    fPort = Nothing
                    fProfile = Nothing
                Next
                ' When no profile listed the port, pCountAvailable is reset, so both counts come
                ' back 0 and pName stays Nothing.
                If fResult.pName Is Nothing Then fResult.pCountAvailable = 0
            End If

            Return fResult
        End Function

        Public Function mAdd(iPortName As String, iPortNumber As Integer) As NLibrary.NModels.FirewallPort
            Try
                'Looping through all profiles is not required, instead we add it globally on the current profile.
                'Furthermore, looping through all profiles also messes with Disable in 'Windows Security => Firewall'
                'because it hides it from Windows Security. Adding it to each profile will show up correctly.
                Dim targetPort = CType(mGetInstance("INetFwOpenPort"), INetFwOpenPort)
                ' The entry opens the port for TCP only, from any address and over any IP version,
                ' and it is enabled at once.
                targetPort.Port = iPortNumber
                targetPort.Name = iPortName
                targetPort.Enabled = True
                targetPort.Scope = NET_FW_SCOPE_.NET_FW_SCOPE_ALL
                targetPort.Protocol = NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_TCP
                targetPort.IpVersion = NET_FW_IP_VERSION_.NET_FW_IP_VERSION_ANY
                _manager.LocalPolicy.CurrentProfile.GloballyOpenPorts.Add(targetPort)
            Catch ex As Exception
                BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
            End Try

            ' The result is read back through mGet, so the caller sees the firewall's actual state
            ' even when Add failed and was only logged.
            Return mGet(iPortNumber)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(iDisposing As Boolean)
            ' Only the reference is dropped; iDisposing is not consulted, and later calls find
            ' _disposed set and do nothing more.
            If Not _disposed Then
                _manager = Nothing
            End If

            _disposed = True
        End Sub

        Private Sub mInitFirewall()
            _manager = Me.mGetInstance("INetFwMgr")
        End Sub

        ''' <summary>
        ''' Maps an interface name to its COM ProgID and creates the object with CreateObject; an
        ''' unknown name gives Nothing.
        ''' </summary>
        Private Function mGetInstance(iType As String) As Object
            Dim fResult As Object = Nothing

            Select Case iType
                Case "INetFwMgr"
                    fResult = CreateObject("HNetCfg.FwMgr")
                Case "INetFwAuthorizedApplication"
                    fResult = CreateObject("HNetCfg.FwAuthorizedApplication")
                Case "INetFwOpenPort"
                    fResult = CreateObject("HNetCfg.FWOpenPort")
            End Select

            Return fResult
        End Function
    End Class

End Namespace
