Imports System.Threading

Namespace NUserControls
  ''' <summary>
  ''' Base of every tab and panel: reaches the main form, runs work on threads and sets controls
  ''' from those threads.
  ''' </summary>
  Public Class BaseControl
    Inherits UserControl

    Private _form As Form

    Public Sub New()
      AddHandler Me.Load, AddressOf hOnLoad
    End Sub

#Region "Eventhandlers"
    Private Sub hOnLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
      _form = Me.FindForm()
      If _form IsNot Nothing Then AddHandler _form.FormClosing, AddressOf hOnFormClosing
      hOnControlLoad(iSender, iEventArgs)
    End Sub

    Private Sub hOnFormClosing(ByVal iSender As Object, ByVal iEventArgs As FormClosingEventArgs)
      RemoveHandler _form.FormClosing, AddressOf hOnFormClosing
      hOnControlClosing(iSender, iEventArgs)
    End Sub

    ''' <summary>Raised once the control has loaded.</summary>
    Protected Overridable Sub hOnControlLoad(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    End Sub

    ''' <summary>Raised when the form that holds the control closes.</summary>
    Protected Overridable Sub hOnControlClosing(ByVal iSender As Object, ByVal iEventArgs As EventArgs)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>Runs each ThreadStart on its own background thread.</summary>
    Protected Sub mStart(ByVal ParamArray iThreadStarts As ThreadStart())
      For Each lThreadStart As ThreadStart In iThreadStarts
        Dim lThread As New Thread(lThreadStart)
        lThread.IsBackground = True
        lThread.Start()
      Next
    End Sub

    ''' <summary>Sets the text of a label and, when one is given, its colour.</summary>
    Protected Sub mSetLabel(ByVal iLabel As Label, ByVal iText As String, Optional ByVal iColor As Color = Nothing)
      mInvoke(iLabel, Sub()
                        iLabel.Text = iText
                        If Not iColor.IsEmpty Then iLabel.ForeColor = iColor
                      End Sub)
    End Sub

    Protected Sub mSetButton(ByVal iButton As Button, ByVal iEnabled As Boolean)
      mInvoke(iButton, Sub() iButton.Enabled = iEnabled)
    End Sub

    ''' <summary>Sets the text of a textbox and, when one is given, its colour.</summary>
    Protected Sub mSetTextbox(ByVal iTextbox As TextBox, ByVal iText As String, ByVal iColor As Color)
      mInvoke(iTextbox, Sub()
                          iTextbox.Text = iText
                          If Not iColor.IsEmpty Then iTextbox.ForeColor = iColor
                        End Sub)
    End Sub

    ''' <summary>Replaces the controls of a panel with the ones given.</summary>
    Protected Sub mSetPanel(ByVal iPanel As Panel, ByVal ParamArray iControls As Control())
      mInvoke(iPanel, Sub()
                        iPanel.Controls.Clear()
                        iPanel.Controls.AddRange(iControls)
                      End Sub)
    End Sub

    ''' <summary>Appends a line to a log textbox; iInvoked tells that the call already runs on its thread.</summary>
    Protected Overridable Sub mAppendLog(ByVal iTextbox As TextBox, ByVal iText As String, Optional ByVal iInvoked As Boolean = False)
      If Not iInvoked AndAlso iTextbox.InvokeRequired Then
        mInvoke(iTextbox, Sub() MyClass.mAppendLog(iTextbox, iText, True))
      Else
        iTextbox.AppendText(iText & Environment.NewLine)
      End If
    End Sub

    ''' <summary>Runs the action on the control's thread; a control that is gone meanwhile is left alone.</summary>
    Private Sub mInvoke(ByVal iControl As Control, ByVal iAction As MethodInvoker)
      Try
        If iControl.IsDisposed Then Return
        If iControl.InvokeRequired Then
          iControl.Invoke(iAction)
        Else
          iAction()
        End If
      Catch lException As Exception When TypeOf lException Is ObjectDisposedException OrElse (TypeOf lException Is InvalidOperationException AndAlso Not iControl.IsHandleCreated)
      End Try
    End Sub
#End Region

#Region "Properties"
    ''' <summary>The main form that holds the control, Nothing while it stands alone.</summary>
    Protected ReadOnly Property pForm As Support
      Get
        Return TryCast(If(_form, Me.FindForm()), Support)
      End Get
    End Property
#End Region

  End Class
End Namespace
