' Tests TCP port reachability for this workstation. It can listen on a port through a PortServer
' and log connections and received text, or connect out to a host and port and send a short ASCII
' payload. It also prefills the online check with the public IP address returned by a support
' service. On load, three init routines are handed to mStart as ThreadStart delegates, and they
' update controls through the mSetLabel and mSetTextbox helpers. Server events write to the server
' log and switch the start and stop buttons, and closing the control stops the server.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Imports BRIGHT_Framework_Lib_Log
Imports FenvaLio.NLibrary.NControllers

Namespace NUserControls
Public Class Port


#Region "Properties"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whatever instance is assigned
    ''' here; assigning a new PortServer moves the handlers to it.
    ''' </summary>
    Private WithEvents _server As PortServer
    ''' <summary>
    ''' Used only by mInitPortClientOnline to call the service that reports the public IP address.
    ''' </summary>
    Private _support As NLibrary.NControllers.Support
#End Region


#Region "Event Handlers"
    Protected Overrides Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)

        'Init controllers
        _server = New PortServer(Me.pForm)
        ' Both controllers must exist before mStart runs, because mInitPortClientOnline
        ' dereferences _support.
        _support = New NLibrary.NControllers.Support(Me.pForm)


        'Init
        Me.mStart({
            New ThreadStart(AddressOf Me.mInitPortServer),
            New ThreadStart(AddressOf Me.mInitPortClientLocal),
            New ThreadStart(AddressOf Me.mInitPortClientOnline)
        })


        'Tooltips
        Me.wTltDefault.SetToolTip(Me.wGrpPortServer, "Luisteren op de opgegeven poort zodat clients kunnen verbinden met dit werkstation.")
        Me.wTltDefault.SetToolTip(Me.wGrpPortClientLocal, "Verbinding maken vanaf dit werkstation naar een server op het opgegeven IP Adres en poortnummer.")
        Me.wTltDefault.SetToolTip(Me.wGrpPortClientOnline, "Verbinding maken vanaf internet naar dit werkstation om te controleren of de poort vanaf buiten beschikbaar is")


    End Sub

    Protected Overrides Sub hOnControlClosing(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)
        MyBase.hOnControlClosing(iSender, iEventArgs)

        'Clean up server
        Try
            ' Every exception is swallowed so that closing the control cannot fail because of the
            ' server, including when _server was never assigned.
            Me._server.mStop()

        Catch errThreadAbort As ThreadAbortException
            'Ignore this type of exception

        Catch err As Exception

        End Try
    End Sub


    'Server
    Private Sub hOnPortServerStateChange(iState As PortServer.EState) Handles _server.StateChanged
        'Display
        Me.mAppendLog(Me.wTxtPortServerLogValue, "State changed '" & iState.ToString & "'..", False)

        'Buttons
        Me.mSetButton(Me.wBtnPortServerNavigationStop, (iState <> PortServer.EState.STOPPED))
        ' Start is enabled only in STOPPED and Stop in any other state, so these two buttons are
        ' always opposite once a state is reported.
        Me.mSetButton(Me.wBtnPortServerNavigationStart, (iState = PortServer.EState.STOPPED))


    End Sub

    Private Sub hOnPortServerClientConnected(iTcpClient As TcpClient) Handles _server.ClientConnected
        'Get ip address
        Dim tIpEndPoint As IPEndPoint = CType(iTcpClient.Client.RemoteEndPoint, IPEndPoint)
        ' Only the remote address is logged; the client's remote port is dropped.
        Dim tIPAddress As IPAddress = tIpEndPoint.Address


        'Display
        Me.mAppendLog(Me.wTxtPortServerLogValue, "Client connected '" & tIPAddress.ToString & "'..", False)

    End Sub

    Private Sub hOnPortServerDataReceived(iTcpClient As TcpClient, iText As String) Handles _server.DataReceived
        'Get ip address
        Dim tIpEndPoint As IPEndPoint = CType(iTcpClient.Client.RemoteEndPoint, IPEndPoint)
        ' The text is logged exactly as the server passed it, so the local and online checks show
        ' up here as 'BRIGHT'.
        Dim tIPAddress As IPAddress = tIpEndPoint.Address


        'Display
        Me.mAppendLog(Me.wTxtPortServerLogValue, "Data '" & iText & "' received from '" & tIPAddress.ToString & "'..", False)

    End Sub

    Private Sub hOnPortServerNavigationStop(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPortServerNavigationStop.Click
        'Button
        Me.wBtnPortServerNavigationStop.Enabled = False
        ' The buttons are flipped at once for feedback; StateChanged sets them again from the
        ' state the server reports.
        Me.wBtnPortServerNavigationStart.Enabled = True


        'Logic
        _server.mStop()

    End Sub

    Private Sub hOnPortServerNavigationStart(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPortServerNavigationStart.Click
        'Button
        Me.wBtnPortServerNavigationStart.Enabled = False
        Me.wBtnPortServerNavigationStop.Enabled = True


        'Logic
        Try
            ' CInt converts the textbox, so "8080" gives 8080, while "abc" throws and the Catch
            ' below restores the buttons.
            _server.mStart(CInt(Me.wTxtPortServerPortValue.Text))
        Catch ex As Exception
            'Display
            mAppendLog(Me.wTxtPortServerLogValue, "Failed to start..", False)
            ' The user sees a short log line, while the full exception goes to the framework log.
            Log.mWrite(NEnums.EState.Exception, ex)


            'Button
            Me.wBtnPortServerNavigationStop.Enabled = False
            Me.wBtnPortServerNavigationStart.Enabled = True

        End Try


    End Sub


    'Client local
    Private Sub hOnPortClientLocalNavigationConnect(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPortClientLocalNavigationConnect.Click
        'Button
        Me.wBtnPortClientLocalNavigationConnect.Enabled = False

        'Connect
        Try
            'Get connection info from form
            Dim tHost As String = Me.wTxtPortClientLocalHostValue.Text
            ' A non-numeric port throws here, before anything is logged, and goes straight to the
            ' failure message.
            Dim tPort As Integer = CInt(Me.wTxtPortClientLocalPortValue.Text)


            'Display
            Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "-------------------------------", False)
            Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "Connecting to '" & tHost & ":" & tPort & "'..", False)


            'Connect to target
            Using tTcpClient As New TcpClient
                ' Connect is synchronous, so this handler blocks until the connection succeeds or
                ' fails, and the Connect button stays disabled meanwhile.
                tTcpClient.Connect(tHost, tPort)
                Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "Connected..", False)

                'Write to socket
                Dim tDataToWrite() As Byte = Encoding.ASCII.GetBytes("BRIGHT")
                ' Writes the six ASCII bytes of "BRIGHT", which a PortServer on the target reports
                ' through its DataReceived event.
                tTcpClient.GetStream.Write(tDataToWrite, 0, tDataToWrite.Length)
                Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "Data 'BRIGHT' send..", False)

                'Disconnect from target
                tTcpClient.Close()
                ' Close is called explicitly and End Using disposes the client again, so this log
                ' line marks the end of the exchange.
                Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "Connection closed..", False)
            End Using

        Catch ex As Exception
            ' Parse errors, name lookup failures and refused connections all produce this one
            ' message, and the button is re-enabled after the Try either way.
            Me.mAppendLog(Me.wTxtPortClientLocalLogValue, "Failed to connect..", False)
            Log.mWrite(NEnums.EState.Exception, ex)
        End Try


        'Button
        Me.wBtnPortClientLocalNavigationConnect.Enabled = True


    End Sub

    'Client online
    Private Sub hOnPortClientOnlineNavigationConnect(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles wBtnPortClientOnlineNavigationConnect.Click
        'Button
        Me.wBtnPortClientOnlineNavigationConnect.Enabled = False

        'Connect
        Try
            'Get connection info from form
            Dim tHost As String = Me.wTxtPortClientOnlineHostValue.Text
            ' Same sequence as the local check, but it uses the online controls; the host box
            ' normally holds the public address filled in by mInitPortClientOnline.
            Dim tPort As Integer = CInt(Me.wTxtPortClientOnlinePortValue.Text)


            'Display
            Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "-------------------------------", False)
            Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "Connecting to '" & tHost & ":" & tPort & "'..", False)


            'Connect to target
            Using tTcpClient As New TcpClient
                ' Reaching the public address only shows that the port is open from outside when
                ' the network routes that address back to this machine.
                tTcpClient.Connect(tHost, tPort)
                Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "Connected..", False)

                'Write to socket
                Dim tDataToWrite() As Byte = Encoding.ASCII.GetBytes("BRIGHT")
                tTcpClient.GetStream.Write(tDataToWrite, 0, tDataToWrite.Length)
                Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "Data 'BRIGHT' send..", False)

                'Disconnect from target
                tTcpClient.Close()
                Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "Connection closed..", False)
            End Using

        Catch ex As Exception
            Me.mAppendLog(Me.wTxtPortClientOnlineLogValue, "Failed to connect..", False)
            Log.mWrite(NEnums.EState.Exception, ex)
        End Try


        'Button
        Me.wBtnPortClientOnlineNavigationConnect.Enabled = True


    End Sub

#End Region


#Region "Private Methods"
    Private Sub mInitPortServer()
        Try
            'Display
            Me.mSetLabel(Me.wLblPortServerIPValue, "Loading..", Nothing)


            'Get machine names
            Dim tIPHostEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)

            Dim tIPs As New List(Of String)
            For Each tIPAddress As IPAddress In tIPHostEntry.AddressList
                ' Only InterNetwork (IPv4) addresses are kept and IPv6 is skipped; with no IPv4
                ' address the label ends up empty rather than showing "Failed..".
                If tIPAddress.AddressFamily = AddressFamily.InterNetwork Then
                    'Add name to list
                    tIPs.Add(tIPAddress.ToString)
                End If
            Next


            'Display
            Me.mSetLabel(Me.wLblPortServerIPValue, String.Join(" / ", tIPs.ToArray), Nothing)

        Catch ex As Exception
            'Display
            Me.mSetLabel(Me.wLblPortServerIPValue, "Failed..", Nothing)
            ' The label has already been set to "Failed..", so only the details go to the log.
            Log.mWrite(NEnums.EState.Exception, ex)

        End Try
    End Sub

    Private Sub mInitPortClientLocal()
        'Nothing to do for now
    End Sub

    Private Sub mInitPortClientOnline()
        ' The host box is cleared first, so if the service call throws, the box stays empty and
        ' only a log entry is written.
        Try
            'Clear
            Me.mSetTextbox(Me.wTxtPortClientOnlineHostValue, "", Nothing)


            'Get the server public ip address
            Dim Response As BRIGHT_Framework_Lib_Services.ref.nl.bright_software.support.GetIPAddress_Response = Me._support.mGetService.mGetIPAddress()


            'Display
            Me.mSetTextbox(Me.wTxtPortClientOnlineHostValue, Response.pIPAddress, If(Response.pState = BRIGHT_Framework_Lib_Services.ref.nl.bright_software.support.EResponseState.Success, Color.Black, Color.DarkRed))

        Catch ex As Exception
            ' No message is shown to the user here; the empty host box is the only visible sign of
            ' the failure.
            Log.mWrite(NEnums.EState.Exception, ex)
        End Try
    End Sub


#End Region

End Class
End Namespace
