Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Release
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
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.wBtnFtpUploadExecute = New System.Windows.Forms.Button()
        Me.wBtnFtpUploadPathBrowse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.wLblFtpUploadPathTitle = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.wTxtFtpUploadPathValue = New System.Windows.Forms.TextBox()
        Me.wOfdFtpUploadPath = New System.Windows.Forms.OpenFileDialog()
        Me.wGrpFtpFolders = New System.Windows.Forms.GroupBox()
        Me.wTrvFtpFolders = New System.Windows.Forms.TreeView()
        Me.wGrpFtpDownload = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.wBtnFtpDownloadExecute = New System.Windows.Forms.Button()
        Me.wLblFtpDownloadToTitle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.wLblFtpDownloadFileTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.wSfdFtpDownloadPath = New System.Windows.Forms.SaveFileDialog()
        Me.wGrpFtpUpload.SuspendLayout()
        Me.wGrpFtpFolders.SuspendLayout()
        Me.wGrpFtpDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpFtpUpload
        '
        Me.wGrpFtpUpload.Controls.Add(Me.ComboBox2)
        Me.wGrpFtpUpload.Controls.Add(Me.wBtnFtpUploadExecute)
        Me.wGrpFtpUpload.Controls.Add(Me.wBtnFtpUploadPathBrowse)
        Me.wGrpFtpUpload.Controls.Add(Me.Label1)
        Me.wGrpFtpUpload.Controls.Add(Me.Label2)
        Me.wGrpFtpUpload.Controls.Add(Me.Label5)
        Me.wGrpFtpUpload.Controls.Add(Me.Label3)
        Me.wGrpFtpUpload.Controls.Add(Me.wLblFtpUploadPathTitle)
        Me.wGrpFtpUpload.Controls.Add(Me.TextBox3)
        Me.wGrpFtpUpload.Controls.Add(Me.TextBox2)
        Me.wGrpFtpUpload.Controls.Add(Me.TextBox4)
        Me.wGrpFtpUpload.Controls.Add(Me.TextBox1)
        Me.wGrpFtpUpload.Controls.Add(Me.TextBox5)
        Me.wGrpFtpUpload.Controls.Add(Me.wTxtFtpUploadPathValue)
        Me.wGrpFtpUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpUpload.Location = New System.Drawing.Point(478, 10)
        Me.wGrpFtpUpload.Name = "wGrpFtpUpload"
        Me.wGrpFtpUpload.Size = New System.Drawing.Size(454, 348)
        Me.wGrpFtpUpload.TabIndex = 14
        Me.wGrpFtpUpload.TabStop = False
        Me.wGrpFtpUpload.Text = "Product \ Release \ Add"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(100, 23)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(348, 24)
        Me.ComboBox2.TabIndex = 19
        '
        'wBtnFtpUploadExecute
        '
        Me.wBtnFtpUploadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpUploadExecute.Location = New System.Drawing.Point(10, 310)
        Me.wBtnFtpUploadExecute.Name = "wBtnFtpUploadExecute"
        Me.wBtnFtpUploadExecute.Size = New System.Drawing.Size(438, 29)
        Me.wBtnFtpUploadExecute.TabIndex = 9
        Me.wBtnFtpUploadExecute.Text = "Upload"
        Me.wBtnFtpUploadExecute.UseVisualStyleBackColor = False
        '
        'wBtnFtpUploadPathBrowse
        '
        Me.wBtnFtpUploadPathBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpUploadPathBrowse.Location = New System.Drawing.Point(330, 277)
        Me.wBtnFtpUploadPathBrowse.Name = "wBtnFtpUploadPathBrowse"
        Me.wBtnFtpUploadPathBrowse.Size = New System.Drawing.Size(118, 24)
        Me.wBtnFtpUploadPathBrowse.TabIndex = 8
        Me.wBtnFtpUploadPathBrowse.Text = "Browse.."
        Me.wBtnFtpUploadPathBrowse.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(7, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Product:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(7, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Version:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(7, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Technical:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(7, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Functional:"
        '
        'wLblFtpUploadPathTitle
        '
        Me.wLblFtpUploadPathTitle.AutoSize = True
        Me.wLblFtpUploadPathTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpUploadPathTitle.Location = New System.Drawing.Point(7, 281)
        Me.wLblFtpUploadPathTitle.Name = "wLblFtpUploadPathTitle"
        Me.wLblFtpUploadPathTitle.Size = New System.Drawing.Size(38, 16)
        Me.wLblFtpUploadPathTitle.TabIndex = 7
        Me.wLblFtpUploadPathTitle.Text = "Path:"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox3.Location = New System.Drawing.Point(100, 53)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(110, 24)
        Me.TextBox3.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox2.Location = New System.Drawing.Point(219, 53)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(110, 24)
        Me.TextBox2.TabIndex = 3
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox4.Location = New System.Drawing.Point(338, 53)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(110, 24)
        Me.TextBox4.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox1.Location = New System.Drawing.Point(100, 177)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(348, 94)
        Me.TextBox1.TabIndex = 3
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox5.Location = New System.Drawing.Point(100, 83)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(348, 88)
        Me.TextBox5.TabIndex = 3
        '
        'wTxtFtpUploadPathValue
        '
        Me.wTxtFtpUploadPathValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtFtpUploadPathValue.Location = New System.Drawing.Point(100, 277)
        Me.wTxtFtpUploadPathValue.Name = "wTxtFtpUploadPathValue"
        Me.wTxtFtpUploadPathValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtFtpUploadPathValue.TabIndex = 3
        '
        'wGrpFtpFolders
        '
        Me.wGrpFtpFolders.Controls.Add(Me.wTrvFtpFolders)
        Me.wGrpFtpFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpFolders.Location = New System.Drawing.Point(10, 10)
        Me.wGrpFtpFolders.Name = "wGrpFtpFolders"
        Me.wGrpFtpFolders.Size = New System.Drawing.Size(454, 505)
        Me.wGrpFtpFolders.TabIndex = 17
        Me.wGrpFtpFolders.TabStop = False
        Me.wGrpFtpFolders.Text = "Product \ Releases"
        '
        'wTrvFtpFolders
        '
        Me.wTrvFtpFolders.Location = New System.Drawing.Point(6, 21)
        Me.wTrvFtpFolders.Name = "wTrvFtpFolders"
        Me.wTrvFtpFolders.Size = New System.Drawing.Size(442, 478)
        Me.wTrvFtpFolders.TabIndex = 0
        '
        'wGrpFtpDownload
        '
        Me.wGrpFtpDownload.Controls.Add(Me.ComboBox1)
        Me.wGrpFtpDownload.Controls.Add(Me.wBtnFtpDownloadExecute)
        Me.wGrpFtpDownload.Controls.Add(Me.wLblFtpDownloadToTitle)
        Me.wGrpFtpDownload.Controls.Add(Me.Button1)
        Me.wGrpFtpDownload.Controls.Add(Me.wLblFtpDownloadFileTitle)
        Me.wGrpFtpDownload.Controls.Add(Me.Label4)
        Me.wGrpFtpDownload.Controls.Add(Me.TextBox6)
        Me.wGrpFtpDownload.Controls.Add(Me.TextBox8)
        Me.wGrpFtpDownload.Controls.Add(Me.TextBox9)
        Me.wGrpFtpDownload.Controls.Add(Me.TextBox7)
        Me.wGrpFtpDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpFtpDownload.Location = New System.Drawing.Point(478, 364)
        Me.wGrpFtpDownload.Name = "wGrpFtpDownload"
        Me.wGrpFtpDownload.Size = New System.Drawing.Size(454, 151)
        Me.wGrpFtpDownload.TabIndex = 18
        Me.wGrpFtpDownload.TabStop = False
        Me.wGrpFtpDownload.Text = "Product \ Release \ Get"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(100, 23)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(348, 24)
        Me.ComboBox1.TabIndex = 19
        '
        'wBtnFtpDownloadExecute
        '
        Me.wBtnFtpDownloadExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnFtpDownloadExecute.Location = New System.Drawing.Point(10, 113)
        Me.wBtnFtpDownloadExecute.Name = "wBtnFtpDownloadExecute"
        Me.wBtnFtpDownloadExecute.Size = New System.Drawing.Size(438, 29)
        Me.wBtnFtpDownloadExecute.TabIndex = 9
        Me.wBtnFtpDownloadExecute.Text = "Download"
        Me.wBtnFtpDownloadExecute.UseVisualStyleBackColor = False
        '
        'wLblFtpDownloadToTitle
        '
        Me.wLblFtpDownloadToTitle.AutoSize = True
        Me.wLblFtpDownloadToTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpDownloadToTitle.Location = New System.Drawing.Point(7, 58)
        Me.wLblFtpDownloadToTitle.Name = "wLblFtpDownloadToTitle"
        Me.wLblFtpDownloadToTitle.Size = New System.Drawing.Size(57, 16)
        Me.wLblFtpDownloadToTitle.TabIndex = 7
        Me.wLblFtpDownloadToTitle.Text = "Version:"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button1.Location = New System.Drawing.Point(330, 83)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 24)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Browse.."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'wLblFtpDownloadFileTitle
        '
        Me.wLblFtpDownloadFileTitle.AutoSize = True
        Me.wLblFtpDownloadFileTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblFtpDownloadFileTitle.Location = New System.Drawing.Point(7, 28)
        Me.wLblFtpDownloadFileTitle.Name = "wLblFtpDownloadFileTitle"
        Me.wLblFtpDownloadFileTitle.Size = New System.Drawing.Size(57, 16)
        Me.wLblFtpDownloadFileTitle.TabIndex = 7
        Me.wLblFtpDownloadFileTitle.Text = "Product:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(7, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Path:"
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox6.Location = New System.Drawing.Point(100, 83)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(224, 24)
        Me.TextBox6.TabIndex = 3
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox8.Location = New System.Drawing.Point(219, 53)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(110, 24)
        Me.TextBox8.TabIndex = 3
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox9.Location = New System.Drawing.Point(100, 53)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(110, 24)
        Me.TextBox9.TabIndex = 3
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.TextBox7.Location = New System.Drawing.Point(338, 53)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(110, 24)
        Me.TextBox7.TabIndex = 3
        '
        'Release
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpFtpDownload)
        Me.Controls.Add(Me.wGrpFtpFolders)
        Me.Controls.Add(Me.wGrpFtpUpload)
        Me.Name = "Release"
        Me.Size = New System.Drawing.Size(944, 526)
        Me.wGrpFtpUpload.ResumeLayout(False)
        Me.wGrpFtpUpload.PerformLayout()
        Me.wGrpFtpFolders.ResumeLayout(False)
        Me.wGrpFtpDownload.ResumeLayout(False)
        Me.wGrpFtpDownload.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpFtpUpload As System.Windows.Forms.GroupBox
    Friend WithEvents wLblFtpUploadPathTitle As System.Windows.Forms.Label
    Friend WithEvents wOfdFtpUploadPath As System.Windows.Forms.OpenFileDialog
    Friend WithEvents wBtnFtpUploadPathBrowse As System.Windows.Forms.Button
    Friend WithEvents wTxtFtpUploadPathValue As System.Windows.Forms.TextBox
    Friend WithEvents wBtnFtpUploadExecute As System.Windows.Forms.Button
    Friend WithEvents wGrpFtpFolders As System.Windows.Forms.GroupBox
    Friend WithEvents wTrvFtpFolders As System.Windows.Forms.TreeView
    Friend WithEvents wGrpFtpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents wBtnFtpDownloadExecute As System.Windows.Forms.Button
    Friend WithEvents wLblFtpDownloadToTitle As System.Windows.Forms.Label
    Friend WithEvents wLblFtpDownloadFileTitle As System.Windows.Forms.Label
    Friend WithEvents wSfdFtpDownloadPath As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox

End Class
End Namespace
