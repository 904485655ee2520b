' Provides a control for testing the connection to a set of remote services. The user picks a
' preset from a list, edits the URL and credentials it fills in, and chooses how many attempts to
' make. Start copies those values and hands them to a background thread. That thread runs the
' per-service check the chosen number of times and writes each result, prefixed with the
' milliseconds since the previous log line, to the log text box. A shared stop flag lets the Stop
' button end the run between attempts, and the Start and Stop buttons are toggled so that only one
' of them is usable while a run is active.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Services
Imports BRIGHT_Framework_Lib_Services.NServices
Imports BRIGHT_Framework_Lib_Services.NServices.NCommon
Imports System.Threading

Namespace NUserControls
Public Class Webservice

#Region "Class interface"

    ''' <summary>
    ''' Calls the base load first, so the base setup is done before the list is filled and the
    ''' tooltips are attached to the log and test group boxes.
    ''' </summary>
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As System.EventArgs)
        Call MyBase.hOnControlLoad(iSender, iEventArgs)

        ' No item is selected after filling, so the input boxes stay as they are until the user
        ' picks a preset and hOnTestChange copies its values in.
        Call mInitTest()

        Call wTltDefault.SetToolTip(wGrpWebserviceLog, "Hier komt de voorgang van het test proces te staan.")
        Call wTltDefault.SetToolTip(wGrpWebserviceTest, "Test of de verbinding met de opgegeven service gemaakt kan worden.")
    End Sub

    Protected Overrides Sub hOnControlClosing(iSender As Object, iEventArgs As System.EventArgs)
        Call MyBase.hOnControlClosing(iSender, iEventArgs)

        ' Ends the worker when the control closes. If no test was ever started, _thread is Nothing
        ' and the call throws. Both catch blocks swallow every exception, so closing always
        ' continues.
        Try
            Call _thread.Abort()
        Catch iThreadAbortException As ThreadAbortException
        Catch iException As Exception
        End Try
    End Sub

#End Region

