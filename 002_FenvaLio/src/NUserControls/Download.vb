' Shows a side panel of download jobs, each with a title, progress bar and status label, and runs
' each job on its own thread. mAdd builds a job's row, records it in _jobs and starts a thread at
' mExecute. mExecute locks the control, so jobs download, and optionally decompress, one at a time
' through the shared controller. Controller progress is credited to whichever job is in _current
' and throttled to one update per second. mSetState moves work onto the UI thread, refreshes the
' header counts and the job's row, then calls the job's callback; closing the control aborts every
' started thread.
Imports System.IO
Imports System.Threading
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports FenvaLio.NLibrary.NControllers
Imports FenvaLio.NLibrary.NMessages

Namespace NUserControls
Public Class Download
    Inherits BaseControl

    ''' <summary>
    ''' Matches mSetState so that a worker thread can re-run it on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub dSetState(ByVal iJob As SJob, ByVal iPercentage As Integer, ByVal iMessage As String, ByVal iColor As Color)
    ''' <summary>
    ''' Callers receive this control as sender and the SJob as the event arguments.
    ''' </summary>
    Public Delegate Sub dCallback(ByVal iSender As Object, ByVal iEventArgs As EventArgs)

    Public Enum EState
        OPEN
        RUNNING
        FINISHED
        FAILED
    End Enum

    ''' <summary>
    ''' Per-download record; inheriting EventArgs lets it be passed straight to the callback, and it
    ''' keeps its row controls so mSetState can update them.
    ''' </summary>
    Public Class SJob
        Inherits EventArgs

        Public PathOnline As String
        Public PathLocal As String
        Public PathExtract As String
        Public Callback As dCallback
        ''' <summary>
        ''' mExecute moves this to RUNNING, then to FINISHED or FAILED; mSetState counts both of
        ''' those as ready.
        ''' </summary>
        Public State As EState = EState.OPEN
        Public PnlMain As Panel
        Public LblTitle As Label
        Public PgbState As ProgressBar
        Public LblState As Label
    End Class

#Region "Components"
    Private WithEvents _controller As NLibrary.NControllers.File
#End Region

#Region "Attributes"
    Private _jobs As IList(Of SJob) = New List(Of SJob)
    ''' <summary>
    ''' The job whose thread holds the lock; controller progress is shown on it, and it is Nothing
    ''' between jobs, when mSetState ignores updates.
    ''' </summary>
    Private _current As SJob = Nothing
    ''' <summary>
    ''' MinValue lets the first progress event pass the one-second throttle.
    ''' </summary>
    Private _lastEvent As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Every thread started by mAdd, kept so closing can abort them; entries are never removed.
    ''' </summary>
    Private _threads As IList(Of Thread) = New List(Of Thread)
#End Region

#Region "Event listeners"
    ''' <summary>
    ''' Listener for ControlLoad event
    ''' </summary>
    ''' <param name="iSender">Object which raised the event</param>
    ''' <param name="iEventArgs">Event arguments</param>
    Protected Overrides Sub hOnControlLoad(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlLoad(iSender, iEventArgs)
        Try
            ' Create controller
            _controller = New NLibrary.NControllers.File(pForm)
            ' Update position of usercontrol
            mUpdatePosition()
        Catch ex As Exception : Log.mWrite(NEnums.EState.EXCEPTION, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Listener for ControlClosing event
    ''' </summary>
    ''' <param name="iSender">Object which raised the event</param>
    ''' <param name="iEventArgs">Event arguments</param>
    Protected Overrides Sub hOnControlClosing(iSender As Object, iEventArgs As EventArgs)
        MyBase.hOnControlClosing(iSender, iEventArgs)
        ' Errors are swallowed per thread so one failed abort does not stop the rest.
        For Each iThread As Thread In _threads
            Try : iThread.Abort()
            Catch ex As ThreadAbortException
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub hOnNavigationClose(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles wBtnDownloadClose.Click
        Me.Parent.Visible = False
    End Sub

    Public Sub hOnFileDownload(ByVal iPercentage As Integer, ByVal iMessage As String) Handles _controller.StateChange
        ' With events every 200 ms, only about one per second reaches the UI; the start, finish
        ' and fail messages from mExecute bypass this throttle.
        If (DateTime.Now - _lastEvent).TotalMilliseconds >= 1000 Then
            mSetState(_current, iPercentage, iMessage, System.Drawing.Color.Black)
            _lastEvent = DateTime.Now
        End If
    End Sub
#End Region


    Public Sub mAdd(ByVal iPathOnline As String, ByVal iPathLocal As String,
                    Optional ByVal iPathExtract As String = Nothing,
                    Optional ByVal iCallback As dCallback = Nothing)
        ' Update position of usercontrol
        mUpdatePosition()
        ' The close button hides this container again.
        Me.Parent.Visible = True
        ' Create ui
        Dim iFInfo As New FileInfo(iPathLocal)
        Dim iPnlMain As New Panel
        iPnlMain.Dock = DockStyle.Top
        iPnlMain.Height = 60
        Dim iLblTitle As New Label
        iLblTitle.Dock = DockStyle.Top
        iLblTitle.Font = New Drawing.Font(iLblTitle.Font, FontStyle.Bold)
        iLblTitle.Text = String.Format("{0} - {1:G}", iFInfo.Name, DateTime.Now)
        iLblTitle.Height = 20
        Dim iPgbState As New ProgressBar
        iPgbState.Dock = DockStyle.Top
        iPgbState.Height = 20
        Dim iLblState As New Label
        iLblState.Dock = DockStyle.Fill
        iLblState.Text = "Waiting for process.."
        ' Docked controls added last are laid out first, so the title ends on top, the bar beneath
        ' it and the state label fills the rest.
        iPnlMain.Controls.Add(iLblState)
        iPnlMain.Controls.Add(iPgbState)
        iPnlMain.Controls.Add(iLblTitle)
        wPnlHolder.Controls.Add(iPnlMain)
        ' Create and start job
        Dim iJob As New SJob
        iJob.PathOnline = iPathOnline
        iJob.PathLocal = iPathLocal
        iJob.PathExtract = iPathExtract
        iJob.Callback = iCallback
        iJob.PnlMain = iPnlMain
        iJob.LblTitle = iLblTitle
        iJob.PgbState = iPgbState
        iJob.LblState = iLblState
        ' Added before the thread starts so the header counts include this job.
        _jobs.Add(iJob)
        ' Execute
        Dim iThread As New Thread(AddressOf mExecute)
        iThread.Start(iJob)
        _threads.Add(iThread)
    End Sub

    ''' <summary>
    ''' Places the control as a 300-pixel strip at the form's right edge, full form height.
    ''' </summary>
    Private Sub mUpdatePosition()
        If pForm IsNot Nothing Then
            Me.Left = pForm.Right - 300
            Me.Top = 0
            Me.Height = pForm.Height
            Me.Width = 300
            wPnlHolder.BackColor = Color.White
        End If
    End Sub

    Private Sub mExecute(ByVal iJob As SJob)
        ' Serialises jobs because _current and the shared controller assume one job at a time.
        SyncLock Me
            _current = iJob
            Try
                iJob.State = EState.RUNNING
                mSetState(iJob, 0, "Starting..", Color.Black)
                ' Download
                _controller.mDownload(iJob.PathOnline, iJob.PathLocal)
                ' Decompress
                If iJob.PathExtract IsNot Nothing Then _controller.mDecompress(iJob.PathLocal, iJob.PathExtract, Nothing)
                iJob.State = EState.FINISHED
                mSetState(iJob, 100, "Finished..", Color.DarkGreen)
            Catch ex As Exception : Log.mWrite(NEnums.EState.EXCEPTION, ex)
                iJob.State = EState.FAILED
                ' -1 leaves the bar where it stopped, since mSetState only sets Value when it is
                ' zero or more.
                mSetState(iJob, -1, "Failed..", Color.DarkRed)
            End Try
            ' Cleared so that late progress events hit the Nothing check in mSetState.
            _current = Nothing
        End SyncLock
    End Sub

    Private Sub mSetState(ByVal iJob As SJob, ByVal iPercentage As Integer, ByVal iMessage As String, ByVal iColor As Color)
        ' Invoke blocks the worker until this same method has run on the UI thread.
        If Me.InvokeRequired = True Then
            Me.Invoke(New dSetState(AddressOf mSetState), iJob, iPercentage, iMessage, iColor)
            Return
        End If
        If iJob Is Nothing Then Return
        ' Example: with three jobs, one finished and one failed, the header reads "(2/3 ready - 1
        ' failed)".
        Dim iFinished As Integer = _jobs.Where(Function(iItem As SJob) iItem.State = EState.FAILED Or iItem.State = EState.FINISHED).Count
        Dim iFailed As Integer = _jobs.Where(Function(iItem As SJob) iItem.State = EState.FAILED).Count
        If iFailed > 0 Then
            wLblHeader.Text = String.Format("Download status ({0}/{1} ready - {2} failed)", iFinished, _jobs.Count, iFailed)
        Else
            wLblHeader.Text = String.Format("Download status ({0}/{1} ready)", iFinished, _jobs.Count)
        End If
        iJob.PnlMain.ForeColor = iColor
        If iPercentage >= 0 Then iJob.PgbState.Value = iPercentage
        iJob.LblState.Text = iMessage
        ' The callback runs on every state update, not only at the end, and is skipped once the
        ' form is closing.
        If iJob.Callback IsNot Nothing AndAlso pForm.pIsClosing = False Then
            Try : iJob.Callback(Me, iJob)
            Catch ex As Exception : Log.mWrite(NEnums.EState.EXCEPTION, ex)
            End Try
        End If
    End Sub

End Class
End Namespace
