Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class State
    Inherits FenvaLio.NUserControls.BaseControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wLblStateMain = New System.Windows.Forms.Label
        Me.wPgbStateMain = New System.Windows.Forms.ProgressBar
        Me.wPgbStateSub = New System.Windows.Forms.ProgressBar
        Me.wLblStateSub = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'wLblStateMain
        '
        Me.wLblStateMain.Location = New System.Drawing.Point(3, 36)
        Me.wLblStateMain.Name = "wLblStateMain"
        Me.wLblStateMain.Size = New System.Drawing.Size(200, 13)
        Me.wLblStateMain.TabIndex = 24
        Me.wLblStateMain.Text = "-"
        Me.wLblStateMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'wPgbStateMain
        '
        Me.wPgbStateMain.Location = New System.Drawing.Point(3, 3)
        Me.wPgbStateMain.Name = "wPgbStateMain"
        Me.wPgbStateMain.Size = New System.Drawing.Size(200, 30)
        Me.wPgbStateMain.TabIndex = 25
        '
        'wPgbStateSub
        '
        Me.wPgbStateSub.Location = New System.Drawing.Point(3, 52)
        Me.wPgbStateSub.Name = "wPgbStateSub"
        Me.wPgbStateSub.Size = New System.Drawing.Size(200, 30)
        Me.wPgbStateSub.TabIndex = 27
        '
        'wLblStateSub
        '
        Me.wLblStateSub.Location = New System.Drawing.Point(3, 85)
        Me.wLblStateSub.Name = "wLblStateSub"
        Me.wLblStateSub.Size = New System.Drawing.Size(200, 13)
        Me.wLblStateSub.TabIndex = 26
        Me.wLblStateSub.Text = "-"
        Me.wLblStateSub.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'State
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wPgbStateSub)
        Me.Controls.Add(Me.wLblStateSub)
        Me.Controls.Add(Me.wPgbStateMain)
        Me.Controls.Add(Me.wLblStateMain)
        Me.Name = "State"
        Me.Size = New System.Drawing.Size(207, 106)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wLblStateMain As System.Windows.Forms.Label
    Friend WithEvents wPgbStateMain As System.Windows.Forms.ProgressBar
    Friend WithEvents wPgbStateSub As System.Windows.Forms.ProgressBar
    Friend WithEvents wLblStateSub As System.Windows.Forms.Label

End Class
End Namespace
