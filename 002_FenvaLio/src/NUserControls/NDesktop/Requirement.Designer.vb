Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Requirement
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
        Me.wGrpSystemRequirements = New System.Windows.Forms.GroupBox()
        Me.wPnlSystemRequirementResolution = New System.Windows.Forms.Panel()
        Me.wLblSystemRequirementResolutionValue = New System.Windows.Forms.Label()
        Me.wLblSystemRequirementResolutionTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemRequirementSupportService = New System.Windows.Forms.Panel()
        Me.wLblSystemRequirementSupportServiceValue = New System.Windows.Forms.Label()
        Me.wLblSystemRequirementSupportServiceTitle = New System.Windows.Forms.Label()
        Me.wBtnSystemRequirementRefresh = New System.Windows.Forms.Button()
        Me.wGrpSystemRequirements.SuspendLayout()
        Me.wPnlSystemRequirementResolution.SuspendLayout()
        Me.wPnlSystemRequirementSupportService.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpSystemRequirements
        '
        Me.wGrpSystemRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemRequirements.Controls.Add(Me.wPnlSystemRequirementResolution)
        Me.wGrpSystemRequirements.Controls.Add(Me.wPnlSystemRequirementSupportService)
        Me.wGrpSystemRequirements.Controls.Add(Me.wBtnSystemRequirementRefresh)
        Me.wGrpSystemRequirements.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemRequirements.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemRequirements.Name = "wGrpSystemRequirements"
        Me.wGrpSystemRequirements.Size = New System.Drawing.Size(450, 60)
        Me.wGrpSystemRequirements.TabIndex = 17
        Me.wGrpSystemRequirements.TabStop = False
        Me.wGrpSystemRequirements.Text = "System requirement"
        '
        'wPnlSystemRequirementResolution
        '
        Me.wPnlSystemRequirementResolution.Controls.Add(Me.wLblSystemRequirementResolutionValue)
        Me.wPnlSystemRequirementResolution.Controls.Add(Me.wLblSystemRequirementResolutionTitle)
        Me.wPnlSystemRequirementResolution.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemRequirementResolution.Location = New System.Drawing.Point(3, 38)
        Me.wPnlSystemRequirementResolution.Name = "wPnlSystemRequirementResolution"
        Me.wPnlSystemRequirementResolution.Size = New System.Drawing.Size(364, 20)
        Me.wPnlSystemRequirementResolution.TabIndex = 4
        '
        'wLblSystemRequirementResolutionValue
        '
        Me.wLblSystemRequirementResolutionValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemRequirementResolutionValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemRequirementResolutionValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemRequirementResolutionValue.Name = "wLblSystemRequirementResolutionValue"
        Me.wLblSystemRequirementResolutionValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemRequirementResolutionValue.TabIndex = 2
        Me.wLblSystemRequirementResolutionValue.Text = "-"
        Me.wLblSystemRequirementResolutionValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblSystemRequirementResolutionTitle
        '
        Me.wLblSystemRequirementResolutionTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemRequirementResolutionTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemRequirementResolutionTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemRequirementResolutionTitle.Name = "wLblSystemRequirementResolutionTitle"
        Me.wLblSystemRequirementResolutionTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemRequirementResolutionTitle.TabIndex = 1
        Me.wLblSystemRequirementResolutionTitle.Text = "Screen 1280x1024:"
        Me.wLblSystemRequirementResolutionTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlSystemRequirementSupportService
        '
        Me.wPnlSystemRequirementSupportService.Controls.Add(Me.wLblSystemRequirementSupportServiceValue)
        Me.wPnlSystemRequirementSupportService.Controls.Add(Me.wLblSystemRequirementSupportServiceTitle)
        Me.wPnlSystemRequirementSupportService.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemRequirementSupportService.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemRequirementSupportService.Name = "wPnlSystemRequirementSupportService"
        Me.wPnlSystemRequirementSupportService.Size = New System.Drawing.Size(364, 20)
        Me.wPnlSystemRequirementSupportService.TabIndex = 0
        '
        'wLblSystemRequirementSupportServiceValue
        '
        Me.wLblSystemRequirementSupportServiceValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemRequirementSupportServiceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemRequirementSupportServiceValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemRequirementSupportServiceValue.Name = "wLblSystemRequirementSupportServiceValue"
        Me.wLblSystemRequirementSupportServiceValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemRequirementSupportServiceValue.TabIndex = 2
        Me.wLblSystemRequirementSupportServiceValue.Text = "-"
        Me.wLblSystemRequirementSupportServiceValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblSystemRequirementSupportServiceTitle
        '
        Me.wLblSystemRequirementSupportServiceTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemRequirementSupportServiceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemRequirementSupportServiceTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemRequirementSupportServiceTitle.Name = "wLblSystemRequirementSupportServiceTitle"
        Me.wLblSystemRequirementSupportServiceTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemRequirementSupportServiceTitle.TabIndex = 1
        Me.wLblSystemRequirementSupportServiceTitle.Text = "Support service:"
        Me.wLblSystemRequirementSupportServiceTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wBtnSystemRequirementRefresh
        '
        Me.wBtnSystemRequirementRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemRequirementRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemRequirementRefresh.Location = New System.Drawing.Point(367, 18)
        Me.wBtnSystemRequirementRefresh.Name = "wBtnSystemRequirementRefresh"
        Me.wBtnSystemRequirementRefresh.Size = New System.Drawing.Size(80, 39)
        Me.wBtnSystemRequirementRefresh.TabIndex = 3
        Me.wBtnSystemRequirementRefresh.Text = "Refresh"
        Me.wBtnSystemRequirementRefresh.UseVisualStyleBackColor = False
        '
        'Requirement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemRequirements)
        Me.Name = "Requirement"
        Me.Size = New System.Drawing.Size(450, 60)
        Me.wGrpSystemRequirements.ResumeLayout(False)
        Me.wPnlSystemRequirementResolution.ResumeLayout(False)
        Me.wPnlSystemRequirementSupportService.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpSystemRequirements As System.Windows.Forms.GroupBox
    Friend WithEvents wPnlSystemRequirementSupportService As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemRequirementSupportServiceValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemRequirementSupportServiceTitle As System.Windows.Forms.Label
    Friend WithEvents wBtnSystemRequirementRefresh As System.Windows.Forms.Button
    Friend WithEvents wPnlSystemRequirementResolution As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemRequirementResolutionValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemRequirementResolutionTitle As System.Windows.Forms.Label

End Class
End Namespace
