Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Download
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wPnlHolder = New System.Windows.Forms.Panel()
        Me.wPnlNavigation = New System.Windows.Forms.Panel()
        Me.wLblHeader = New System.Windows.Forms.Label()
        Me.wBtnDownloadClose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.wPnlNavigation.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.wPnlHolder)
        Me.Panel1.Controls.Add(Me.wPnlNavigation)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(543, 505)
        Me.Panel1.TabIndex = 4
        '
        'wPnlHolder
        '
        Me.wPnlHolder.AutoScroll = True
        Me.wPnlHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wPnlHolder.Location = New System.Drawing.Point(0, 20)
        Me.wPnlHolder.Name = "wPnlHolder"
        Me.wPnlHolder.Size = New System.Drawing.Size(541, 483)
        Me.wPnlHolder.TabIndex = 4
        '
        'wPnlNavigation
        '
        Me.wPnlNavigation.BackColor = System.Drawing.Color.Silver
        Me.wPnlNavigation.Controls.Add(Me.wLblHeader)
        Me.wPnlNavigation.Controls.Add(Me.wBtnDownloadClose)
        Me.wPnlNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlNavigation.Location = New System.Drawing.Point(0, 0)
        Me.wPnlNavigation.Name = "wPnlNavigation"
        Me.wPnlNavigation.Size = New System.Drawing.Size(541, 20)
        Me.wPnlNavigation.TabIndex = 5
        '
        'wLblHeader
        '
        Me.wLblHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblHeader.ForeColor = System.Drawing.Color.Black
        Me.wLblHeader.Location = New System.Drawing.Point(0, 0)
        Me.wLblHeader.Name = "wLblHeader"
        Me.wLblHeader.Size = New System.Drawing.Size(521, 20)
        Me.wLblHeader.TabIndex = 1
        Me.wLblHeader.Text = "Download status"
        Me.wLblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wBtnDownloadClose
        '
        Me.wBtnDownloadClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnDownloadClose.Location = New System.Drawing.Point(521, 0)
        Me.wBtnDownloadClose.Name = "wBtnDownloadClose"
        Me.wBtnDownloadClose.Size = New System.Drawing.Size(20, 20)
        Me.wBtnDownloadClose.TabIndex = 0
        Me.wBtnDownloadClose.Text = "X"
        Me.wBtnDownloadClose.UseVisualStyleBackColor = True
        '
        'Download
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Download"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(549, 511)
        Me.Panel1.ResumeLayout(False)
        Me.wPnlNavigation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wPnlHolder As System.Windows.Forms.Panel
    Friend WithEvents wPnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents wLblHeader As System.Windows.Forms.Label
    Friend WithEvents wBtnDownloadClose As System.Windows.Forms.Button

End Class
End Namespace
