Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Install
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
        Me.wGrpInstallTool = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallToolsNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallToolsNavigationDownload = New System.Windows.Forms.Button()
        Me.wBtnInstallToolsNavigationStart = New System.Windows.Forms.Button()
        Me.wPnlInstallToolTool = New System.Windows.Forms.Panel()
        Me.wLstInstallToolTool = New System.Windows.Forms.ComboBox()
        Me.wLblInstallToolTool = New System.Windows.Forms.Label()
        Me.wGrpInstallOcx = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallOcxNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallOcxNavigationDownload = New System.Windows.Forms.Button()
        Me.wBtnInstallOcxNavigationInstall = New System.Windows.Forms.Button()
        Me.wPnlInstallOcxFile = New System.Windows.Forms.Panel()
        Me.wLstInstallOcxFile = New System.Windows.Forms.ListBox()
        Me.wLblInstallOcxFile = New System.Windows.Forms.Label()
        Me.wGrpInstallFont = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallFontNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallFontNavigationDownload = New System.Windows.Forms.Button()
        Me.wBtnInstallFontNavigationInstall = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wLstInstallFontFile = New System.Windows.Forms.ListBox()
        Me.wLblInstallFontFile = New System.Windows.Forms.Label()
        Me.wGrpInstallOffice = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallOfficeNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallOfficeNavigationDownload = New System.Windows.Forms.Button()
        Me.wBtnInstallOfficeNavigationInstall = New System.Windows.Forms.Button()
        Me.wPnlInstallOfficeLanguage = New System.Windows.Forms.Panel()
        Me.wLstInstallOfficeLanguage = New System.Windows.Forms.ComboBox()
        Me.wLblInstallOfficeLangauge = New System.Windows.Forms.Label()
        Me.wGrpInstallBrightNet = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallBrightNetNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallBrightNetNavigationDownload = New System.Windows.Forms.Button()
        Me.wBtnInstallBrightNetNavigationInstall = New System.Windows.Forms.Button()
        Me.wPnlInstallBrightNetFolder = New System.Windows.Forms.Panel()
        Me.wTxtInstallBrightNetFolderValue = New System.Windows.Forms.TextBox()
        Me.wBtnInstallBrightNetFolderBrowse = New System.Windows.Forms.Button()
        Me.wLblInstallBrightNetFolderTitle = New System.Windows.Forms.Label()
        Me.wFbDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.wGrpInstallShortcut = New System.Windows.Forms.GroupBox()
        Me.wPnlInstallShortcutNavigation = New System.Windows.Forms.Panel()
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut = New System.Windows.Forms.Button()
        Me.wBtnInstallShortcutNavigationCreate = New System.Windows.Forms.Button()
        Me.wPnlInstallShortcutIcon = New System.Windows.Forms.Panel()
        Me.wTxtInstallShortcutIconValue = New System.Windows.Forms.TextBox()
        Me.wPbxInstallShortcutIconImage = New System.Windows.Forms.PictureBox()
        Me.wBtnInstallShortcutIconBrowse = New System.Windows.Forms.Button()
        Me.wLblInstallShortcutIconTitle = New System.Windows.Forms.Label()
        Me.wPnlInstallShortcutApps = New System.Windows.Forms.Panel()
        Me.wLstInstallShortcutAppsValue = New System.Windows.Forms.ComboBox()
        Me.wLblInstallShortcutAppsTitle = New System.Windows.Forms.Label()
        Me.wPnlInstallShortcutUsers = New System.Windows.Forms.Panel()
        Me.wLblInstallShortcutUsersValue = New System.Windows.Forms.Label()
        Me.wLblInstallShortcutUsersTitle = New System.Windows.Forms.Label()
        Me.wPnlInstallShortcutAdministration = New System.Windows.Forms.Panel()
        Me.wTxtInstallShortcutAdministrationValue = New System.Windows.Forms.TextBox()
        Me.wBtnInstallShortcutAdministrationBrowse = New System.Windows.Forms.Button()
        Me.wLblInstallShortcutAdministrationTitle = New System.Windows.Forms.Label()
        Me.wPnlInstallShortcutRuntime = New System.Windows.Forms.Panel()
        Me.wLstInstallShortcutRuntimeValue = New System.Windows.Forms.ComboBox()
        Me.wLblInstallShortcutRuntimeTitle = New System.Windows.Forms.Label()
        Me.wGrpInstallTool.SuspendLayout()
        Me.wPnlInstallToolsNavigation.SuspendLayout()
        Me.wPnlInstallToolTool.SuspendLayout()
        Me.wGrpInstallOcx.SuspendLayout()
        Me.wPnlInstallOcxNavigation.SuspendLayout()
        Me.wPnlInstallOcxFile.SuspendLayout()
        Me.wGrpInstallFont.SuspendLayout()
        Me.wPnlInstallFontNavigation.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wGrpInstallOffice.SuspendLayout()
        Me.wPnlInstallOfficeNavigation.SuspendLayout()
        Me.wPnlInstallOfficeLanguage.SuspendLayout()
        Me.wGrpInstallBrightNet.SuspendLayout()
        Me.wPnlInstallBrightNetNavigation.SuspendLayout()
        Me.wPnlInstallBrightNetFolder.SuspendLayout()
        Me.wGrpInstallShortcut.SuspendLayout()
        Me.wPnlInstallShortcutNavigation.SuspendLayout()
        Me.wPnlInstallShortcutIcon.SuspendLayout()
        CType(Me.wPbxInstallShortcutIconImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wPnlInstallShortcutApps.SuspendLayout()
        Me.wPnlInstallShortcutUsers.SuspendLayout()
        Me.wPnlInstallShortcutAdministration.SuspendLayout()
        Me.wPnlInstallShortcutRuntime.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpInstallTool
        '
        Me.wGrpInstallTool.Controls.Add(Me.wPnlInstallToolsNavigation)
        Me.wGrpInstallTool.Controls.Add(Me.wPnlInstallToolTool)
        Me.wGrpInstallTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallTool.Location = New System.Drawing.Point(463, 3)
        Me.wGrpInstallTool.Name = "wGrpInstallTool"
        Me.wGrpInstallTool.Size = New System.Drawing.Size(454, 76)
        Me.wGrpInstallTool.TabIndex = 15
        Me.wGrpInstallTool.TabStop = False
        Me.wGrpInstallTool.Text = "Install Tool"
        '
        'wPnlInstallToolsNavigation
        '
        Me.wPnlInstallToolsNavigation.Controls.Add(Me.wBtnInstallToolsNavigationDownload)
        Me.wPnlInstallToolsNavigation.Controls.Add(Me.wBtnInstallToolsNavigationStart)
        Me.wPnlInstallToolsNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallToolsNavigation.Location = New System.Drawing.Point(3, 43)
        Me.wPnlInstallToolsNavigation.Name = "wPnlInstallToolsNavigation"
        Me.wPnlInstallToolsNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallToolsNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallToolsNavigation.TabIndex = 15
        '
        'wBtnInstallToolsNavigationDownload
        '
        Me.wBtnInstallToolsNavigationDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallToolsNavigationDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallToolsNavigationDownload.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallToolsNavigationDownload.Name = "wBtnInstallToolsNavigationDownload"
        Me.wBtnInstallToolsNavigationDownload.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallToolsNavigationDownload.TabIndex = 11
        Me.wBtnInstallToolsNavigationDownload.Text = "Download"
        Me.wBtnInstallToolsNavigationDownload.UseVisualStyleBackColor = False
        '
        'wBtnInstallToolsNavigationStart
        '
        Me.wBtnInstallToolsNavigationStart.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallToolsNavigationStart.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallToolsNavigationStart.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallToolsNavigationStart.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallToolsNavigationStart.Name = "wBtnInstallToolsNavigationStart"
        Me.wBtnInstallToolsNavigationStart.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallToolsNavigationStart.TabIndex = 10
        Me.wBtnInstallToolsNavigationStart.Text = "Start"
        Me.wBtnInstallToolsNavigationStart.UseVisualStyleBackColor = False
        '
        'wPnlInstallToolTool
        '
        Me.wPnlInstallToolTool.Controls.Add(Me.wLstInstallToolTool)
        Me.wPnlInstallToolTool.Controls.Add(Me.wLblInstallToolTool)
        Me.wPnlInstallToolTool.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallToolTool.Location = New System.Drawing.Point(3, 18)
        Me.wPnlInstallToolTool.Name = "wPnlInstallToolTool"
        Me.wPnlInstallToolTool.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallToolTool.TabIndex = 7
        '
        'wLstInstallToolTool
        '
        Me.wLstInstallToolTool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallToolTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wLstInstallToolTool.FormattingEnabled = True
        Me.wLstInstallToolTool.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallToolTool.Name = "wLstInstallToolTool"
        Me.wLstInstallToolTool.Size = New System.Drawing.Size(348, 24)
        Me.wLstInstallToolTool.TabIndex = 2
        '
        'wLblInstallToolTool
        '
        Me.wLblInstallToolTool.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallToolTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallToolTool.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallToolTool.Name = "wLblInstallToolTool"
        Me.wLblInstallToolTool.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallToolTool.TabIndex = 1
        Me.wLblInstallToolTool.Text = "Tool:"
        Me.wLblInstallToolTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpInstallOcx
        '
        Me.wGrpInstallOcx.Controls.Add(Me.wPnlInstallOcxNavigation)
        Me.wGrpInstallOcx.Controls.Add(Me.wPnlInstallOcxFile)
        Me.wGrpInstallOcx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallOcx.Location = New System.Drawing.Point(463, 85)
        Me.wGrpInstallOcx.Name = "wGrpInstallOcx"
        Me.wGrpInstallOcx.Size = New System.Drawing.Size(454, 151)
        Me.wGrpInstallOcx.TabIndex = 17
        Me.wGrpInstallOcx.TabStop = False
        Me.wGrpInstallOcx.Text = "Install OCX"
        '
        'wPnlInstallOcxNavigation
        '
        Me.wPnlInstallOcxNavigation.Controls.Add(Me.wBtnInstallOcxNavigationDownload)
        Me.wPnlInstallOcxNavigation.Controls.Add(Me.wBtnInstallOcxNavigationInstall)
        Me.wPnlInstallOcxNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallOcxNavigation.Location = New System.Drawing.Point(3, 118)
        Me.wPnlInstallOcxNavigation.Name = "wPnlInstallOcxNavigation"
        Me.wPnlInstallOcxNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallOcxNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallOcxNavigation.TabIndex = 14
        '
        'wBtnInstallOcxNavigationDownload
        '
        Me.wBtnInstallOcxNavigationDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallOcxNavigationDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallOcxNavigationDownload.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallOcxNavigationDownload.Name = "wBtnInstallOcxNavigationDownload"
        Me.wBtnInstallOcxNavigationDownload.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallOcxNavigationDownload.TabIndex = 11
        Me.wBtnInstallOcxNavigationDownload.Text = "Download"
        Me.wBtnInstallOcxNavigationDownload.UseVisualStyleBackColor = False
        '
        'wBtnInstallOcxNavigationInstall
        '
        Me.wBtnInstallOcxNavigationInstall.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallOcxNavigationInstall.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallOcxNavigationInstall.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallOcxNavigationInstall.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallOcxNavigationInstall.Name = "wBtnInstallOcxNavigationInstall"
        Me.wBtnInstallOcxNavigationInstall.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallOcxNavigationInstall.TabIndex = 10
        Me.wBtnInstallOcxNavigationInstall.Text = "Install"
        Me.wBtnInstallOcxNavigationInstall.UseVisualStyleBackColor = False
        '
        'wPnlInstallOcxFile
        '
        Me.wPnlInstallOcxFile.Controls.Add(Me.wLstInstallOcxFile)
        Me.wPnlInstallOcxFile.Controls.Add(Me.wLblInstallOcxFile)
        Me.wPnlInstallOcxFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallOcxFile.Location = New System.Drawing.Point(3, 18)
        Me.wPnlInstallOcxFile.Name = "wPnlInstallOcxFile"
        Me.wPnlInstallOcxFile.Size = New System.Drawing.Size(448, 100)
        Me.wPnlInstallOcxFile.TabIndex = 13
        '
        'wLstInstallOcxFile
        '
        Me.wLstInstallOcxFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallOcxFile.FormattingEnabled = True
        Me.wLstInstallOcxFile.ItemHeight = 16
        Me.wLstInstallOcxFile.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallOcxFile.Name = "wLstInstallOcxFile"
        Me.wLstInstallOcxFile.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.wLstInstallOcxFile.Size = New System.Drawing.Size(348, 100)
        Me.wLstInstallOcxFile.TabIndex = 9
        '
        'wLblInstallOcxFile
        '
        Me.wLblInstallOcxFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallOcxFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallOcxFile.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallOcxFile.Name = "wLblInstallOcxFile"
        Me.wLblInstallOcxFile.Size = New System.Drawing.Size(100, 100)
        Me.wLblInstallOcxFile.TabIndex = 11
        Me.wLblInstallOcxFile.Text = "File:"
        '
        'wGrpInstallFont
        '
        Me.wGrpInstallFont.Controls.Add(Me.wPnlInstallFontNavigation)
        Me.wGrpInstallFont.Controls.Add(Me.Panel1)
        Me.wGrpInstallFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallFont.Location = New System.Drawing.Point(0, 85)
        Me.wGrpInstallFont.Name = "wGrpInstallFont"
        Me.wGrpInstallFont.Size = New System.Drawing.Size(454, 150)
        Me.wGrpInstallFont.TabIndex = 20
        Me.wGrpInstallFont.TabStop = False
        Me.wGrpInstallFont.Text = "Install Font"
        '
        'wPnlInstallFontNavigation
        '
        Me.wPnlInstallFontNavigation.Controls.Add(Me.wBtnInstallFontNavigationDownload)
        Me.wPnlInstallFontNavigation.Controls.Add(Me.wBtnInstallFontNavigationInstall)
        Me.wPnlInstallFontNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallFontNavigation.Location = New System.Drawing.Point(3, 118)
        Me.wPnlInstallFontNavigation.Name = "wPnlInstallFontNavigation"
        Me.wPnlInstallFontNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallFontNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallFontNavigation.TabIndex = 13
        '
        'wBtnInstallFontNavigationDownload
        '
        Me.wBtnInstallFontNavigationDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallFontNavigationDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallFontNavigationDownload.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallFontNavigationDownload.Name = "wBtnInstallFontNavigationDownload"
        Me.wBtnInstallFontNavigationDownload.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallFontNavigationDownload.TabIndex = 11
        Me.wBtnInstallFontNavigationDownload.Text = "Download"
        Me.wBtnInstallFontNavigationDownload.UseVisualStyleBackColor = False
        '
        'wBtnInstallFontNavigationInstall
        '
        Me.wBtnInstallFontNavigationInstall.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallFontNavigationInstall.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallFontNavigationInstall.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallFontNavigationInstall.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallFontNavigationInstall.Name = "wBtnInstallFontNavigationInstall"
        Me.wBtnInstallFontNavigationInstall.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallFontNavigationInstall.TabIndex = 10
        Me.wBtnInstallFontNavigationInstall.Text = "Install"
        Me.wBtnInstallFontNavigationInstall.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wLstInstallFontFile)
        Me.Panel1.Controls.Add(Me.wLblInstallFontFile)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 100)
        Me.Panel1.TabIndex = 12
        '
        'wLstInstallFontFile
        '
        Me.wLstInstallFontFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallFontFile.FormattingEnabled = True
        Me.wLstInstallFontFile.ItemHeight = 16
        Me.wLstInstallFontFile.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallFontFile.Name = "wLstInstallFontFile"
        Me.wLstInstallFontFile.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.wLstInstallFontFile.Size = New System.Drawing.Size(348, 100)
        Me.wLstInstallFontFile.TabIndex = 9
        '
        'wLblInstallFontFile
        '
        Me.wLblInstallFontFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallFontFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallFontFile.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallFontFile.Name = "wLblInstallFontFile"
        Me.wLblInstallFontFile.Size = New System.Drawing.Size(100, 100)
        Me.wLblInstallFontFile.TabIndex = 11
        Me.wLblInstallFontFile.Text = "File:"
        '
        'wGrpInstallOffice
        '
        Me.wGrpInstallOffice.Controls.Add(Me.wPnlInstallOfficeNavigation)
        Me.wGrpInstallOffice.Controls.Add(Me.wPnlInstallOfficeLanguage)
        Me.wGrpInstallOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallOffice.Location = New System.Drawing.Point(0, 3)
        Me.wGrpInstallOffice.Name = "wGrpInstallOffice"
        Me.wGrpInstallOffice.Size = New System.Drawing.Size(454, 76)
        Me.wGrpInstallOffice.TabIndex = 16
        Me.wGrpInstallOffice.TabStop = False
        Me.wGrpInstallOffice.Text = "Install Office"
        '
        'wPnlInstallOfficeNavigation
        '
        Me.wPnlInstallOfficeNavigation.Controls.Add(Me.wBtnInstallOfficeNavigationDownload)
        Me.wPnlInstallOfficeNavigation.Controls.Add(Me.wBtnInstallOfficeNavigationInstall)
        Me.wPnlInstallOfficeNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallOfficeNavigation.Location = New System.Drawing.Point(3, 43)
        Me.wPnlInstallOfficeNavigation.Name = "wPnlInstallOfficeNavigation"
        Me.wPnlInstallOfficeNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallOfficeNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallOfficeNavigation.TabIndex = 14
        '
        'wBtnInstallOfficeNavigationDownload
        '
        Me.wBtnInstallOfficeNavigationDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallOfficeNavigationDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallOfficeNavigationDownload.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallOfficeNavigationDownload.Name = "wBtnInstallOfficeNavigationDownload"
        Me.wBtnInstallOfficeNavigationDownload.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallOfficeNavigationDownload.TabIndex = 11
        Me.wBtnInstallOfficeNavigationDownload.Text = "Download"
        Me.wBtnInstallOfficeNavigationDownload.UseVisualStyleBackColor = False
        '
        'wBtnInstallOfficeNavigationInstall
        '
        Me.wBtnInstallOfficeNavigationInstall.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallOfficeNavigationInstall.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallOfficeNavigationInstall.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallOfficeNavigationInstall.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallOfficeNavigationInstall.Name = "wBtnInstallOfficeNavigationInstall"
        Me.wBtnInstallOfficeNavigationInstall.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallOfficeNavigationInstall.TabIndex = 10
        Me.wBtnInstallOfficeNavigationInstall.Text = "Install"
        Me.wBtnInstallOfficeNavigationInstall.UseVisualStyleBackColor = False
        '
        'wPnlInstallOfficeLanguage
        '
        Me.wPnlInstallOfficeLanguage.Controls.Add(Me.wLstInstallOfficeLanguage)
        Me.wPnlInstallOfficeLanguage.Controls.Add(Me.wLblInstallOfficeLangauge)
        Me.wPnlInstallOfficeLanguage.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallOfficeLanguage.Location = New System.Drawing.Point(3, 18)
        Me.wPnlInstallOfficeLanguage.Name = "wPnlInstallOfficeLanguage"
        Me.wPnlInstallOfficeLanguage.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallOfficeLanguage.TabIndex = 6
        '
        'wLstInstallOfficeLanguage
        '
        Me.wLstInstallOfficeLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallOfficeLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wLstInstallOfficeLanguage.FormattingEnabled = True
        Me.wLstInstallOfficeLanguage.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallOfficeLanguage.Name = "wLstInstallOfficeLanguage"
        Me.wLstInstallOfficeLanguage.Size = New System.Drawing.Size(348, 24)
        Me.wLstInstallOfficeLanguage.TabIndex = 2
        '
        'wLblInstallOfficeLangauge
        '
        Me.wLblInstallOfficeLangauge.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallOfficeLangauge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallOfficeLangauge.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallOfficeLangauge.Name = "wLblInstallOfficeLangauge"
        Me.wLblInstallOfficeLangauge.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallOfficeLangauge.TabIndex = 1
        Me.wLblInstallOfficeLangauge.Text = "Language:"
        Me.wLblInstallOfficeLangauge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpInstallBrightNet
        '
        Me.wGrpInstallBrightNet.Controls.Add(Me.wPnlInstallBrightNetNavigation)
        Me.wGrpInstallBrightNet.Controls.Add(Me.wPnlInstallBrightNetFolder)
        Me.wGrpInstallBrightNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallBrightNet.Location = New System.Drawing.Point(0, 245)
        Me.wGrpInstallBrightNet.Name = "wGrpInstallBrightNet"
        Me.wGrpInstallBrightNet.Size = New System.Drawing.Size(454, 76)
        Me.wGrpInstallBrightNet.TabIndex = 21
        Me.wGrpInstallBrightNet.TabStop = False
        Me.wGrpInstallBrightNet.Text = "Install BRIGHT-Net"
        '
        'wPnlInstallBrightNetNavigation
        '
        Me.wPnlInstallBrightNetNavigation.Controls.Add(Me.wBtnInstallBrightNetNavigationDownload)
        Me.wPnlInstallBrightNetNavigation.Controls.Add(Me.wBtnInstallBrightNetNavigationInstall)
        Me.wPnlInstallBrightNetNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallBrightNetNavigation.Location = New System.Drawing.Point(3, 43)
        Me.wPnlInstallBrightNetNavigation.Name = "wPnlInstallBrightNetNavigation"
        Me.wPnlInstallBrightNetNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallBrightNetNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallBrightNetNavigation.TabIndex = 15
        '
        'wBtnInstallBrightNetNavigationDownload
        '
        Me.wBtnInstallBrightNetNavigationDownload.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallBrightNetNavigationDownload.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallBrightNetNavigationDownload.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallBrightNetNavigationDownload.Name = "wBtnInstallBrightNetNavigationDownload"
        Me.wBtnInstallBrightNetNavigationDownload.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallBrightNetNavigationDownload.TabIndex = 11
        Me.wBtnInstallBrightNetNavigationDownload.Text = "Download"
        Me.wBtnInstallBrightNetNavigationDownload.UseVisualStyleBackColor = False
        '
        'wBtnInstallBrightNetNavigationInstall
        '
        Me.wBtnInstallBrightNetNavigationInstall.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallBrightNetNavigationInstall.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallBrightNetNavigationInstall.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallBrightNetNavigationInstall.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallBrightNetNavigationInstall.Name = "wBtnInstallBrightNetNavigationInstall"
        Me.wBtnInstallBrightNetNavigationInstall.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallBrightNetNavigationInstall.TabIndex = 10
        Me.wBtnInstallBrightNetNavigationInstall.Text = "Install"
        Me.wBtnInstallBrightNetNavigationInstall.UseVisualStyleBackColor = False
        '
        'wPnlInstallBrightNetFolder
        '
        Me.wPnlInstallBrightNetFolder.Controls.Add(Me.wTxtInstallBrightNetFolderValue)
        Me.wPnlInstallBrightNetFolder.Controls.Add(Me.wBtnInstallBrightNetFolderBrowse)
        Me.wPnlInstallBrightNetFolder.Controls.Add(Me.wLblInstallBrightNetFolderTitle)
        Me.wPnlInstallBrightNetFolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallBrightNetFolder.Location = New System.Drawing.Point(3, 18)
        Me.wPnlInstallBrightNetFolder.Name = "wPnlInstallBrightNetFolder"
        Me.wPnlInstallBrightNetFolder.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallBrightNetFolder.TabIndex = 7
        '
        'wTxtInstallBrightNetFolderValue
        '
        Me.wTxtInstallBrightNetFolderValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtInstallBrightNetFolderValue.Location = New System.Drawing.Point(100, 0)
        Me.wTxtInstallBrightNetFolderValue.Multiline = True
        Me.wTxtInstallBrightNetFolderValue.Name = "wTxtInstallBrightNetFolderValue"
        Me.wTxtInstallBrightNetFolderValue.Size = New System.Drawing.Size(248, 25)
        Me.wTxtInstallBrightNetFolderValue.TabIndex = 2
        '
        'wBtnInstallBrightNetFolderBrowse
        '
        Me.wBtnInstallBrightNetFolderBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallBrightNetFolderBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallBrightNetFolderBrowse.Location = New System.Drawing.Point(348, 0)
        Me.wBtnInstallBrightNetFolderBrowse.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallBrightNetFolderBrowse.Name = "wBtnInstallBrightNetFolderBrowse"
        Me.wBtnInstallBrightNetFolderBrowse.Size = New System.Drawing.Size(100, 25)
        Me.wBtnInstallBrightNetFolderBrowse.TabIndex = 11
        Me.wBtnInstallBrightNetFolderBrowse.Text = "Browse.."
        Me.wBtnInstallBrightNetFolderBrowse.UseVisualStyleBackColor = False
        '
        'wLblInstallBrightNetFolderTitle
        '
        Me.wLblInstallBrightNetFolderTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallBrightNetFolderTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallBrightNetFolderTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallBrightNetFolderTitle.Name = "wLblInstallBrightNetFolderTitle"
        Me.wLblInstallBrightNetFolderTitle.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallBrightNetFolderTitle.TabIndex = 1
        Me.wLblInstallBrightNetFolderTitle.Text = "Folder:"
        Me.wLblInstallBrightNetFolderTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpInstallShortcut
        '
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutNavigation)
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutIcon)
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutApps)
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutUsers)
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutAdministration)
        Me.wGrpInstallShortcut.Controls.Add(Me.wPnlInstallShortcutRuntime)
        Me.wGrpInstallShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpInstallShortcut.Location = New System.Drawing.Point(463, 245)
        Me.wGrpInstallShortcut.Name = "wGrpInstallShortcut"
        Me.wGrpInstallShortcut.Size = New System.Drawing.Size(454, 192)
        Me.wGrpInstallShortcut.TabIndex = 22
        Me.wGrpInstallShortcut.TabStop = False
        Me.wGrpInstallShortcut.Text = "Install shortcut"
        '
        'wPnlInstallShortcutNavigation
        '
        Me.wPnlInstallShortcutNavigation.Controls.Add(Me.wBtnInstallShortcutNavigationOpenBrightShortcut)
        Me.wPnlInstallShortcutNavigation.Controls.Add(Me.wBtnInstallShortcutNavigationCreate)
        Me.wPnlInstallShortcutNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutNavigation.Location = New System.Drawing.Point(3, 153)
        Me.wPnlInstallShortcutNavigation.Name = "wPnlInstallShortcutNavigation"
        Me.wPnlInstallShortcutNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.wPnlInstallShortcutNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlInstallShortcutNavigation.TabIndex = 15
        '
        'wBtnInstallShortcutNavigationOpenBrightShortcut
        '
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.Location = New System.Drawing.Point(2, 2)
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.Name = "wBtnInstallShortcutNavigationOpenBrightShortcut"
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.TabIndex = 12
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.Text = "Open ""BRIGHT-Shortcut"""
        Me.wBtnInstallShortcutNavigationOpenBrightShortcut.UseVisualStyleBackColor = False
        '
        'wBtnInstallShortcutNavigationCreate
        '
        Me.wBtnInstallShortcutNavigationCreate.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallShortcutNavigationCreate.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallShortcutNavigationCreate.Location = New System.Drawing.Point(225, 2)
        Me.wBtnInstallShortcutNavigationCreate.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallShortcutNavigationCreate.Name = "wBtnInstallShortcutNavigationCreate"
        Me.wBtnInstallShortcutNavigationCreate.Size = New System.Drawing.Size(221, 26)
        Me.wBtnInstallShortcutNavigationCreate.TabIndex = 10
        Me.wBtnInstallShortcutNavigationCreate.Text = "Create"
        Me.wBtnInstallShortcutNavigationCreate.UseVisualStyleBackColor = False
        '
        'wPnlInstallShortcutIcon
        '
        Me.wPnlInstallShortcutIcon.Controls.Add(Me.wTxtInstallShortcutIconValue)
        Me.wPnlInstallShortcutIcon.Controls.Add(Me.wPbxInstallShortcutIconImage)
        Me.wPnlInstallShortcutIcon.Controls.Add(Me.wBtnInstallShortcutIconBrowse)
        Me.wPnlInstallShortcutIcon.Controls.Add(Me.wLblInstallShortcutIconTitle)
        Me.wPnlInstallShortcutIcon.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutIcon.Location = New System.Drawing.Point(3, 118)
        Me.wPnlInstallShortcutIcon.Name = "wPnlInstallShortcutIcon"
        Me.wPnlInstallShortcutIcon.Size = New System.Drawing.Size(448, 35)
        Me.wPnlInstallShortcutIcon.TabIndex = 18
        '
        'wTxtInstallShortcutIconValue
        '
        Me.wTxtInstallShortcutIconValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtInstallShortcutIconValue.Location = New System.Drawing.Point(135, 0)
        Me.wTxtInstallShortcutIconValue.Name = "wTxtInstallShortcutIconValue"
        Me.wTxtInstallShortcutIconValue.Size = New System.Drawing.Size(213, 22)
        Me.wTxtInstallShortcutIconValue.TabIndex = 2
        '
        'wPbxInstallShortcutIconImage
        '
        Me.wPbxInstallShortcutIconImage.Dock = System.Windows.Forms.DockStyle.Left
        Me.wPbxInstallShortcutIconImage.Location = New System.Drawing.Point(100, 0)
        Me.wPbxInstallShortcutIconImage.Name = "wPbxInstallShortcutIconImage"
        Me.wPbxInstallShortcutIconImage.Size = New System.Drawing.Size(35, 35)
        Me.wPbxInstallShortcutIconImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wPbxInstallShortcutIconImage.TabIndex = 24
        Me.wPbxInstallShortcutIconImage.TabStop = False
        '
        'wBtnInstallShortcutIconBrowse
        '
        Me.wBtnInstallShortcutIconBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallShortcutIconBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallShortcutIconBrowse.Location = New System.Drawing.Point(348, 0)
        Me.wBtnInstallShortcutIconBrowse.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallShortcutIconBrowse.Name = "wBtnInstallShortcutIconBrowse"
        Me.wBtnInstallShortcutIconBrowse.Size = New System.Drawing.Size(100, 35)
        Me.wBtnInstallShortcutIconBrowse.TabIndex = 11
        Me.wBtnInstallShortcutIconBrowse.Text = "Browse.."
        Me.wBtnInstallShortcutIconBrowse.UseVisualStyleBackColor = False
        '
        'wLblInstallShortcutIconTitle
        '
        Me.wLblInstallShortcutIconTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallShortcutIconTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutIconTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallShortcutIconTitle.Name = "wLblInstallShortcutIconTitle"
        Me.wLblInstallShortcutIconTitle.Size = New System.Drawing.Size(100, 35)
        Me.wLblInstallShortcutIconTitle.TabIndex = 1
        Me.wLblInstallShortcutIconTitle.Text = "Icon:"
        Me.wLblInstallShortcutIconTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlInstallShortcutApps
        '
        Me.wPnlInstallShortcutApps.Controls.Add(Me.wLstInstallShortcutAppsValue)
        Me.wPnlInstallShortcutApps.Controls.Add(Me.wLblInstallShortcutAppsTitle)
        Me.wPnlInstallShortcutApps.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutApps.Location = New System.Drawing.Point(3, 93)
        Me.wPnlInstallShortcutApps.Name = "wPnlInstallShortcutApps"
        Me.wPnlInstallShortcutApps.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallShortcutApps.TabIndex = 19
        '
        'wLstInstallShortcutAppsValue
        '
        Me.wLstInstallShortcutAppsValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallShortcutAppsValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wLstInstallShortcutAppsValue.FormattingEnabled = True
        Me.wLstInstallShortcutAppsValue.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallShortcutAppsValue.Name = "wLstInstallShortcutAppsValue"
        Me.wLstInstallShortcutAppsValue.Size = New System.Drawing.Size(348, 24)
        Me.wLstInstallShortcutAppsValue.TabIndex = 2
        '
        'wLblInstallShortcutAppsTitle
        '
        Me.wLblInstallShortcutAppsTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallShortcutAppsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutAppsTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallShortcutAppsTitle.Name = "wLblInstallShortcutAppsTitle"
        Me.wLblInstallShortcutAppsTitle.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallShortcutAppsTitle.TabIndex = 1
        Me.wLblInstallShortcutAppsTitle.Text = "Apps:"
        Me.wLblInstallShortcutAppsTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlInstallShortcutUsers
        '
        Me.wPnlInstallShortcutUsers.Controls.Add(Me.wLblInstallShortcutUsersValue)
        Me.wPnlInstallShortcutUsers.Controls.Add(Me.wLblInstallShortcutUsersTitle)
        Me.wPnlInstallShortcutUsers.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutUsers.Location = New System.Drawing.Point(3, 68)
        Me.wPnlInstallShortcutUsers.Name = "wPnlInstallShortcutUsers"
        Me.wPnlInstallShortcutUsers.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallShortcutUsers.TabIndex = 17
        '
        'wLblInstallShortcutUsersValue
        '
        Me.wLblInstallShortcutUsersValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblInstallShortcutUsersValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutUsersValue.Location = New System.Drawing.Point(100, 0)
        Me.wLblInstallShortcutUsersValue.Name = "wLblInstallShortcutUsersValue"
        Me.wLblInstallShortcutUsersValue.Size = New System.Drawing.Size(348, 25)
        Me.wLblInstallShortcutUsersValue.TabIndex = 2
        Me.wLblInstallShortcutUsersValue.Text = "-"
        Me.wLblInstallShortcutUsersValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblInstallShortcutUsersTitle
        '
        Me.wLblInstallShortcutUsersTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallShortcutUsersTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutUsersTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallShortcutUsersTitle.Name = "wLblInstallShortcutUsersTitle"
        Me.wLblInstallShortcutUsersTitle.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallShortcutUsersTitle.TabIndex = 1
        Me.wLblInstallShortcutUsersTitle.Text = "Users:"
        Me.wLblInstallShortcutUsersTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlInstallShortcutAdministration
        '
        Me.wPnlInstallShortcutAdministration.Controls.Add(Me.wTxtInstallShortcutAdministrationValue)
        Me.wPnlInstallShortcutAdministration.Controls.Add(Me.wBtnInstallShortcutAdministrationBrowse)
        Me.wPnlInstallShortcutAdministration.Controls.Add(Me.wLblInstallShortcutAdministrationTitle)
        Me.wPnlInstallShortcutAdministration.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutAdministration.Location = New System.Drawing.Point(3, 43)
        Me.wPnlInstallShortcutAdministration.Name = "wPnlInstallShortcutAdministration"
        Me.wPnlInstallShortcutAdministration.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallShortcutAdministration.TabIndex = 16
        '
        'wTxtInstallShortcutAdministrationValue
        '
        Me.wTxtInstallShortcutAdministrationValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtInstallShortcutAdministrationValue.Location = New System.Drawing.Point(100, 0)
        Me.wTxtInstallShortcutAdministrationValue.Multiline = True
        Me.wTxtInstallShortcutAdministrationValue.Name = "wTxtInstallShortcutAdministrationValue"
        Me.wTxtInstallShortcutAdministrationValue.Size = New System.Drawing.Size(248, 25)
        Me.wTxtInstallShortcutAdministrationValue.TabIndex = 2
        '
        'wBtnInstallShortcutAdministrationBrowse
        '
        Me.wBtnInstallShortcutAdministrationBrowse.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnInstallShortcutAdministrationBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnInstallShortcutAdministrationBrowse.Location = New System.Drawing.Point(348, 0)
        Me.wBtnInstallShortcutAdministrationBrowse.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnInstallShortcutAdministrationBrowse.Name = "wBtnInstallShortcutAdministrationBrowse"
        Me.wBtnInstallShortcutAdministrationBrowse.Size = New System.Drawing.Size(100, 25)
        Me.wBtnInstallShortcutAdministrationBrowse.TabIndex = 11
        Me.wBtnInstallShortcutAdministrationBrowse.Text = "Browse.."
        Me.wBtnInstallShortcutAdministrationBrowse.UseVisualStyleBackColor = False
        '
        'wLblInstallShortcutAdministrationTitle
        '
        Me.wLblInstallShortcutAdministrationTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallShortcutAdministrationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutAdministrationTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallShortcutAdministrationTitle.Name = "wLblInstallShortcutAdministrationTitle"
        Me.wLblInstallShortcutAdministrationTitle.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallShortcutAdministrationTitle.TabIndex = 1
        Me.wLblInstallShortcutAdministrationTitle.Text = "Administration:"
        Me.wLblInstallShortcutAdministrationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlInstallShortcutRuntime
        '
        Me.wPnlInstallShortcutRuntime.Controls.Add(Me.wLstInstallShortcutRuntimeValue)
        Me.wPnlInstallShortcutRuntime.Controls.Add(Me.wLblInstallShortcutRuntimeTitle)
        Me.wPnlInstallShortcutRuntime.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlInstallShortcutRuntime.Location = New System.Drawing.Point(3, 18)
        Me.wPnlInstallShortcutRuntime.Name = "wPnlInstallShortcutRuntime"
        Me.wPnlInstallShortcutRuntime.Size = New System.Drawing.Size(448, 25)
        Me.wPnlInstallShortcutRuntime.TabIndex = 7
        '
        'wLstInstallShortcutRuntimeValue
        '
        Me.wLstInstallShortcutRuntimeValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstInstallShortcutRuntimeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wLstInstallShortcutRuntimeValue.FormattingEnabled = True
        Me.wLstInstallShortcutRuntimeValue.Location = New System.Drawing.Point(100, 0)
        Me.wLstInstallShortcutRuntimeValue.Name = "wLstInstallShortcutRuntimeValue"
        Me.wLstInstallShortcutRuntimeValue.Size = New System.Drawing.Size(348, 24)
        Me.wLstInstallShortcutRuntimeValue.TabIndex = 2
        '
        'wLblInstallShortcutRuntimeTitle
        '
        Me.wLblInstallShortcutRuntimeTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblInstallShortcutRuntimeTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblInstallShortcutRuntimeTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblInstallShortcutRuntimeTitle.Name = "wLblInstallShortcutRuntimeTitle"
        Me.wLblInstallShortcutRuntimeTitle.Size = New System.Drawing.Size(100, 25)
        Me.wLblInstallShortcutRuntimeTitle.TabIndex = 1
        Me.wLblInstallShortcutRuntimeTitle.Text = "Runtime:"
        Me.wLblInstallShortcutRuntimeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Install
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpInstallShortcut)
        Me.Controls.Add(Me.wGrpInstallBrightNet)
        Me.Controls.Add(Me.wGrpInstallOffice)
        Me.Controls.Add(Me.wGrpInstallFont)
        Me.Controls.Add(Me.wGrpInstallOcx)
        Me.Controls.Add(Me.wGrpInstallTool)
        Me.Name = "Install"
        Me.Size = New System.Drawing.Size(919, 440)
        Me.wGrpInstallTool.ResumeLayout(False)
        Me.wPnlInstallToolsNavigation.ResumeLayout(False)
        Me.wPnlInstallToolTool.ResumeLayout(False)
        Me.wGrpInstallOcx.ResumeLayout(False)
        Me.wPnlInstallOcxNavigation.ResumeLayout(False)
        Me.wPnlInstallOcxFile.ResumeLayout(False)
        Me.wGrpInstallFont.ResumeLayout(False)
        Me.wPnlInstallFontNavigation.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.wGrpInstallOffice.ResumeLayout(False)
        Me.wPnlInstallOfficeNavigation.ResumeLayout(False)
        Me.wPnlInstallOfficeLanguage.ResumeLayout(False)
        Me.wGrpInstallBrightNet.ResumeLayout(False)
        Me.wPnlInstallBrightNetNavigation.ResumeLayout(False)
        Me.wPnlInstallBrightNetFolder.ResumeLayout(False)
        Me.wPnlInstallBrightNetFolder.PerformLayout()
        Me.wGrpInstallShortcut.ResumeLayout(False)
        Me.wPnlInstallShortcutNavigation.ResumeLayout(False)
        Me.wPnlInstallShortcutIcon.ResumeLayout(False)
        Me.wPnlInstallShortcutIcon.PerformLayout()
        CType(Me.wPbxInstallShortcutIconImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wPnlInstallShortcutApps.ResumeLayout(False)
        Me.wPnlInstallShortcutUsers.ResumeLayout(False)
        Me.wPnlInstallShortcutAdministration.ResumeLayout(False)
        Me.wPnlInstallShortcutAdministration.PerformLayout()
        Me.wPnlInstallShortcutRuntime.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wGrpInstallTool As GroupBox
    Friend WithEvents wGrpInstallOcx As GroupBox
    Friend WithEvents wGrpInstallFont As GroupBox
    Friend WithEvents wBtnInstallFontNavigationDownload As Button
    Friend WithEvents wLstInstallFontFile As ListBox
    Friend WithEvents wBtnInstallFontNavigationInstall As Button
    Friend WithEvents wGrpInstallOffice As GroupBox
    Friend WithEvents wPnlInstallOfficeLanguage As Panel
    Friend WithEvents wLstInstallOfficeLanguage As ComboBox
    Friend WithEvents wLblInstallOfficeLangauge As Label
    Friend WithEvents wPnlInstallFontNavigation As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents wLblInstallFontFile As Label
    Friend WithEvents wPnlInstallOcxNavigation As Panel
    Friend WithEvents wBtnInstallOcxNavigationDownload As Button
    Friend WithEvents wBtnInstallOcxNavigationInstall As Button
    Friend WithEvents wPnlInstallOcxFile As Panel
    Friend WithEvents wLstInstallOcxFile As ListBox
    Friend WithEvents wLblInstallOcxFile As Label
    Friend WithEvents wPnlInstallOfficeNavigation As Panel
    Friend WithEvents wBtnInstallOfficeNavigationDownload As Button
    Friend WithEvents wBtnInstallOfficeNavigationInstall As Button
    Friend WithEvents wPnlInstallToolsNavigation As Panel
    Friend WithEvents wBtnInstallToolsNavigationDownload As Button
    Friend WithEvents wBtnInstallToolsNavigationStart As Button
    Friend WithEvents wPnlInstallToolTool As Panel
    Friend WithEvents wLstInstallToolTool As ComboBox
    Friend WithEvents wLblInstallToolTool As Label
    Friend WithEvents wGrpInstallBrightNet As GroupBox
    Friend WithEvents wPnlInstallBrightNetNavigation As Panel
    Friend WithEvents wBtnInstallBrightNetNavigationDownload As Button
    Friend WithEvents wBtnInstallBrightNetNavigationInstall As Button
    Friend WithEvents wPnlInstallBrightNetFolder As Panel
    Friend WithEvents wTxtInstallBrightNetFolderValue As TextBox
    Friend WithEvents wBtnInstallBrightNetFolderBrowse As Button
    Friend WithEvents wLblInstallBrightNetFolderTitle As Label
    Friend WithEvents wFbDialog As FolderBrowserDialog
    Friend WithEvents wGrpInstallShortcut As GroupBox
    Friend WithEvents wPnlInstallShortcutNavigation As Panel
    Friend WithEvents wBtnInstallShortcutNavigationCreate As Button
    Friend WithEvents wPnlInstallShortcutIcon As Panel
    Friend WithEvents wTxtInstallShortcutIconValue As TextBox
    Friend WithEvents wPbxInstallShortcutIconImage As PictureBox
    Friend WithEvents wBtnInstallShortcutIconBrowse As Button
    Friend WithEvents wLblInstallShortcutIconTitle As Label
    Friend WithEvents wPnlInstallShortcutUsers As Panel
    Friend WithEvents wLblInstallShortcutUsersValue As Label
    Friend WithEvents wLblInstallShortcutUsersTitle As Label
    Friend WithEvents wPnlInstallShortcutAdministration As Panel
    Friend WithEvents wTxtInstallShortcutAdministrationValue As TextBox
    Friend WithEvents wBtnInstallShortcutAdministrationBrowse As Button
    Friend WithEvents wLblInstallShortcutAdministrationTitle As Label
    Friend WithEvents wPnlInstallShortcutRuntime As Panel
    Friend WithEvents wLstInstallShortcutRuntimeValue As ComboBox
    Friend WithEvents wLblInstallShortcutRuntimeTitle As Label
    Friend WithEvents wBtnInstallShortcutNavigationOpenBrightShortcut As Button
    Friend WithEvents wPnlInstallShortcutApps As Panel
    Friend WithEvents wLstInstallShortcutAppsValue As ComboBox
    Friend WithEvents wLblInstallShortcutAppsTitle As Label
End Class
End Namespace
