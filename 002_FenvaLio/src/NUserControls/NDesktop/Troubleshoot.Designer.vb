Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Troubleshoot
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
        Me.wGrpSystemTroubleshoot = New System.Windows.Forms.GroupBox()
        Me.wPnlSystemTroubleshootWindowsUpdate = New System.Windows.Forms.Panel()
        Me.wBtnSystemTroubleshootWindowsUpdate = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wBtnSystemTroubleshootOdbc = New System.Windows.Forms.Button()
        Me.wPnlSystemTroubleshootRegistryPermissions = New System.Windows.Forms.Panel()
        Me.wBtnSystemTroubleshootRegistryPermissionsTask = New System.Windows.Forms.Button()
        Me.wBtnSystemTroubleshootRegistryPermissions = New System.Windows.Forms.Button()
        Me.wGrpSystemTroubleshoot.SuspendLayout()
        Me.wPnlSystemTroubleshootWindowsUpdate.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wPnlSystemTroubleshootRegistryPermissions.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpSystemTroubleshoot
        '
        Me.wGrpSystemTroubleshoot.Controls.Add(Me.wPnlSystemTroubleshootWindowsUpdate)
        Me.wGrpSystemTroubleshoot.Controls.Add(Me.Panel1)
        Me.wGrpSystemTroubleshoot.Controls.Add(Me.wPnlSystemTroubleshootRegistryPermissions)
        Me.wGrpSystemTroubleshoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemTroubleshoot.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemTroubleshoot.Name = "wGrpSystemTroubleshoot"
        Me.wGrpSystemTroubleshoot.Size = New System.Drawing.Size(450, 125)
        Me.wGrpSystemTroubleshoot.TabIndex = 15
        Me.wGrpSystemTroubleshoot.TabStop = False
        Me.wGrpSystemTroubleshoot.Text = "System troubleshoot"
        '
        'wPnlSystemTroubleshootWindowsUpdate
        '
        Me.wPnlSystemTroubleshootWindowsUpdate.Controls.Add(Me.wBtnSystemTroubleshootWindowsUpdate)
        Me.wPnlSystemTroubleshootWindowsUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemTroubleshootWindowsUpdate.Location = New System.Drawing.Point(3, 88)
        Me.wPnlSystemTroubleshootWindowsUpdate.Name = "wPnlSystemTroubleshootWindowsUpdate"
        Me.wPnlSystemTroubleshootWindowsUpdate.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlSystemTroubleshootWindowsUpdate.Size = New System.Drawing.Size(444, 35)
        Me.wPnlSystemTroubleshootWindowsUpdate.TabIndex = 11
        '
        'wBtnSystemTroubleshootWindowsUpdate
        '
        Me.wBtnSystemTroubleshootWindowsUpdate.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemTroubleshootWindowsUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemTroubleshootWindowsUpdate.Location = New System.Drawing.Point(5, 5)
        Me.wBtnSystemTroubleshootWindowsUpdate.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnSystemTroubleshootWindowsUpdate.Name = "wBtnSystemTroubleshootWindowsUpdate"
        Me.wBtnSystemTroubleshootWindowsUpdate.Size = New System.Drawing.Size(434, 25)
        Me.wBtnSystemTroubleshootWindowsUpdate.TabIndex = 6
        Me.wBtnSystemTroubleshootWindowsUpdate.Text = "Windows Update starten"
        Me.wBtnSystemTroubleshootWindowsUpdate.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnSystemTroubleshootOdbc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(444, 35)
        Me.Panel1.TabIndex = 10
        '
        'wBtnSystemTroubleshootOdbc
        '
        Me.wBtnSystemTroubleshootOdbc.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemTroubleshootOdbc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnSystemTroubleshootOdbc.Location = New System.Drawing.Point(5, 5)
        Me.wBtnSystemTroubleshootOdbc.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnSystemTroubleshootOdbc.Name = "wBtnSystemTroubleshootOdbc"
        Me.wBtnSystemTroubleshootOdbc.Size = New System.Drawing.Size(434, 25)
        Me.wBtnSystemTroubleshootOdbc.TabIndex = 5
        Me.wBtnSystemTroubleshootOdbc.Text = "ODBC Manager openen"
        Me.wBtnSystemTroubleshootOdbc.UseVisualStyleBackColor = False
        '
        'wPnlSystemTroubleshootRegistryPermissions
        '
        Me.wPnlSystemTroubleshootRegistryPermissions.Controls.Add(Me.wBtnSystemTroubleshootRegistryPermissionsTask)
        Me.wPnlSystemTroubleshootRegistryPermissions.Controls.Add(Me.wBtnSystemTroubleshootRegistryPermissions)
        Me.wPnlSystemTroubleshootRegistryPermissions.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemTroubleshootRegistryPermissions.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemTroubleshootRegistryPermissions.Name = "wPnlSystemTroubleshootRegistryPermissions"
        Me.wPnlSystemTroubleshootRegistryPermissions.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlSystemTroubleshootRegistryPermissions.Size = New System.Drawing.Size(444, 35)
        Me.wPnlSystemTroubleshootRegistryPermissions.TabIndex = 9
        '
        'wBtnSystemTroubleshootRegistryPermissionsTask
        '
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Location = New System.Drawing.Point(300, 5)
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Name = "wBtnSystemTroubleshootRegistryPermissionsTask"
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Size = New System.Drawing.Size(139, 25)
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.TabIndex = 5
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.Text = "(Installeer taak)"
        Me.wBtnSystemTroubleshootRegistryPermissionsTask.UseVisualStyleBackColor = False
        '
        'wBtnSystemTroubleshootRegistryPermissions
        '
        Me.wBtnSystemTroubleshootRegistryPermissions.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemTroubleshootRegistryPermissions.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnSystemTroubleshootRegistryPermissions.Location = New System.Drawing.Point(5, 5)
        Me.wBtnSystemTroubleshootRegistryPermissions.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnSystemTroubleshootRegistryPermissions.Name = "wBtnSystemTroubleshootRegistryPermissions"
        Me.wBtnSystemTroubleshootRegistryPermissions.Size = New System.Drawing.Size(295, 25)
        Me.wBtnSystemTroubleshootRegistryPermissions.TabIndex = 4
        Me.wBtnSystemTroubleshootRegistryPermissions.Text = "Register rechten zetten"
        Me.wBtnSystemTroubleshootRegistryPermissions.UseVisualStyleBackColor = False
        '
        'Troubleshoot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemTroubleshoot)
        Me.Name = "Troubleshoot"
        Me.Size = New System.Drawing.Size(450, 125)
        Me.wGrpSystemTroubleshoot.ResumeLayout(False)
        Me.wPnlSystemTroubleshootWindowsUpdate.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.wPnlSystemTroubleshootRegistryPermissions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpSystemTroubleshoot As GroupBox
    Friend WithEvents wPnlSystemTroubleshootRegistryPermissions As Panel
    Friend WithEvents wBtnSystemTroubleshootRegistryPermissions As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents wBtnSystemTroubleshootOdbc As Button
    Friend WithEvents wPnlSystemTroubleshootWindowsUpdate As Panel
    Friend WithEvents wBtnSystemTroubleshootWindowsUpdate As Button
    Friend WithEvents wBtnSystemTroubleshootRegistryPermissionsTask As Button
End Class
End Namespace