#Region "Class control events"

    ''' <summary>
    ''' Copies the selected preset into the input boxes and shows or hides each optional input panel
    ''' according to the preset's Show flags. Edits made in the boxes are never written back to the
    ''' preset, so selecting an item again restores its preset values.
    ''' </summary>
    Private Sub hOnTestChange(iSender As Object, iEventArgs As EventArgs) Handles wLstWebserviceTestTypeValue.SelectedIndexChanged
        Dim tWebservice As SWebserviceItem

        ' SelectedItem is an Object that is converted to the item type here. It is Nothing when no
        ' item is selected, for example right after mInitTest clears the list, and the guard below
        ' then leaves the boxes untouched.
        tWebservice = wLstWebserviceTestTypeValue.SelectedItem

        If tWebservice IsNot Nothing Then
            wTxtWebserviceTestUrlValue.Text = tWebservice.Url

            wTxtWebserviceTestUsernameValue.Text = tWebservice.Username
            wPnlWebserviceTestUsername.Visible = tWebservice.ShowUsername

            wTxtWebserviceTestPasswordValue.Text = tWebservice.Password
            wPnlWebserviceTestPassword.Visible = tWebservice.ShowPassword

            wTxtWebserviceTestRelationNumberValue.Text = tWebservice.RelationNumber
            wPnlWebserviceTestRelationNumber.Visible = tWebservice.ShowRelationNumber

            wTxtWebserviceTestUbnNumberValue.Text = tWebservice.UbnNumber
            wPnlWebserviceTestUbnNumber.Visible = tWebservice.ShowUbnNumber

            wTxtWebserviceTestUserValue.Text = tWebservice.User
            wPnlWebserviceTestUser.Visible = tWebservice.ShowUser

            wTxtWebserviceTestTokenValue.Text = tWebservice.Token
            wPnlWebserviceTestToken.Visible = tWebservice.ShowToken

            ' The attempt count has no Show flag, so it is always copied and its box is never
            ' hidden.
            wTxtWebserviceTestNumberOfValue.Text = tWebservice.NumberOf
        End If
    End Sub

    ''' <summary>
    ''' Only raises the flag. The worker loop checks it before each attempt, so an attempt that is
    ''' already running finishes before "Stopped" is logged.
    ''' </summary>
    Private Sub hOnTestStop(iSender As Object, iEventArgs As EventArgs) Handles wBtnWebserviceTestNavigationStop.Click
        wBtnWebserviceTestNavigationStop.Enabled = False

        _stopped = True
    End Sub

    ''' <summary>
    ''' Start is disabled first and re-enabled only if something below throws. After a successful
    ''' start, the worker thread re-enables it when the run ends.
    ''' </summary>
    Private Sub hOnTestStart(iSender As Object, iEventArgs As EventArgs) Handles wBtnWebserviceTestNavigationStart.Click
        wBtnWebserviceTestNavigationStart.Enabled = False

        Try
            Dim tType As EWebservice
            Dim tUrl As String
            Dim tUsername As String
            Dim tPassword As String
            Dim tRelationNumber As String
            Dim tUbnNumber As String
            Dim tUser As String
            Dim tToken As String
            Dim tNumberOf As Integer
            Dim tName As String

            ' Clearing _last makes the first log line of this run show 0 ms elapsed, rather than
            ' the time since the previous run.
            _last = Nothing
            _stopped = False
            ' If no item is selected, the cast yields Nothing and reading .Type throws. The Catch
            ' then re-enables Start and no thread is created.
            tType = CType(wLstWebserviceTestTypeValue.SelectedItem, SWebserviceItem).Type
            tName = CType(wLstWebserviceTestTypeValue.SelectedItem, SWebserviceItem).Name
            tUrl = wTxtWebserviceTestUrlValue.Text
            tUsername = wTxtWebserviceTestUsernameValue.Text
            tPassword = wTxtWebserviceTestPasswordValue.Text
            tRelationNumber = wTxtWebserviceTestRelationNumberValue.Text
            tUbnNumber = wTxtWebserviceTestUbnNumberValue.Text
            tUser = wTxtWebserviceTestUserValue.Text
            tToken = wTxtWebserviceTestTokenValue.Text
            ' The text is converted to an Integer implicitly. Text that is not a whole number
            ' throws here, which also ends in the Catch before any thread exists.
            tNumberOf = wTxtWebserviceTestNumberOfValue.Text

            Call mAppendLog(wTxtWebserviceLog, "---------------------------------")
            Call mAppendLog(wTxtWebserviceLog, "Start '" & tName & "'..")

            ' The lambda captures local copies of every value, so the worker never reads the input
            ' boxes. Edits made after Start do not affect the run that is already going.
            _thread = New Thread(Sub() mTest(tType, tUrl, tUsername, tPassword, tRelationNumber, tUbnNumber, tUser, tToken, tNumberOf))
            Call _thread.Start()

            ' Stop becomes usable only once the thread has actually started.
            wBtnWebserviceTestNavigationStop.Enabled = True
        Catch iException As Exception
            wBtnWebserviceTestNavigationStart.Enabled = True
        End Try
    End Sub

#End Region

#Region "Class methods"

    ''' <summary>
    ''' When iInvoked is False, prefixes the text with the elapsed milliseconds, right-aligned to
    ''' six characters, and passes it to the base implementation. The worker thread calls this
    ''' method as well as the UI thread, and both share _last.
    ''' </summary>
    Protected Overrides Sub mAppendLog(iTextbox As TextBox, iText As String, Optional iInvoked As Boolean = False)
        If Not iInvoked Then
            Dim tTime As Integer

            tTime = 0

            If _last IsNot Nothing Then
                ' The difference in milliseconds is a Double that is rounded when stored in the
                ' Integer. For example, if the previous line was written 1250.4 ms ago, the line
                ' starts with "  1250 - ".
                tTime = (DateTime.Now - _last.Value).TotalMilliseconds
            End If

            Call MyBase.mAppendLog(iTextbox, String.Format("{0} - {1}", tTime.ToString.PadLeft(6), iText))

            ' The timestamp is taken after the base call, so the next line's elapsed time is
            ' measured from when this line finished being logged.
            _last = DateTime.Now
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the preset list from scratch. Both collections are cleared first, so calling this
    ''' again does not produce duplicate entries.
    ''' </summary>
    Private Sub mInitTest()
        Call _items.Clear()
        Call wLstWebserviceTestTypeValue.Items.Clear()

        ' Each preset sets only the fields that differ from the SWebserviceItem defaults. Username
        ' and password are shown, the other optional inputs are hidden, and one attempt is made
        ' unless a field is overridden.
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.BRIGHT_NET, .Name = "BRIGHT-Net", .Url = "https://localhost:5001/", .Username = "<USERNAME>", .Password = "<PASSWORD>"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.BRIGHT_PORTAL, .Name = "BRIGHT-Portal", .Url = "https:// .hub.vendor.example/webservice/"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.BRIGHT_SUPPORT, .Name = "BRIGHT-Support", .Url = "https://help.hub.vendor.example/webservice/", .Username = "<USERNAME>", .Password = "<PASSWORD>"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.FIDIN_VETMESSAGE_V3, .Name = "FIDIN-VetMessage-V3", .Url = "https://adapter.vetmessage.nl:8443/fidin-bct-webservices-3/fidinBctService.wsdl"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.FIDIN_VETMESSAGE_V4, .Name = "FIDIN-VetMessage-V4", .Url = "https://adapter.vetmessage.nl:8443/fidin-bct-webservices-4/fidinBctService.wsdl"})
        ' This preset turns off both credential panels. Its check in mTest uses only the host and
        ' port parsed from the URL.
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.KALIPSO_MISCOMMUNICATOR, .Name = "Kalipso-MISCommunicator", .Url = "http://localhost:8003/", .ShowUsername = False, .ShowPassword = False})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MICROSOFT_REPORT, .Name = "Microsoft-Report", .Url = "http://localhost/reportserver_SQLEXPRESS/ReportService2010.asmx"})
        ' Presets that show relation and UBN numbers pair with the Case branches that call
        ' mSetRelation.
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_DIERENWS, .Name = "MinLNV-DierenWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/DierenWS", .ShowRelationNumber = True, .ShowUbnNumber = True})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_INFOVERSTREKKINGWS, .Name = "MinLNV-InfoVerstrekkingWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/InfoverstrekkingWS", .ShowRelationNumber = True, .ShowUbnNumber = True})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_MACHTIGINGENWS, .Name = "MinLNV-MachtigingenWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/MachtigingenWS", .ShowRelationNumber = True, .ShowUbnNumber = True})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_MELDINGENWS, .Name = "MinLNV-MeldingenWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/MeldingenWS"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_MERKENWS, .Name = "MinLNV-MerkenWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/MerkenWS", .ShowRelationNumber = True, .ShowUbnNumber = True})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_MUTATIEWS, .Name = "MinLNV-MutatieWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/MutatieWS"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.MINLNV_REFERENTIEWS, .Name = "MinLNV-ReferentieWS", .Url = "https://dbrbms.agro.nl/osbbms_v2_0/services/ReferentieWS"})
        ' This preset shows the user and token inputs, which its Case branch passes to mSetUser.
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SANITRACE_SANITEL, .Name = "Sanitrace-Sanitel", .Url = "https://prd.sanitel.be/int/PRD_Sanitel_ExtInterfacingSvcs_v2/SanitelServices.asmx", .ShowUser = True, .ShowToken = True})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SKV_GTSKV, .Name = "SKV-GTSKV", .Url = "https://gtskv.skv.info/service/TransportService/V4/TransportWebservice.svc"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SKV_INFOGEIT, .Name = "SKV-InfoGeit", .Url = "https://infogeit.co-more.nl/service/algemeen/V1/Service.asmx"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SKV_INFORUND, .Name = "SKV-InfoRund", .Url = "https://inforund.co-more.nl/service/algemeen/V2/Service.asmx"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SKV_INFOSCHAAP, .Name = "SKV-InfoSchaap", .Url = "https://infoschaap.co-more.nl/service/algemeen/V1/Service.asmx"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.SKV_KVS, .Name = "SKV-KVS", .Url = "https://skvkvswebservice.azurewebsites.net/V1/Service.svc"})
        Call _items.Add(New SWebserviceItem With {.Type = EWebservice.TWAKA_VEEVOLG, .Name = "Twaka-Veevolg", .Url = "http://www.twaka.nl/wsveevolgsysteemv2.6/veevolgsysteem.asmx"})
        ' The list shows the presets sorted by Name, using SWebserviceItem.ToString, while _items
        ' keeps the order in which they were added.
        Call wLstWebserviceTestTypeValue.Items.AddRange(_items.OrderBy(Function(iEntry) iEntry.Name).ToArray)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It repeats the single-connection test iNumberOf times, then
    ''' resets the buttons. Start is re-enabled on every exit path.
    ''' </summary>
    Private Sub mTest(iType As EWebservice, iUrl As String, iUsername As String, iPassword As String, iRelationNumber As String, iUbnNumber As String, iUser As String, iToken As String, iNumberOf As Integer)

        '------------------------------
        ' Test loop

        Try
            ' A count of zero or less runs no attempts and logs "Finished" straight away.
            For tCount As Integer = 1 To iNumberOf
                If _stopped Then
                    Call mAppendLog(wTxtWebserviceLog, "Stopped")

                    Call mSetButton(wBtnWebserviceTestNavigationStart, True)

                    ' Returning here skips the two button calls at the end. Stop was already
                    ' disabled by its own click handler, so only Start needs restoring.
                    Return
                End If

                ' The single-attempt overload catches its own exceptions, so a failed attempt is
                ' logged and the loop continues with the next attempt.
                Call mTest(iType, iUrl, iUsername, iPassword, iRelationNumber, iUbnNumber, iUser, iToken)
            Next

            Call mAppendLog(wTxtWebserviceLog, "Finished")
        Catch iException As Exception
            ' Only exceptions raised outside the single-attempt overload reach this point. They
            ' are also written to the application log before the run ends.
            Call Log.mWrite(NEnums.EState.Exclamation, iException)

            Call mAppendLog(wTxtWebserviceLog, "Failed: " & iException.Message)
        End Try

        ' These calls come from the worker thread, so mSetButton is the path used to change the
        ' buttons rather than setting Enabled directly.
        Call mSetButton(wBtnWebserviceTestNavigationStart, True)
        Call mSetButton(wBtnWebserviceTestNavigationStop, False)
    End Sub

    ''' <summary>
    ''' Makes one connection check for the chosen service type and logs "Success" or "Failed: " with
    ''' the exception message. Most branches follow the same steps: create the client, set the URL,
    ''' set the credentials, add any relation or user data, then throw "Unavailable" if its
    ''' availability check returns False.
    ''' </summary>
    Private Sub mTest(iType As EWebservice, iUrl As String, iUsername As String, iPassword As String, iRelationNumber As String, iUbnNumber As String, iUser As String, iToken As String)

        '------------------------------
        ' Test connection

        Try
            ' A type that has no Case here falls through without contacting anything and is logged
            ' as "Success".
            Select Case iType
                Case EWebservice.BRIGHT_NET
                    Dim tService As New NBSNet.Service

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.BRIGHT_PORTAL
                    Dim tService As New BSPortal.Service

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.BRIGHT_SUPPORT
                    Dim tService As New NBSSupport.Service

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.FIDIN_VETMESSAGE_V3
                    Dim tService As New NFidin.VetMessage

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.FIDIN_VETMESSAGE_V4
                    Dim tService As New NFidin.VetMessageV4

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.KALIPSO_MISCOMMUNICATOR
                    ' The Uri constructor throws on a malformed URL, which is logged as a failed
                    ' attempt. Only the host and port are passed on, so any path in the URL is
                    ' ignored.
                    Dim tUri As New Uri(iUrl)
                    Dim tService As New FenvaLio.NLibrary.NControllers.MisCommunicator(pForm)

                    If Not tService.mIsOnline(tUri.Host, tUri.Port) Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MICROSOFT_REPORT
                    Dim tService As New NReportServer.ReportService

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_DIERENWS
                    Dim tService As New NMinLnv.DierenWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    ' The relation and UBN numbers are passed as typed, even when they are empty.
                    tService.mSetRelation(iRelationNumber, iUbnNumber)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_INFOVERSTREKKINGWS
                    Dim tService As New NMinLnv.InfoVerstrekkingWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    tService.mSetRelation(iRelationNumber, iUbnNumber)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_MACHTIGINGENWS
                    Dim tService As New NMinLnv.MachtigingenWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    tService.mSetRelation(iRelationNumber, iUbnNumber)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_MELDINGENWS
                    Dim tService As New NMinLnv.MeldingenWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    tService.mSetRelation(iRelationNumber, iUbnNumber)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_MERKENWS
                    Dim tService As New NMinLnv.MerkenWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    tService.mSetRelation(iRelationNumber, iUbnNumber)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_MUTATIEWS
                    Dim tService As New NMinLnv.MutatiesWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.MINLNV_REFERENTIEWS
                    Dim tService As New NMinLnv.ReferentieWS

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SANITRACE_SANITEL
                    Dim tService As New NSanitrace.SanitelService

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)
                    ' The user and token are passed in addition to the username and password.
                    tService.mSetUser(iUser, iToken)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SKV_GTSKV
                    ' This branch uses a generated service proxy directly. It sets the URL through
                    ' the Url property and makes a real request in place of a dedicated
                    ' availability check.
                    Dim tService As New ref.nl.skv.gtskv.TransportWebservice() With {.Url = iUrl}
                    Dim tResponse As ref.nl.skv.gtskv.ResponseRegistrationplaces

                    tResponse = tService.GetRegistrationplaces(iUsername, iPassword, "nl")

                    ' A missing or empty result array is treated as unavailable, so the attempt
                    ' counts as a success only if the service returns at least one entry.
                    If tResponse.Registrationplaces Is Nothing OrElse tResponse.Registrationplaces.Length = 0 Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SKV_INFOGEIT
                    Dim tService As New NVki.InfoGeit

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SKV_INFORUND
                    Dim tService As New NVki.InfoRund

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SKV_INFOSCHAAP
                    Dim tService As New NVki.InfoSchaap

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.SKV_KVS
                    Dim tService As New NKvs.Service

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If

                Case EWebservice.TWAKA_VEEVOLG
                    Dim tService As New NVeeVolgSysteem.VeeVolgSysteemManager

                    tService.mSetUrl(iUrl)
                    tService.mSetAuthentication(iUsername, iPassword)

                    If Not tService.mIsAvailable Then
                        Throw New Exception("Unavailable")
                    End If
            End Select

            ' Reached only when no branch threw.
            Call mAppendLog(wTxtWebserviceLog, "Success")
        Catch iException As Exception
            Call mAppendLog(wTxtWebserviceLog, "Failed: " & iException.Message)
        End Try
    End Sub

