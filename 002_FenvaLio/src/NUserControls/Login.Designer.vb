Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Me.wLblLoginTitle = New System.Windows.Forms.Label()
        Me.wTxtLoginPassword = New System.Windows.Forms.TextBox()
        Me.wBtnLoginExecute = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'wLblLoginTitle
        '
        Me.wLblLoginTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblLoginTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wLblLoginTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblLoginTitle.Name = "wLblLoginTitle"
        Me.wLblLoginTitle.Size = New System.Drawing.Size(197, 16)
        Me.wLblLoginTitle.TabIndex = 1
        Me.wLblLoginTitle.Text = "Login"
        '
        'wTxtLoginPassword
        '
        Me.wTxtLoginPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.wTxtLoginPassword.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtLoginPassword.Location = New System.Drawing.Point(0, 16)
        Me.wTxtLoginPassword.Name = "wTxtLoginPassword"
        Me.wTxtLoginPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtLoginPassword.Size = New System.Drawing.Size(197, 24)
        Me.wTxtLoginPassword.TabIndex = 2
        '
        'wBtnLoginExecute
        '
        Me.wBtnLoginExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnLoginExecute.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnLoginExecute.Location = New System.Drawing.Point(0, 40)
        Me.wBtnLoginExecute.Name = "wBtnLoginExecute"
        Me.wBtnLoginExecute.Size = New System.Drawing.Size(197, 29)
        Me.wBtnLoginExecute.TabIndex = 3
        Me.wBtnLoginExecute.Text = "Login"
        Me.wBtnLoginExecute.UseVisualStyleBackColor = False
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wBtnLoginExecute)
        Me.Controls.Add(Me.wTxtLoginPassword)
        Me.Controls.Add(Me.wLblLoginTitle)
        Me.Name = "Login"
        Me.Size = New System.Drawing.Size(197, 70)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wLblLoginTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtLoginPassword As System.Windows.Forms.TextBox
    Friend WithEvents wBtnLoginExecute As System.Windows.Forms.Button

End Class
End Namespace
