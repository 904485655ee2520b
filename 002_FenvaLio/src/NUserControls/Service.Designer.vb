Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service
    Inherits FenvaLio.NUserControls.BaseControl

    'Form overrides dispose to clean up the component list.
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
        Me.wGrpServiceInstall = New System.Windows.Forms.GroupBox()
        Me.wBtnServiceInstallExecute = New System.Windows.Forms.Button()
        Me.wPnlServiceInstallName = New System.Windows.Forms.Panel()
        Me.wTxtServiceInstallName = New System.Windows.Forms.TextBox()
        Me.wLblServiceInstallName = New System.Windows.Forms.Label()
        Me.wPnlServiceInstallPath = New System.Windows.Forms.Panel()
        Me.wTxtServiceInstallPath = New System.Windows.Forms.TextBox()
        Me.wBtnServiceInstallPath = New System.Windows.Forms.Button()
        Me.wLblServiceInstallPath = New System.Windows.Forms.Label()
        Me.wGrpServiceOverview = New System.Windows.Forms.GroupBox()
        Me.wLstServiceOverview = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wTxtServiceOverviewState = New System.Windows.Forms.TextBox()
        Me.wLblServiceOverviewState = New System.Windows.Forms.Label()
        Me.wPnlServiceOverview = New System.Windows.Forms.Panel()
        Me.wBtnServiceOverviewStop = New System.Windows.Forms.Button()
        Me.wBtnServiceOverviewStart = New System.Windows.Forms.Button()
        Me.wBtnServiceOverviewUninstall = New System.Windows.Forms.Button()
        Me.wGrpServiceInstall.SuspendLayout()
        Me.wPnlServiceInstallName.SuspendLayout()
        Me.wPnlServiceInstallPath.SuspendLayout()
        Me.wGrpServiceOverview.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wPnlServiceOverview.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpServiceInstall
        '
        Me.wGrpServiceInstall.Controls.Add(Me.wBtnServiceInstallExecute)
        Me.wGrpServiceInstall.Controls.Add(Me.wPnlServiceInstallName)
        Me.wGrpServiceInstall.Controls.Add(Me.wPnlServiceInstallPath)
        Me.wGrpServiceInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpServiceInstall.Location = New System.Drawing.Point(460, 0)
        Me.wGrpServiceInstall.Name = "wGrpServiceInstall"
        Me.wGrpServiceInstall.Size = New System.Drawing.Size(454, 103)
        Me.wGrpServiceInstall.TabIndex = 10
        Me.wGrpServiceInstall.TabStop = False
        Me.wGrpServiceInstall.Text = "Service install"
        '
        'wBtnServiceInstallExecute
        '
        Me.wBtnServiceInstallExecute.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wBtnServiceInstallExecute.Location = New System.Drawing.Point(3, 70)
        Me.wBtnServiceInstallExecute.Name = "wBtnServiceInstallExecute"
        Me.wBtnServiceInstallExecute.Size = New System.Drawing.Size(448, 30)
        Me.wBtnServiceInstallExecute.TabIndex = 3
        Me.wBtnServiceInstallExecute.Text = "Install"
        Me.wBtnServiceInstallExecute.UseVisualStyleBackColor = True
        '
        'wPnlServiceInstallName
        '
        Me.wPnlServiceInstallName.Controls.Add(Me.wTxtServiceInstallName)
        Me.wPnlServiceInstallName.Controls.Add(Me.wLblServiceInstallName)
        Me.wPnlServiceInstallName.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlServiceInstallName.Location = New System.Drawing.Point(3, 43)
        Me.wPnlServiceInstallName.Name = "wPnlServiceInstallName"
        Me.wPnlServiceInstallName.Size = New System.Drawing.Size(448, 25)
        Me.wPnlServiceInstallName.TabIndex = 0
        '
        'wTxtServiceInstallName
        '
        Me.wTxtServiceInstallName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtServiceInstallName.Location = New System.Drawing.Point(100, 0)
        Me.wTxtServiceInstallName.Multiline = True
        Me.wTxtServiceInstallName.Name = "wTxtServiceInstallName"
        Me.wTxtServiceInstallName.Size = New System.Drawing.Size(348, 25)
        Me.wTxtServiceInstallName.TabIndex = 0
        '
        'wLblServiceInstallName
        '
        Me.wLblServiceInstallName.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblServiceInstallName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblServiceInstallName.Location = New System.Drawing.Point(0, 0)
        Me.wLblServiceInstallName.Name = "wLblServiceInstallName"
        Me.wLblServiceInstallName.Size = New System.Drawing.Size(100, 25)
        Me.wLblServiceInstallName.TabIndex = 0
        Me.wLblServiceInstallName.Text = "Naam:"
        Me.wLblServiceInstallName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlServiceInstallPath
        '
        Me.wPnlServiceInstallPath.Controls.Add(Me.wTxtServiceInstallPath)
        Me.wPnlServiceInstallPath.Controls.Add(Me.wBtnServiceInstallPath)
        Me.wPnlServiceInstallPath.Controls.Add(Me.wLblServiceInstallPath)
        Me.wPnlServiceInstallPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlServiceInstallPath.Location = New System.Drawing.Point(3, 18)
        Me.wPnlServiceInstallPath.Name = "wPnlServiceInstallPath"
        Me.wPnlServiceInstallPath.Size = New System.Drawing.Size(448, 25)
        Me.wPnlServiceInstallPath.TabIndex = 1
        '
        'wTxtServiceInstallPath
        '
        Me.wTxtServiceInstallPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtServiceInstallPath.Location = New System.Drawing.Point(100, 0)
        Me.wTxtServiceInstallPath.Multiline = True
        Me.wTxtServiceInstallPath.Name = "wTxtServiceInstallPath"
        Me.wTxtServiceInstallPath.Size = New System.Drawing.Size(273, 25)
        Me.wTxtServiceInstallPath.TabIndex = 0
        '
        'wBtnServiceInstallPath
        '
        Me.wBtnServiceInstallPath.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnServiceInstallPath.Location = New System.Drawing.Point(373, 0)
        Me.wBtnServiceInstallPath.Name = "wBtnServiceInstallPath"
        Me.wBtnServiceInstallPath.Size = New System.Drawing.Size(75, 25)
        Me.wBtnServiceInstallPath.TabIndex = 2
        Me.wBtnServiceInstallPath.Text = "Browse.."
        Me.wBtnServiceInstallPath.UseVisualStyleBackColor = True
        '
        'wLblServiceInstallPath
        '
        Me.wLblServiceInstallPath.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblServiceInstallPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblServiceInstallPath.Location = New System.Drawing.Point(0, 0)
        Me.wLblServiceInstallPath.Name = "wLblServiceInstallPath"
        Me.wLblServiceInstallPath.Size = New System.Drawing.Size(100, 25)
        Me.wLblServiceInstallPath.TabIndex = 0
        Me.wLblServiceInstallPath.Text = "Path:"
        Me.wLblServiceInstallPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpServiceOverview
        '
        Me.wGrpServiceOverview.Controls.Add(Me.wLstServiceOverview)
        Me.wGrpServiceOverview.Controls.Add(Me.Panel1)
        Me.wGrpServiceOverview.Controls.Add(Me.wPnlServiceOverview)
        Me.wGrpServiceOverview.Controls.Add(Me.wBtnServiceOverviewUninstall)
        Me.wGrpServiceOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpServiceOverview.Location = New System.Drawing.Point(0, 0)
        Me.wGrpServiceOverview.Name = "wGrpServiceOverview"
        Me.wGrpServiceOverview.Size = New System.Drawing.Size(454, 467)
        Me.wGrpServiceOverview.TabIndex = 11
        Me.wGrpServiceOverview.TabStop = False
        Me.wGrpServiceOverview.Text = "Service overview"
        '
        'wLstServiceOverview
        '
        Me.wLstServiceOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstServiceOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wLstServiceOverview.FormattingEnabled = True
        Me.wLstServiceOverview.ItemHeight = 16
        Me.wLstServiceOverview.Location = New System.Drawing.Point(3, 18)
        Me.wLstServiceOverview.Name = "wLstServiceOverview"
        Me.wLstServiceOverview.Size = New System.Drawing.Size(448, 356)
        Me.wLstServiceOverview.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wTxtServiceOverviewState)
        Me.Panel1.Controls.Add(Me.wLblServiceOverviewState)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 374)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 30)
        Me.Panel1.TabIndex = 8
        '
        'wTxtServiceOverviewState
        '
        Me.wTxtServiceOverviewState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtServiceOverviewState.Enabled = False
        Me.wTxtServiceOverviewState.Location = New System.Drawing.Point(109, 0)
        Me.wTxtServiceOverviewState.Multiline = True
        Me.wTxtServiceOverviewState.Name = "wTxtServiceOverviewState"
        Me.wTxtServiceOverviewState.Size = New System.Drawing.Size(339, 30)
        Me.wTxtServiceOverviewState.TabIndex = 1
        '
        'wLblServiceOverviewState
        '
        Me.wLblServiceOverviewState.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblServiceOverviewState.Location = New System.Drawing.Point(0, 0)
        Me.wLblServiceOverviewState.Name = "wLblServiceOverviewState"
        Me.wLblServiceOverviewState.Size = New System.Drawing.Size(109, 30)
        Me.wLblServiceOverviewState.TabIndex = 0
        Me.wLblServiceOverviewState.Text = "Status:"
        Me.wLblServiceOverviewState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlServiceOverview
        '
        Me.wPnlServiceOverview.Controls.Add(Me.wBtnServiceOverviewStop)
        Me.wPnlServiceOverview.Controls.Add(Me.wBtnServiceOverviewStart)
        Me.wPnlServiceOverview.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wPnlServiceOverview.Location = New System.Drawing.Point(3, 404)
        Me.wPnlServiceOverview.Name = "wPnlServiceOverview"
        Me.wPnlServiceOverview.Size = New System.Drawing.Size(448, 30)
        Me.wPnlServiceOverview.TabIndex = 7
        '
        'wBtnServiceOverviewStop
        '
        Me.wBtnServiceOverviewStop.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnServiceOverviewStop.Location = New System.Drawing.Point(228, 0)
        Me.wBtnServiceOverviewStop.Name = "wBtnServiceOverviewStop"
        Me.wBtnServiceOverviewStop.Size = New System.Drawing.Size(220, 30)
        Me.wBtnServiceOverviewStop.TabIndex = 8
        Me.wBtnServiceOverviewStop.Text = "Stop"
        Me.wBtnServiceOverviewStop.UseVisualStyleBackColor = True
        '
        'wBtnServiceOverviewStart
        '
        Me.wBtnServiceOverviewStart.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnServiceOverviewStart.Location = New System.Drawing.Point(0, 0)
        Me.wBtnServiceOverviewStart.Name = "wBtnServiceOverviewStart"
        Me.wBtnServiceOverviewStart.Size = New System.Drawing.Size(220, 30)
        Me.wBtnServiceOverviewStart.TabIndex = 7
        Me.wBtnServiceOverviewStart.Text = "Start"
        Me.wBtnServiceOverviewStart.UseVisualStyleBackColor = True
        '
        'wBtnServiceOverviewUninstall
        '
        Me.wBtnServiceOverviewUninstall.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wBtnServiceOverviewUninstall.Location = New System.Drawing.Point(3, 434)
        Me.wBtnServiceOverviewUninstall.Name = "wBtnServiceOverviewUninstall"
        Me.wBtnServiceOverviewUninstall.Size = New System.Drawing.Size(448, 30)
        Me.wBtnServiceOverviewUninstall.TabIndex = 3
        Me.wBtnServiceOverviewUninstall.Text = "Uninstall"
        Me.wBtnServiceOverviewUninstall.UseVisualStyleBackColor = True
        '
        'Service
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpServiceOverview)
        Me.Controls.Add(Me.wGrpServiceInstall)
        Me.Name = "Service"
        Me.Size = New System.Drawing.Size(921, 472)
        Me.wGrpServiceInstall.ResumeLayout(False)
        Me.wPnlServiceInstallName.ResumeLayout(False)
        Me.wPnlServiceInstallName.PerformLayout()
        Me.wPnlServiceInstallPath.ResumeLayout(False)
        Me.wPnlServiceInstallPath.PerformLayout()
        Me.wGrpServiceOverview.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.wPnlServiceOverview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpServiceInstall As System.Windows.Forms.GroupBox
    Friend WithEvents wPnlServiceInstallPath As System.Windows.Forms.Panel
    Friend WithEvents wTxtServiceInstallPath As System.Windows.Forms.TextBox
    Friend WithEvents wLblServiceInstallPath As System.Windows.Forms.Label
    Friend WithEvents wPnlServiceInstallName As System.Windows.Forms.Panel
    Friend WithEvents wLblServiceInstallName As System.Windows.Forms.Label
    Friend WithEvents wBtnServiceInstallPath As System.Windows.Forms.Button
    Friend WithEvents wBtnServiceInstallExecute As System.Windows.Forms.Button
    Friend WithEvents wGrpServiceOverview As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnServiceOverviewUninstall As System.Windows.Forms.Button
    Friend WithEvents wLstServiceOverview As System.Windows.Forms.ListBox
    Friend WithEvents wPnlServiceOverview As System.Windows.Forms.Panel
    Friend WithEvents wBtnServiceOverviewStop As System.Windows.Forms.Button
    Friend WithEvents wBtnServiceOverviewStart As System.Windows.Forms.Button
    Friend WithEvents wTxtServiceInstallName As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wTxtServiceOverviewState As System.Windows.Forms.TextBox
    Friend WithEvents wLblServiceOverviewState As System.Windows.Forms.Label

End Class
End Namespace
