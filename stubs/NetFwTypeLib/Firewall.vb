' Stand-in for the Windows Firewall COM classes of hnetcfg.dll (HNetCfg.FwMgr, HNetCfg.FWOpenPort),
' reached through CreateObject(ProgId).
' The firewall's state is a text file: $FIREWALL_STORE, else ~/.firewall-store. Lines:
'   profile <DOMAIN|STANDARD> <True|False>                      which profiles are enabled
'   port <DOMAIN|STANDARD> <number> <protocol> <True|False> <name>   globally opened ports
' Without a profile line a profile takes the default: STANDARD enabled, DOMAIN disabled.
' The current profile is STANDARD.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("HNetCfg.FwMgr")>
Public Class FwMgr
    Implements INetFwMgr

    Public ReadOnly Property LocalPolicy As INetFwPolicy Implements INetFwMgr.LocalPolicy
        Get
            Return New FwPolicy()
        End Get
    End Property
End Class

<ProgId("HNetCfg.FWOpenPort")>
Public Class FwOpenPort
    Implements INetFwOpenPort

    Public Property Name As String Implements INetFwOpenPort.Name
    Public Property Port As Integer Implements INetFwOpenPort.Port
    Public Property Enabled As Boolean Implements INetFwOpenPort.Enabled
    Public Property Scope As NET_FW_SCOPE_ Implements INetFwOpenPort.Scope
    Public Property Protocol As NET_FW_IP_PROTOCOL_ Implements INetFwOpenPort.Protocol
    Public Property IpVersion As NET_FW_IP_VERSION_ Implements INetFwOpenPort.IpVersion
End Class

Friend Class FwPolicy
    Implements INetFwPolicy

    Public ReadOnly Property CurrentProfile As INetFwProfile Implements INetFwPolicy.CurrentProfile
        Get
            ' The current profile is always STANDARD here, whereas the real policy reports
            ' whichever profile is in effect, such as DOMAIN on a machine joined to a domain.
            Return New FwProfile(NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_STANDARD)
        End Get
    End Property

    Public Function GetProfileByType(iProfileType As NET_FW_PROFILE_TYPE_) As INetFwProfile Implements INetFwPolicy.GetProfileByType
        Select Case iProfileType
            Case NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_CURRENT
                Return CurrentProfile
            Case NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_DOMAIN, NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_STANDARD
                Return New FwProfile(iProfileType)
        End Select
        Throw New ArgumentException("The parameter is incorrect.", NameOf(iProfileType))
    End Function
End Class

Friend Class FwProfile
    Implements INetFwProfile, INetFwOpenPorts

    Private ReadOnly _name As String

    Public Sub New(iProfileType As NET_FW_PROFILE_TYPE_)
        _name = If(iProfileType = NET_FW_PROFILE_TYPE_.NET_FW_PROFILE_DOMAIN, "DOMAIN", "STANDARD")
    End Sub

    Public ReadOnly Property FirewallEnabled As Boolean Implements INetFwProfile.FirewallEnabled
        Get
            Dim lEnabled = (_name = "STANDARD")
            For Each lFields In mRead()
                If lFields(0) = "profile" AndAlso lFields(1) = _name Then lEnabled = Boolean.Parse(lFields(2))
            Next
            Return lEnabled
        End Get
    End Property

    Public ReadOnly Property GloballyOpenPorts As INetFwOpenPorts Implements INetFwProfile.GloballyOpenPorts
        Get
            Return Me
        End Get
    End Property

    Public Function Item(iPortNumber As Integer, iIpProtocol As NET_FW_IP_PROTOCOL_) As INetFwOpenPort Implements INetFwOpenPorts.Item
        For Each lFields In mRead()
            If lFields.Length = 6 AndAlso lFields(0) = "port" AndAlso lFields(1) = _name AndAlso lFields(2) = CStr(iPortNumber) AndAlso lFields(3) = CStr(CInt(iIpProtocol)) Then
                Return New FwOpenPort With {.Port = iPortNumber, .Protocol = iIpProtocol, .Enabled = Boolean.Parse(lFields(4)), .Name = lFields(5)}
            End If
        Next
        ' What the COM server reports (HRESULT 0x80070002) for a port that isn't open.
        Throw New FileNotFoundException("The system cannot find the file specified.")
    End Function

    Public Sub Add(iPort As INetFwOpenPort) Implements INetFwOpenPorts.Add
        Dim lKey = String.Join(" ", "port", _name, iPort.Port, CInt(iPort.Protocol)) & " "
        Dim lLines = If(File.Exists(mPath()), File.ReadAllLines(mPath()), New String() {}).Where(Function(l) Not l.StartsWith(lKey)).ToList()
        ' Only Enabled and Name are written after the port and protocol key, so Scope and
        ' IpVersion set on the port are dropped. The real collection keeps them.
        lLines.Add(lKey & String.Join(" ", iPort.Enabled, iPort.Name))
        File.WriteAllLines(mPath(), lLines)
    End Sub

    Private Shared Function mPath() As String
        Dim lPath = Environment.GetEnvironmentVariable("FIREWALL_STORE")
        Return If(String.IsNullOrEmpty(lPath), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".firewall-store"), lPath)
    End Function

    Private Shared Function mRead() As IEnumerable(Of String())
        If Not File.Exists(mPath()) Then Return New List(Of String())
        Return File.ReadAllLines(mPath()).Select(Function(l) l.Trim().Split(New Char() {" "c}, 6, StringSplitOptions.RemoveEmptyEntries)).Where(Function(f) f.Length >= 3)
    End Function
End Class
