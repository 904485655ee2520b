Option Strict On
Option Explicit On

Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cleanup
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
        Me.wGrpCleanup = New System.Windows.Forms.GroupBox()
        Me.wBtnCleanupFont = New System.Windows.Forms.Button()
        Me.wBtnCleanupUpdate = New System.Windows.Forms.Button()
        Me.wBtnCleanupDownload = New System.Windows.Forms.Button()
        Me.wBtnCleanupSupport = New System.Windows.Forms.Button()
        Me.wLblCleanup = New System.Windows.Forms.Label()
        Me.wGrpCleanup.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpCleanup
        '
        Me.wGrpCleanup.Controls.Add(Me.wBtnCleanupFont)
        Me.wGrpCleanup.Controls.Add(Me.wBtnCleanupUpdate)
        Me.wGrpCleanup.Controls.Add(Me.wBtnCleanupDownload)
        Me.wGrpCleanup.Controls.Add(Me.wBtnCleanupSupport)
        Me.wGrpCleanup.Controls.Add(Me.wLblCleanup)
        Me.wGrpCleanup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpCleanup.Location = New System.Drawing.Point(0, 0)
        Me.wGrpCleanup.Name = "wGrpCleanup"
        Me.wGrpCleanup.Size = New System.Drawing.Size(461, 162)
        Me.wGrpCleanup.TabIndex = 0
        Me.wGrpCleanup.TabStop = False
        Me.wGrpCleanup.Text = "Cleanup"
        '
        'wBtnCleanupFont
        '
        Me.wBtnCleanupFont.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnCleanupFont.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnCleanupFont.Image = My.Resources.Resources.IconCleanup
        Me.wBtnCleanupFont.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.wBtnCleanupFont.Location = New System.Drawing.Point(3, 133)
        Me.wBtnCleanupFont.Name = "wBtnCleanupFont"
        Me.wBtnCleanupFont.Size = New System.Drawing.Size(455, 30)
        Me.wBtnCleanupFont.TabIndex = 8
        Me.wBtnCleanupFont.Text = "BRIGHT-Font(s)"
        Me.wBtnCleanupFont.UseVisualStyleBackColor = False
        '
        'wBtnCleanupUpdate
        '
        Me.wBtnCleanupUpdate.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnCleanupUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnCleanupUpdate.Image = My.Resources.Resources.IconCleanup
        Me.wBtnCleanupUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.wBtnCleanupUpdate.Location = New System.Drawing.Point(3, 103)
        Me.wBtnCleanupUpdate.Name = "wBtnCleanupUpdate"
        Me.wBtnCleanupUpdate.Size = New System.Drawing.Size(455, 30)
        Me.wBtnCleanupUpdate.TabIndex = 7
        Me.wBtnCleanupUpdate.Text = "BRIGHT-Update"
        Me.wBtnCleanupUpdate.UseVisualStyleBackColor = False
        '
        'wBtnCleanupDownload
        '
        Me.wBtnCleanupDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnCleanupDownload.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnCleanupDownload.Image = My.Resources.Resources.IconCleanup
        Me.wBtnCleanupDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.wBtnCleanupDownload.Location = New System.Drawing.Point(3, 73)
        Me.wBtnCleanupDownload.Name = "wBtnCleanupDownload"
        Me.wBtnCleanupDownload.Size = New System.Drawing.Size(455, 30)
        Me.wBtnCleanupDownload.TabIndex = 6
        Me.wBtnCleanupDownload.Text = "BRIGHT-Download(s)"
        Me.wBtnCleanupDownload.UseVisualStyleBackColor = False
        '
        'wBtnCleanupSupport
        '
        Me.wBtnCleanupSupport.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnCleanupSupport.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnCleanupSupport.Image = My.Resources.Resources.IconCleanup
        Me.wBtnCleanupSupport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.wBtnCleanupSupport.Location = New System.Drawing.Point(3, 43)
        Me.wBtnCleanupSupport.Name = "wBtnCleanupSupport"
        Me.wBtnCleanupSupport.Size = New System.Drawing.Size(455, 30)
        Me.wBtnCleanupSupport.TabIndex = 5
        Me.wBtnCleanupSupport.Text = "BRIGHT-Support"
        Me.wBtnCleanupSupport.UseVisualStyleBackColor = False
        '
        'wLblCleanup
        '
        Me.wLblCleanup.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblCleanup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wLblCleanup.Location = New System.Drawing.Point(3, 18)
        Me.wLblCleanup.Name = "wLblCleanup"
        Me.wLblCleanup.Size = New System.Drawing.Size(455, 25)
        Me.wLblCleanup.TabIndex = 9
        Me.wLblCleanup.Text = "-"
        Me.wLblCleanup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cleanup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpCleanup)
        Me.Name = "Cleanup"
        Me.Size = New System.Drawing.Size(461, 162)
        Me.wGrpCleanup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpCleanup As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnCleanupFont As System.Windows.Forms.Button
    Friend WithEvents wBtnCleanupUpdate As System.Windows.Forms.Button
    Friend WithEvents wBtnCleanupDownload As System.Windows.Forms.Button
    Friend WithEvents wBtnCleanupSupport As System.Windows.Forms.Button
    Friend WithEvents wLblCleanup As System.Windows.Forms.Label

End Class
End Namespace
