Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Firewall
    Inherits BaseControl

    'BaseControl overrides dispose to clean up the component list.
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

    'Required by the BaseControl Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents wTxtSystemPortNameValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblSystemPortNamePrefix As System.Windows.Forms.Label
    Friend WithEvents wLblSystemPortNameTitle As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents wTxtSystemPortNumberValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblSystemPortNumberTitle As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents wBtnSystemPortOpen As System.Windows.Forms.Button
    Friend WithEvents wBtnSystemPortCheck As System.Windows.Forms.Button
    Friend WithEvents wGrpSystemPort As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the BaseControl Designer
    'It can be modified using the BaseControl Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.wTxtSystemPortNameValue = New System.Windows.Forms.TextBox()
        Me.wLblSystemPortNamePrefix = New System.Windows.Forms.Label()
        Me.wLblSystemPortNameTitle = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.wTxtSystemPortNumberValue = New System.Windows.Forms.TextBox()
        Me.wLblSystemPortNumberTitle = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.wBtnSystemPortOpen = New System.Windows.Forms.Button()
        Me.wBtnSystemPortCheck = New System.Windows.Forms.Button()
        Me.wGrpSystemPort = New System.Windows.Forms.GroupBox()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.wGrpSystemPort.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.wTxtSystemPortNameValue)
        Me.Panel10.Controls.Add(Me.wLblSystemPortNamePrefix)
        Me.Panel10.Controls.Add(Me.wLblSystemPortNameTitle)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(3, 18)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(444, 23)
        Me.Panel10.TabIndex = 42
        '
        'wTxtSystemPortNameValue
        '
        Me.wTxtSystemPortNameValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtSystemPortNameValue.Location = New System.Drawing.Point(186, 0)
        Me.wTxtSystemPortNameValue.Name = "wTxtSystemPortNameValue"
        Me.wTxtSystemPortNameValue.Size = New System.Drawing.Size(258, 22)
        Me.wTxtSystemPortNameValue.TabIndex = 42
        '
        'wLblSystemPortNamePrefix
        '
        Me.wLblSystemPortNamePrefix.AutoSize = True
        Me.wLblSystemPortNamePrefix.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemPortNamePrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemPortNamePrefix.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemPortNamePrefix.Name = "wLblSystemPortNamePrefix"
        Me.wLblSystemPortNamePrefix.Size = New System.Drawing.Size(66, 16)
        Me.wLblSystemPortNamePrefix.TabIndex = 41
        Me.wLblSystemPortNamePrefix.Text = "BRIGHT -"
        '
        'wLblSystemPortNameTitle
        '
        Me.wLblSystemPortNameTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemPortNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemPortNameTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemPortNameTitle.Name = "wLblSystemPortNameTitle"
        Me.wLblSystemPortNameTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemPortNameTitle.TabIndex = 36
        Me.wLblSystemPortNameTitle.Text = "Name:"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.wTxtSystemPortNumberValue)
        Me.Panel11.Controls.Add(Me.wLblSystemPortNumberTitle)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(3, 41)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(444, 23)
        Me.Panel11.TabIndex = 43
        '
        'wTxtSystemPortNumberValue
        '
        Me.wTxtSystemPortNumberValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtSystemPortNumberValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtSystemPortNumberValue.Name = "wTxtSystemPortNumberValue"
        Me.wTxtSystemPortNumberValue.Size = New System.Drawing.Size(324, 22)
        Me.wTxtSystemPortNumberValue.TabIndex = 43
        '
        'wLblSystemPortNumberTitle
        '
        Me.wLblSystemPortNumberTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemPortNumberTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemPortNumberTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemPortNumberTitle.Name = "wLblSystemPortNumberTitle"
        Me.wLblSystemPortNumberTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblSystemPortNumberTitle.TabIndex = 42
        Me.wLblSystemPortNumberTitle.Text = "Number:"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.wBtnSystemPortOpen)
        Me.Panel12.Controls.Add(Me.wBtnSystemPortCheck)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(3, 64)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel12.Size = New System.Drawing.Size(444, 30)
        Me.Panel12.TabIndex = 44
        '
        'wBtnSystemPortOpen
        '
        Me.wBtnSystemPortOpen.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemPortOpen.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemPortOpen.Location = New System.Drawing.Point(242, 2)
        Me.wBtnSystemPortOpen.Name = "wBtnSystemPortOpen"
        Me.wBtnSystemPortOpen.Size = New System.Drawing.Size(200, 26)
        Me.wBtnSystemPortOpen.TabIndex = 15
        Me.wBtnSystemPortOpen.Text = "Open"
        Me.wBtnSystemPortOpen.UseVisualStyleBackColor = False
        '
        'wBtnSystemPortCheck
        '
        Me.wBtnSystemPortCheck.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemPortCheck.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnSystemPortCheck.Location = New System.Drawing.Point(2, 2)
        Me.wBtnSystemPortCheck.Name = "wBtnSystemPortCheck"
        Me.wBtnSystemPortCheck.Size = New System.Drawing.Size(200, 26)
        Me.wBtnSystemPortCheck.TabIndex = 14
        Me.wBtnSystemPortCheck.Text = "Check"
        Me.wBtnSystemPortCheck.UseVisualStyleBackColor = False
        '
        'wGrpSystemPort
        '
        Me.wGrpSystemPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemPort.Controls.Add(Me.Panel12)
        Me.wGrpSystemPort.Controls.Add(Me.Panel11)
        Me.wGrpSystemPort.Controls.Add(Me.Panel10)
        Me.wGrpSystemPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemPort.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemPort.Name = "wGrpSystemPort"
        Me.wGrpSystemPort.Size = New System.Drawing.Size(450, 95)
        Me.wGrpSystemPort.TabIndex = 19
        Me.wGrpSystemPort.TabStop = False
        Me.wGrpSystemPort.Text = "System port (Windows Firewall)"
        '
        'Firewall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemPort)
        Me.Name = "Firewall"
        Me.Size = New System.Drawing.Size(450, 95)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.wGrpSystemPort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
