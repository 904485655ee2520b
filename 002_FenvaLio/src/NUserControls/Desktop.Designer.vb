Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Desktop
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
        Me.wUscInformation = New FenvaLio.NUserControls.NDesktop.Information()
        Me.User1 = New FenvaLio.NUserControls.NDesktop.User()
        Me.Office1 = New FenvaLio.NUserControls.NDesktop.Office()
        Me.Security1 = New FenvaLio.NUserControls.NDesktop.Security()
        Me.Requirement1 = New FenvaLio.NUserControls.NDesktop.Requirement()
        Me.BrightNet1 = New FenvaLio.NUserControls.NDesktop.BrightNet()
        Me.MisCommunicator1 = New FenvaLio.NUserControls.NDesktop.MISCommunicator()
        Me.Firewall1 = New FenvaLio.NUserControls.NDesktop.Firewall()
        Me.Troubleshoot1 = New FenvaLio.NUserControls.NDesktop.Troubleshoot()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlLeft.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'wUscInformation
        '
        Me.wUscInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wUscInformation.BackColor = System.Drawing.Color.White
        Me.wUscInformation.Location = New System.Drawing.Point(5, 3)
        Me.wUscInformation.Name = "wUscInformation"
        Me.wUscInformation.Size = New System.Drawing.Size(453, 160)
        Me.wUscInformation.TabIndex = 22
        '
        'User1
        '
        Me.User1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.User1.BackColor = System.Drawing.Color.White
        Me.User1.Location = New System.Drawing.Point(5, 169)
        Me.User1.Name = "User1"
        Me.User1.Size = New System.Drawing.Size(453, 80)
        Me.User1.TabIndex = 23
        '
        'Office1
        '
        Me.Office1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Office1.BackColor = System.Drawing.Color.White
        Me.Office1.Location = New System.Drawing.Point(5, 255)
        Me.Office1.Name = "Office1"
        Me.Office1.Size = New System.Drawing.Size(453, 80)
        Me.Office1.TabIndex = 24
        '
        'Security1
        '
        Me.Security1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Security1.BackColor = System.Drawing.Color.White
        Me.Security1.Location = New System.Drawing.Point(5, 341)
        Me.Security1.Name = "Security1"
        Me.Security1.Size = New System.Drawing.Size(453, 140)
        Me.Security1.TabIndex = 25
        '
        'Requirement1
        '
        Me.Requirement1.BackColor = System.Drawing.Color.White
        Me.Requirement1.Location = New System.Drawing.Point(8, 3)
        Me.Requirement1.Name = "Requirement1"
        Me.Requirement1.Size = New System.Drawing.Size(450, 60)
        Me.Requirement1.TabIndex = 26
        '
        'BrightNet1
        '
        Me.BrightNet1.BackColor = System.Drawing.Color.White
        Me.BrightNet1.Location = New System.Drawing.Point(8, 165)
        Me.BrightNet1.Name = "BrightNet1"
        Me.BrightNet1.Size = New System.Drawing.Size(450, 100)
        Me.BrightNet1.TabIndex = 27
        '
        'MisCommunicator1
        '
        Me.MisCommunicator1.BackColor = System.Drawing.Color.White
        Me.MisCommunicator1.Location = New System.Drawing.Point(8, 69)
        Me.MisCommunicator1.Name = "MisCommunicator1"
        Me.MisCommunicator1.Size = New System.Drawing.Size(450, 90)
        Me.MisCommunicator1.TabIndex = 28
        '
        'Firewall1
        '
        Me.Firewall1.BackColor = System.Drawing.Color.White
        Me.Firewall1.Location = New System.Drawing.Point(8, 271)
        Me.Firewall1.Name = "Firewall1"
        Me.Firewall1.Size = New System.Drawing.Size(450, 95)
        Me.Firewall1.TabIndex = 29
        '
        'Troubleshoot1
        '
        Me.Troubleshoot1.BackColor = System.Drawing.Color.White
        Me.Troubleshoot1.Location = New System.Drawing.Point(8, 372)
        Me.Troubleshoot1.Name = "Troubleshoot1"
        Me.Troubleshoot1.Size = New System.Drawing.Size(450, 125)
        Me.Troubleshoot1.TabIndex = 30
        '
        'pnlLeft
        '
        Me.pnlLeft.AutoSize = True
        Me.pnlLeft.Controls.Add(Me.wUscInformation)
        Me.pnlLeft.Controls.Add(Me.User1)
        Me.pnlLeft.Controls.Add(Me.Office1)
        Me.pnlLeft.Controls.Add(Me.Security1)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(930, 506)
        Me.pnlLeft.TabIndex = 31
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.Requirement1)
        Me.pnlRight.Controls.Add(Me.BrightNet1)
        Me.pnlRight.Controls.Add(Me.Troubleshoot1)
        Me.pnlRight.Controls.Add(Me.MisCommunicator1)
        Me.pnlRight.Controls.Add(Me.Firewall1)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(464, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(466, 506)
        Me.pnlRight.TabIndex = 32
        '
        'Desktop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "Desktop"
        Me.Size = New System.Drawing.Size(930, 506)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wUscInformation As FenvaLio.NUserControls.NDesktop.Information
    Friend WithEvents User1 As FenvaLio.NUserControls.NDesktop.User
    Friend WithEvents Office1 As FenvaLio.NUserControls.NDesktop.Office
    Friend WithEvents Security1 As FenvaLio.NUserControls.NDesktop.Security
    Friend WithEvents Requirement1 As FenvaLio.NUserControls.NDesktop.Requirement
    Friend WithEvents BrightNet1 As FenvaLio.NUserControls.NDesktop.BrightNet
    Friend WithEvents MisCommunicator1 As FenvaLio.NUserControls.NDesktop.MISCommunicator
    Friend WithEvents Firewall1 As FenvaLio.NUserControls.NDesktop.Firewall
    Friend WithEvents Troubleshoot1 As FenvaLio.NUserControls.NDesktop.Troubleshoot
    Friend WithEvents pnlLeft As Panel
    Friend WithEvents pnlRight As Panel
End Class
End Namespace
