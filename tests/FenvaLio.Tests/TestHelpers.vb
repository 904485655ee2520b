Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' What the test classes share: forms and their message boxes, waiting, temporary folders and store
''' files, programs run from a test, and the stand-in servers of stubs/.
''' </summary>
Public Module TestHelpers

#Region "Forms"
  ''' <summary>A shown form that holds iControl (disposing the form closes it and disposes the control).</summary>
  Public Function mShowOnForm(ByVal iControl As Control) As Form
    Dim lForm As New TestForm
    lForm.Controls.Add(iControl)
    lForm.Show()
    Return lForm
  End Function

  ''' <summary>The one control named iName inside iParent.</summary>
  Public Function mFind(Of T As Control)(ByVal iParent As Control, ByVal iName As String) As T
    Return CType(iParent.Controls.Find(iName, True).Single(), T)
  End Function

  ''' <summary>Calls a method that is not public (an event handler, an On... method) of iTarget.</summary>
  Public Function mCallNonPublic(ByVal iTarget As Object, ByVal iMethod As String, ByVal ParamArray iArguments As Object()) As Object
    Return iTarget.GetType().GetMethod(iMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(iTarget, iArguments)
  End Function

  ''' <summary>Runs iAction while each message box it shows gets the next of iAnswers (OK once they are used up); gives the boxes' texts.</summary>
  Public Function mAnswerMessageBoxes(ByVal iAction As Action, ByVal ParamArray iAnswers As DialogResult()) As List(Of String)
    Return mAnswerMessageBoxes(iAction, Nothing, iAnswers)
  End Function

  ''' <summary>As mAnswerMessageBoxes, calling iOnOtherForm meanwhile with each other visible form (a dialog of the program's own).</summary>
  Public Function mAnswerMessageBoxes(ByVal iAction As Action, ByVal iOnOtherForm As Action(Of Form), ByVal ParamArray iAnswers As DialogResult()) As List(Of String)
    Using lAnswerer As New MessageBoxAnswerer(iAnswers) With {.pOnOtherForm = iOnOtherForm}
      iAction()
      Assert.Equal(0, lAnswerer.pUnusedAnswers)
      Return lAnswerer.pTexts
    End Using
  End Function

  ''' <summary>Pumps the messages until iCondition holds or iSeconds have passed (room for a cold Mono start); gives whether it holds.</summary>
  Public Function mWaitFor(ByVal iCondition As Func(Of Boolean), Optional ByVal iSeconds As Double = 90) As Boolean
    Dim lEnd As Date = Date.Now.AddSeconds(iSeconds)
    Do Until iCondition()
      If Date.Now > lEnd Then Return False
      Application.DoEvents()
      Threading.Thread.Sleep(20)
    Loop
    Return True
  End Function

  ''' <summary>Waits until a shown main form shows its work done, as a user would: the update check that its loading started has ended, and each queued download shows Finished or Failed.</summary>
  Public Function mWaitForIdle(ByVal iForm As Support) As Boolean
    Dim lCheck = CType(GetType(Support).GetField("_updateCheck", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(iForm), Threading.Thread)
    Dim lStates = iForm.wPnlDownload.Controls.OfType(Of NUserControls.Download)().SelectMany(Function(d) d.wPnlHolder.Controls.Cast(Of Control)()).Select(Function(q) q.Controls.OfType(Of Label)().First())
    Return mWaitFor(Function() (lCheck Is Nothing OrElse Not lCheck.IsAlive) AndAlso lStates.All(Function(q) q.Text = "Finished.." OrElse q.Text = "Failed.."))
  End Function

  ''' <summary>Closes a shown main form once it is idle (mWaitForIdle).</summary>
  Public Sub mCloseWhenIdle(ByVal iForm As Support)
    If iForm.IsDisposed Then Return
    mWaitForIdle(iForm)
    iForm.Close()
  End Sub
#End Region

