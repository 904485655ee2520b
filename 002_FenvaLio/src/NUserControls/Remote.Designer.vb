Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Remote
    Inherits BaseControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Remote))
        Me.wPbxRemoteLogo = New System.Windows.Forms.PictureBox()
        Me.wBtnStart = New System.Windows.Forms.Button()
        Me.wLblState = New System.Windows.Forms.Label()
        Me.wPgbStatus = New System.Windows.Forms.ProgressBar()
        CType(Me.wPbxRemoteLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wPbxRemoteLogo
        '
        Me.wPbxRemoteLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPbxRemoteLogo.Image = CType(resources.GetObject("wPbxRemoteLogo.Image"), System.Drawing.Image)
        Me.wPbxRemoteLogo.Location = New System.Drawing.Point(0, 0)
        Me.wPbxRemoteLogo.Name = "wPbxRemoteLogo"
        Me.wPbxRemoteLogo.Size = New System.Drawing.Size(240, 130)
        Me.wPbxRemoteLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wPbxRemoteLogo.TabIndex = 0
        Me.wPbxRemoteLogo.TabStop = False
        '
        'wBtnStart
        '
        Me.wBtnStart.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnStart.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnStart.Location = New System.Drawing.Point(0, 130)
        Me.wBtnStart.Name = "wBtnStart"
        Me.wBtnStart.Size = New System.Drawing.Size(240, 30)
        Me.wBtnStart.TabIndex = 2
        Me.wBtnStart.Text = "Start TeamViewer"
        Me.wBtnStart.UseVisualStyleBackColor = False
        '
        'wLblState
        '
        Me.wLblState.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblState.Location = New System.Drawing.Point(0, 160)
        Me.wLblState.Name = "wLblState"
        Me.wLblState.Size = New System.Drawing.Size(240, 20)
        Me.wLblState.TabIndex = 6
        Me.wLblState.Text = "-"
        Me.wLblState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.wLblState.Visible = False
        '
        'wPgbStatus
        '
        Me.wPgbStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPgbStatus.Location = New System.Drawing.Point(0, 180)
        Me.wPgbStatus.Name = "wPgbStatus"
        Me.wPgbStatus.Size = New System.Drawing.Size(240, 20)
        Me.wPgbStatus.TabIndex = 7
        Me.wPgbStatus.Visible = False
        '
        'Remote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wPgbStatus)
        Me.Controls.Add(Me.wLblState)
        Me.Controls.Add(Me.wBtnStart)
        Me.Controls.Add(Me.wPbxRemoteLogo)
        Me.Name = "Remote"
        Me.Size = New System.Drawing.Size(240, 200)
        CType(Me.wPbxRemoteLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wPbxRemoteLogo As System.Windows.Forms.PictureBox
    Friend WithEvents wBtnStart As System.Windows.Forms.Button
    Friend WithEvents wLblState As Label
    Friend WithEvents wPgbStatus As ProgressBar
End Class
End Namespace
