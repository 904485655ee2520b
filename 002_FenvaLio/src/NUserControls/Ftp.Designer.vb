Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ftp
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
        Me.wGrpFtpUpload = New System.Windows.Forms.GroupBox()
        Me.wLblFtpUploadSpeed = New System.Windows.Forms.Label()
        Me.wPgbFtpUploadState = New System.Windows.Forms.ProgressBar()
        Me.wBtnFtpUploadExecute = New System.Windows.Forms.Button()
        Me.wBtnFtpUploadPathBrowse = New System.Windows.Forms.Button()
        Me.wLblFtpUploadNameTitle = New System.Windows.Forms.Label()
        Me.wLblFtpUploadFolderTitle = New System.Windows.Forms.Label()
        Me.wLblFtpUploadPathTitle = New System.Windows.Forms.Label()
        Me.wTxtFtpUploadNameValue = New System.Windows.Forms.TextBox()
        Me.wTxtFtpUploadFolderValue = New System.Windows.Forms.TextBox()
        Me.wTxtFtpUploadPathValue = New System.Windows.Forms.TextBox()
        Me.wOfdFtpUploadPath = New System.Windows.Forms.OpenFileDialog()
        Me.wLblFtpAccountPasswordTitle = New System.Windows.Forms.Label()
        Me.wTxtFtpAccountPasswordValue = New System.Windows.Forms.TextBox()
        Me.wGrpFtpAccount = New System.Windows.Forms.GroupBox()
        Me.wTxtFtpAccountUsernameValue = New System.Windows.Forms.TextBox()
        Me.wLblFtpAccountUsernameTitle = New System.Windows.Forms.Label()
        Me.wCbbFtpAccountUrlValue = New System.Windows.Forms.ComboBox()
        Me.wBtnFtpAccountLogin = New System.Windows.Forms.Button()
        Me.wLblFtpAccountUrlTitle = New System.Windows.Forms.Label()
        Me.wGrpFtpFolders = New System.Windows.Forms.GroupBox()
        Me.wTrvFtpFolders = New System.Windows.Forms.TreeView()
        Me.wGrpFtpDownload = New System.Windows.Forms.GroupBox()
        Me.wBtnFtpDownloadAdd = New System.Windows.Forms.Button()
        Me.wLstFtpDownloadItems = New System.Windows.Forms.ListBox()
        Me.wBtnFtpDownloadDelete = New System.Windows.Forms.Button()
        Me.wLblFtpDownloadSpeed = New System.Windows.Forms.Label()
        Me.wPgbFtpDownloadState = New System.Windows.Forms.ProgressBar()
        Me.wBtnFtpDownloadExecute = New System.Windows.Forms.Button()
        Me.wBtnFtpDownloadTo = New System.Windows.Forms.Button()
        Me.wLblFtpDownloadToTitle = New System.Windows.Forms.Label()
        Me.wTxtFtpDownloadToValue = New System.Windows.Forms.TextBox()
        Me.wFbdFtpDownloadPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.wGrpFtpUpload.SuspendLayout()
        Me.wGrpFtpAccount.SuspendLayout()
        Me.wGrpFtpFolders.SuspendLayout()
        Me.wGrpFtpDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpFtpUpload
        '
        Me.wGrpFtpUpload.Controls.Add(Me.wLblFtpUploadSpeed)
        Me.wGrpFtpUpload.Controls.Add(Me.wPgbFtpUploadState)
        Me.wGrpFtpUpload.Controls.Add(Me.wBtnFtpUploadExecute)
        Me.wGrpFtpUpload.Controls.Add(Me.wBtnFtpUploadPathBrowse)
        Me.wGrpFtpUpload.Controls.Add(Me.wLblFtpUploadNameTitle)
        Me.wGrpFtpUpload.Controls.Add(Me.wLblFtpUploadFolderTitle)
        Me.wGrpFtpUpload.Controls.Add(Me.wLblFtpUploadPathTitle)
        Me.wGrpFtpUpload.Controls.Add(Me.wTxtFtpUploadNameValue)
        Me.wGrpFtpUpload.Controls.Add(Me.wTxtFtpUploadFolderValue)
        Me.wGrpFtpUpload.Controls.Add(Me.wTxtFtpUploadPathValue)
        Me.wGrpFtpUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpUpload.Location = New System.Drawing.Point(468, 0)
        Me.wGrpFtpUpload.Name = "wGrpFtpUpload"
        Me.wGrpFtpUpload.Size = New System.Drawing.Size(454, 177)
        Me.wGrpFtpUpload.TabIndex = 2
        Me.wGrpFtpUpload.TabStop = False
        Me.wGrpFtpUpload.Text = "FTP Upload"
        '
        'wLblFtpUploadSpeed
        '
        Me.wLblFtpUploadSpeed.AutoSize = True
        Me.wLblFtpUploadSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpUploadSpeed.Location = New System.Drawing.Point(330, 112)
        Me.wLblFtpUploadSpeed.Name = "wLblFtpUploadSpeed"
        Me.wLblFtpUploadSpeed.Size = New System.Drawing.Size(12, 16)
        Me.wLblFtpUploadSpeed.TabIndex = 0
        Me.wLblFtpUploadSpeed.Text = "-"
        '
        'wPgbFtpUploadState
        '
        Me.wPgbFtpUploadState.Location = New System.Drawing.Point(100, 110)
        Me.wPgbFtpUploadState.Name = "wPgbFtpUploadState"
        Me.wPgbFtpUploadState.Size = New System.Drawing.Size(224, 23)
        Me.wPgbFtpUploadState.TabIndex = 9
        '
        'wBtnFtpUploadExecute
        '
        Me.wBtnFtpUploadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpUploadExecute.Location = New System.Drawing.Point(10, 139)
        Me.wBtnFtpUploadExecute.Name = "wBtnFtpUploadExecute"
        Me.wBtnFtpUploadExecute.Size = New System.Drawing.Size(438, 29)
        Me.wBtnFtpUploadExecute.TabIndex = 10
        Me.wBtnFtpUploadExecute.Text = "Upload"
        Me.wBtnFtpUploadExecute.UseVisualStyleBackColor = False
        '
        'wBtnFtpUploadPathBrowse
        '
        Me.wBtnFtpUploadPathBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpUploadPathBrowse.Location = New System.Drawing.Point(330, 50)
        Me.wBtnFtpUploadPathBrowse.Name = "wBtnFtpUploadPathBrowse"
        Me.wBtnFtpUploadPathBrowse.Size = New System.Drawing.Size(118, 24)
        Me.wBtnFtpUploadPathBrowse.TabIndex = 8
        Me.wBtnFtpUploadPathBrowse.Text = "Browse.."
        Me.wBtnFtpUploadPathBrowse.UseVisualStyleBackColor = False
        '
        'wLblFtpUploadNameTitle
        '
        Me.wLblFtpUploadNameTitle.AutoSize = True
        Me.wLblFtpUploadNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpUploadNameTitle.Location = New System.Drawing.Point(7, 84)
        Me.wLblFtpUploadNameTitle.Name = "wLblFtpUploadNameTitle"
        Me.wLblFtpUploadNameTitle.Size = New System.Drawing.Size(48, 16)
        Me.wLblFtpUploadNameTitle.TabIndex = 6
        Me.wLblFtpUploadNameTitle.Text = "Name:"
        '
        'wLblFtpUploadFolderTitle
        '
        Me.wLblFtpUploadFolderTitle.AutoSize = True
        Me.wLblFtpUploadFolderTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpUploadFolderTitle.Location = New System.Drawing.Point(7, 25)
        Me.wLblFtpUploadFolderTitle.Name = "wLblFtpUploadFolderTitle"
        Me.wLblFtpUploadFolderTitle.Size = New System.Drawing.Size(50, 16)
        Me.wLblFtpUploadFolderTitle.TabIndex = 7
        Me.wLblFtpUploadFolderTitle.Text = "Folder:"
        '
        'wLblFtpUploadPathTitle
        '
        Me.wLblFtpUploadPathTitle.AutoSize = True
        Me.wLblFtpUploadPathTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpUploadPathTitle.Location = New System.Drawing.Point(7, 54)
        Me.wLblFtpUploadPathTitle.Name = "wLblFtpUploadPathTitle"
        Me.wLblFtpUploadPathTitle.Size = New System.Drawing.Size(38, 16)
        Me.wLblFtpUploadPathTitle.TabIndex = 8
        Me.wLblFtpUploadPathTitle.Text = "Path:"
        '
        'wTxtFtpUploadNameValue
        '
        Me.wTxtFtpUploadNameValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpUploadNameValue.Location = New System.Drawing.Point(100, 80)
        Me.wTxtFtpUploadNameValue.Name = "wTxtFtpUploadNameValue"
        Me.wTxtFtpUploadNameValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtFtpUploadNameValue.TabIndex = 9
        '
        'wTxtFtpUploadFolderValue
        '
        Me.wTxtFtpUploadFolderValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpUploadFolderValue.Location = New System.Drawing.Point(100, 21)
        Me.wTxtFtpUploadFolderValue.Name = "wTxtFtpUploadFolderValue"
        Me.wTxtFtpUploadFolderValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtFtpUploadFolderValue.TabIndex = 6
        '
        'wTxtFtpUploadPathValue
        '
        Me.wTxtFtpUploadPathValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpUploadPathValue.Location = New System.Drawing.Point(100, 50)
        Me.wTxtFtpUploadPathValue.Name = "wTxtFtpUploadPathValue"
        Me.wTxtFtpUploadPathValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtFtpUploadPathValue.TabIndex = 7
        '
        'wOfdFtpUploadPath
        '
        '
        'wLblFtpAccountPasswordTitle
        '
        Me.wLblFtpAccountPasswordTitle.AutoSize = True
        Me.wLblFtpAccountPasswordTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpAccountPasswordTitle.Location = New System.Drawing.Point(7, 83)
        Me.wLblFtpAccountPasswordTitle.Name = "wLblFtpAccountPasswordTitle"
        Me.wLblFtpAccountPasswordTitle.Size = New System.Drawing.Size(71, 16)
        Me.wLblFtpAccountPasswordTitle.TabIndex = 0
        Me.wLblFtpAccountPasswordTitle.Text = "Password:"
        '
        'wTxtFtpAccountPasswordValue
        '
        Me.wTxtFtpAccountPasswordValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpAccountPasswordValue.Location = New System.Drawing.Point(100, 80)
        Me.wTxtFtpAccountPasswordValue.Name = "wTxtFtpAccountPasswordValue"
        Me.wTxtFtpAccountPasswordValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtFtpAccountPasswordValue.Size = New System.Drawing.Size(348, 24)
        Me.wTxtFtpAccountPasswordValue.TabIndex = 3
        '
        'wGrpFtpAccount
        '
        Me.wGrpFtpAccount.Controls.Add(Me.wTxtFtpAccountUsernameValue)
        Me.wGrpFtpAccount.Controls.Add(Me.wLblFtpAccountUsernameTitle)
        Me.wGrpFtpAccount.Controls.Add(Me.wCbbFtpAccountUrlValue)
        Me.wGrpFtpAccount.Controls.Add(Me.wBtnFtpAccountLogin)
        Me.wGrpFtpAccount.Controls.Add(Me.wLblFtpAccountUrlTitle)
        Me.wGrpFtpAccount.Controls.Add(Me.wTxtFtpAccountPasswordValue)
        Me.wGrpFtpAccount.Controls.Add(Me.wLblFtpAccountPasswordTitle)
        Me.wGrpFtpAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpAccount.Location = New System.Drawing.Point(0, 0)
        Me.wGrpFtpAccount.Name = "wGrpFtpAccount"
        Me.wGrpFtpAccount.Size = New System.Drawing.Size(454, 159)
        Me.wGrpFtpAccount.TabIndex = 0
        Me.wGrpFtpAccount.TabStop = False
        Me.wGrpFtpAccount.Text = "FTP Account"
        '
        'wTxtFtpAccountUsernameValue
        '
        Me.wTxtFtpAccountUsernameValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpAccountUsernameValue.Location = New System.Drawing.Point(100, 50)
        Me.wTxtFtpAccountUsernameValue.Name = "wTxtFtpAccountUsernameValue"
        Me.wTxtFtpAccountUsernameValue.Size = New System.Drawing.Size(348, 24)
        Me.wTxtFtpAccountUsernameValue.TabIndex = 2
        '
        'wLblFtpAccountUsernameTitle
        '
        Me.wLblFtpAccountUsernameTitle.AutoSize = True
        Me.wLblFtpAccountUsernameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpAccountUsernameTitle.Location = New System.Drawing.Point(7, 53)
        Me.wLblFtpAccountUsernameTitle.Name = "wLblFtpAccountUsernameTitle"
        Me.wLblFtpAccountUsernameTitle.Size = New System.Drawing.Size(74, 16)
        Me.wLblFtpAccountUsernameTitle.TabIndex = 5
        Me.wLblFtpAccountUsernameTitle.Text = "Username:"
        '
        'wCbbFtpAccountUrlValue
        '
        Me.wCbbFtpAccountUrlValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbFtpAccountUrlValue.Items.AddRange(New Object() {"download.vendor.example", "backup.vendor.example"})
        Me.wCbbFtpAccountUrlValue.Location = New System.Drawing.Point(100, 21)
        Me.wCbbFtpAccountUrlValue.Name = "wCbbFtpAccountUrlValue"
        Me.wCbbFtpAccountUrlValue.Size = New System.Drawing.Size(348, 24)
        Me.wCbbFtpAccountUrlValue.TabIndex = 1
        '
        'wBtnFtpAccountLogin
        '
        Me.wBtnFtpAccountLogin.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpAccountLogin.Location = New System.Drawing.Point(6, 118)
        Me.wBtnFtpAccountLogin.Name = "wBtnFtpAccountLogin"
        Me.wBtnFtpAccountLogin.Size = New System.Drawing.Size(442, 29)
        Me.wBtnFtpAccountLogin.TabIndex = 4
        Me.wBtnFtpAccountLogin.Text = "Login"
        Me.wBtnFtpAccountLogin.UseVisualStyleBackColor = False
        '
        'wLblFtpAccountUrlTitle
        '
        Me.wLblFtpAccountUrlTitle.AutoSize = True
        Me.wLblFtpAccountUrlTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpAccountUrlTitle.Location = New System.Drawing.Point(7, 24)
        Me.wLblFtpAccountUrlTitle.Name = "wLblFtpAccountUrlTitle"
        Me.wLblFtpAccountUrlTitle.Size = New System.Drawing.Size(28, 16)
        Me.wLblFtpAccountUrlTitle.TabIndex = 4
        Me.wLblFtpAccountUrlTitle.Text = "Url:"
        '
        'wGrpFtpFolders
        '
        Me.wGrpFtpFolders.Controls.Add(Me.wTrvFtpFolders)
        Me.wGrpFtpFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpFolders.Location = New System.Drawing.Point(0, 165)
        Me.wGrpFtpFolders.Name = "wGrpFtpFolders"
        Me.wGrpFtpFolders.Size = New System.Drawing.Size(454, 339)
        Me.wGrpFtpFolders.TabIndex = 3
        Me.wGrpFtpFolders.TabStop = False
        Me.wGrpFtpFolders.Text = "FTP Folders"
        '
        'wTrvFtpFolders
        '
        Me.wTrvFtpFolders.Location = New System.Drawing.Point(6, 21)
        Me.wTrvFtpFolders.Name = "wTrvFtpFolders"
        Me.wTrvFtpFolders.Size = New System.Drawing.Size(442, 313)
        Me.wTrvFtpFolders.TabIndex = 5
        '
        'wGrpFtpDownload
        '
        Me.wGrpFtpDownload.Controls.Add(Me.wBtnFtpDownloadAdd)
        Me.wGrpFtpDownload.Controls.Add(Me.wLstFtpDownloadItems)
        Me.wGrpFtpDownload.Controls.Add(Me.wBtnFtpDownloadDelete)
        Me.wGrpFtpDownload.Controls.Add(Me.wLblFtpDownloadSpeed)
        Me.wGrpFtpDownload.Controls.Add(Me.wPgbFtpDownloadState)
        Me.wGrpFtpDownload.Controls.Add(Me.wBtnFtpDownloadExecute)
        Me.wGrpFtpDownload.Controls.Add(Me.wBtnFtpDownloadTo)
        Me.wGrpFtpDownload.Controls.Add(Me.wLblFtpDownloadToTitle)
        Me.wGrpFtpDownload.Controls.Add(Me.wTxtFtpDownloadToValue)
        Me.wGrpFtpDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpDownload.Location = New System.Drawing.Point(468, 188)
        Me.wGrpFtpDownload.Name = "wGrpFtpDownload"
        Me.wGrpFtpDownload.Size = New System.Drawing.Size(454, 317)
        Me.wGrpFtpDownload.TabIndex = 1
        Me.wGrpFtpDownload.TabStop = False
        Me.wGrpFtpDownload.Text = "FTP Download"
        '
        'wBtnFtpDownloadAdd
        '
        Me.wBtnFtpDownloadAdd.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpDownloadAdd.Location = New System.Drawing.Point(10, 190)
        Me.wBtnFtpDownloadAdd.Name = "wBtnFtpDownloadAdd"
        Me.wBtnFtpDownloadAdd.Size = New System.Drawing.Size(118, 24)
        Me.wBtnFtpDownloadAdd.TabIndex = 12
        Me.wBtnFtpDownloadAdd.Text = "Add"
        Me.wBtnFtpDownloadAdd.UseVisualStyleBackColor = False
        '
        'wLstFtpDownloadItems
        '
        Me.wLstFtpDownloadItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLstFtpDownloadItems.FormattingEnabled = True
        Me.wLstFtpDownloadItems.ItemHeight = 16
        Me.wLstFtpDownloadItems.Location = New System.Drawing.Point(10, 21)
        Me.wLstFtpDownloadItems.Name = "wLstFtpDownloadItems"
        Me.wLstFtpDownloadItems.Size = New System.Drawing.Size(435, 164)
        Me.wLstFtpDownloadItems.TabIndex = 11
        '
        'wBtnFtpDownloadDelete
        '
        Me.wBtnFtpDownloadDelete.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpDownloadDelete.Location = New System.Drawing.Point(134, 190)
        Me.wBtnFtpDownloadDelete.Name = "wBtnFtpDownloadDelete"
        Me.wBtnFtpDownloadDelete.Size = New System.Drawing.Size(118, 24)
        Me.wBtnFtpDownloadDelete.TabIndex = 13
        Me.wBtnFtpDownloadDelete.Text = "Delete"
        Me.wBtnFtpDownloadDelete.UseVisualStyleBackColor = False
        '
        'wLblFtpDownloadSpeed
        '
        Me.wLblFtpDownloadSpeed.AutoSize = True
        Me.wLblFtpDownloadSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpDownloadSpeed.Location = New System.Drawing.Point(327, 253)
        Me.wLblFtpDownloadSpeed.Name = "wLblFtpDownloadSpeed"
        Me.wLblFtpDownloadSpeed.Size = New System.Drawing.Size(12, 16)
        Me.wLblFtpDownloadSpeed.TabIndex = 0
        Me.wLblFtpDownloadSpeed.Text = "-"
        '
        'wPgbFtpDownloadState
        '
        Me.wPgbFtpDownloadState.Location = New System.Drawing.Point(97, 251)
        Me.wPgbFtpDownloadState.Name = "wPgbFtpDownloadState"
        Me.wPgbFtpDownloadState.Size = New System.Drawing.Size(224, 23)
        Me.wPgbFtpDownloadState.TabIndex = 9
        '
        'wBtnFtpDownloadExecute
        '
        Me.wBtnFtpDownloadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpDownloadExecute.Location = New System.Drawing.Point(7, 280)
        Me.wBtnFtpDownloadExecute.Name = "wBtnFtpDownloadExecute"
        Me.wBtnFtpDownloadExecute.Size = New System.Drawing.Size(438, 29)
        Me.wBtnFtpDownloadExecute.TabIndex = 16
        Me.wBtnFtpDownloadExecute.Text = "Download"
        Me.wBtnFtpDownloadExecute.UseVisualStyleBackColor = False
        '
        'wBtnFtpDownloadTo
        '
        Me.wBtnFtpDownloadTo.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpDownloadTo.Location = New System.Drawing.Point(327, 221)
        Me.wBtnFtpDownloadTo.Name = "wBtnFtpDownloadTo"
        Me.wBtnFtpDownloadTo.Size = New System.Drawing.Size(118, 24)
        Me.wBtnFtpDownloadTo.TabIndex = 15
        Me.wBtnFtpDownloadTo.Text = "Browse.."
        Me.wBtnFtpDownloadTo.UseVisualStyleBackColor = False
        '
        'wLblFtpDownloadToTitle
        '
        Me.wLblFtpDownloadToTitle.AutoSize = True
        Me.wLblFtpDownloadToTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpDownloadToTitle.Location = New System.Drawing.Point(4, 225)
        Me.wLblFtpDownloadToTitle.Name = "wLblFtpDownloadToTitle"
        Me.wLblFtpDownloadToTitle.Size = New System.Drawing.Size(28, 16)
        Me.wLblFtpDownloadToTitle.TabIndex = 6
        Me.wLblFtpDownloadToTitle.Text = "To:"
        '
        'wTxtFtpDownloadToValue
        '
        Me.wTxtFtpDownloadToValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpDownloadToValue.Location = New System.Drawing.Point(97, 221)
        Me.wTxtFtpDownloadToValue.Name = "wTxtFtpDownloadToValue"
        Me.wTxtFtpDownloadToValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtFtpDownloadToValue.TabIndex = 14
        '
        'wFbdFtpDownloadPath
        '
        '
        'Ftp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpFtpDownload)
        Me.Controls.Add(Me.wGrpFtpFolders)
        Me.Controls.Add(Me.wGrpFtpAccount)
        Me.Controls.Add(Me.wGrpFtpUpload)
        Me.Name = "Ftp"
        Me.Size = New System.Drawing.Size(928, 510)
        Me.wGrpFtpUpload.ResumeLayout(False)
        Me.wGrpFtpUpload.PerformLayout()
        Me.wGrpFtpAccount.ResumeLayout(False)
        Me.wGrpFtpAccount.PerformLayout()
        Me.wGrpFtpFolders.ResumeLayout(False)
        Me.wGrpFtpDownload.ResumeLayout(False)
        Me.wGrpFtpDownload.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpFtpUpload As System.Windows.Forms.GroupBox
    Friend WithEvents wLblFtpUploadPathTitle As System.Windows.Forms.Label
    Friend WithEvents wOfdFtpUploadPath As System.Windows.Forms.OpenFileDialog
    Friend WithEvents wBtnFtpUploadPathBrowse As System.Windows.Forms.Button
    Friend WithEvents wLblFtpUploadNameTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtFtpUploadNameValue As System.Windows.Forms.TextBox
    Friend WithEvents wTxtFtpUploadPathValue As System.Windows.Forms.TextBox
    Friend WithEvents wPgbFtpUploadState As System.Windows.Forms.ProgressBar
    Friend WithEvents wBtnFtpUploadExecute As System.Windows.Forms.Button
    Friend WithEvents wLblFtpAccountPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtFtpAccountPasswordValue As System.Windows.Forms.TextBox
    Friend WithEvents wGrpFtpAccount As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnFtpAccountLogin As System.Windows.Forms.Button
    Friend WithEvents wGrpFtpFolders As System.Windows.Forms.GroupBox
    Friend WithEvents wTrvFtpFolders As System.Windows.Forms.TreeView
    Friend WithEvents wLblFtpAccountUrlTitle As System.Windows.Forms.Label
    Friend WithEvents wLblFtpUploadFolderTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtFtpUploadFolderValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblFtpUploadSpeed As System.Windows.Forms.Label
    Friend WithEvents wGrpFtpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents wLblFtpDownloadSpeed As System.Windows.Forms.Label
    Friend WithEvents wPgbFtpDownloadState As System.Windows.Forms.ProgressBar
    Friend WithEvents wBtnFtpDownloadExecute As System.Windows.Forms.Button
    Friend WithEvents wBtnFtpDownloadTo As System.Windows.Forms.Button
    Friend WithEvents wLblFtpDownloadToTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtFtpDownloadToValue As System.Windows.Forms.TextBox
    Friend WithEvents wCbbFtpAccountUrlValue As System.Windows.Forms.ComboBox
    Friend WithEvents wLstFtpDownloadItems As System.Windows.Forms.ListBox
    Friend WithEvents wBtnFtpDownloadDelete As System.Windows.Forms.Button
    Friend WithEvents wBtnFtpDownloadAdd As System.Windows.Forms.Button
    Friend WithEvents wFbdFtpDownloadPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents wTxtFtpAccountUsernameValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblFtpAccountUsernameTitle As System.Windows.Forms.Label

End Class
End Namespace