#Region "Files and programs"
  ''' <summary>The folder stubs/ of this checkout (found above the test assembly).</summary>
  Public ReadOnly Property pStubsFolder As String
    Get
      Dim lRoot As String = AppDomain.CurrentDomain.BaseDirectory
      Do Until File.Exists(Path.Combine(lRoot, "BRIGHT-Support.slnx"))
        lRoot = Path.GetDirectoryName(lRoot.TrimEnd(Path.DirectorySeparatorChar))
      Loop
      Return Path.Combine(lRoot, "stubs")
    End Get
  End Property

  ''' <summary>A new empty folder under the temporary folder, named iPrefix and a GUID.</summary>
  Public Function mCreateTempFolder(ByVal iPrefix As String) As String
    Dim lFolder As String = Path.Combine(Path.GetTempPath(), iPrefix & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(lFolder)
    Return lFolder
  End Function

  ''' <summary>Runs a program to its end and gives what it wrote to standard output (what it wrote to standard error is dropped).</summary>
  Public Function mRunProgram(ByVal iFile As String, ByVal iArguments As String, Optional ByVal iWorkingFolder As String = "") As String
    Dim lInfo As New ProcessStartInfo(iFile, iArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = iWorkingFolder}
    Using lProcess = Diagnostics.Process.Start(lInfo)
      lProcess.BeginErrorReadLine()
      Dim lOutput As String = lProcess.StandardOutput.ReadToEnd()
      lProcess.WaitForExit()
      Return lOutput
    End Using
  End Function

  ''' <summary>Writes a shell script with the lines iLines at iPath (making its folder) and makes it executable.</summary>
  Public Sub mWriteExecutableScript(ByVal iPath As String, ByVal ParamArray iLines As String())
    Directory.CreateDirectory(Path.GetDirectoryName(iPath))
    File.WriteAllText(iPath, "#!/bin/sh" & vbLf & String.Join(vbLf, iLines) & vbLf)
    mRunProgram("chmod", $"+x ""{iPath}""")
  End Sub

  ''' <summary>Whether something answers on 127.0.0.1:iPort.</summary>
  Public Function mIsListening(ByVal iPort As Integer) As Boolean
    Try
      Using lClient As New TcpClient("127.0.0.1", iPort)
        Return True
      End Using
    Catch lException As SocketException
      Return False
    End Try
  End Function

  ''' <summary>Stops what listens on port iPort: a stand-in that a run that was killed left behind would answer for this one.</summary>
  Public Sub mFreePort(ByVal iPort As Integer)
    mRunProgram("fuser", $"-k -n tcp {iPort}")
    Assert.True(mWaitFor(Function() Not mIsListening(iPort)), $"Port {iPort} stays taken.")
  End Sub
#End Region

End Module

''' <summary>
''' While it lives, answers each message box that Mono shows (a form of type MessageBoxForm) with the next of
''' its answers, OK once they are used up, and keeps the boxes' texts in pTexts.
''' </summary>
Public Class MessageBoxAnswerer
  Implements IDisposable

  Public ReadOnly pTexts As New List(Of String)
  ''' <summary>When set, called at each tick with each other visible form (a dialog of the program's own).</summary>
  Public pOnOtherForm As Action(Of Form)
  Private ReadOnly _answers As Queue(Of DialogResult)
  Private ReadOnly _answered As New HashSet(Of Form)
  Private WithEvents _timer As New System.Windows.Forms.Timer With {.Interval = 50}

  Public Sub New(ByVal ParamArray iAnswers As DialogResult())
    _answers = New Queue(Of DialogResult)(iAnswers)
    _timer.Start()
  End Sub

  Public ReadOnly Property pUnusedAnswers As Integer
    Get
      Return _answers.Count
    End Get
  End Property

  ''' <summary>Clicks iButton and gives the texts of the boxes answered meanwhile, one a line.</summary>
  Public Function mClick(ByVal iButton As Button) As String
    pTexts.Clear()
    iButton.PerformClick()
    Return String.Join(vbLf, pTexts)
  End Function

  Private Sub hOnTick(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles _timer.Tick
    For Each lForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(q) q.Visible).ToArray()
      If lForm.GetType().Name <> "MessageBoxForm" Then
        If pOnOtherForm IsNot Nothing Then pOnOtherForm(lForm)
      ElseIf _answered.Add(lForm) Then
        pTexts.Add(CStr(lForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lForm)))
        lForm.DialogResult = If(_answers.Count > 0, _answers.Dequeue(), DialogResult.OK)
      End If
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _timer.Dispose()
  End Sub
