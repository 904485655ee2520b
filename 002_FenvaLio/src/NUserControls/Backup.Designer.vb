Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Backup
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
        Me.wGrpBackupDownload = New System.Windows.Forms.GroupBox()
        Me.wBtnBackupDownloadFileRefresh = New System.Windows.Forms.Button()
        Me.wCbbBackupDownloadFileValue = New System.Windows.Forms.ComboBox()
        Me.wLblBackupDownloadSpeed = New System.Windows.Forms.Label()
        Me.wPgbBackupDownloadState = New System.Windows.Forms.ProgressBar()
        Me.wBtnBackupDownloadExecute = New System.Windows.Forms.Button()
        Me.wBtnBackupDownloadFolderBrowse = New System.Windows.Forms.Button()
        Me.wLblBackupDownloadFileTitle = New System.Windows.Forms.Label()
        Me.wLblBackupDownloadFolderTitle = New System.Windows.Forms.Label()
        Me.wTxtBackupDownloadFolderValue = New System.Windows.Forms.TextBox()
        Me.wOfdBackupUploadFile = New System.Windows.Forms.OpenFileDialog()
        Me.wGrpBackupUpload = New System.Windows.Forms.GroupBox()
        Me.wLblBackupUploadSpeed = New System.Windows.Forms.Label()
        Me.wPgbBackupUploadState = New System.Windows.Forms.ProgressBar()
        Me.wBtnBackupUploadFileBrowse = New System.Windows.Forms.Button()
        Me.wLblBackupUploadFileTitle = New System.Windows.Forms.Label()
        Me.wTxtBackupUploadFileValue = New System.Windows.Forms.TextBox()
        Me.wTxtBackupUploadNameValue = New System.Windows.Forms.TextBox()
        Me.wLblBackupUploadNameTitle = New System.Windows.Forms.Label()
        Me.wBtnBackupUploadExecute = New System.Windows.Forms.Button()
        Me.wFbdBackupDownloadFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.wGrpBackupDownload.SuspendLayout()
        Me.wGrpBackupUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpBackupDownload
        '
        Me.wGrpBackupDownload.Controls.Add(Me.wBtnBackupDownloadFileRefresh)
        Me.wGrpBackupDownload.Controls.Add(Me.wCbbBackupDownloadFileValue)
        Me.wGrpBackupDownload.Controls.Add(Me.wLblBackupDownloadSpeed)
        Me.wGrpBackupDownload.Controls.Add(Me.wPgbBackupDownloadState)
        Me.wGrpBackupDownload.Controls.Add(Me.wBtnBackupDownloadExecute)
        Me.wGrpBackupDownload.Controls.Add(Me.wBtnBackupDownloadFolderBrowse)
        Me.wGrpBackupDownload.Controls.Add(Me.wLblBackupDownloadFileTitle)
        Me.wGrpBackupDownload.Controls.Add(Me.wLblBackupDownloadFolderTitle)
        Me.wGrpBackupDownload.Controls.Add(Me.wTxtBackupDownloadFolderValue)
        Me.wGrpBackupDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpBackupDownload.Location = New System.Drawing.Point(470, 0)
        Me.wGrpBackupDownload.Name = "wGrpBackupDownload"
        Me.wGrpBackupDownload.Size = New System.Drawing.Size(454, 147)
        Me.wGrpBackupDownload.TabIndex = 2
        Me.wGrpBackupDownload.TabStop = False
        Me.wGrpBackupDownload.Text = "Backup Download"
        '
        'wBtnBackupDownloadFileRefresh
        '
        Me.wBtnBackupDownloadFileRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnBackupDownloadFileRefresh.Location = New System.Drawing.Point(330, 20)
        Me.wBtnBackupDownloadFileRefresh.Name = "wBtnBackupDownloadFileRefresh"
        Me.wBtnBackupDownloadFileRefresh.Size = New System.Drawing.Size(118, 24)
        Me.wBtnBackupDownloadFileRefresh.TabIndex = 10
        Me.wBtnBackupDownloadFileRefresh.Text = "Refresh.."
        Me.wBtnBackupDownloadFileRefresh.UseVisualStyleBackColor = False
        '
        'wCbbBackupDownloadFileValue
        '
        Me.wCbbBackupDownloadFileValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbBackupDownloadFileValue.FormattingEnabled = True
        Me.wCbbBackupDownloadFileValue.Location = New System.Drawing.Point(100, 21)
        Me.wCbbBackupDownloadFileValue.Name = "wCbbBackupDownloadFileValue"
        Me.wCbbBackupDownloadFileValue.Size = New System.Drawing.Size(224, 24)
        Me.wCbbBackupDownloadFileValue.TabIndex = 5
        '
        'wLblBackupDownloadSpeed
        '
        Me.wLblBackupDownloadSpeed.AutoSize = True
        Me.wLblBackupDownloadSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupDownloadSpeed.Location = New System.Drawing.Point(330, 81)
        Me.wLblBackupDownloadSpeed.Name = "wLblBackupDownloadSpeed"
        Me.wLblBackupDownloadSpeed.Size = New System.Drawing.Size(12, 16)
        Me.wLblBackupDownloadSpeed.TabIndex = 0
        Me.wLblBackupDownloadSpeed.Text = "-"
        '
        'wPgbBackupDownloadState
        '
        Me.wPgbBackupDownloadState.Location = New System.Drawing.Point(100, 79)
        Me.wPgbBackupDownloadState.Name = "wPgbBackupDownloadState"
        Me.wPgbBackupDownloadState.Size = New System.Drawing.Size(224, 23)
        Me.wPgbBackupDownloadState.TabIndex = 9
        '
        'wBtnBackupDownloadExecute
        '
        Me.wBtnBackupDownloadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnBackupDownloadExecute.Location = New System.Drawing.Point(10, 111)
        Me.wBtnBackupDownloadExecute.Name = "wBtnBackupDownloadExecute"
        Me.wBtnBackupDownloadExecute.Size = New System.Drawing.Size(438, 29)
        Me.wBtnBackupDownloadExecute.TabIndex = 8
        Me.wBtnBackupDownloadExecute.Text = "Download"
        Me.wBtnBackupDownloadExecute.UseVisualStyleBackColor = False
        '
        'wBtnBackupDownloadFolderBrowse
        '
        Me.wBtnBackupDownloadFolderBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnBackupDownloadFolderBrowse.Location = New System.Drawing.Point(330, 50)
        Me.wBtnBackupDownloadFolderBrowse.Name = "wBtnBackupDownloadFolderBrowse"
        Me.wBtnBackupDownloadFolderBrowse.Size = New System.Drawing.Size(118, 24)
        Me.wBtnBackupDownloadFolderBrowse.TabIndex = 7
        Me.wBtnBackupDownloadFolderBrowse.Text = "Browse.."
        Me.wBtnBackupDownloadFolderBrowse.UseVisualStyleBackColor = False
        '
        'wLblBackupDownloadFileTitle
        '
        Me.wLblBackupDownloadFileTitle.AutoSize = True
        Me.wLblBackupDownloadFileTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupDownloadFileTitle.Location = New System.Drawing.Point(7, 25)
        Me.wLblBackupDownloadFileTitle.Name = "wLblBackupDownloadFileTitle"
        Me.wLblBackupDownloadFileTitle.Size = New System.Drawing.Size(33, 16)
        Me.wLblBackupDownloadFileTitle.TabIndex = 7
        Me.wLblBackupDownloadFileTitle.Text = "File:"
        '
        'wLblBackupDownloadFolderTitle
        '
        Me.wLblBackupDownloadFolderTitle.AutoSize = True
        Me.wLblBackupDownloadFolderTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupDownloadFolderTitle.Location = New System.Drawing.Point(7, 54)
        Me.wLblBackupDownloadFolderTitle.Name = "wLblBackupDownloadFolderTitle"
        Me.wLblBackupDownloadFolderTitle.Size = New System.Drawing.Size(50, 16)
        Me.wLblBackupDownloadFolderTitle.TabIndex = 8
        Me.wLblBackupDownloadFolderTitle.Text = "Folder:"
        '
        'wTxtBackupDownloadFolderValue
        '
        Me.wTxtBackupDownloadFolderValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtBackupDownloadFolderValue.Location = New System.Drawing.Point(100, 50)
        Me.wTxtBackupDownloadFolderValue.Name = "wTxtBackupDownloadFolderValue"
        Me.wTxtBackupDownloadFolderValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtBackupDownloadFolderValue.TabIndex = 6
        '
        'wOfdBackupUploadFile
        '
        '
        'wGrpBackupUpload
        '
        Me.wGrpBackupUpload.Controls.Add(Me.wLblBackupUploadSpeed)
        Me.wGrpBackupUpload.Controls.Add(Me.wPgbBackupUploadState)
        Me.wGrpBackupUpload.Controls.Add(Me.wBtnBackupUploadFileBrowse)
        Me.wGrpBackupUpload.Controls.Add(Me.wLblBackupUploadFileTitle)
        Me.wGrpBackupUpload.Controls.Add(Me.wTxtBackupUploadFileValue)
        Me.wGrpBackupUpload.Controls.Add(Me.wTxtBackupUploadNameValue)
        Me.wGrpBackupUpload.Controls.Add(Me.wLblBackupUploadNameTitle)
        Me.wGrpBackupUpload.Controls.Add(Me.wBtnBackupUploadExecute)
        Me.wGrpBackupUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpBackupUpload.Location = New System.Drawing.Point(0, 0)
        Me.wGrpBackupUpload.Name = "wGrpBackupUpload"
        Me.wGrpBackupUpload.Size = New System.Drawing.Size(454, 147)
        Me.wGrpBackupUpload.TabIndex = 0
        Me.wGrpBackupUpload.TabStop = False
        Me.wGrpBackupUpload.Text = "Backup Upload"
        '
        'wLblBackupUploadSpeed
        '
        Me.wLblBackupUploadSpeed.AutoSize = True
        Me.wLblBackupUploadSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupUploadSpeed.Location = New System.Drawing.Point(330, 81)
        Me.wLblBackupUploadSpeed.Name = "wLblBackupUploadSpeed"
        Me.wLblBackupUploadSpeed.Size = New System.Drawing.Size(12, 16)
        Me.wLblBackupUploadSpeed.TabIndex = 12
        Me.wLblBackupUploadSpeed.Text = "-"
        '
        'wPgbBackupUploadState
        '
        Me.wPgbBackupUploadState.Location = New System.Drawing.Point(100, 79)
        Me.wPgbBackupUploadState.Name = "wPgbBackupUploadState"
        Me.wPgbBackupUploadState.Size = New System.Drawing.Size(224, 23)
        Me.wPgbBackupUploadState.TabIndex = 13
        '
        'wBtnBackupUploadFileBrowse
        '
        Me.wBtnBackupUploadFileBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnBackupUploadFileBrowse.Location = New System.Drawing.Point(330, 21)
        Me.wBtnBackupUploadFileBrowse.Name = "wBtnBackupUploadFileBrowse"
        Me.wBtnBackupUploadFileBrowse.Size = New System.Drawing.Size(118, 24)
        Me.wBtnBackupUploadFileBrowse.TabIndex = 2
        Me.wBtnBackupUploadFileBrowse.Text = "Browse.."
        Me.wBtnBackupUploadFileBrowse.UseVisualStyleBackColor = False
        '
        'wLblBackupUploadFileTitle
        '
        Me.wLblBackupUploadFileTitle.AutoSize = True
        Me.wLblBackupUploadFileTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupUploadFileTitle.Location = New System.Drawing.Point(7, 25)
        Me.wLblBackupUploadFileTitle.Name = "wLblBackupUploadFileTitle"
        Me.wLblBackupUploadFileTitle.Size = New System.Drawing.Size(33, 16)
        Me.wLblBackupUploadFileTitle.TabIndex = 11
        Me.wLblBackupUploadFileTitle.Text = "File:"
        '
        'wTxtBackupUploadFileValue
        '
        Me.wTxtBackupUploadFileValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtBackupUploadFileValue.Location = New System.Drawing.Point(100, 21)
        Me.wTxtBackupUploadFileValue.Name = "wTxtBackupUploadFileValue"
        Me.wTxtBackupUploadFileValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtBackupUploadFileValue.TabIndex = 1
        '
        'wTxtBackupUploadNameValue
        '
        Me.wTxtBackupUploadNameValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtBackupUploadNameValue.Location = New System.Drawing.Point(100, 50)
        Me.wTxtBackupUploadNameValue.Name = "wTxtBackupUploadNameValue"
        Me.wTxtBackupUploadNameValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtBackupUploadNameValue.TabIndex = 3
        '
        'wLblBackupUploadNameTitle
        '
        Me.wLblBackupUploadNameTitle.AutoSize = True
        Me.wLblBackupUploadNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblBackupUploadNameTitle.Location = New System.Drawing.Point(7, 53)
        Me.wLblBackupUploadNameTitle.Name = "wLblBackupUploadNameTitle"
        Me.wLblBackupUploadNameTitle.Size = New System.Drawing.Size(48, 16)
        Me.wLblBackupUploadNameTitle.TabIndex = 5
        Me.wLblBackupUploadNameTitle.Text = "Name:"
        '
        'wBtnBackupUploadExecute
        '
        Me.wBtnBackupUploadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnBackupUploadExecute.Location = New System.Drawing.Point(6, 111)
        Me.wBtnBackupUploadExecute.Name = "wBtnBackupUploadExecute"
        Me.wBtnBackupUploadExecute.Size = New System.Drawing.Size(442, 29)
        Me.wBtnBackupUploadExecute.TabIndex = 4
        Me.wBtnBackupUploadExecute.Text = "Upload"
        Me.wBtnBackupUploadExecute.UseVisualStyleBackColor = False
        '
        'Backup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpBackupUpload)
        Me.Controls.Add(Me.wGrpBackupDownload)
        Me.Name = "Backup"
        Me.Size = New System.Drawing.Size(928, 153)
        Me.wGrpBackupDownload.ResumeLayout(False)
        Me.wGrpBackupDownload.PerformLayout()
        Me.wGrpBackupUpload.ResumeLayout(False)
        Me.wGrpBackupUpload.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpBackupDownload As System.Windows.Forms.GroupBox
    Friend WithEvents wLblBackupDownloadFolderTitle As System.Windows.Forms.Label
    Friend WithEvents wOfdBackupUploadFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents wBtnBackupDownloadFolderBrowse As System.Windows.Forms.Button
    Friend WithEvents wTxtBackupDownloadFolderValue As System.Windows.Forms.TextBox
    Friend WithEvents wPgbBackupDownloadState As System.Windows.Forms.ProgressBar
    Friend WithEvents wBtnBackupDownloadExecute As System.Windows.Forms.Button
    Friend WithEvents wGrpBackupUpload As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnBackupUploadExecute As System.Windows.Forms.Button
    Friend WithEvents wLblBackupDownloadFileTitle As System.Windows.Forms.Label
    Friend WithEvents wLblBackupDownloadSpeed As System.Windows.Forms.Label
    Friend WithEvents wFbdBackupDownloadFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents wTxtBackupUploadNameValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblBackupUploadNameTitle As System.Windows.Forms.Label
    Friend WithEvents wBtnBackupUploadFileBrowse As System.Windows.Forms.Button
    Friend WithEvents wLblBackupUploadFileTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtBackupUploadFileValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblBackupUploadSpeed As System.Windows.Forms.Label
    Friend WithEvents wPgbBackupUploadState As System.Windows.Forms.ProgressBar
    Friend WithEvents wCbbBackupDownloadFileValue As System.Windows.Forms.ComboBox
    Friend WithEvents wBtnBackupDownloadFileRefresh As System.Windows.Forms.Button
End Class
End Namespace
