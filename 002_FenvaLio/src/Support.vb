Imports System.Reflection
Imports System.Security.Principal
Imports System.Security.Cryptography
Imports System.Text
Imports System.Management
Imports System.IO
Imports System.Threading
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NEnums
Imports FenvaLio.NLibrary.NModels
Imports Microsoft.Win32
Imports PC = BRIGHT_Framework_Lib_Log.NEnums
Imports Log = BRIGHT_Framework_Lib_Log.Log

''' <summary>
''' Main support window that shows one tab per tool and restarts itself elevated or as an updater
''' when asked. Load reads the command line, may only repair the registry and close, then builds the
''' tabs and starts a background version check. The logged-on flag decides which tabs show; setting
''' it through pLoggedOn rebuilds the header and tabs.
''' </summary>
Public Class Support

#Region "Structures"
  ''' <summary>
  ''' Extra visibility test for a tab; it is called on every tab rebuild, and returning False hides
  ''' the tab even when the guest/user flags would show it.
  ''' </summary>
  Private Delegate Function DIsVisible() As Boolean

  ''' <summary>
  ''' One tab entry: the TabPage is made once and kept across rebuilds, while the user control is
  ''' created lazily on first focus and disposed on each rebuild.
  ''' </summary>
  Private Class STab
    Public Id As String
    Public Title As String
    Public Serialno As Integer
    Public TabPage As TabPage
    Public UsercontrolType As Type
    Public UsercontrolObject As Control

    ''' <summary>
    ''' Which login state shows the tab; these flags are checked before ShowCustom.
    ''' </summary>
    Public ShowGuestYN As Boolean
    Public ShowUserYN As Boolean
    Public ShowCustom As DIsVisible

    ''' <summary>
    ''' Manifest resource name of the icon, relative to the root namespace; Nothing or empty means
    ''' no icon.
    ''' </summary>
    Public Icon As String

  End Class
#End Region

#Region "Declarations"
  ''' <summary>
  ''' Fixed order of entries; mUpdateTabHolder adds pages in this order.
  ''' </summary>
  Private _tabs As IList(Of STab) = New List(Of STab)
  ''' <summary>
  ''' Set straight by mInitArguments and otherwise through pLoggedOn, whose setter also rebuilds the
  ''' UI.
  ''' </summary>
  Private _loggedOn As Boolean
  ''' <summary>
  ''' Parsed once on first use of pArguments and cached.
  ''' </summary>
  Private _arguments As IDictionary(Of String, String)

  Private _state As NUserControls.State
  Private _download As NUserControls.Download

  Private _isClosing As Boolean

  ''' <summary>
  ''' Background version check started at Load and aborted on closing if still running.
  ''' </summary>
  Private _updateCheck As Thread
  ''' <summary>
  ''' Both flags are written by the check thread and read by mRefreshUpdate on the UI thread to
  ''' colour the update link.
  ''' </summary>
  Private _updateStarterYN As Boolean
  Private _updateApplicationYN As Boolean

  ''' <summary>
  ''' Set by a /fixregistry argument; the next Load then only repairs the registry and closes, and
  ''' the admin restart passes it on.
  ''' </summary>
  Private _fixRegistry As Boolean

#End Region

#Region "Constructors"
  Public Sub New()
    InitializeComponent()
    ' Both handlers only log, so UI-thread exceptions are written to the log instead of going
    ' through the default dialog.
    AddHandler Application.ThreadException, AddressOf hOnExceptionThread
    AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf hOnExceptionUnhandled
  End Sub
#End Region