End Class

''' <summary>The form of mShowOnForm: disposing it closes it first, as a user closes a window, so that the program's closing handlers stop what its controls started.</summary>
Public Class TestForm
  Inherits Form

  Protected Overrides Sub Dispose(ByVal iDisposing As Boolean)
    If iDisposing AndAlso Visible Then OnFormClosing(New FormClosingEventArgs(CloseReason.UserClosing, False))
    MyBase.Dispose(iDisposing)
  End Sub
End Class

''' <summary>
''' Fails a test that leaves a dialog unanswered (a message box, or a form of the program's own shown
''' modally, that no MessageBoxAnswerer handles) instead of letting the run hang on it: a dialog still
''' open after a minute is cancelled, and the test fails with its text.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class DialogGuardAttribute
  Inherits Sdk.BeforeAfterTestAttribute

  Private ReadOnly _opened As New Dictionary(Of Form, Date)
  Private ReadOnly _cancelled As New List(Of String)
  Private _timer As Threading.Timer

  Public Overrides Sub Before(ByVal iMethod As MethodInfo)
    _opened.Clear()
    _cancelled.Clear()
    _timer = New Threading.Timer(AddressOf mCheck, Nothing, 1000, 1000)
  End Sub

  Public Overrides Sub After(ByVal iMethod As MethodInfo)
    _timer.Dispose()
    SyncLock _cancelled
      If _cancelled.Count > 0 Then Throw New InvalidOperationException("A dialog that no test answered: " & String.Join(" / ", _cancelled))
    End SyncLock
  End Sub

  ''' <summary>Runs on a timer thread: the forms are only read here, and cancelled on their own thread.</summary>
  Private Sub mCheck(ByVal iState As Object)
    SyncLock _cancelled
      Try
        For Each lForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(q) q.Modal AndAlso q.Visible).ToArray()
          If Not _opened.ContainsKey(lForm) Then _opened(lForm) = Date.Now
          If Date.Now - _opened(lForm) > TimeSpan.FromMinutes(1) AndAlso _opened.Remove(lForm) Then
            Dim lText = lForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(lForm)
            _cancelled.Add(If(lText, lForm.Text).ToString())
            lForm.BeginInvoke(New MethodInvoker(Sub() lForm.DialogResult = DialogResult.Cancel))
          End If
        Next
      Catch lException As Exception
        ' The forms changed while they were read (this is not their thread): the next tick reads them again.
      End Try
    End SyncLock
  End Sub
End Class