#End Region

#Region "Class types"

    ''' <summary>
    ''' Identifies which check mTest runs. Presets and Case branches are matched by value, so a new
    ''' member needs both a preset in mInitTest and a Case in mTest before it can be tested.
    ''' </summary>
    Public Enum EWebservice
        BRIGHT_NET
        BRIGHT_PORTAL
        BRIGHT_SUPPORT
        FIDIN_VETMESSAGE_V3
        FIDIN_VETMESSAGE_V4
        KALIPSO_MISCOMMUNICATOR
        MICROSOFT_REPORT
        MINLNV_DIERENWS
        MINLNV_INFOVERSTREKKINGWS
        MINLNV_MACHTIGINGENWS
        MINLNV_MELDINGENWS
        MINLNV_MERKENWS
        MINLNV_MUTATIEWS
        MINLNV_REFERENTIEWS
        SANITRACE_SANITEL
        SKV_GTSKV
        SKV_INFOGEIT
        SKV_INFOKALF_VKIWEBSERVICE
        SKV_INFORUND
        SKV_INFOSCHAAP
        SKV_KVS
        TWAKA_VEEVOLG
    End Enum

    ''' <summary>
    ''' One selectable preset. ToString returns Name, which is the text the list displays. The
    ''' fields are public and are read by hOnTestChange and hOnTestStart.
    ''' </summary>
    Public Class SWebserviceItem
        Public Type As EWebservice
        Public Name As String = ""
        Public Url As String = ""
        Public Username As String = ""
        Public Password As String = ""
        Public RelationNumber As String = ""
        Public UbnNumber As String = ""
        Public User As String = ""
        Public Token As String = ""
        ''' <summary>
        ''' The default of 1 means a preset runs a single attempt unless the count box is changed.
        ''' </summary>
        Public NumberOf As Integer = 1
        Public ShowUsername As Boolean = True
        Public ShowPassword As Boolean = True
        Public ShowRelationNumber As Boolean = False
        Public ShowUbnNumber As Boolean = False
        Public ShowUser As Boolean = False
        Public ShowToken As Boolean = False

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Delegate Sub dAppendLog(iText As String)
    Private Delegate Sub dSetButton(iButton As Button, iEnabled As Boolean)

#End Region

#Region "Class members"

    ''' <summary>
    ''' Filled only by mInitTest. The list control holds the same item objects in sorted order.
    ''' </summary>
    Private _items As New List(Of SWebserviceItem)
    ''' <summary>
    ''' Holds the most recent worker thread and is replaced on each Start. Closing the control
    ''' aborts whichever thread it holds.
    ''' </summary>
    Private _thread As Thread

    ''' <summary>
    ''' Set to False by Start and to True by Stop, both on the UI thread, and read by the worker
    ''' loop before each attempt.
    ''' </summary>
    Private _stopped As Boolean
    ''' <summary>
    ''' Holds the time of the last log line. It is Nothing until the first line after Start, so that
    ''' line shows 0 elapsed.
    ''' </summary>
    Private _last As DateTime?

#End Region

End Class
End Namespace