#Region "Eventhandlers"
  Private Sub hOnFormLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles MyBase.Load
    ' Must run first: it applies /root, window geometry and /logon, and sets _fixRegistry, which
    ' the next step reads.
    mInitArguments()

    ' In registry-fix mode the form is already closing, so no tabs, state panel or version check
    ' are set up.
    If mFixRegistry() Then Return
    mInitTabs()

    ' Hides the update link; the check thread shows it again through mRefreshUpdate.
    mInitVersion()

    mInitState()
    ' Runs after mInitArguments so a /logon accepted there is reflected in the header button and
    ' the visible tabs.
    mUpdateHeader()
    mUpdateTabHolder()
    mUpdateTabFocus()

    'Fire and forget:
    ' Mono: Load comes before InvokeRequired turns True, so the thread may show the link itself and make it a
    ' second window that is never painted and stays put. Made here, the link keeps the form's one window.
    Dim lLinkHandle As IntPtr = wLbnVersionUpdate.Handle
    _updateCheck = New Thread(AddressOf mUpdateVersion)
    _updateCheck.Start()
  End Sub

  ''' <summary>
  ''' Aborts a running version check before the form goes, then raises pIsClosing; an abort failure
  ''' is logged and closing still goes on.
  ''' </summary>
  Public Sub hOnFormClosing(ByVal iSender As Object, ByVal iEventArgs As FormClosingEventArgs) Handles MyBase.FormClosing
    Try
      If _updateCheck IsNot Nothing AndAlso _updateCheck.IsAlive Then
        _updateCheck.Abort()
      End If
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
    End Try
    _isClosing = True
  End Sub

  Private Sub hOnExceptionUnhandled(ByVal iSender As Object, ByVal iEventArgs As UnhandledExceptionEventArgs)
    Log.mWrite(PC.EState.Failure, iEventArgs.ExceptionObject)
  End Sub

  Private Sub hOnExceptionThread(ByVal iSender As Object, ByVal iEventArgs As ThreadExceptionEventArgs)
    Log.mWrite(PC.EState.Failure, iEventArgs.Exception)
  End Sub

  ''' <summary>
  ''' Relaunches this executable elevated with the current window bounds, selected tab and, when
  ''' logged on, a fresh logon key, then closes this instance. The new instance's mInitArguments
  ''' reads these arguments back.
  ''' </summary>
  Private Sub hOnHeaderAdmin(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnHeaderAdmin.Click
    ' Disabled so a second click can't start a second elevated copy; it is re-enabled only if
    ' something fails.
    wBtnHeaderAdmin.Enabled = False
    Try
      ' An AppInfo state that is not RUNNING, including UNKNOWN, only gives a warning; the restart
      ' is still tried.
      If mGetAppInfoServiceState() <> NLibrary.NEnums.EServiceState.RUNNING Then
        MsgBox("Service 'AppInfo' isn`t running, this can mean the admin function doesn`t work.", MsgBoxStyle.Exclamation)
      End If
      Dim lFolder As New Folder(Me)
      Dim lArguments As String = ""
      lArguments += " /root:""" + lFolder.mGetBright() + """"
      lArguments += " /width:" + Width.ToString()
      lArguments += " /height:" + Height.ToString()
      lArguments += " /left:" + Left.ToString()
      lArguments += " /top:" + Top.ToString()
      If pLoggedOn Then
        ' The key is made from the current second; the new instance accepts it for up to 100
        ' seconds, so the elevation prompt must be answered within that time for the logon to
        ' carry over.
        lArguments += " /logon:" & mGetLogonKey(DateTime.Now)
      End If

      ' Maps the selected page back to its entry id; with no matching entry no /tab is passed and
      ' the new instance keeps its default tab.
      Dim lTabId As String = (From q In _tabs Where q.TabPage Is wTbcDefault.SelectedTab Select q).FirstOrDefault()?.Id
      If lTabId IsNot Nothing Then
        lArguments += " /tab:" & lTabId.ToLower()
      End If
      If _fixRegistry Then lArguments += " /fixregistry"

      Dim lProcess As New Diagnostics.Process

      lProcess.StartInfo.FileName = Application.ExecutablePath
      lProcess.StartInfo.Arguments = lArguments
      lProcess.StartInfo.WorkingDirectory = Environment.CurrentDirectory
      ' "runas" with UseShellExecute asks Windows to start the process elevated; if the user
      ' declines, Start throws, and the catch re-enables the button.
      lProcess.StartInfo.Verb = "runas"
      lProcess.StartInfo.UseShellExecute = True
      lProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      lProcess.StartInfo.CreateNoWindow = False
      lProcess.Start()

      ' Gives the new process a second to start before this window closes.
      Thread.Sleep(1000)

      Me.Close()
    Catch lException As Exception
      wBtnHeaderAdmin.Enabled = True
      Log.mWrite(PC.EState.Failure, lException)
    End Try
  End Sub

  Private Sub hOnTabSelected(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wTbcDefault.Selected
    mUpdateTabFocus()
  End Sub

  ''' <summary>
  ''' Fetches the packed support program, unpacks it, and starts it in update mode with this process
  ''' id and root folder, then closes this window.
  ''' </summary>
  Private Sub hOnVersionUpdate(ByVal iSender As Object, ByVal iEventArgs As LinkLabelLinkClickedEventArgs) Handles wLbnVersionUpdate.LinkClicked
    Try
      Dim lFolder As New Folder(Me)
      Dim lFile As New NLibrary.NControllers.File(Me)
      Dim liExeFull As String = IO.Path.Combine(lFolder.mGetDownload(), "BRIGHT-Support-Desktop.exe")
      ' The unpacked program is run from the extract folder, while its working directory is the
      ' Application folder under the support folder.
      Dim loExeFolder As String = IO.Path.Combine(lFolder.mGetExtract(), "BRIGHT-Support")
      Dim loExeFull As String = IO.Path.Combine(loExeFolder, "BRIGHT-Support.exe")

      ' What is run is the support service's own file: one whose MD5 differs from the service's is
      ' fetched again (an error stops the update).
      lFile.mDownload("BRIGHT-Support\Downloads\BRIGHT-Support-Desktop.exe", liExeFull)
      ' Passes Nothing as the third argument; any failure in download or unpack reaches the catch
      ' and shows "Failed to update".
      lFile.mDecompress(liExeFull, loExeFolder, Nothing)

      Dim lInfo As New ProcessStartInfo()
      lInfo.WorkingDirectory = IO.Path.Combine(lFolder.mGetSupport(), "Application")
      lInfo.FileName = loExeFull
      ' Example: process id 4120 and root C:\B give /update /wait:4120 /root:"C:\B"; the root is
      ' quoted so paths with spaces stay one argument.
      lInfo.Arguments = String.Format("/update /wait:{0} /root:""{1}""", Diagnostics.Process.GetCurrentProcess().Id, lFolder.mGetBright())
      lInfo.UseShellExecute = True
      Diagnostics.Process.Start(lInfo)
      Me.Close()
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
      MsgBox("Failed to update", MsgBoxStyle.Critical)

    End Try
  End Sub

#End Region

#Region "Public - Methods"
  ''' <summary>
  ''' Forwards progress to the state panel only once mInitState has added it to this form's
  ''' Controls; before that, or in registry-fix mode, the call does nothing.
  ''' </summary>
  Public Sub mSetState(ByVal iPercentage As Integer, ByVal iLabel As String, Optional ByVal iVisible As Boolean = True, Optional ByVal iSubstate As Boolean = False)
    If _state IsNot Nothing Then
      If Me.Controls.Contains(_state) Then
        _state.mSetState(iPercentage, iLabel, iVisible, iSubstate)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Safe to call from any thread: off the UI thread it calls itself again through Invoke, and the
  ''' colours are set only on the UI thread.
  ''' </summary>
  Public Sub mRefreshUpdate()
    If InvokeRequired Then
      Invoke(New MethodInvoker(AddressOf mRefreshUpdate))
    Else
      Dim lColor As Color
      ' Blue when either the starter or the application differs from the server copy, gray
      ' otherwise; the link becomes visible in both cases.
      If _updateStarterYN OrElse _updateApplicationYN Then
        lColor = Color.Blue
      Else
        lColor = Color.Gray
      End If
      wLbnVersionUpdate.ForeColor = lColor
      wLbnVersionUpdate.ActiveLinkColor = lColor
      wLbnVersionUpdate.LinkColor = lColor
      wLbnVersionUpdate.VisitedLinkColor = lColor
      wLbnVersionUpdate.Visible = True
    End If
  End Sub
#End Region

#Region "Private - Methods"
  ''' <summary>
  ''' Applies command-line arguments made by hOnHeaderAdmin (or given by hand) before any controls
  ''' are built.
  ''' </summary>
  Private Sub mInitArguments()
    Dim lArguments As IDictionary(Of String, String) = pArguments
    If lArguments.ContainsKey("root") Then
      Dim lFolder = New Folder(Me)

      lFolder.mSetBright(lArguments("root"))
    End If
    If lArguments.ContainsKey("width") Then
      ' Relies on VB's implicit string-to-Integer conversion; a non-numeric value throws, and the
      ' exception leaves Load.
      Width = lArguments("width")
    End If
    If lArguments.ContainsKey("height") Then
      Height = lArguments("height")
    End If
    If lArguments.ContainsKey("top") Then
      Top = lArguments("top")
    End If
    If lArguments.ContainsKey("left") Then
      Left = lArguments("left")
    End If
    If lArguments.ContainsKey("fixregistry") Then
      _fixRegistry = True
    End If

    ' Accepts the logon key if it matches one made for any of the last 101 seconds (0 to 100
    ' back). Example: a key made at 10:00:00 still matches at 10:01:40 but not at 10:01:41.
    If lArguments.ContainsKey("logon") Then
      Dim lDateTime = DateTime.Now
      For lIndex = 0 To 100
        Dim lLogon As String = mGetLogonKey(lDateTime.AddSeconds(-lIndex))
        If lArguments("logon") = lLogon Then
          ' Set on the field, not pLoggedOn, because the setter would rebuild tabs before
          ' mInitTabs has filled _tabs.
          _loggedOn = True
          Return
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Returns True when registry-fix mode ran, telling Load to stop; the outcome is reported only
  ''' through the process exit code, 0 on success and -1 on any failure.
  ''' </summary>
  Private Function mFixRegistry() As Boolean
    If Not _fixRegistry Then Return False
    Dim lController As New NLibrary.NControllers.Office(Me)
    Dim lRegistry As New NLibrary.NControllers.Registry(Me)
    Try
      Dim lRegistryKeys As IList(Of String) = New List(Of String)
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Jet\4.0\Engines\Jet 4.0")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Jet\4.0\Engines\Jet 4.0")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\14.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\14.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\15.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\15.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\Wow6432Node\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
      lRegistryKeys.Add("HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\Microsoft\Office\16.0\Access Connectivity Engine\Engines\ACE")
      ' Adds one engine key per install that the Office controller reports, which may repeat a
      ' fixed key above.
      For Each lOffice In lController.mGetAll(False)
        lRegistryKeys.Add(lOffice.pRegistryKey + "\Access Connectivity Engine\Engines\ACE")
      Next
      Dim lResults As New List(Of ERegisteryResult)
      ' Distinct drops repeated keys so each is registered once; every key is tried before any
      ' failure is checked.
      For Each lRegistryKey In lRegistryKeys.Distinct()
        lResults.Add(lRegistry.mRegister(lRegistryKey, True))
      Next
      If lResults.Where(Function(q) q = ERegisteryResult.FAILED).Any Then
        Throw New Exception("Failed to set registry")
      End If

      Environment.ExitCode = 0
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
      Environment.ExitCode = -1
    End Try
    ' Closes even on failure, since this mode never shows the normal window.
    Me.Close()
    Return True
  End Function

  ''' <summary>
  ''' Rebuilds the full tab list; the order of Add calls is the order tabs appear. Only Remote shows
  ''' for both guests and users, Login shows only to guests, and the others only to logged-on users.
  ''' </summary>
  Private Sub mInitTabs()
    _tabs.Clear()

    Dim lTabDesktop As New STab
    lTabDesktop.Id = "Desktop"
    lTabDesktop.Title = "Desktop"
    lTabDesktop.UsercontrolType = GetType(NUserControls.Desktop)
    lTabDesktop.ShowGuestYN = False
    lTabDesktop.ShowUserYN = True
    _tabs.Add(lTabDesktop)

    Dim lTabMobile As New STab
    lTabMobile.Id = "Mobile"
    lTabMobile.Title = "Mobile"
    lTabMobile.UsercontrolType = GetType(NUserControls.Mobile)
    lTabMobile.ShowGuestYN = False
    lTabMobile.ShowUserYN = True
    _tabs.Add(lTabMobile)

    Dim lTabInstall As New STab
    lTabInstall.Id = "Install"
    lTabInstall.Title = "Install"
    lTabInstall.UsercontrolType = GetType(NUserControls.Install)
    lTabInstall.ShowGuestYN = False
    lTabInstall.ShowUserYN = True
    _tabs.Add(lTabInstall)

    Dim lTabBackup As New STab
    lTabBackup.Id = "Backup"
    lTabBackup.Title = "Backup"
    lTabBackup.UsercontrolType = GetType(NUserControls.Backup)
    lTabBackup.ShowGuestYN = False
    lTabBackup.ShowUserYN = True
    _tabs.Add(lTabBackup)

    Dim lTabWebservice As New STab
    lTabWebservice.Id = "Webservice"
    lTabWebservice.Title = "Webservice"
    lTabWebservice.UsercontrolType = GetType(NUserControls.Webservice)
    lTabWebservice.ShowGuestYN = False
    lTabWebservice.ShowUserYN = True
    _tabs.Add(lTabWebservice)

    Dim lTabPort As New STab
    lTabPort.Id = "Port"
    lTabPort.Title = "Port"
    lTabPort.UsercontrolType = GetType(NUserControls.Port)
    lTabPort.ShowGuestYN = False
    lTabPort.ShowUserYN = True
    _tabs.Add(lTabPort)

    Dim lTabFtp As New STab
    lTabFtp.Id = "Ftp"
    lTabFtp.Title = "Ftp"
    lTabFtp.UsercontrolType = GetType(NUserControls.Ftp)
    lTabFtp.ShowGuestYN = False
    lTabFtp.ShowUserYN = True
    _tabs.Add(lTabFtp)

    Dim lTabService As New STab
    lTabService.Id = "Service"
    lTabService.Title = "Service"
    lTabService.UsercontrolType = GetType(NUserControls.Service)
    lTabService.ShowGuestYN = False
    lTabService.ShowUserYN = True
    _tabs.Add(lTabService)

    Dim lTabRemote As New STab
    lTabRemote.Id = "Remote"
    lTabRemote.Title = "Remote"
    lTabRemote.UsercontrolType = GetType(NUserControls.Remote)
    lTabRemote.ShowGuestYN = True
    lTabRemote.ShowUserYN = True
    _tabs.Add(lTabRemote)

    Dim lTabAbout As New STab With {
      .Id = "About",
      .Title = "About",
      .UsercontrolType = GetType(NUserControls.About),
      .ShowGuestYN = False,
      .ShowUserYN = True
    }
    _tabs.Add(lTabAbout)

    Dim lTabCleanup As New STab
    lTabCleanup.Id = "Cleanup"
    lTabCleanup.Title = "Cleanup"
    lTabCleanup.UsercontrolType = GetType(NUserControls.Cleanup)
    lTabCleanup.ShowGuestYN = False
    lTabCleanup.ShowUserYN = True
    ' Cleanup also needs mIsCleanupRequired to be True at rebuild time, so it disappears when
    ' nothing is left to clean.
    lTabCleanup.ShowCustom = AddressOf mIsCleanupRequired
    lTabCleanup.Icon = "IconCleanup.png"
    _tabs.Add(lTabCleanup)

    Dim lTabLogin As New STab
    lTabLogin.Id = "Login"
    lTabLogin.Title = "Login"
    lTabLogin.UsercontrolType = GetType(NUserControls.Login)
    lTabLogin.ShowGuestYN = True
    lTabLogin.ShowUserYN = False
    _tabs.Add(lTabLogin)
  End Sub

  Private Sub mInitVersion()
    Dim lVersion As FileVersionInfo
    ' FileVersion of this assembly's file, shown with a "v" prefix.
    lVersion = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location)
    wLblVersionValue.Text = "v" + lVersion.FileVersion
    wLbnVersionUpdate.Visible = False
  End Sub

  Private Sub mInitState()
    ' Hidden at first; mSetState shows it through the control's own mSetState.
    _state = New NUserControls.State
    _state.Visible = False
    Me.Controls.Add(_state)
  End Sub

  Private Sub mUpdateHeader()
    ' The elevate button is offered only to a logged-on user who is not already in the
    ' Administrators role.
    wBtnHeaderAdmin.Visible = pLoggedOn AndAlso Not mIsAdministrator()
  End Sub

  ''' <summary>
  ''' Clears and re-adds the visible pages for the current login state, disposing every entry's user
  ''' control so mUpdateTabFocus creates a fresh one.
  ''' </summary>
  Private Sub mUpdateTabHolder()
    BackColor = wTbcDefault.BackColor

    ActiveControl = wTbcDefault
    wTbcDefault.TabPages.Clear()

    Dim lImageList As New ImageList
    ' A new image list on each rebuild, so image indexes restart at 0 and match only icons added
    ' in this pass.
    wTbcDefault.ImageList = lImageList

    For Each lTab In _tabs
      ' And binds tighter than Or: hidden when a guest meets a tab not shown to guests, or a user
      ' meets one not shown to users. Example: after logon, Login is skipped and Desktop is added.
      If Not pLoggedOn AndAlso Not lTab.ShowGuestYN OrElse pLoggedOn AndAlso Not lTab.ShowUserYN Then Continue For
      If lTab.ShowCustom IsNot Nothing AndAlso Not lTab.ShowCustom() Then Continue For

      If lTab.TabPage Is Nothing Then
        lTab.TabPage = New TabPage(lTab.Title)
        lTab.TabPage.AutoScroll = True
        lTab.TabPage.BackColor = Color.White
      End If
      If Not String.IsNullOrEmpty(lTab.Icon) Then
        Dim lNamespace As String = Me.GetType().Namespace
        ' Resources are looked up under the root namespace; a namespace "A.B" gives
        ' "A.IconCleanup.png".
        If lNamespace.Contains(".") Then
          lNamespace = lNamespace.Substring(0, lNamespace.IndexOf("."))
        End If
        Dim lFullName As String = lNamespace + "." + lTab.Icon
        Using lStream As Stream = Me.GetType().Assembly.GetManifestResourceStream(lFullName)
          lImageList.Images.Add(lTab.Id, Image.FromStream(lStream))
        End Using
        ' The icon was just added last, so its index is the count minus one.
        lTab.TabPage.ImageIndex = lImageList.Images.Count - 1
      End If
      If lTab.UsercontrolObject IsNot Nothing Then
        ' Disposed on every rebuild, including for tabs hidden this time, keeping no stale
        ' controls across login changes.
        lTab.UsercontrolObject.Dispose()
      End If
      lTab.UsercontrolObject = Nothing
      wTbcDefault.TabPages.Add(lTab.TabPage)
    Next

    ' Reads the command line again, not the cached pArguments, so a /tab argument is re-applied on
    ' every rebuild, such as after logon. The id match ignores case, so the lowercase id sent by
    ' hOnHeaderAdmin still matches.
    Dim lArguments As IDictionary(Of String, String) = mGetArguments()
    If lArguments.ContainsKey("tab") Then
      Dim lTab As STab = (From q In _tabs Where String.Equals(q.Id, lArguments("tab"), StringComparison.InvariantCultureIgnoreCase)).FirstOrDefault()
      If lTab IsNot Nothing AndAlso lTab.TabPage IsNot Nothing Then
        wTbcDefault.SelectedTab = lTab.TabPage
      End If
    End If

  End Sub

  ''' <summary>
  ''' Creates the selected tab's user control on first use and centres it in the page; a failure is
  ''' logged and reported with the tab title.
  ''' </summary>
  Private Sub mUpdateTabFocus()
    Dim lTab As STab = (From q In _tabs Where q.TabPage Is wTbcDefault.SelectedTab Select q).FirstOrDefault()

    If lTab IsNot Nothing AndAlso lTab.TabPage IsNot Nothing Then
      Try

        If lTab.UsercontrolObject Is Nothing Then
          ' Any type in the list must have a public parameterless constructor and derive from
          ' Control.
          lTab.UsercontrolObject = Activator.CreateInstance(lTab.UsercontrolType)
          lTab.UsercontrolObject.Anchor = AnchorStyles.None
          If lTab.UsercontrolType Is GetType(NUserControls.Desktop) Then
            lTab.UsercontrolObject.Anchor = AnchorStyles.Left Or AnchorStyles.Right
          End If
        End If

        ' The page is sized to the tab control's display area before centring, so the centring
        ' uses its real size.
        lTab.TabPage.Bounds = wTbcDefault.DisplayRectangle
        lTab.TabPage.Controls.Clear()
        lTab.TabPage.Controls.Add(lTab.UsercontrolObject)
        ' Centres the control. Example: page width 600 and control width 400 give Left 100; the
        ' scroll minimum lets a larger control still be scrolled to.
        lTab.UsercontrolObject.Left = (lTab.TabPage.Width - lTab.UsercontrolObject.Width) / 2
        lTab.UsercontrolObject.Top = (lTab.TabPage.Height - lTab.UsercontrolObject.Height) / 2
        lTab.TabPage.AutoScrollMinSize = New Size(lTab.UsercontrolObject.Width, lTab.UsercontrolObject.Height)

      Catch lException As Exception
        Log.mWrite(PC.EState.Failure, lException)
        MsgBox("Failed loading tab '" & lTab.Title & "'.", MsgBoxStyle.Critical)

      End Try

    End If
  End Sub

  ''' <summary>
  ''' Runs on _updateCheck. It sets both flags from two independent checks, each logging its own
  ''' failure; a failed check leaves its flag False.
  ''' </summary>
  Private Sub mUpdateVersion()
    _updateStarterYN = False
    _updateApplicationYN = False

    ' First call shows the link gray while the checks run.
    mRefreshUpdate()

    Try
      Dim lFolder As New Folder(Me)
      Dim lFile As New NLibrary.NControllers.File(Me)
      Dim liExeFull As String = IO.Path.Combine(lFolder.mGetDownload(), "BRIGHT-Support-Desktop.exe")
      Dim loExeFtp As String = "BRIGHT-Support\Downloads\BRIGHT-Support-Desktop.exe"
      Dim loExeFull As String = IO.Path.Combine(lFolder.mGetSupport(), "BRIGHT-Support.exe")
      lFile.mDownload(loExeFtp, liExeFull)

      Dim lVersionNew As String = lFile.mGetVersion(liExeFull)
      Dim lVersionOld As String = Nothing
      If IO.File.Exists(loExeFull) Then
        lVersionOld = lFile.mGetVersion(loExeFull)
      End If
      ' A missing local starter leaves lVersionOld as Nothing, so any downloaded version counts as
      ' new.
      If Not String.Equals(lVersionNew, lVersionOld) Then
        _updateStarterYN = True
      End If
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
    End Try

    Try
      Dim lFolder As New Folder(Me)
      Dim lFile As New NLibrary.NControllers.File(Me)
      Dim liZipFull As String = IO.Path.Combine(lFolder.mGetDownload(), "BRIGHT-Support-Desktop.zip")
      Dim loZipFtp As String = "BRIGHT-Support\Downloads\BRIGHT-Support-Desktop.zip"
      Dim loMd5Full As String = IO.Path.Combine(lFolder.mGetSupport(), "Application\Version.md5")
      lFile.mDownload(loZipFtp, liZipFull)

      ' The application is compared by the MD5 of the downloaded zip against the text stored in
      ' Version.md5, exactly as read.
      Dim lVersionNew As String = lFile.mGetMd5(liZipFull)
      Dim lVersionOld As String = Nothing
      If IO.File.Exists(loMd5Full) Then
        lVersionOld = IO.File.ReadAllText(loMd5Full)
      End If
      If Not String.Equals(lVersionNew, lVersionOld) Then
        _updateApplicationYN = True
      End If
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
    End Try

    mRefreshUpdate()

  End Sub

  ''' <summary>
  ''' True only if the current Windows identity is in the built-in Administrators role.
  ''' </summary>
  Private Function mIsAdministrator() As Boolean
    Dim lResult As Boolean = False
    Dim lIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
    Dim lPrincipal As WindowsPrincipal = New WindowsPrincipal(lIdentity)
    If (lPrincipal.IsInRole(WindowsBuiltInRole.Administrator)) Then
      lResult = True
    End If
    Return lResult
  End Function

  ''' <summary>
  ''' Each cleanup is called with True and the first one returning True ends the chain; this runs on
  ''' every tab rebuild.
  ''' </summary>
  Private Function mIsCleanupRequired() As Boolean
    Dim lCleanup As New Cleanup(Me)
    Return lCleanup.mCleanupSupport(True) OrElse
           lCleanup.mCleanupDownload(True) OrElse
           lCleanup.mCleanupUpdate(True) OrElse
           lCleanup.mCleanupFont(True)
  End Function

  ''' <summary>
  ''' Parses "/key:value" arguments, splitting at the first colon, so "/root:C:\x" gives key "root"
  ''' and value "C:\x". A bare "/fixregistry" maps to Nothing, and arguments without a leading
  ''' slash, including the executable path, are skipped.
  ''' </summary>
  Private Function mGetArguments() As IDictionary(Of String, String)
    Dim lArguments As IDictionary(Of String, String) = New Dictionary(Of String, String)
    For Each lArgument As String In Environment.GetCommandLineArgs()
      Try
        If Not lArgument.StartsWith("/") Then Continue For
        lArgument = lArgument.Substring(1)
        If Not lArgument.Contains(":") Then
          lArguments.Add(lArgument, Nothing)
          Continue For
        End If
        Dim lKey As String = lArgument.Substring(0, lArgument.IndexOf(":"))
        Dim lValue As String = lArgument.Substring(lArgument.IndexOf(":") + 1)
        ' Keys are case-sensitive; a repeated key makes Add throw, which is logged, and the first
        ' value is kept.
        lArguments.Add(lKey, lValue)
      Catch lException As Exception
        Log.mWrite(PC.EState.Failure, lException)
      End Try
    Next
    Return lArguments
  End Function

  Public Function mGetLogonKey(ByVal iDateTime As DateTime) As String
    ' Time is taken to the second, so calls within the same second give the same key. The result
    ' is 32 lowercase hex characters from the 16-byte hash.
    Dim lString As String = "support-" + String.Format("{0:yyyyMMddHHmmss}", iDateTime) + "-logon"
    Dim lBuilder As New StringBuilder()
    ' Keyed with this installation's own random secret (mGetLogonSecret), so that no key can be made
    ' from the time alone.
    Dim lBuffer As Byte() = New HMACMD5(mGetLogonSecret()).ComputeHash(Encoding.ASCII.GetBytes(lString))
    For Each lChar As Byte In lBuffer
      lBuilder.Append(lChar.ToString("x2"))
    Next
    Return lBuilder.ToString()
  End Function

  ''' <summary>
  ''' The secret of the logon keys: random bytes made at the first use and kept in BRIGHT-Temp\Logon.key,
  ''' where the program that Administrator mode restarts (with the same /root:) finds them.
  ''' </summary>
  Private Function mGetLogonSecret() As Byte()
    Dim lPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(New Folder(Me).mGetDownload()), "Logon.key")
    If Not IO.File.Exists(lPath) Then
      ' Upper bound 31 gives a 32-byte secret. The file is read back in both branches, so the
      ' first call returns the bytes just written.
      Dim lSecret(31) As Byte
      RandomNumberGenerator.Create().GetBytes(lSecret)
      IO.File.WriteAllBytes(lPath, lSecret)
    End If
    Return IO.File.ReadAllBytes(lPath)
  End Function

  ''' <summary>
  ''' Finds the service named "Appinfo" in the list; if it is not found, reading its state throws,
  ''' which is logged, and UNKNOWN is returned.
  ''' </summary>
  Public Function mGetAppInfoServiceState() As NLibrary.NEnums.EServiceState
    Dim lResult As NLibrary.NEnums.EServiceState = NLibrary.NEnums.EServiceState.UNKNOWN
    Try
      Dim lController As New NLibrary.NControllers.Service(Me)
      Dim lService As NLibrary.NModels.Service = (From q In lController.mGetAll(Nothing) Where q.pName = "Appinfo" Select q).FirstOrDefault()
      lResult = lService.pState
    Catch lException As Exception
      Log.mWrite(PC.EState.Failure, lException)
    End Try
    Return lResult
  End Function

#End Region

#Region "Properties"
  ''' <summary>
  ''' Setting it rebuilds the header, the tab pages and the focused tab's control, so each set
  ''' discards all tab controls.
  ''' </summary>
  Public Property pLoggedOn() As Boolean
    Get
      Return _loggedOn
    End Get
    Set(ByVal iLoggedOn As Boolean)
      _loggedOn = iLoggedOn
      mUpdateHeader()
      mUpdateTabHolder()
      mUpdateTabFocus()
    End Set
  End Property

  Public ReadOnly Property pArguments() As IDictionary(Of String, String)
    Get
      If _arguments Is Nothing Then
        _arguments = mGetArguments()
      End If
      Return _arguments
    End Get
  End Property

  ''' <summary>
  ''' Created on first access, filled into the download panel and reused after that.
  ''' </summary>
  Public ReadOnly Property pDownload As NUserControls.Download
    Get
      If _download Is Nothing Then
        _download = New NUserControls.Download
        _download.Dock = DockStyle.Fill
        wPnlDownload.Controls.Add(_download)
      End If
      Return _download
    End Get
  End Property

  ''' <summary>
  ''' Becomes True only after the closing handler has tried to stop the version check.
  ''' </summary>
  Public ReadOnly Property pIsClosing As Boolean
    Get
      Return _isClosing
    End Get
  End Property
#End Region

End Class
