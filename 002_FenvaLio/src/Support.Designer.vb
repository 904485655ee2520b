<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Support
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Support))
      Me.wPnlHeader = New System.Windows.Forms.Panel()
      Me.wBtnHeaderAdmin = New System.Windows.Forms.Button()
      Me.wPnlHeaderWhiteSpace = New System.Windows.Forms.Panel()
      Me.wPbxHeaderLogo = New System.Windows.Forms.PictureBox()
      Me.wTbcDefault = New System.Windows.Forms.TabControl()
      Me.wPnlDownload = New System.Windows.Forms.Panel()
      Me.wPnlVersion = New System.Windows.Forms.Panel()
      Me.wLblVersionValue = New System.Windows.Forms.Label()
      Me.wLbnVersionUpdate = New System.Windows.Forms.LinkLabel()
      Me.wPnlHeader.SuspendLayout()
      CType(Me.wPbxHeaderLogo, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.wPnlVersion.SuspendLayout()
      Me.SuspendLayout()
      '
      'wPnlHeader
      '
      Me.wPnlHeader.Controls.Add(Me.wBtnHeaderAdmin)
      Me.wPnlHeader.Controls.Add(Me.wPnlHeaderWhiteSpace)
      Me.wPnlHeader.Controls.Add(Me.wPbxHeaderLogo)
      Me.wPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
      Me.wPnlHeader.Location = New System.Drawing.Point(5, 5)
      Me.wPnlHeader.Name = "wPnlHeader"
      Me.wPnlHeader.Size = New System.Drawing.Size(374, 55)
      Me.wPnlHeader.TabIndex = 4
      '
      'wBtnHeaderAdmin
      '
      Me.wBtnHeaderAdmin.BackColor = System.Drawing.Color.Gainsboro
      Me.wBtnHeaderAdmin.Dock = System.Windows.Forms.DockStyle.Right
      Me.wBtnHeaderAdmin.Image = CType(resources.GetObject("wBtnHeaderAdmin.Image"), System.Drawing.Image)
      Me.wBtnHeaderAdmin.ImageAlign = System.Drawing.ContentAlignment.TopCenter
      Me.wBtnHeaderAdmin.Location = New System.Drawing.Point(17, 0)
      Me.wBtnHeaderAdmin.Margin = New System.Windows.Forms.Padding(0)
      Me.wBtnHeaderAdmin.Name = "wBtnHeaderAdmin"
      Me.wBtnHeaderAdmin.Size = New System.Drawing.Size(117, 55)
      Me.wBtnHeaderAdmin.TabIndex = 3
      Me.wBtnHeaderAdmin.Text = "Administrator mode"
      Me.wBtnHeaderAdmin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.wBtnHeaderAdmin.UseVisualStyleBackColor = False
      '
      'wPnlHeaderWhiteSpace
      '
      Me.wPnlHeaderWhiteSpace.Dock = System.Windows.Forms.DockStyle.Right
      Me.wPnlHeaderWhiteSpace.Location = New System.Drawing.Point(134, 0)
      Me.wPnlHeaderWhiteSpace.Name = "wPnlHeaderWhiteSpace"
      Me.wPnlHeaderWhiteSpace.Size = New System.Drawing.Size(10, 55)
      Me.wPnlHeaderWhiteSpace.TabIndex = 5
      '
      'wPbxHeaderLogo
      '
      Me.wPbxHeaderLogo.BackColor = System.Drawing.Color.Transparent
      Me.wPbxHeaderLogo.Dock = System.Windows.Forms.DockStyle.Right
      Me.wPbxHeaderLogo.Image = CType(resources.GetObject("wPbxHeaderLogo.Image"), System.Drawing.Image)
      Me.wPbxHeaderLogo.Location = New System.Drawing.Point(144, 0)
      Me.wPbxHeaderLogo.Name = "wPbxHeaderLogo"
      Me.wPbxHeaderLogo.Size = New System.Drawing.Size(230, 55)
      Me.wPbxHeaderLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.wPbxHeaderLogo.TabIndex = 4
      Me.wPbxHeaderLogo.TabStop = False
      Me.wPbxHeaderLogo.Text = "Image1"
      '
      'wTbcDefault
      '
      Me.wTbcDefault.Dock = System.Windows.Forms.DockStyle.Fill
      Me.wTbcDefault.Location = New System.Drawing.Point(5, 60)
      Me.wTbcDefault.Name = "wTbcDefault"
      Me.wTbcDefault.SelectedIndex = 0
      Me.wTbcDefault.Size = New System.Drawing.Size(374, 124)
      Me.wTbcDefault.TabIndex = 1
      '
      'wPnlDownload
      '
      Me.wPnlDownload.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.wPnlDownload.Location = New System.Drawing.Point(5, 184)
      Me.wPnlDownload.Name = "wPnlDownload"
      Me.wPnlDownload.Size = New System.Drawing.Size(374, 150)
      Me.wPnlDownload.TabIndex = 5
      Me.wPnlDownload.Visible = False
      '
      'wPnlVersion
      '
      Me.wPnlVersion.Controls.Add(Me.wLblVersionValue)
      Me.wPnlVersion.Controls.Add(Me.wLbnVersionUpdate)
      Me.wPnlVersion.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.wPnlVersion.Location = New System.Drawing.Point(5, 334)
      Me.wPnlVersion.Name = "wPnlVersion"
      Me.wPnlVersion.Size = New System.Drawing.Size(374, 15)
      Me.wPnlVersion.TabIndex = 6
      '
      'wLblVersionValue
      '
      Me.wLblVersionValue.Dock = System.Windows.Forms.DockStyle.Fill
      Me.wLblVersionValue.Location = New System.Drawing.Point(0, 0)
      Me.wLblVersionValue.Name = "wLblVersionValue"
      Me.wLblVersionValue.Size = New System.Drawing.Size(326, 15)
      Me.wLblVersionValue.TabIndex = 4
      Me.wLblVersionValue.Text = "vx.x.x"
      Me.wLblVersionValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'wLbnVersionUpdate
      '
      Me.wLbnVersionUpdate.AutoSize = True
      Me.wLbnVersionUpdate.Dock = System.Windows.Forms.DockStyle.Right
      Me.wLbnVersionUpdate.Location = New System.Drawing.Point(326, 0)
      Me.wLbnVersionUpdate.Name = "wLbnVersionUpdate"
      Me.wLbnVersionUpdate.Size = New System.Drawing.Size(48, 13)
      Me.wLbnVersionUpdate.TabIndex = 5
      Me.wLbnVersionUpdate.TabStop = True
      Me.wLbnVersionUpdate.Text = "(Update)"
      Me.wLbnVersionUpdate.Visible = False
      '
      'Support
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.AutoScroll = True
      Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      Me.ClientSize = New System.Drawing.Size(384, 354)
      Me.Controls.Add(Me.wTbcDefault)
      Me.Controls.Add(Me.wPnlDownload)
      Me.Controls.Add(Me.wPnlHeader)
      Me.Controls.Add(Me.wPnlVersion)
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "Support"
      Me.Padding = New System.Windows.Forms.Padding(5)
      Me.Text = "BRIGHT-Support"
      Me.wPnlHeader.ResumeLayout(False)
      CType(Me.wPbxHeaderLogo, System.ComponentModel.ISupportInitialize).EndInit()
      Me.wPnlVersion.ResumeLayout(False)
      Me.wPnlVersion.PerformLayout()
      Me.ResumeLayout(False)

    End Sub
  Friend WithEvents wPnlHeader As Panel
  Friend WithEvents wBtnHeaderAdmin As Button
  Friend WithEvents wPnlHeaderWhiteSpace As Panel
  Friend WithEvents wPbxHeaderLogo As PictureBox
  Friend WithEvents wTbcDefault As TabControl
  Friend WithEvents wPnlDownload As Panel
  Friend WithEvents wPnlVersion As Panel
  Friend WithEvents wLblVersionValue As Label
  Friend WithEvents wLbnVersionUpdate As LinkLabel
End Class
