Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class User
    Inherits BaseControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wGrpSystemUser = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.wLblSystemUserAdministratorValue = New System.Windows.Forms.Label()
        Me.wLblSystemUserAdministratorTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.wLblSystemUserUsernameValue = New System.Windows.Forms.Label()
        Me.wLblSystemUserUsernameTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemUserDomain = New System.Windows.Forms.Panel()
        Me.wLblSystemUserDomainValue = New System.Windows.Forms.Label()
        Me.wLblSystemUserDomainTitle = New System.Windows.Forms.Label()
        Me.wBtnSystemUserRefresh = New System.Windows.Forms.Button()
        Me.wGrpSystemUser.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.wPnlSystemUserDomain.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpSystemUser
        '
        Me.wGrpSystemUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemUser.Controls.Add(Me.Panel3)
        Me.wGrpSystemUser.Controls.Add(Me.Panel2)
        Me.wGrpSystemUser.Controls.Add(Me.wPnlSystemUserDomain)
        Me.wGrpSystemUser.Controls.Add(Me.wBtnSystemUserRefresh)
        Me.wGrpSystemUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemUser.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemUser.Name = "wGrpSystemUser"
        Me.wGrpSystemUser.Size = New System.Drawing.Size(403, 80)
        Me.wGrpSystemUser.TabIndex = 16
        Me.wGrpSystemUser.TabStop = False
        Me.wGrpSystemUser.Text = "System user"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.wLblSystemUserAdministratorValue)
        Me.Panel3.Controls.Add(Me.wLblSystemUserAdministratorTitle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 58)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(317, 20)
        Me.Panel3.TabIndex = 9
        '
        'wLblSystemUserAdministratorValue
        '
        Me.wLblSystemUserAdministratorValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemUserAdministratorValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserAdministratorValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemUserAdministratorValue.Name = "wLblSystemUserAdministratorValue"
        Me.wLblSystemUserAdministratorValue.Size = New System.Drawing.Size(197, 20)
        Me.wLblSystemUserAdministratorValue.TabIndex = 7
        Me.wLblSystemUserAdministratorValue.Text = "-"
        '
        'wLblSystemUserAdministratorTitle
        '
        Me.wLblSystemUserAdministratorTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemUserAdministratorTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserAdministratorTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemUserAdministratorTitle.Name = "wLblSystemUserAdministratorTitle"
        Me.wLblSystemUserAdministratorTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemUserAdministratorTitle.TabIndex = 6
        Me.wLblSystemUserAdministratorTitle.Text = "Administrator:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.wLblSystemUserUsernameValue)
        Me.Panel2.Controls.Add(Me.wLblSystemUserUsernameTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(317, 20)
        Me.Panel2.TabIndex = 8
        '
        'wLblSystemUserUsernameValue
        '
        Me.wLblSystemUserUsernameValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemUserUsernameValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserUsernameValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemUserUsernameValue.Name = "wLblSystemUserUsernameValue"
        Me.wLblSystemUserUsernameValue.Size = New System.Drawing.Size(197, 20)
        Me.wLblSystemUserUsernameValue.TabIndex = 5
        Me.wLblSystemUserUsernameValue.Text = "-"
        '
        'wLblSystemUserUsernameTitle
        '
        Me.wLblSystemUserUsernameTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemUserUsernameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserUsernameTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemUserUsernameTitle.Name = "wLblSystemUserUsernameTitle"
        Me.wLblSystemUserUsernameTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemUserUsernameTitle.TabIndex = 4
        Me.wLblSystemUserUsernameTitle.Text = "Username:"
        '
        'wPnlSystemUserDomain
        '
        Me.wPnlSystemUserDomain.Controls.Add(Me.wLblSystemUserDomainValue)
        Me.wPnlSystemUserDomain.Controls.Add(Me.wLblSystemUserDomainTitle)
        Me.wPnlSystemUserDomain.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemUserDomain.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemUserDomain.Name = "wPnlSystemUserDomain"
        Me.wPnlSystemUserDomain.Size = New System.Drawing.Size(317, 20)
        Me.wPnlSystemUserDomain.TabIndex = 7
        '
        'wLblSystemUserDomainValue
        '
        Me.wLblSystemUserDomainValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemUserDomainValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserDomainValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemUserDomainValue.Name = "wLblSystemUserDomainValue"
        Me.wLblSystemUserDomainValue.Size = New System.Drawing.Size(197, 20)
        Me.wLblSystemUserDomainValue.TabIndex = 2
        Me.wLblSystemUserDomainValue.Text = "-"
        '
        'wLblSystemUserDomainTitle
        '
        Me.wLblSystemUserDomainTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemUserDomainTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemUserDomainTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemUserDomainTitle.Name = "wLblSystemUserDomainTitle"
        Me.wLblSystemUserDomainTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemUserDomainTitle.TabIndex = 1
        Me.wLblSystemUserDomainTitle.Text = "Domain:"
        '
        'wBtnSystemUserRefresh
        '
        Me.wBtnSystemUserRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemUserRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemUserRefresh.Location = New System.Drawing.Point(320, 18)
        Me.wBtnSystemUserRefresh.Name = "wBtnSystemUserRefresh"
        Me.wBtnSystemUserRefresh.Size = New System.Drawing.Size(80, 59)
        Me.wBtnSystemUserRefresh.TabIndex = 2
        Me.wBtnSystemUserRefresh.Text = "Refresh"
        Me.wBtnSystemUserRefresh.UseVisualStyleBackColor = False
        '
        'User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemUser)
        Me.Name = "User"
        Me.Size = New System.Drawing.Size(403, 80)
        Me.wGrpSystemUser.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.wPnlSystemUserDomain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpSystemUser As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnSystemUserRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemUserUsernameValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemUserUsernameTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlSystemUserDomain As System.Windows.Forms.Panel
    Friend WithEvents wLblSystemUserDomainValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemUserDomainTitle As System.Windows.Forms.Label
    Friend WithEvents wLblSystemUserAdministratorValue As System.Windows.Forms.Label
    Friend WithEvents wLblSystemUserAdministratorTitle As System.Windows.Forms.Label

End Class
End Namespace
