Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Information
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
        Me.wBtnSystemInfoRefresh = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoOsTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoOsValue = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoBitTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoBitValue = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoProcessorTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoProcessorValue = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoPhysicalMemoryTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoPhysicalMemoryValue = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoDiskspaceTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoDiskspaceValue = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoUpdatesTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoUpdatesValue = New System.Windows.Forms.Label()
        Me.wPnlSystemInfoNetFramework = New System.Windows.Forms.Panel()
        Me.wLblSystemInfoNetFrameworkTitle = New System.Windows.Forms.Label()
        Me.wLblSystemInfoNetFrameworkValue = New System.Windows.Forms.Label()
        Me.wGrpSystemInfo = New System.Windows.Forms.GroupBox()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.wPnlSystemInfoNetFramework.SuspendLayout()
        Me.wGrpSystemInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'wBtnSystemInfoRefresh
        '
        Me.wBtnSystemInfoRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemInfoRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemInfoRefresh.Location = New System.Drawing.Point(367, 18)
        Me.wBtnSystemInfoRefresh.Name = "wBtnSystemInfoRefresh"
        Me.wBtnSystemInfoRefresh.Size = New System.Drawing.Size(80, 139)
        Me.wBtnSystemInfoRefresh.TabIndex = 1
        Me.wBtnSystemInfoRefresh.Text = "Refresh"
        Me.wBtnSystemInfoRefresh.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.wLblSystemInfoOsValue)
        Me.Panel4.Controls.Add(Me.wLblSystemInfoOsTitle)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 18)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(364, 20)
        Me.Panel4.TabIndex = 17
        '
        'wLblSystemInfoOsTitle
        '
        Me.wLblSystemInfoOsTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoOsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoOsTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoOsTitle.Name = "wLblSystemInfoOsTitle"
        Me.wLblSystemInfoOsTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoOsTitle.TabIndex = 1
        Me.wLblSystemInfoOsTitle.Text = "OS:"
        '
        'wLblSystemInfoOsValue
        '
        Me.wLblSystemInfoOsValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoOsValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoOsValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoOsValue.Name = "wLblSystemInfoOsValue"
        Me.wLblSystemInfoOsValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoOsValue.TabIndex = 2
        Me.wLblSystemInfoOsValue.Text = "-"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.wLblSystemInfoBitValue)
        Me.Panel5.Controls.Add(Me.wLblSystemInfoBitTitle)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 38)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(364, 20)
        Me.Panel5.TabIndex = 18
        '
        'wLblSystemInfoBitTitle
        '
        Me.wLblSystemInfoBitTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoBitTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoBitTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoBitTitle.Name = "wLblSystemInfoBitTitle"
        Me.wLblSystemInfoBitTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoBitTitle.TabIndex = 4
        Me.wLblSystemInfoBitTitle.Text = "Bit:"
        '
        'wLblSystemInfoBitValue
        '
        Me.wLblSystemInfoBitValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoBitValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoBitValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoBitValue.Name = "wLblSystemInfoBitValue"
        Me.wLblSystemInfoBitValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoBitValue.TabIndex = 5
        Me.wLblSystemInfoBitValue.Text = "-"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.wLblSystemInfoProcessorValue)
        Me.Panel6.Controls.Add(Me.wLblSystemInfoProcessorTitle)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 58)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(364, 20)
        Me.Panel6.TabIndex = 19
        '
        'wLblSystemInfoProcessorTitle
        '
        Me.wLblSystemInfoProcessorTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoProcessorTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoProcessorTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoProcessorTitle.Name = "wLblSystemInfoProcessorTitle"
        Me.wLblSystemInfoProcessorTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoProcessorTitle.TabIndex = 8
        Me.wLblSystemInfoProcessorTitle.Text = "Processor:"
        '
        'wLblSystemInfoProcessorValue
        '
        Me.wLblSystemInfoProcessorValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoProcessorValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoProcessorValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoProcessorValue.Name = "wLblSystemInfoProcessorValue"
        Me.wLblSystemInfoProcessorValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoProcessorValue.TabIndex = 9
        Me.wLblSystemInfoProcessorValue.Text = "-"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.wLblSystemInfoPhysicalMemoryValue)
        Me.Panel7.Controls.Add(Me.wLblSystemInfoPhysicalMemoryTitle)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 78)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(364, 20)
        Me.Panel7.TabIndex = 20
        '
        'wLblSystemInfoPhysicalMemoryTitle
        '
        Me.wLblSystemInfoPhysicalMemoryTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoPhysicalMemoryTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoPhysicalMemoryTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoPhysicalMemoryTitle.Name = "wLblSystemInfoPhysicalMemoryTitle"
        Me.wLblSystemInfoPhysicalMemoryTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoPhysicalMemoryTitle.TabIndex = 10
        Me.wLblSystemInfoPhysicalMemoryTitle.Text = "Memory (MB):"
        '
        'wLblSystemInfoPhysicalMemoryValue
        '
        Me.wLblSystemInfoPhysicalMemoryValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoPhysicalMemoryValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoPhysicalMemoryValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoPhysicalMemoryValue.Name = "wLblSystemInfoPhysicalMemoryValue"
        Me.wLblSystemInfoPhysicalMemoryValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoPhysicalMemoryValue.TabIndex = 11
        Me.wLblSystemInfoPhysicalMemoryValue.Text = "-"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.wLblSystemInfoDiskspaceValue)
        Me.Panel8.Controls.Add(Me.wLblSystemInfoDiskspaceTitle)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 98)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(364, 20)
        Me.Panel8.TabIndex = 21
        '
        'wLblSystemInfoDiskspaceTitle
        '
        Me.wLblSystemInfoDiskspaceTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoDiskspaceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoDiskspaceTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoDiskspaceTitle.Name = "wLblSystemInfoDiskspaceTitle"
        Me.wLblSystemInfoDiskspaceTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoDiskspaceTitle.TabIndex = 12
        Me.wLblSystemInfoDiskspaceTitle.Text = "Diskspace (MB):"
        '
        'wLblSystemInfoDiskspaceValue
        '
        Me.wLblSystemInfoDiskspaceValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoDiskspaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoDiskspaceValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoDiskspaceValue.Name = "wLblSystemInfoDiskspaceValue"
        Me.wLblSystemInfoDiskspaceValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoDiskspaceValue.TabIndex = 13
        Me.wLblSystemInfoDiskspaceValue.Text = "-"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.wLblSystemInfoUpdatesValue)
        Me.Panel9.Controls.Add(Me.wLblSystemInfoUpdatesTitle)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(3, 118)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(364, 20)
        Me.Panel9.TabIndex = 22
        '
        'wLblSystemInfoUpdatesTitle
        '
        Me.wLblSystemInfoUpdatesTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoUpdatesTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoUpdatesTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoUpdatesTitle.Name = "wLblSystemInfoUpdatesTitle"
        Me.wLblSystemInfoUpdatesTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoUpdatesTitle.TabIndex = 16
        Me.wLblSystemInfoUpdatesTitle.Text = "Updates:"
        '
        'wLblSystemInfoUpdatesValue
        '
        Me.wLblSystemInfoUpdatesValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoUpdatesValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoUpdatesValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoUpdatesValue.Name = "wLblSystemInfoUpdatesValue"
        Me.wLblSystemInfoUpdatesValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoUpdatesValue.TabIndex = 17
        Me.wLblSystemInfoUpdatesValue.Text = "-"
        '
        'wPnlSystemInfoNetFramework
        '
        Me.wPnlSystemInfoNetFramework.Controls.Add(Me.wLblSystemInfoNetFrameworkValue)
        Me.wPnlSystemInfoNetFramework.Controls.Add(Me.wLblSystemInfoNetFrameworkTitle)
        Me.wPnlSystemInfoNetFramework.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemInfoNetFramework.Location = New System.Drawing.Point(3, 138)
        Me.wPnlSystemInfoNetFramework.Name = "wPnlSystemInfoNetFramework"
        Me.wPnlSystemInfoNetFramework.Size = New System.Drawing.Size(364, 20)
        Me.wPnlSystemInfoNetFramework.TabIndex = 23
        '
        'wLblSystemInfoNetFrameworkTitle
        '
        Me.wLblSystemInfoNetFrameworkTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemInfoNetFrameworkTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoNetFrameworkTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemInfoNetFrameworkTitle.Name = "wLblSystemInfoNetFrameworkTitle"
        Me.wLblSystemInfoNetFrameworkTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemInfoNetFrameworkTitle.TabIndex = 16
        Me.wLblSystemInfoNetFrameworkTitle.Text = ".NET Framework:"
        '
        'wLblSystemInfoNetFrameworkValue
        '
        Me.wLblSystemInfoNetFrameworkValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemInfoNetFrameworkValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemInfoNetFrameworkValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemInfoNetFrameworkValue.Name = "wLblSystemInfoNetFrameworkValue"
        Me.wLblSystemInfoNetFrameworkValue.Size = New System.Drawing.Size(244, 20)
        Me.wLblSystemInfoNetFrameworkValue.TabIndex = 17
        Me.wLblSystemInfoNetFrameworkValue.Text = "-"
        '
        'wGrpSystemInfo
        '
        Me.wGrpSystemInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemInfo.Controls.Add(Me.wPnlSystemInfoNetFramework)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel9)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel8)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel7)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel6)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel5)
        Me.wGrpSystemInfo.Controls.Add(Me.Panel4)
        Me.wGrpSystemInfo.Controls.Add(Me.wBtnSystemInfoRefresh)
        Me.wGrpSystemInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemInfo.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemInfo.Name = "wGrpSystemInfo"
        Me.wGrpSystemInfo.Size = New System.Drawing.Size(450, 160)
        Me.wGrpSystemInfo.TabIndex = 10
        Me.wGrpSystemInfo.TabStop = False
        Me.wGrpSystemInfo.Text = "System info"
        '
        'Information
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemInfo)
        Me.Name = "Information"
        Me.Size = New System.Drawing.Size(450, 160)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.wPnlSystemInfoNetFramework.ResumeLayout(False)
        Me.wGrpSystemInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wBtnSystemInfoRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoOsValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoOsTitle As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoBitValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoBitTitle As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoProcessorValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoProcessorTitle As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoPhysicalMemoryValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoPhysicalMemoryTitle As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoDiskspaceValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoDiskspaceTitle As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoUpdatesValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoUpdatesTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlSystemInfoNetFramework As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemInfoNetFrameworkValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemInfoNetFrameworkTitle As System.Windows.Forms.Label
    Friend WithEvents wGrpSystemInfo As System.Windows.Forms.GroupBox

End Class
End Namespace