''' <summary>Sets environment variables (a name, its value, the next name, ...) until Dispose, which puts the old values back.</summary>
Public Class EnvironmentVariables
  Implements IDisposable

  Private ReadOnly _saved As New Dictionary(Of String, String)

  Public Sub New(ByVal ParamArray iNamesAndValues As String())
    For lIndex = 0 To iNamesAndValues.Length - 2 Step 2
      _saved(iNamesAndValues(lIndex)) = Environment.GetEnvironmentVariable(iNamesAndValues(lIndex))
      Environment.SetEnvironmentVariable(iNamesAndValues(lIndex), iNamesAndValues(lIndex + 1))
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    For Each lSaved In _saved
      Environment.SetEnvironmentVariable(lSaved.Key, lSaved.Value)
    Next
  End Sub
End Class

''' <summary>
''' A temporary file with the lines given that the environment variable iVariable names until Dispose, which
''' deletes it: the store of a stand-in (WMI_STORE, WUA_STORE, FIREWALL_STORE).
''' </summary>
Public Class StoreFile
  Implements IDisposable

  Public ReadOnly pPath As String = Path.GetTempFileName()
  Private ReadOnly _variable As EnvironmentVariables

  Public Sub New(ByVal iVariable As String, ByVal ParamArray iLines As String())
    File.WriteAllLines(pPath, iLines)
    _variable = New EnvironmentVariables(iVariable, pPath)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _variable.Dispose()
    File.Delete(pPath)
  End Sub
End Class

''' <summary>
''' A stand-in server of stubs/ (mono stubs/&lt;project&gt;/bin/Debug/net48/&lt;project&gt;.exe) on 127.0.0.1 with a
''' temporary folder pFolder; its arguments make it stop by itself, and Dispose ends it and deletes pFolder.
''' </summary>
Public MustInherit Class StandInServer
  Implements IDisposable

  Public ReadOnly pFolder As String = mCreateTempFolder("stand-in-")
  Private _exe As String
  Private _process As Diagnostics.Process

  ''' <summary>The stand-in's program (copied under another name, some stand in for a host program too).</summary>
  Public ReadOnly Property pExe As String
    Get
      Return _exe
    End Get
  End Property

  ''' <summary>Starts the stand-in with --port iPort and iArguments, once the port is free, and waits until it answers there.</summary>
  Protected Sub mStart(ByVal iProject As String, ByVal iPort As Integer, ByVal iArguments As String)
    mFreePort(iPort)
    _exe = Path.Combine(pStubsFolder, iProject, "bin", "Debug", "net48", iProject & ".exe")
    _process = Diagnostics.Process.Start(New ProcessStartInfo("mono", $"""{_exe}"" --port {iPort} {iArguments}") With {.UseShellExecute = False, .RedirectStandardOutput = True})
    _process.BeginOutputReadLine()
    If Not mWaitFor(Function() _process.HasExited OrElse mIsListening(iPort)) OrElse _process.HasExited Then
      Throw New InvalidOperationException($"The stand-in {iProject} does not listen on port {iPort}.")
    End If
  End Sub

  Public Overridable Sub Dispose() Implements IDisposable.Dispose
    If Not _process.HasExited Then _process.Kill()
    _process.WaitForExit()
    Directory.Delete(pFolder, True)
  End Sub
End Class

''' <summary>
''' Runs stubs/SupportService on 127.0.0.1:18381 with a fresh password, and points the setting
''' BRIGHT_Support_Desktop_service_Index at it; it stops itself after ten minutes. Nothing listens on pPort + 1.
''' </summary>
Public Class SupportStandIn
  Inherits StandInServer

  Public Const pPort As Integer = 18381
  Public ReadOnly pPassword As String = Guid.NewGuid().ToString("N")
  Private ReadOnly _url As String = FenvaLio.My.MySettings.Default.BRIGHT_Support_Desktop_service_Index

  Public Sub New()
    Directory.CreateDirectory(Path.Combine(pFolder, "BRIGHT-Support", "Downloads"))
    mStart("SupportService", pPort, $"--folder ""{pFolder}"" --password {pPassword} --timeout 600")
    mSetUrl($"http://127.0.0.1:{pPort}/Index.svc")
  End Sub

  ''' <summary>Points the setting that the program reaches the support service by at iUrl.</summary>
  Public Sub mSetUrl(ByVal iUrl As String)
    FenvaLio.My.MySettings.Default("BRIGHT_Support_Desktop_service_Index") = iUrl
  End Sub

  ''' <summary>Puts a file on the service under BRIGHT-Support\Downloads; gives its online path.</summary>
  Public Function mServe(ByVal iName As String, ByVal iContent As Byte()) As String
    File.WriteAllBytes(Path.Combine(pFolder, "BRIGHT-Support", "Downloads", iName), iContent)
    Return "BRIGHT-Support\Downloads\" & iName
  End Function

  Public Overrides Sub Dispose()
    mSetUrl(_url)
    MyBase.Dispose()
  End Sub
End Class
