Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.wGrpAbout = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wLblCurrentVersionValue = New System.Windows.Forms.Label()
        Me.wLblCurrentVersionTitle = New System.Windows.Forms.Label()
        Me.wLblBrightLocationTitle = New System.Windows.Forms.Label()
        Me.wLblBrightLocationValue = New System.Windows.Forms.Label()
        Me.wLblInstallationLocationValue = New System.Windows.Forms.Label()
        Me.wLblInstallationLocationTitle = New System.Windows.Forms.Label()
        Me.wLblDownloadLocationValue = New System.Windows.Forms.Label()
        Me.wLblDownloadLocationTitle = New System.Windows.Forms.Label()
        Me.wLblExtractLocationValue = New System.Windows.Forms.Label()
        Me.wLblExtractLocationTitle = New System.Windows.Forms.Label()
        Me.wGrpAbout.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpAbout
        '
        Me.wGrpAbout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpAbout.Controls.Add(Me.Panel5)
        Me.wGrpAbout.Controls.Add(Me.Panel4)
        Me.wGrpAbout.Controls.Add(Me.Panel3)
        Me.wGrpAbout.Controls.Add(Me.Panel2)
        Me.wGrpAbout.Controls.Add(Me.Panel1)
        Me.wGrpAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.wGrpAbout.Location = New System.Drawing.Point(0, 0)
        Me.wGrpAbout.Name = "wGrpAbout"
        Me.wGrpAbout.Size = New System.Drawing.Size(944, 121)
        Me.wGrpAbout.TabIndex = 0
        Me.wGrpAbout.TabStop = False
        Me.wGrpAbout.Text = "About"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.wLblExtractLocationValue)
        Me.Panel5.Controls.Add(Me.wLblExtractLocationTitle)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 98)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(938, 20)
        Me.Panel5.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.wLblDownloadLocationValue)
        Me.Panel4.Controls.Add(Me.wLblDownloadLocationTitle)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 78)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(938, 20)
        Me.Panel4.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.wLblInstallationLocationValue)
        Me.Panel3.Controls.Add(Me.wLblInstallationLocationTitle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 58)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(938, 20)
        Me.Panel3.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.wLblBrightLocationValue)
        Me.Panel2.Controls.Add(Me.wLblBrightLocationTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(938, 20)
        Me.Panel2.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wLblCurrentVersionValue)
        Me.Panel1.Controls.Add(Me.wLblCurrentVersionTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(938, 20)
        Me.Panel1.TabIndex = 0
        '
        'wLblCurrentVersionValue
        '
        Me.wLblCurrentVersionValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblCurrentVersionValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblCurrentVersionValue.Location = New System.Drawing.Point(130, 0)
        Me.wLblCurrentVersionValue.Name = "wLblCurrentVersionValue"
        Me.wLblCurrentVersionValue.Size = New System.Drawing.Size(808, 20)
        Me.wLblCurrentVersionValue.TabIndex = 3
        Me.wLblCurrentVersionValue.Text = "-"
        '
        'wLblCurrentVersionTitle
        '
        Me.wLblCurrentVersionTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblCurrentVersionTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblCurrentVersionTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblCurrentVersionTitle.Name = "wLblCurrentVersionTitle"
        Me.wLblCurrentVersionTitle.Size = New System.Drawing.Size(130, 20)
        Me.wLblCurrentVersionTitle.TabIndex = 2
        Me.wLblCurrentVersionTitle.Text = "Current version:"
        '
        'wLblBrightLocationTitle
        '
        Me.wLblBrightLocationTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblBrightLocationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBrightLocationTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblBrightLocationTitle.Name = "wLblBrightLocationTitle"
        Me.wLblBrightLocationTitle.Size = New System.Drawing.Size(130, 20)
        Me.wLblBrightLocationTitle.TabIndex = 3
        Me.wLblBrightLocationTitle.Text = "BRIGHT location:"
        '
        'wLblBrightLocationValue
        '
        Me.wLblBrightLocationValue.AutoEllipsis = True
        Me.wLblBrightLocationValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblBrightLocationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBrightLocationValue.Location = New System.Drawing.Point(130, 0)
        Me.wLblBrightLocationValue.Name = "wLblBrightLocationValue"
        Me.wLblBrightLocationValue.Size = New System.Drawing.Size(808, 20)
        Me.wLblBrightLocationValue.TabIndex = 4
        Me.wLblBrightLocationValue.Text = "-"
        '
        'wLblInstallationLocationValue
        '
        Me.wLblInstallationLocationValue.AutoEllipsis = True
        Me.wLblInstallationLocationValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblInstallationLocationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallationLocationValue.Location = New System.Drawing.Point(130, 0)
        Me.wLblInstallationLocationValue.Name = "wLblInstallationLocationValue"
        Me.wLblInstallationLocationValue.Size = New System.Drawing.Size(808, 20)
        Me.wLblInstallationLocationValue.TabIndex = 6
        Me.wLblInstallationLocationValue.Text = "-"
        '
        'wLblInstallationLocationTitle
        '
        Me.wLblInstallationLocationTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallationLocationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallationLocationTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallationLocationTitle.Name = "wLblInstallationLocationTitle"
        Me.wLblInstallationLocationTitle.Size = New System.Drawing.Size(130, 20)
        Me.wLblInstallationLocationTitle.TabIndex = 5
        Me.wLblInstallationLocationTitle.Text = "BS-Support location:"
        '
        'wLblDownloadLocationValue
        '
        Me.wLblDownloadLocationValue.AutoEllipsis = True
        Me.wLblDownloadLocationValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblDownloadLocationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDownloadLocationValue.Location = New System.Drawing.Point(130, 0)
        Me.wLblDownloadLocationValue.Name = "wLblDownloadLocationValue"
        Me.wLblDownloadLocationValue.Size = New System.Drawing.Size(808, 20)
        Me.wLblDownloadLocationValue.TabIndex = 7
        Me.wLblDownloadLocationValue.Text = "-"
        '
        'wLblDownloadLocationTitle
        '
        Me.wLblDownloadLocationTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblDownloadLocationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDownloadLocationTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblDownloadLocationTitle.Name = "wLblDownloadLocationTitle"
        Me.wLblDownloadLocationTitle.Size = New System.Drawing.Size(130, 20)
        Me.wLblDownloadLocationTitle.TabIndex = 6
        Me.wLblDownloadLocationTitle.Text = "Download location:"
        '
        'wLblExtractLocationValue
        '
        Me.wLblExtractLocationValue.AutoEllipsis = True
        Me.wLblExtractLocationValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblExtractLocationValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblExtractLocationValue.Location = New System.Drawing.Point(130, 0)
        Me.wLblExtractLocationValue.Name = "wLblExtractLocationValue"
        Me.wLblExtractLocationValue.Size = New System.Drawing.Size(808, 20)
        Me.wLblExtractLocationValue.TabIndex = 7
        Me.wLblExtractLocationValue.Text = "-"
        '
        'wLblExtractLocationTitle
        '
        Me.wLblExtractLocationTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblExtractLocationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblExtractLocationTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblExtractLocationTitle.Name = "wLblExtractLocationTitle"
        Me.wLblExtractLocationTitle.Size = New System.Drawing.Size(130, 20)
        Me.wLblExtractLocationTitle.TabIndex = 6
        Me.wLblExtractLocationTitle.Text = "Extract location:"
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpAbout)
        Me.Name = "About"
        Me.Size = New System.Drawing.Size(950, 131)
        Me.wGrpAbout.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wGrpAbout As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wLblCurrentVersionTitle As System.Windows.Forms.Label
    Friend WithEvents wLblCurrentVersionValue As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents wLblExtractLocationValue As System.Windows.Forms.Label
    Friend WithEvents wLblExtractLocationTitle As System.Windows.Forms.Label
    Friend WithEvents wLblDownloadLocationValue As System.Windows.Forms.Label
    Friend WithEvents wLblDownloadLocationTitle As System.Windows.Forms.Label
    Friend WithEvents wLblInstallationLocationValue As System.Windows.Forms.Label
    Friend WithEvents wLblInstallationLocationTitle As System.Windows.Forms.Label
    Friend WithEvents wLblBrightLocationValue As System.Windows.Forms.Label
    Friend WithEvents wLblBrightLocationTitle As System.Windows.Forms.Label

End Class
End Namespace
