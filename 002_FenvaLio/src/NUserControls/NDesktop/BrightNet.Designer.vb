Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrightNet
    Inherits BaseControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Components IsNot Nothing Then
                Components.Dispose()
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
        Me.wPnlSystemBrightNetNavigation = New System.Windows.Forms.Panel()
        Me.wBtnSystemBrightNetNavigationRefresh = New System.Windows.Forms.Button()
        Me.wBtnSystemBrightNetNavigationMonitor = New System.Windows.Forms.Button()
        Me.wBtnSystemBrightNetNavigationAgent = New System.Windows.Forms.Button()
        Me.wPnlSystemBrightNetInstalled = New System.Windows.Forms.Panel()
        Me.wLblSystemBrightNetInstalledValue = New System.Windows.Forms.Label()
        Me.wLblSystemBrightNetInstalledTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemBrightNetService = New System.Windows.Forms.Panel()
        Me.wLblSystemBrightNetServiceValue = New System.Windows.Forms.Label()
        Me.wLblSystemBrightNetServiceTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemBrightNetOnline = New System.Windows.Forms.Panel()
        Me.wLblSystemBrightNetOnlineValue = New System.Windows.Forms.Label()
        Me.wLblSystemBrightNetOnlineTitle = New System.Windows.Forms.Label()
        Me.wGrpSystemBrightNet = New System.Windows.Forms.GroupBox()
        Me.wPnlSystemBrightNetNavigation.SuspendLayout()
        Me.wPnlSystemBrightNetInstalled.SuspendLayout()
        Me.wPnlSystemBrightNetService.SuspendLayout()
        Me.wPnlSystemBrightNetOnline.SuspendLayout()
        Me.wGrpSystemBrightNet.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlSystemBrightNetNavigation
        '
        Me.wPnlSystemBrightNetNavigation.Controls.Add(Me.wBtnSystemBrightNetNavigationRefresh)
        Me.wPnlSystemBrightNetNavigation.Controls.Add(Me.wBtnSystemBrightNetNavigationMonitor)
        Me.wPnlSystemBrightNetNavigation.Controls.Add(Me.wBtnSystemBrightNetNavigationAgent)
        Me.wPnlSystemBrightNetNavigation.Dock = System.Windows.Forms.DockStyle.Right
        Me.wPnlSystemBrightNetNavigation.Location = New System.Drawing.Point(367, 18)
        Me.wPnlSystemBrightNetNavigation.Name = "wPnlSystemBrightNetNavigation"
        Me.wPnlSystemBrightNetNavigation.Size = New System.Drawing.Size(80, 79)
        Me.wPnlSystemBrightNetNavigation.TabIndex = 44
        '
        'wBtnSystemBrightNetNavigationRefresh
        '
        Me.wBtnSystemBrightNetNavigationRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemBrightNetNavigationRefresh.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemBrightNetNavigationRefresh.Location = New System.Drawing.Point(0, 50)
        Me.wBtnSystemBrightNetNavigationRefresh.Name = "wBtnSystemBrightNetNavigationRefresh"
        Me.wBtnSystemBrightNetNavigationRefresh.Size = New System.Drawing.Size(80, 25)
        Me.wBtnSystemBrightNetNavigationRefresh.TabIndex = 16
        Me.wBtnSystemBrightNetNavigationRefresh.Text = "Refresh"
        Me.wBtnSystemBrightNetNavigationRefresh.UseVisualStyleBackColor = False
        '
        'wBtnSystemBrightNetNavigationMonitor
        '
        Me.wBtnSystemBrightNetNavigationMonitor.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemBrightNetNavigationMonitor.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemBrightNetNavigationMonitor.Location = New System.Drawing.Point(0, 25)
        Me.wBtnSystemBrightNetNavigationMonitor.Name = "wBtnSystemBrightNetNavigationMonitor"
        Me.wBtnSystemBrightNetNavigationMonitor.Size = New System.Drawing.Size(80, 25)
        Me.wBtnSystemBrightNetNavigationMonitor.TabIndex = 14
        Me.wBtnSystemBrightNetNavigationMonitor.Text = "Monitor"
        Me.wBtnSystemBrightNetNavigationMonitor.UseVisualStyleBackColor = False
        '
        'wBtnSystemBrightNetNavigationAgent
        '
        Me.wBtnSystemBrightNetNavigationAgent.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemBrightNetNavigationAgent.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemBrightNetNavigationAgent.Location = New System.Drawing.Point(0, 0)
        Me.wBtnSystemBrightNetNavigationAgent.Name = "wBtnSystemBrightNetNavigationAgent"
        Me.wBtnSystemBrightNetNavigationAgent.Size = New System.Drawing.Size(80, 25)
        Me.wBtnSystemBrightNetNavigationAgent.TabIndex = 15
        Me.wBtnSystemBrightNetNavigationAgent.Text = "Agent"
        Me.wBtnSystemBrightNetNavigationAgent.UseVisualStyleBackColor = False
        '
        'wPnlSystemBrightNetInstalled
        '
        Me.wPnlSystemBrightNetInstalled.Controls.Add(Me.wLblSystemBrightNetInstalledValue)
        Me.wPnlSystemBrightNetInstalled.Controls.Add(Me.wLblSystemBrightNetInstalledTitle)
        Me.wPnlSystemBrightNetInstalled.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemBrightNetInstalled.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemBrightNetInstalled.Name = "wPnlSystemBrightNetInstalled"
        Me.wPnlSystemBrightNetInstalled.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemBrightNetInstalled.TabIndex = 45
        '
        'wLblSystemBrightNetInstalledValue
        '
        Me.wLblSystemBrightNetInstalledValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemBrightNetInstalledValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetInstalledValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemBrightNetInstalledValue.Name = "wLblSystemBrightNetInstalledValue"
        Me.wLblSystemBrightNetInstalledValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemBrightNetInstalledValue.TabIndex = 43
        Me.wLblSystemBrightNetInstalledValue.Text = "-"
        '
        'wLblSystemBrightNetInstalledTitle
        '
        Me.wLblSystemBrightNetInstalledTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemBrightNetInstalledTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetInstalledTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemBrightNetInstalledTitle.Name = "wLblSystemBrightNetInstalledTitle"
        Me.wLblSystemBrightNetInstalledTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemBrightNetInstalledTitle.TabIndex = 42
        Me.wLblSystemBrightNetInstalledTitle.Text = "Installed:"
        '
        'wPnlSystemBrightNetService
        '
        Me.wPnlSystemBrightNetService.Controls.Add(Me.wLblSystemBrightNetServiceValue)
        Me.wPnlSystemBrightNetService.Controls.Add(Me.wLblSystemBrightNetServiceTitle)
        Me.wPnlSystemBrightNetService.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemBrightNetService.Location = New System.Drawing.Point(3, 41)
        Me.wPnlSystemBrightNetService.Name = "wPnlSystemBrightNetService"
        Me.wPnlSystemBrightNetService.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemBrightNetService.TabIndex = 42
        '
        'wLblSystemBrightNetServiceValue
        '
        Me.wLblSystemBrightNetServiceValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemBrightNetServiceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetServiceValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemBrightNetServiceValue.Name = "wLblSystemBrightNetServiceValue"
        Me.wLblSystemBrightNetServiceValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemBrightNetServiceValue.TabIndex = 37
        Me.wLblSystemBrightNetServiceValue.Text = "-"
        '
        'wLblSystemBrightNetServiceTitle
        '
        Me.wLblSystemBrightNetServiceTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemBrightNetServiceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetServiceTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemBrightNetServiceTitle.Name = "wLblSystemBrightNetServiceTitle"
        Me.wLblSystemBrightNetServiceTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemBrightNetServiceTitle.TabIndex = 36
        Me.wLblSystemBrightNetServiceTitle.Text = "Service:"
        '
        'wPnlSystemBrightNetOnline
        '
        Me.wPnlSystemBrightNetOnline.Controls.Add(Me.wLblSystemBrightNetOnlineValue)
        Me.wPnlSystemBrightNetOnline.Controls.Add(Me.wLblSystemBrightNetOnlineTitle)
        Me.wPnlSystemBrightNetOnline.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemBrightNetOnline.Location = New System.Drawing.Point(3, 64)
        Me.wPnlSystemBrightNetOnline.Name = "wPnlSystemBrightNetOnline"
        Me.wPnlSystemBrightNetOnline.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemBrightNetOnline.TabIndex = 43
        '
        'wLblSystemBrightNetOnlineValue
        '
        Me.wLblSystemBrightNetOnlineValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemBrightNetOnlineValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetOnlineValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemBrightNetOnlineValue.Name = "wLblSystemBrightNetOnlineValue"
        Me.wLblSystemBrightNetOnlineValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemBrightNetOnlineValue.TabIndex = 43
        Me.wLblSystemBrightNetOnlineValue.Text = "-"
        '
        'wLblSystemBrightNetOnlineTitle
        '
        Me.wLblSystemBrightNetOnlineTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemBrightNetOnlineTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemBrightNetOnlineTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemBrightNetOnlineTitle.Name = "wLblSystemBrightNetOnlineTitle"
        Me.wLblSystemBrightNetOnlineTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemBrightNetOnlineTitle.TabIndex = 42
        Me.wLblSystemBrightNetOnlineTitle.Text = "Online:"
        '
        'wGrpSystemBrightNet
        '
        Me.wGrpSystemBrightNet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemBrightNet.Controls.Add(Me.wPnlSystemBrightNetOnline)
        Me.wGrpSystemBrightNet.Controls.Add(Me.wPnlSystemBrightNetService)
        Me.wGrpSystemBrightNet.Controls.Add(Me.wPnlSystemBrightNetInstalled)
        Me.wGrpSystemBrightNet.Controls.Add(Me.wPnlSystemBrightNetNavigation)
        Me.wGrpSystemBrightNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemBrightNet.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemBrightNet.Name = "wGrpSystemBrightNet"
        Me.wGrpSystemBrightNet.Size = New System.Drawing.Size(450, 100)
        Me.wGrpSystemBrightNet.TabIndex = 20
        Me.wGrpSystemBrightNet.TabStop = False
        Me.wGrpSystemBrightNet.Text = "System BRIGHT-Net"
        '
        'BrightNet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemBrightNet)
        Me.Name = "BrightNet"
        Me.Size = New System.Drawing.Size(450, 100)
        Me.wPnlSystemBrightNetNavigation.ResumeLayout(False)
        Me.wPnlSystemBrightNetInstalled.ResumeLayout(False)
        Me.wPnlSystemBrightNetService.ResumeLayout(False)
        Me.wPnlSystemBrightNetOnline.ResumeLayout(False)
        Me.wGrpSystemBrightNet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wPnlSystemBrightNetNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnSystemBrightNetNavigationRefresh As System.Windows.Forms.Button
    Friend WithEvents wBtnSystemBrightNetNavigationMonitor As System.Windows.Forms.Button
    Friend WithEvents wBtnSystemBrightNetNavigationAgent As System.Windows.Forms.Button
    Friend WithEvents wPnlSystemBrightNetInstalled As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemBrightNetInstalledValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemBrightNetInstalledTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlSystemBrightNetService As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemBrightNetServiceValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemBrightNetServiceTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlSystemBrightNetOnline As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemBrightNetOnlineValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemBrightNetOnlineTitle As System.Windows.Forms.Label
    Friend WithEvents wGrpSystemBrightNet As System.Windows.Forms.GroupBox

End Class
End Namespace
