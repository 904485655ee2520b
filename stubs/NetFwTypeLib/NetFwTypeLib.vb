' Stand-in for the Windows Firewall COM interop assembly (Interop.NetFwTypeLib, from hnetcfg.dll):
' only the interfaces, enums and members that FenvaLio's ApiFirewall uses.

Public Enum NET_FW_PROFILE_TYPE_
    NET_FW_PROFILE_DOMAIN = 0
    NET_FW_PROFILE_STANDARD = 1
    NET_FW_PROFILE_CURRENT = 2
    NET_FW_PROFILE_TYPE_MAX = 3
End Enum

Public Enum NET_FW_IP_PROTOCOL_
    ''' <summary>
    ''' Only TCP is declared here. The real enum also has UDP (17) and ANY (256).
    ''' </summary>
    NET_FW_IP_PROTOCOL_TCP = 6
End Enum

Public Enum NET_FW_SCOPE_
    NET_FW_SCOPE_ALL = 0
End Enum

Public Enum NET_FW_IP_VERSION_
    NET_FW_IP_VERSION_ANY = 2
End Enum

Public Interface INetFwMgr
    ReadOnly Property LocalPolicy As INetFwPolicy
End Interface

Public Interface INetFwPolicy
    ReadOnly Property CurrentProfile As INetFwProfile
    Function GetProfileByType(iProfileType As NET_FW_PROFILE_TYPE_) As INetFwProfile
End Interface

Public Interface INetFwProfile
    ReadOnly Property FirewallEnabled As Boolean
    ReadOnly Property GloballyOpenPorts As INetFwOpenPorts
End Interface

Public Interface INetFwOpenPorts
    Sub Add(iPort As INetFwOpenPort)
    Function Item(iPortNumber As Integer, iIpProtocol As NET_FW_IP_PROTOCOL_) As INetFwOpenPort
End Interface

Public Interface INetFwOpenPort
    Property Name As String
    Property Port As Integer
    Property Enabled As Boolean
    Property Scope As NET_FW_SCOPE_
    Property Protocol As NET_FW_IP_PROTOCOL_
    Property IpVersion As NET_FW_IP_VERSION_
End Interface
