Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MISCommunicator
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
        Me.wPnlSystemMISCommuniactorNavigation = New System.Windows.Forms.Panel()
        Me.wBtnSystemMISCommuniactorNavigationRefresh = New System.Windows.Forms.Button()
        Me.wBtnSystemMISCommuniactorNavigationAgent = New System.Windows.Forms.Button()
        Me.wPnlSystemMISCommuniactorInstalled = New System.Windows.Forms.Panel()
        Me.wLblSystemMISCommuniactorInstalledValue = New System.Windows.Forms.Label()
        Me.wLblSystemMISCommuniactorInstalledTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemMISCommuniactorService = New System.Windows.Forms.Panel()
        Me.wLblSystemMISCommuniactorServiceValue = New System.Windows.Forms.Label()
        Me.wLblSystemMISCommuniactorServiceTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemMISCommuniactorOnline = New System.Windows.Forms.Panel()
        Me.wLblSystemMISCommuniactorOnlineValue = New System.Windows.Forms.Label()
        Me.wLblSystemMISCommuniactorOnlineTitle = New System.Windows.Forms.Label()
        Me.wGrpSystemMISCommunicator = New System.Windows.Forms.GroupBox()
        Me.wPnlSystemMISCommuniactorNavigation.SuspendLayout()
        Me.wPnlSystemMISCommuniactorInstalled.SuspendLayout()
        Me.wPnlSystemMISCommuniactorService.SuspendLayout()
        Me.wPnlSystemMISCommuniactorOnline.SuspendLayout()
        Me.wGrpSystemMISCommunicator.SuspendLayout()
        Me.SuspendLayout()
        '
        'wPnlSystemMISCommuniactorNavigation
        '
        Me.wPnlSystemMISCommuniactorNavigation.Controls.Add(Me.wBtnSystemMISCommuniactorNavigationRefresh)
        Me.wPnlSystemMISCommuniactorNavigation.Controls.Add(Me.wBtnSystemMISCommuniactorNavigationAgent)
        Me.wPnlSystemMISCommuniactorNavigation.Dock = System.Windows.Forms.DockStyle.Right
        Me.wPnlSystemMISCommuniactorNavigation.Location = New System.Drawing.Point(367, 18)
        Me.wPnlSystemMISCommuniactorNavigation.Name = "wPnlSystemMISCommuniactorNavigation"
        Me.wPnlSystemMISCommuniactorNavigation.Size = New System.Drawing.Size(80, 69)
        Me.wPnlSystemMISCommuniactorNavigation.TabIndex = 44
        '
        'wBtnSystemMISCommuniactorNavigationRefresh
        '
        Me.wBtnSystemMISCommuniactorNavigationRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemMISCommuniactorNavigationRefresh.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemMISCommuniactorNavigationRefresh.Location = New System.Drawing.Point(0, 26)
        Me.wBtnSystemMISCommuniactorNavigationRefresh.Name = "wBtnSystemMISCommuniactorNavigationRefresh"
        Me.wBtnSystemMISCommuniactorNavigationRefresh.Size = New System.Drawing.Size(80, 26)
        Me.wBtnSystemMISCommuniactorNavigationRefresh.TabIndex = 16
        Me.wBtnSystemMISCommuniactorNavigationRefresh.Text = "Refresh"
        Me.wBtnSystemMISCommuniactorNavigationRefresh.UseVisualStyleBackColor = False
        '
        'wBtnSystemMISCommuniactorNavigationAgent
        '
        Me.wBtnSystemMISCommuniactorNavigationAgent.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemMISCommuniactorNavigationAgent.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemMISCommuniactorNavigationAgent.Location = New System.Drawing.Point(0, 0)
        Me.wBtnSystemMISCommuniactorNavigationAgent.Name = "wBtnSystemMISCommuniactorNavigationAgent"
        Me.wBtnSystemMISCommuniactorNavigationAgent.Size = New System.Drawing.Size(80, 26)
        Me.wBtnSystemMISCommuniactorNavigationAgent.TabIndex = 15
        Me.wBtnSystemMISCommuniactorNavigationAgent.Text = "Agent"
        Me.wBtnSystemMISCommuniactorNavigationAgent.UseVisualStyleBackColor = False
        '
        'wPnlSystemMISCommuniactorInstalled
        '
        Me.wPnlSystemMISCommuniactorInstalled.Controls.Add(Me.wLblSystemMISCommuniactorInstalledValue)
        Me.wPnlSystemMISCommuniactorInstalled.Controls.Add(Me.wLblSystemMISCommuniactorInstalledTitle)
        Me.wPnlSystemMISCommuniactorInstalled.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemMISCommuniactorInstalled.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemMISCommuniactorInstalled.Name = "wPnlSystemMISCommuniactorInstalled"
        Me.wPnlSystemMISCommuniactorInstalled.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemMISCommuniactorInstalled.TabIndex = 42
        '
        'wLblSystemMISCommuniactorInstalledValue
        '
        Me.wLblSystemMISCommuniactorInstalledValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemMISCommuniactorInstalledValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorInstalledValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemMISCommuniactorInstalledValue.Name = "wLblSystemMISCommuniactorInstalledValue"
        Me.wLblSystemMISCommuniactorInstalledValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemMISCommuniactorInstalledValue.TabIndex = 37
        Me.wLblSystemMISCommuniactorInstalledValue.Text = "-"
        '
        'wLblSystemMISCommuniactorInstalledTitle
        '
        Me.wLblSystemMISCommuniactorInstalledTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemMISCommuniactorInstalledTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorInstalledTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemMISCommuniactorInstalledTitle.Name = "wLblSystemMISCommuniactorInstalledTitle"
        Me.wLblSystemMISCommuniactorInstalledTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemMISCommuniactorInstalledTitle.TabIndex = 36
        Me.wLblSystemMISCommuniactorInstalledTitle.Text = "Installed:"
        '
        'wPnlSystemMISCommuniactorService
        '
        Me.wPnlSystemMISCommuniactorService.Controls.Add(Me.wLblSystemMISCommuniactorServiceValue)
        Me.wPnlSystemMISCommuniactorService.Controls.Add(Me.wLblSystemMISCommuniactorServiceTitle)
        Me.wPnlSystemMISCommuniactorService.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemMISCommuniactorService.Location = New System.Drawing.Point(3, 41)
        Me.wPnlSystemMISCommuniactorService.Name = "wPnlSystemMISCommuniactorService"
        Me.wPnlSystemMISCommuniactorService.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemMISCommuniactorService.TabIndex = 45
        '
        'wLblSystemMISCommuniactorServiceValue
        '
        Me.wLblSystemMISCommuniactorServiceValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemMISCommuniactorServiceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorServiceValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemMISCommuniactorServiceValue.Name = "wLblSystemMISCommuniactorServiceValue"
        Me.wLblSystemMISCommuniactorServiceValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemMISCommuniactorServiceValue.TabIndex = 43
        Me.wLblSystemMISCommuniactorServiceValue.Text = "-"
        '
        'wLblSystemMISCommuniactorServiceTitle
        '
        Me.wLblSystemMISCommuniactorServiceTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemMISCommuniactorServiceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorServiceTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemMISCommuniactorServiceTitle.Name = "wLblSystemMISCommuniactorServiceTitle"
        Me.wLblSystemMISCommuniactorServiceTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemMISCommuniactorServiceTitle.TabIndex = 42
        Me.wLblSystemMISCommuniactorServiceTitle.Text = "Service:"
        '
        'wPnlSystemMISCommuniactorOnline
        '
        Me.wPnlSystemMISCommuniactorOnline.Controls.Add(Me.wLblSystemMISCommuniactorOnlineValue)
        Me.wPnlSystemMISCommuniactorOnline.Controls.Add(Me.wLblSystemMISCommuniactorOnlineTitle)
        Me.wPnlSystemMISCommuniactorOnline.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemMISCommuniactorOnline.Location = New System.Drawing.Point(3, 64)
        Me.wPnlSystemMISCommuniactorOnline.Name = "wPnlSystemMISCommuniactorOnline"
        Me.wPnlSystemMISCommuniactorOnline.Size = New System.Drawing.Size(364, 23)
        Me.wPnlSystemMISCommuniactorOnline.TabIndex = 43
        '
        'wLblSystemMISCommuniactorOnlineValue
        '
        Me.wLblSystemMISCommuniactorOnlineValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemMISCommuniactorOnlineValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorOnlineValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemMISCommuniactorOnlineValue.Name = "wLblSystemMISCommuniactorOnlineValue"
        Me.wLblSystemMISCommuniactorOnlineValue.Size = New System.Drawing.Size(244, 23)
        Me.wLblSystemMISCommuniactorOnlineValue.TabIndex = 43
        Me.wLblSystemMISCommuniactorOnlineValue.Text = "-"
        '
        'wLblSystemMISCommuniactorOnlineTitle
        '
        Me.wLblSystemMISCommuniactorOnlineTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemMISCommuniactorOnlineTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemMISCommuniactorOnlineTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemMISCommuniactorOnlineTitle.Name = "wLblSystemMISCommuniactorOnlineTitle"
        Me.wLblSystemMISCommuniactorOnlineTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemMISCommuniactorOnlineTitle.TabIndex = 42
        Me.wLblSystemMISCommuniactorOnlineTitle.Text = "Online:"
        '
        'wGrpSystemMISCommunicator
        '
        Me.wGrpSystemMISCommunicator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemMISCommunicator.Controls.Add(Me.wPnlSystemMISCommuniactorOnline)
        Me.wGrpSystemMISCommunicator.Controls.Add(Me.wPnlSystemMISCommuniactorService)
        Me.wGrpSystemMISCommunicator.Controls.Add(Me.wPnlSystemMISCommuniactorInstalled)
        Me.wGrpSystemMISCommunicator.Controls.Add(Me.wPnlSystemMISCommuniactorNavigation)
        Me.wGrpSystemMISCommunicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemMISCommunicator.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemMISCommunicator.Name = "wGrpSystemMISCommunicator"
        Me.wGrpSystemMISCommunicator.Size = New System.Drawing.Size(450, 90)
        Me.wGrpSystemMISCommunicator.TabIndex = 21
        Me.wGrpSystemMISCommunicator.TabStop = False
        Me.wGrpSystemMISCommunicator.Text = "System MISCommunicator"
        '
        'MISCommunicator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemMISCommunicator)
        Me.Name = "MISCommunicator"
        Me.Size = New System.Drawing.Size(450, 90)
        Me.wPnlSystemMISCommuniactorNavigation.ResumeLayout(False)
        Me.wPnlSystemMISCommuniactorInstalled.ResumeLayout(False)
        Me.wPnlSystemMISCommuniactorService.ResumeLayout(False)
        Me.wPnlSystemMISCommuniactorOnline.ResumeLayout(False)
        Me.wGrpSystemMISCommunicator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wPnlSystemMISCommuniactorNavigation As Panel
    Friend WithEvents wBtnSystemMISCommuniactorNavigationRefresh As Button
    Friend WithEvents wBtnSystemMISCommuniactorNavigationAgent As Button
    Friend WithEvents wPnlSystemMISCommuniactorInstalled As Panel
    Friend WithEvents wLblSystemMISCommuniactorInstalledValue As Label
    Friend WithEvents wLblSystemMISCommuniactorInstalledTitle As Label
    Friend WithEvents wPnlSystemMISCommuniactorService As Panel
    Friend WithEvents wLblSystemMISCommuniactorServiceValue As Label
    Friend WithEvents wLblSystemMISCommuniactorServiceTitle As Label
    Friend WithEvents wPnlSystemMISCommuniactorOnline As Panel
    Friend WithEvents wLblSystemMISCommuniactorOnlineValue As Label
    Friend WithEvents wLblSystemMISCommuniactorOnlineTitle As Label
    Friend WithEvents wGrpSystemMISCommunicator As GroupBox
End Class
End Namespace
