<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Password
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
        Me.wTxtPassword = New System.Windows.Forms.TextBox
        Me.wLblPassword = New System.Windows.Forms.Label
        Me.wBtnContinue = New System.Windows.Forms.Button
        Me.SuspendLayout()
        'wTxtPassword
        Me.wTxtPassword.Location = New System.Drawing.Point(15, 25)
        Me.wTxtPassword.Name = "wTxtPassword"
        Me.wTxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtPassword.Size = New System.Drawing.Size(132, 20)
        Me.wTxtPassword.TabIndex = 0
        'wLblPassword
        Me.wLblPassword.AutoSize = True
        Me.wLblPassword.Location = New System.Drawing.Point(12, 9)
        Me.wLblPassword.Name = "wLblPassword"
        Me.wLblPassword.Size = New System.Drawing.Size(135, 13)
        Me.wLblPassword.TabIndex = 1
        Me.wLblPassword.Text = "Please enter the password:"
        'wBtnContinue
        Me.wBtnContinue.Location = New System.Drawing.Point(15, 48)
        Me.wBtnContinue.Name = "wBtnContinue"
        Me.wBtnContinue.Size = New System.Drawing.Size(132, 23)
        Me.wBtnContinue.TabIndex = 2
        Me.wBtnContinue.Text = "Continue"
        Me.wBtnContinue.UseVisualStyleBackColor = True
        'Password
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(160, 83)
        Me.Controls.Add(Me.wBtnContinue)
        Me.Controls.Add(Me.wLblPassword)
        Me.Controls.Add(Me.wTxtPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Password"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wTxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents wLblPassword As System.Windows.Forms.Label
    Friend WithEvents wBtnContinue As System.Windows.Forms.Button
End Class
