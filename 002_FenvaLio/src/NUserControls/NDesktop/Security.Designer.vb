Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Security
    Inherits BaseControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.wGrpSystemSecurity = New System.Windows.Forms.GroupBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.wPnlSystemSecurityAntispywareValue = New System.Windows.Forms.Panel()
        Me.wLblSystemSecurityAntispywareTitle = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.wPnlSystemSecurityAntivirusValue = New System.Windows.Forms.Panel()
        Me.wLblSystemSecurityAntivirusTitle = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.wPnlSystemSecurityFirewallValue = New System.Windows.Forms.Panel()
        Me.wLblSystemSecurityFirewallTitle = New System.Windows.Forms.Label()
        Me.wBtnSystemSecurityRefresh = New System.Windows.Forms.Button()
        Me.wGrpSystemSecurity.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpSystemSecurity
        '
        Me.wGrpSystemSecurity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemSecurity.Controls.Add(Me.Panel15)
        Me.wGrpSystemSecurity.Controls.Add(Me.Panel14)
        Me.wGrpSystemSecurity.Controls.Add(Me.Panel13)
        Me.wGrpSystemSecurity.Controls.Add(Me.wBtnSystemSecurityRefresh)
        Me.wGrpSystemSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemSecurity.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemSecurity.Name = "wGrpSystemSecurity"
        Me.wGrpSystemSecurity.Size = New System.Drawing.Size(450, 140)
        Me.wGrpSystemSecurity.TabIndex = 18
        Me.wGrpSystemSecurity.TabStop = False
        Me.wGrpSystemSecurity.Text = "System security"
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.wPnlSystemSecurityAntispywareValue)
        Me.Panel15.Controls.Add(Me.wLblSystemSecurityAntispywareTitle)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(3, 98)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(364, 40)
        Me.Panel15.TabIndex = 30
        '
        'wPnlSystemSecurityAntispywareValue
        '
        Me.wPnlSystemSecurityAntispywareValue.AutoScroll = True
        Me.wPnlSystemSecurityAntispywareValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlSystemSecurityAntispywareValue.Location = New System.Drawing.Point(120, 0)
        Me.wPnlSystemSecurityAntispywareValue.Name = "wPnlSystemSecurityAntispywareValue"
        Me.wPnlSystemSecurityAntispywareValue.Size = New System.Drawing.Size(244, 40)
        Me.wPnlSystemSecurityAntispywareValue.TabIndex = 29
        '
        'wLblSystemSecurityAntispywareTitle
        '
        Me.wLblSystemSecurityAntispywareTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemSecurityAntispywareTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemSecurityAntispywareTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemSecurityAntispywareTitle.Name = "wLblSystemSecurityAntispywareTitle"
        Me.wLblSystemSecurityAntispywareTitle.Size = New System.Drawing.Size(120, 40)
        Me.wLblSystemSecurityAntispywareTitle.TabIndex = 28
        Me.wLblSystemSecurityAntispywareTitle.Text = "Antispyware:"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.wPnlSystemSecurityAntivirusValue)
        Me.Panel14.Controls.Add(Me.wLblSystemSecurityAntivirusTitle)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(3, 58)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(364, 40)
        Me.Panel14.TabIndex = 29
        '
        'wPnlSystemSecurityAntivirusValue
        '
        Me.wPnlSystemSecurityAntivirusValue.AutoScroll = True
        Me.wPnlSystemSecurityAntivirusValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlSystemSecurityAntivirusValue.Location = New System.Drawing.Point(120, 0)
        Me.wPnlSystemSecurityAntivirusValue.Name = "wPnlSystemSecurityAntivirusValue"
        Me.wPnlSystemSecurityAntivirusValue.Size = New System.Drawing.Size(244, 40)
        Me.wPnlSystemSecurityAntivirusValue.TabIndex = 26
        '
        'wLblSystemSecurityAntivirusTitle
        '
        Me.wLblSystemSecurityAntivirusTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemSecurityAntivirusTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemSecurityAntivirusTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemSecurityAntivirusTitle.Name = "wLblSystemSecurityAntivirusTitle"
        Me.wLblSystemSecurityAntivirusTitle.Size = New System.Drawing.Size(120, 40)
        Me.wLblSystemSecurityAntivirusTitle.TabIndex = 25
        Me.wLblSystemSecurityAntivirusTitle.Text = "Antivirus:"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.wPnlSystemSecurityFirewallValue)
        Me.Panel13.Controls.Add(Me.wLblSystemSecurityFirewallTitle)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(3, 18)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(364, 40)
        Me.Panel13.TabIndex = 28
        '
        'wPnlSystemSecurityFirewallValue
        '
        Me.wPnlSystemSecurityFirewallValue.AutoScroll = True
        Me.wPnlSystemSecurityFirewallValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlSystemSecurityFirewallValue.Location = New System.Drawing.Point(120, 0)
        Me.wPnlSystemSecurityFirewallValue.Name = "wPnlSystemSecurityFirewallValue"
        Me.wPnlSystemSecurityFirewallValue.Size = New System.Drawing.Size(244, 40)
        Me.wPnlSystemSecurityFirewallValue.TabIndex = 25
        '
        'wLblSystemSecurityFirewallTitle
        '
        Me.wLblSystemSecurityFirewallTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemSecurityFirewallTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemSecurityFirewallTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemSecurityFirewallTitle.Name = "wLblSystemSecurityFirewallTitle"
        Me.wLblSystemSecurityFirewallTitle.Size = New System.Drawing.Size(120, 40)
        Me.wLblSystemSecurityFirewallTitle.TabIndex = 24
        Me.wLblSystemSecurityFirewallTitle.Text = "Firewall:"
        '
        'wBtnSystemSecurityRefresh
        '
        Me.wBtnSystemSecurityRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemSecurityRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemSecurityRefresh.Location = New System.Drawing.Point(367, 18)
        Me.wBtnSystemSecurityRefresh.Name = "wBtnSystemSecurityRefresh"
        Me.wBtnSystemSecurityRefresh.Size = New System.Drawing.Size(80, 119)
        Me.wBtnSystemSecurityRefresh.TabIndex = 3
        Me.wBtnSystemSecurityRefresh.Text = "Refresh"
        Me.wBtnSystemSecurityRefresh.UseVisualStyleBackColor = False
        '
        'Security
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemSecurity)
        Me.Name = "Security"
        Me.Size = New System.Drawing.Size(450, 140)
        Me.wGrpSystemSecurity.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpSystemSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnSystemSecurityRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents wPnlSystemSecurityAntispywareValue As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemSecurityAntispywareTitle As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents wPnlSystemSecurityAntivirusValue As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemSecurityAntivirusTitle As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents wPnlSystemSecurityFirewallValue As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemSecurityFirewallTitle As System.Windows.Forms.Label

End Class
End Namespace
