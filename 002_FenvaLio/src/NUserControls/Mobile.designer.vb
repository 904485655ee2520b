Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mobile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mobile))
        Me.wGrpHostTroubleshoot = New System.Windows.Forms.GroupBox()
        Me.wPnlHostTroubleshootHostSplitDisable = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootHostSplitDisable = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootServiceRestart = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootServiceAccount = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootServiceAccount = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootDisableSleepMode = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootDisableSleepMode = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootResetWmdc = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootResetWmdc = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootShowNonPresent = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootShowNonPresent = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootKillActiveSync = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootKillActiveSync = New System.Windows.Forms.Button()
        Me.wPnlHostTroubleshootKillWmdc = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootKillWmdc = New System.Windows.Forms.Button()
        Me.wGrpDeviceSettings = New System.Windows.Forms.GroupBox()
        Me.wCbbDeviceSettingsTypeValue = New System.Windows.Forms.ComboBox()
        Me.wLblDeviceSettingsTypeTitle = New System.Windows.Forms.Label()
        Me.wGrpDeviceApps = New System.Windows.Forms.GroupBox()
        Me.wBtnDeviceAppsSupport = New System.Windows.Forms.Button()
        Me.wTxtDeviceAppsFolderValue = New System.Windows.Forms.TextBox()
        Me.wLblDeviceAppsFolderTitle = New System.Windows.Forms.Label()
        Me.wBtnDeviceAppsWarmboot = New System.Windows.Forms.Button()
        Me.wBtnDeviceAppsCerdisp = New System.Windows.Forms.Button()
        Me.wGrpDeviceExecute = New System.Windows.Forms.GroupBox()
        Me.wTxtDeviceExecutePathValue = New System.Windows.Forms.TextBox()
        Me.wLblDeviceExecutePathTitle = New System.Windows.Forms.Label()
        Me.wTxtDeviceExecuteArgumentsTitle = New System.Windows.Forms.TextBox()
        Me.wBtnDeviceExecuteExecute = New System.Windows.Forms.Button()
        Me.wLblDeviceExecuteArgumentsTitle = New System.Windows.Forms.Label()
        Me.wGrpDeviceInstallation = New System.Windows.Forms.GroupBox()
        Me.wTxtDeviceInstallationFolderValue = New System.Windows.Forms.TextBox()
        Me.wLblDeviceInstallationFolderTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInstallationFileBrowser = New System.Windows.Forms.PictureBox()
        Me.wTxtDeviceInstallationFileValue = New System.Windows.Forms.TextBox()
        Me.wBtnDeviceInstallationInstall = New System.Windows.Forms.Button()
        Me.wLblDeviceInstallationFileTitle = New System.Windows.Forms.Label()
        Me.wGrpDeviceInfo = New System.Windows.Forms.GroupBox()
        Me.wLblDeviceInfoPlatformValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoPlatformTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoBatteryValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoBatteryTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoUSBValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoUSBTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoOSValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoOSTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoFrameworkValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoFrameworkTitle = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoNameValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoNameTitle = New System.Windows.Forms.Label()
        Me.wBtnDeviceInfoRefresh = New System.Windows.Forms.Button()
        Me.wLblDeviceInfoStateValue = New System.Windows.Forms.Label()
        Me.wLblDeviceInfoStateTitle = New System.Windows.Forms.Label()
        Me.wOfdCabFile = New System.Windows.Forms.OpenFileDialog()
        Me.wGrpHostInfo = New System.Windows.Forms.GroupBox()
        Me.wBtnHostInfoRefresh = New System.Windows.Forms.Button()
        Me.wLblHostInfoRegistryHostSplitDisableValue = New System.Windows.Forms.Label()
        Me.wLblHostInfoRegistryHostSplitDisableTitle = New System.Windows.Forms.Label()
        Me.wLblHostInfoServiceOtherValue = New System.Windows.Forms.Label()
        Me.wLblHostInfoServiceOtherTitle = New System.Windows.Forms.Label()
        Me.wLblHostInfoService2003Value = New System.Windows.Forms.Label()
        Me.wLblHostInfoService2003Title = New System.Windows.Forms.Label()
        Me.wPnlHostTroubleshootStartWmdc = New System.Windows.Forms.Panel()
        Me.wBtnHostTroubleshootStartWmdc = New System.Windows.Forms.Button()
        Me.wGrpHostTroubleshoot.SuspendLayout()
        Me.wPnlHostTroubleshootHostSplitDisable.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wPnlHostTroubleshootServiceAccount.SuspendLayout()
        Me.wPnlHostTroubleshootDisableSleepMode.SuspendLayout()
        Me.wPnlHostTroubleshootResetWmdc.SuspendLayout()
        Me.wPnlHostTroubleshootShowNonPresent.SuspendLayout()
        Me.wPnlHostTroubleshootKillActiveSync.SuspendLayout()
        Me.wPnlHostTroubleshootKillWmdc.SuspendLayout()
        Me.wGrpDeviceSettings.SuspendLayout()
        Me.wGrpDeviceApps.SuspendLayout()
        Me.wGrpDeviceExecute.SuspendLayout()
        Me.wGrpDeviceInstallation.SuspendLayout()
        CType(Me.wLblDeviceInstallationFileBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wGrpDeviceInfo.SuspendLayout()
        Me.wGrpHostInfo.SuspendLayout()
        Me.wPnlHostTroubleshootStartWmdc.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpHostTroubleshoot
        '
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootHostSplitDisable)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.Panel1)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootServiceAccount)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootDisableSleepMode)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootResetWmdc)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootShowNonPresent)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootKillActiveSync)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootKillWmdc)
        Me.wGrpHostTroubleshoot.Controls.Add(Me.wPnlHostTroubleshootStartWmdc)
        Me.wGrpHostTroubleshoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpHostTroubleshoot.Location = New System.Drawing.Point(471, 93)
        Me.wGrpHostTroubleshoot.Name = "wGrpHostTroubleshoot"
        Me.wGrpHostTroubleshoot.Size = New System.Drawing.Size(454, 336)
        Me.wGrpHostTroubleshoot.TabIndex = 15
        Me.wGrpHostTroubleshoot.TabStop = False
        Me.wGrpHostTroubleshoot.Text = "Host troubleshoot"
        '
        'wPnlHostTroubleshootHostSplitDisable
        '
        Me.wPnlHostTroubleshootHostSplitDisable.Controls.Add(Me.wBtnHostTroubleshootHostSplitDisable)
        Me.wPnlHostTroubleshootHostSplitDisable.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootHostSplitDisable.Location = New System.Drawing.Point(3, 298)
        Me.wPnlHostTroubleshootHostSplitDisable.Name = "wPnlHostTroubleshootHostSplitDisable"
        Me.wPnlHostTroubleshootHostSplitDisable.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootHostSplitDisable.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootHostSplitDisable.TabIndex = 15
        '
        'wBtnHostTroubleshootHostSplitDisable
        '
        Me.wBtnHostTroubleshootHostSplitDisable.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootHostSplitDisable.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootHostSplitDisable.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootHostSplitDisable.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootHostSplitDisable.Name = "wBtnHostTroubleshootHostSplitDisable"
        Me.wBtnHostTroubleshootHostSplitDisable.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootHostSplitDisable.TabIndex = 16
        Me.wBtnHostTroubleshootHostSplitDisable.Text = "Registreren HostSplitDisable"
        Me.wBtnHostTroubleshootHostSplitDisable.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wBtnHostTroubleshootServiceRestart)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 263)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(448, 35)
        Me.Panel1.TabIndex = 16
        '
        'wBtnHostTroubleshootServiceRestart
        '
        Me.wBtnHostTroubleshootServiceRestart.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootServiceRestart.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootServiceRestart.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootServiceRestart.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootServiceRestart.Name = "wBtnHostTroubleshootServiceRestart"
        Me.wBtnHostTroubleshootServiceRestart.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootServiceRestart.TabIndex = 16
        Me.wBtnHostTroubleshootServiceRestart.Text = "Service herstarten"
        Me.wBtnHostTroubleshootServiceRestart.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootServiceAccount
        '
        Me.wPnlHostTroubleshootServiceAccount.Controls.Add(Me.wBtnHostTroubleshootServiceAccount)
        Me.wPnlHostTroubleshootServiceAccount.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootServiceAccount.Location = New System.Drawing.Point(3, 228)
        Me.wPnlHostTroubleshootServiceAccount.Name = "wPnlHostTroubleshootServiceAccount"
        Me.wPnlHostTroubleshootServiceAccount.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootServiceAccount.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootServiceAccount.TabIndex = 14
        '
        'wBtnHostTroubleshootServiceAccount
        '
        Me.wBtnHostTroubleshootServiceAccount.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootServiceAccount.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootServiceAccount.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootServiceAccount.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootServiceAccount.Name = "wBtnHostTroubleshootServiceAccount"
        Me.wBtnHostTroubleshootServiceAccount.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootServiceAccount.TabIndex = 16
        Me.wBtnHostTroubleshootServiceAccount.Text = "Service accounts aanpassen"
        Me.wBtnHostTroubleshootServiceAccount.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootDisableSleepMode
        '
        Me.wPnlHostTroubleshootDisableSleepMode.Controls.Add(Me.wBtnHostTroubleshootDisableSleepMode)
        Me.wPnlHostTroubleshootDisableSleepMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootDisableSleepMode.Location = New System.Drawing.Point(3, 193)
        Me.wPnlHostTroubleshootDisableSleepMode.Name = "wPnlHostTroubleshootDisableSleepMode"
        Me.wPnlHostTroubleshootDisableSleepMode.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootDisableSleepMode.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootDisableSleepMode.TabIndex = 13
        '
        'wBtnHostTroubleshootDisableSleepMode
        '
        Me.wBtnHostTroubleshootDisableSleepMode.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootDisableSleepMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootDisableSleepMode.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootDisableSleepMode.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootDisableSleepMode.Name = "wBtnHostTroubleshootDisableSleepMode"
        Me.wBtnHostTroubleshootDisableSleepMode.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootDisableSleepMode.TabIndex = 16
        Me.wBtnHostTroubleshootDisableSleepMode.Text = "Slaapstand uitschakelen"
        Me.wBtnHostTroubleshootDisableSleepMode.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootResetWmdc
        '
        Me.wPnlHostTroubleshootResetWmdc.Controls.Add(Me.wBtnHostTroubleshootResetWmdc)
        Me.wPnlHostTroubleshootResetWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootResetWmdc.Location = New System.Drawing.Point(3, 158)
        Me.wPnlHostTroubleshootResetWmdc.Name = "wPnlHostTroubleshootResetWmdc"
        Me.wPnlHostTroubleshootResetWmdc.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootResetWmdc.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootResetWmdc.TabIndex = 12
        '
        'wBtnHostTroubleshootResetWmdc
        '
        Me.wBtnHostTroubleshootResetWmdc.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootResetWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootResetWmdc.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootResetWmdc.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootResetWmdc.Name = "wBtnHostTroubleshootResetWmdc"
        Me.wBtnHostTroubleshootResetWmdc.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootResetWmdc.TabIndex = 15
        Me.wBtnHostTroubleshootResetWmdc.Text = "(Verbindingsinstellingen) WMDC standaard instellen"
        Me.wBtnHostTroubleshootResetWmdc.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootShowNonPresent
        '
        Me.wPnlHostTroubleshootShowNonPresent.Controls.Add(Me.wBtnHostTroubleshootShowNonPresent)
        Me.wPnlHostTroubleshootShowNonPresent.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootShowNonPresent.Location = New System.Drawing.Point(3, 123)
        Me.wPnlHostTroubleshootShowNonPresent.Name = "wPnlHostTroubleshootShowNonPresent"
        Me.wPnlHostTroubleshootShowNonPresent.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootShowNonPresent.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootShowNonPresent.TabIndex = 11
        '
        'wBtnHostTroubleshootShowNonPresent
        '
        Me.wBtnHostTroubleshootShowNonPresent.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootShowNonPresent.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootShowNonPresent.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootShowNonPresent.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootShowNonPresent.Name = "wBtnHostTroubleshootShowNonPresent"
        Me.wBtnHostTroubleshootShowNonPresent.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootShowNonPresent.TabIndex = 14
        Me.wBtnHostTroubleshootShowNonPresent.Text = "Verborgen apparaten weergeven"
        Me.wBtnHostTroubleshootShowNonPresent.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootKillActiveSync
        '
        Me.wPnlHostTroubleshootKillActiveSync.Controls.Add(Me.wBtnHostTroubleshootKillActiveSync)
        Me.wPnlHostTroubleshootKillActiveSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootKillActiveSync.Location = New System.Drawing.Point(3, 88)
        Me.wPnlHostTroubleshootKillActiveSync.Name = "wPnlHostTroubleshootKillActiveSync"
        Me.wPnlHostTroubleshootKillActiveSync.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootKillActiveSync.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootKillActiveSync.TabIndex = 10
        '
        'wBtnHostTroubleshootKillActiveSync
        '
        Me.wBtnHostTroubleshootKillActiveSync.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootKillActiveSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootKillActiveSync.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootKillActiveSync.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootKillActiveSync.Name = "wBtnHostTroubleshootKillActiveSync"
        Me.wBtnHostTroubleshootKillActiveSync.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootKillActiveSync.TabIndex = 13
        Me.wBtnHostTroubleshootKillActiveSync.Text = "ActiveSync afsluiten"
        Me.wBtnHostTroubleshootKillActiveSync.UseVisualStyleBackColor = False
        '
        'wPnlHostTroubleshootKillWmdc
        '
        Me.wPnlHostTroubleshootKillWmdc.Controls.Add(Me.wBtnHostTroubleshootKillWmdc)
        Me.wPnlHostTroubleshootKillWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootKillWmdc.Location = New System.Drawing.Point(3, 53)
        Me.wPnlHostTroubleshootKillWmdc.Name = "wPnlHostTroubleshootKillWmdc"
        Me.wPnlHostTroubleshootKillWmdc.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootKillWmdc.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootKillWmdc.TabIndex = 9
        '
        'wBtnHostTroubleshootKillWmdc
        '
        Me.wBtnHostTroubleshootKillWmdc.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootKillWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootKillWmdc.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootKillWmdc.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootKillWmdc.Name = "wBtnHostTroubleshootKillWmdc"
        Me.wBtnHostTroubleshootKillWmdc.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootKillWmdc.TabIndex = 12
        Me.wBtnHostTroubleshootKillWmdc.Text = "Windows Mobile Device Center afsluiten"
        Me.wBtnHostTroubleshootKillWmdc.UseVisualStyleBackColor = False
        '
        'wGrpDeviceSettings
        '
        Me.wGrpDeviceSettings.Controls.Add(Me.wCbbDeviceSettingsTypeValue)
        Me.wGrpDeviceSettings.Controls.Add(Me.wLblDeviceSettingsTypeTitle)
        Me.wGrpDeviceSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpDeviceSettings.Location = New System.Drawing.Point(0, 174)
        Me.wGrpDeviceSettings.Name = "wGrpDeviceSettings"
        Me.wGrpDeviceSettings.Size = New System.Drawing.Size(454, 55)
        Me.wGrpDeviceSettings.TabIndex = 14
        Me.wGrpDeviceSettings.TabStop = False
        Me.wGrpDeviceSettings.Text = "Device settings"
        '
        'wCbbDeviceSettingsTypeValue
        '
        Me.wCbbDeviceSettingsTypeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wCbbDeviceSettingsTypeValue.FormattingEnabled = True
        Me.wCbbDeviceSettingsTypeValue.Location = New System.Drawing.Point(100, 22)
        Me.wCbbDeviceSettingsTypeValue.Name = "wCbbDeviceSettingsTypeValue"
        Me.wCbbDeviceSettingsTypeValue.Size = New System.Drawing.Size(224, 24)
        Me.wCbbDeviceSettingsTypeValue.TabIndex = 2
        '
        'wLblDeviceSettingsTypeTitle
        '
        Me.wLblDeviceSettingsTypeTitle.AutoSize = True
        Me.wLblDeviceSettingsTypeTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceSettingsTypeTitle.Location = New System.Drawing.Point(7, 25)
        Me.wLblDeviceSettingsTypeTitle.Name = "wLblDeviceSettingsTypeTitle"
        Me.wLblDeviceSettingsTypeTitle.Size = New System.Drawing.Size(43, 16)
        Me.wLblDeviceSettingsTypeTitle.TabIndex = 7
        Me.wLblDeviceSettingsTypeTitle.Text = "Type:"
        '
        'wGrpDeviceApps
        '
        Me.wGrpDeviceApps.Controls.Add(Me.wBtnDeviceAppsSupport)
        Me.wGrpDeviceApps.Controls.Add(Me.wTxtDeviceAppsFolderValue)
        Me.wGrpDeviceApps.Controls.Add(Me.wLblDeviceAppsFolderTitle)
        Me.wGrpDeviceApps.Controls.Add(Me.wBtnDeviceAppsWarmboot)
        Me.wGrpDeviceApps.Controls.Add(Me.wBtnDeviceAppsCerdisp)
        Me.wGrpDeviceApps.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpDeviceApps.Location = New System.Drawing.Point(0, 408)
        Me.wGrpDeviceApps.Name = "wGrpDeviceApps"
        Me.wGrpDeviceApps.Size = New System.Drawing.Size(454, 115)
        Me.wGrpDeviceApps.TabIndex = 13
        Me.wGrpDeviceApps.TabStop = False
        Me.wGrpDeviceApps.Text = "Device apps"
        '
        'wBtnDeviceAppsSupport
        '
        Me.wBtnDeviceAppsSupport.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceAppsSupport.Location = New System.Drawing.Point(204, 56)
        Me.wBtnDeviceAppsSupport.Name = "wBtnDeviceAppsSupport"
        Me.wBtnDeviceAppsSupport.Size = New System.Drawing.Size(91, 53)
        Me.wBtnDeviceAppsSupport.TabIndex = 12
        Me.wBtnDeviceAppsSupport.Text = "Support"
        Me.wBtnDeviceAppsSupport.UseVisualStyleBackColor = False
        '
        'wTxtDeviceAppsFolderValue
        '
        Me.wTxtDeviceAppsFolderValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDeviceAppsFolderValue.Location = New System.Drawing.Point(100, 22)
        Me.wTxtDeviceAppsFolderValue.Name = "wTxtDeviceAppsFolderValue"
        Me.wTxtDeviceAppsFolderValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtDeviceAppsFolderValue.TabIndex = 9
        Me.wTxtDeviceAppsFolderValue.Text = "\BRIGHT\Tools"
        '
        'wLblDeviceAppsFolderTitle
        '
        Me.wLblDeviceAppsFolderTitle.AutoSize = True
        Me.wLblDeviceAppsFolderTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceAppsFolderTitle.Location = New System.Drawing.Point(7, 25)
        Me.wLblDeviceAppsFolderTitle.Name = "wLblDeviceAppsFolderTitle"
        Me.wLblDeviceAppsFolderTitle.Size = New System.Drawing.Size(50, 16)
        Me.wLblDeviceAppsFolderTitle.TabIndex = 7
        Me.wLblDeviceAppsFolderTitle.Text = "Folder:"
        '
        'wBtnDeviceAppsWarmboot
        '
        Me.wBtnDeviceAppsWarmboot.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceAppsWarmboot.Location = New System.Drawing.Point(107, 56)
        Me.wBtnDeviceAppsWarmboot.Name = "wBtnDeviceAppsWarmboot"
        Me.wBtnDeviceAppsWarmboot.Size = New System.Drawing.Size(91, 53)
        Me.wBtnDeviceAppsWarmboot.TabIndex = 11
        Me.wBtnDeviceAppsWarmboot.Text = "Warmboot"
        Me.wBtnDeviceAppsWarmboot.UseVisualStyleBackColor = False
        '
        'wBtnDeviceAppsCerdisp
        '
        Me.wBtnDeviceAppsCerdisp.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceAppsCerdisp.Location = New System.Drawing.Point(10, 56)
        Me.wBtnDeviceAppsCerdisp.Name = "wBtnDeviceAppsCerdisp"
        Me.wBtnDeviceAppsCerdisp.Size = New System.Drawing.Size(91, 53)
        Me.wBtnDeviceAppsCerdisp.TabIndex = 10
        Me.wBtnDeviceAppsCerdisp.Text = "Cerdisp"
        Me.wBtnDeviceAppsCerdisp.UseVisualStyleBackColor = False
        '
        'wGrpDeviceExecute
        '
        Me.wGrpDeviceExecute.Controls.Add(Me.wTxtDeviceExecutePathValue)
        Me.wGrpDeviceExecute.Controls.Add(Me.wLblDeviceExecutePathTitle)
        Me.wGrpDeviceExecute.Controls.Add(Me.wTxtDeviceExecuteArgumentsTitle)
        Me.wGrpDeviceExecute.Controls.Add(Me.wBtnDeviceExecuteExecute)
        Me.wGrpDeviceExecute.Controls.Add(Me.wLblDeviceExecuteArgumentsTitle)
        Me.wGrpDeviceExecute.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpDeviceExecute.Location = New System.Drawing.Point(0, 323)
        Me.wGrpDeviceExecute.Name = "wGrpDeviceExecute"
        Me.wGrpDeviceExecute.Size = New System.Drawing.Size(454, 81)
        Me.wGrpDeviceExecute.TabIndex = 12
        Me.wGrpDeviceExecute.TabStop = False
        Me.wGrpDeviceExecute.Text = "Device execute"
        '
        'wTxtDeviceExecutePathValue
        '
        Me.wTxtDeviceExecutePathValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDeviceExecutePathValue.Location = New System.Drawing.Point(100, 19)
        Me.wTxtDeviceExecutePathValue.Name = "wTxtDeviceExecutePathValue"
        Me.wTxtDeviceExecutePathValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtDeviceExecutePathValue.TabIndex = 6
        '
        'wLblDeviceExecutePathTitle
        '
        Me.wLblDeviceExecutePathTitle.AutoSize = True
        Me.wLblDeviceExecutePathTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceExecutePathTitle.Location = New System.Drawing.Point(7, 22)
        Me.wLblDeviceExecutePathTitle.Name = "wLblDeviceExecutePathTitle"
        Me.wLblDeviceExecutePathTitle.Size = New System.Drawing.Size(38, 16)
        Me.wLblDeviceExecutePathTitle.TabIndex = 5
        Me.wLblDeviceExecutePathTitle.Text = "Path:"
        '
        'wTxtDeviceExecuteArgumentsTitle
        '
        Me.wTxtDeviceExecuteArgumentsTitle.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDeviceExecuteArgumentsTitle.Location = New System.Drawing.Point(100, 49)
        Me.wTxtDeviceExecuteArgumentsTitle.Name = "wTxtDeviceExecuteArgumentsTitle"
        Me.wTxtDeviceExecuteArgumentsTitle.Size = New System.Drawing.Size(224, 24)
        Me.wTxtDeviceExecuteArgumentsTitle.TabIndex = 7
        '
        'wBtnDeviceExecuteExecute
        '
        Me.wBtnDeviceExecuteExecute.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceExecuteExecute.Location = New System.Drawing.Point(368, 19)
        Me.wBtnDeviceExecuteExecute.Name = "wBtnDeviceExecuteExecute"
        Me.wBtnDeviceExecuteExecute.Size = New System.Drawing.Size(80, 53)
        Me.wBtnDeviceExecuteExecute.TabIndex = 8
        Me.wBtnDeviceExecuteExecute.Text = "Execute"
        Me.wBtnDeviceExecuteExecute.UseVisualStyleBackColor = False
        '
        'wLblDeviceExecuteArgumentsTitle
        '
        Me.wLblDeviceExecuteArgumentsTitle.AutoSize = True
        Me.wLblDeviceExecuteArgumentsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceExecuteArgumentsTitle.Location = New System.Drawing.Point(7, 52)
        Me.wLblDeviceExecuteArgumentsTitle.Name = "wLblDeviceExecuteArgumentsTitle"
        Me.wLblDeviceExecuteArgumentsTitle.Size = New System.Drawing.Size(75, 16)
        Me.wLblDeviceExecuteArgumentsTitle.TabIndex = 0
        Me.wLblDeviceExecuteArgumentsTitle.Text = "Arguments:"
        '
        'wGrpDeviceInstallation
        '
        Me.wGrpDeviceInstallation.Controls.Add(Me.wTxtDeviceInstallationFolderValue)
        Me.wGrpDeviceInstallation.Controls.Add(Me.wLblDeviceInstallationFolderTitle)
        Me.wGrpDeviceInstallation.Controls.Add(Me.wLblDeviceInstallationFileBrowser)
        Me.wGrpDeviceInstallation.Controls.Add(Me.wTxtDeviceInstallationFileValue)
        Me.wGrpDeviceInstallation.Controls.Add(Me.wBtnDeviceInstallationInstall)
        Me.wGrpDeviceInstallation.Controls.Add(Me.wLblDeviceInstallationFileTitle)
        Me.wGrpDeviceInstallation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpDeviceInstallation.Location = New System.Drawing.Point(0, 233)
        Me.wGrpDeviceInstallation.Name = "wGrpDeviceInstallation"
        Me.wGrpDeviceInstallation.Size = New System.Drawing.Size(454, 82)
        Me.wGrpDeviceInstallation.TabIndex = 11
        Me.wGrpDeviceInstallation.TabStop = False
        Me.wGrpDeviceInstallation.Text = "Device installation"
        '
        'wTxtDeviceInstallationFolderValue
        '
        Me.wTxtDeviceInstallationFolderValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDeviceInstallationFolderValue.Location = New System.Drawing.Point(100, 19)
        Me.wTxtDeviceInstallationFolderValue.Name = "wTxtDeviceInstallationFolderValue"
        Me.wTxtDeviceInstallationFolderValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtDeviceInstallationFolderValue.TabIndex = 3
        '
        'wLblDeviceInstallationFolderTitle
        '
        Me.wLblDeviceInstallationFolderTitle.AutoSize = True
        Me.wLblDeviceInstallationFolderTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInstallationFolderTitle.Location = New System.Drawing.Point(7, 22)
        Me.wLblDeviceInstallationFolderTitle.Name = "wLblDeviceInstallationFolderTitle"
        Me.wLblDeviceInstallationFolderTitle.Size = New System.Drawing.Size(50, 16)
        Me.wLblDeviceInstallationFolderTitle.TabIndex = 5
        Me.wLblDeviceInstallationFolderTitle.Text = "Folder:"
        '
        'wLblDeviceInstallationFileBrowser
        '
        Me.wLblDeviceInstallationFileBrowser.BackColor = System.Drawing.SystemColors.Control
        Me.wLblDeviceInstallationFileBrowser.Image = CType(resources.GetObject("wLblDeviceInstallationFileBrowser.Image"), System.Drawing.Image)
        Me.wLblDeviceInstallationFileBrowser.Location = New System.Drawing.Point(330, 49)
        Me.wLblDeviceInstallationFileBrowser.Name = "wLblDeviceInstallationFileBrowser"
        Me.wLblDeviceInstallationFileBrowser.Size = New System.Drawing.Size(22, 23)
        Me.wLblDeviceInstallationFileBrowser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.wLblDeviceInstallationFileBrowser.TabIndex = 4
        Me.wLblDeviceInstallationFileBrowser.TabStop = False
        Me.wLblDeviceInstallationFileBrowser.Text = "Image2"
        '
        'wTxtDeviceInstallationFileValue
        '
        Me.wTxtDeviceInstallationFileValue.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.wTxtDeviceInstallationFileValue.Location = New System.Drawing.Point(100, 49)
        Me.wTxtDeviceInstallationFileValue.Name = "wTxtDeviceInstallationFileValue"
        Me.wTxtDeviceInstallationFileValue.Size = New System.Drawing.Size(224, 24)
        Me.wTxtDeviceInstallationFileValue.TabIndex = 4
        '
        'wBtnDeviceInstallationInstall
        '
        Me.wBtnDeviceInstallationInstall.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceInstallationInstall.Location = New System.Drawing.Point(368, 19)
        Me.wBtnDeviceInstallationInstall.Name = "wBtnDeviceInstallationInstall"
        Me.wBtnDeviceInstallationInstall.Size = New System.Drawing.Size(80, 53)
        Me.wBtnDeviceInstallationInstall.TabIndex = 5
        Me.wBtnDeviceInstallationInstall.Text = "Install"
        Me.wBtnDeviceInstallationInstall.UseVisualStyleBackColor = False
        '
        'wLblDeviceInstallationFileTitle
        '
        Me.wLblDeviceInstallationFileTitle.AutoSize = True
        Me.wLblDeviceInstallationFileTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInstallationFileTitle.Location = New System.Drawing.Point(7, 52)
        Me.wLblDeviceInstallationFileTitle.Name = "wLblDeviceInstallationFileTitle"
        Me.wLblDeviceInstallationFileTitle.Size = New System.Drawing.Size(33, 16)
        Me.wLblDeviceInstallationFileTitle.TabIndex = 0
        Me.wLblDeviceInstallationFileTitle.Text = "File:"
        '
        'wGrpDeviceInfo
        '
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoPlatformValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoPlatformTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoBatteryValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoBatteryTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoUSBValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoUSBTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoOSValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoOSTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoFrameworkValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoFrameworkTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoNameValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoNameTitle)
        Me.wGrpDeviceInfo.Controls.Add(Me.wBtnDeviceInfoRefresh)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoStateValue)
        Me.wGrpDeviceInfo.Controls.Add(Me.wLblDeviceInfoStateTitle)
        Me.wGrpDeviceInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpDeviceInfo.Location = New System.Drawing.Point(0, 0)
        Me.wGrpDeviceInfo.Name = "wGrpDeviceInfo"
        Me.wGrpDeviceInfo.Size = New System.Drawing.Size(454, 167)
        Me.wGrpDeviceInfo.TabIndex = 10
        Me.wGrpDeviceInfo.TabStop = False
        Me.wGrpDeviceInfo.Text = "Device info"
        '
        'wLblDeviceInfoPlatformValue
        '
        Me.wLblDeviceInfoPlatformValue.AutoSize = True
        Me.wLblDeviceInfoPlatformValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoPlatformValue.Location = New System.Drawing.Point(97, 80)
        Me.wLblDeviceInfoPlatformValue.Name = "wLblDeviceInfoPlatformValue"
        Me.wLblDeviceInfoPlatformValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoPlatformValue.TabIndex = 14
        Me.wLblDeviceInfoPlatformValue.Text = "-"
        '
        'wLblDeviceInfoPlatformTitle
        '
        Me.wLblDeviceInfoPlatformTitle.AutoSize = True
        Me.wLblDeviceInfoPlatformTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoPlatformTitle.Location = New System.Drawing.Point(7, 80)
        Me.wLblDeviceInfoPlatformTitle.Name = "wLblDeviceInfoPlatformTitle"
        Me.wLblDeviceInfoPlatformTitle.Size = New System.Drawing.Size(60, 16)
        Me.wLblDeviceInfoPlatformTitle.TabIndex = 13
        Me.wLblDeviceInfoPlatformTitle.Text = "Platform:"
        '
        'wLblDeviceInfoBatteryValue
        '
        Me.wLblDeviceInfoBatteryValue.AutoSize = True
        Me.wLblDeviceInfoBatteryValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoBatteryValue.Location = New System.Drawing.Point(97, 120)
        Me.wLblDeviceInfoBatteryValue.Name = "wLblDeviceInfoBatteryValue"
        Me.wLblDeviceInfoBatteryValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoBatteryValue.TabIndex = 12
        Me.wLblDeviceInfoBatteryValue.Text = "-"
        '
        'wLblDeviceInfoBatteryTitle
        '
        Me.wLblDeviceInfoBatteryTitle.AutoSize = True
        Me.wLblDeviceInfoBatteryTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoBatteryTitle.Location = New System.Drawing.Point(7, 120)
        Me.wLblDeviceInfoBatteryTitle.Name = "wLblDeviceInfoBatteryTitle"
        Me.wLblDeviceInfoBatteryTitle.Size = New System.Drawing.Size(53, 16)
        Me.wLblDeviceInfoBatteryTitle.TabIndex = 11
        Me.wLblDeviceInfoBatteryTitle.Text = "Battery:"
        '
        'wLblDeviceInfoUSBValue
        '
        Me.wLblDeviceInfoUSBValue.AutoSize = True
        Me.wLblDeviceInfoUSBValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoUSBValue.Location = New System.Drawing.Point(97, 100)
        Me.wLblDeviceInfoUSBValue.Name = "wLblDeviceInfoUSBValue"
        Me.wLblDeviceInfoUSBValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoUSBValue.TabIndex = 10
        Me.wLblDeviceInfoUSBValue.Text = "-"
        '
        'wLblDeviceInfoUSBTitle
        '
        Me.wLblDeviceInfoUSBTitle.AutoSize = True
        Me.wLblDeviceInfoUSBTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoUSBTitle.Location = New System.Drawing.Point(7, 100)
        Me.wLblDeviceInfoUSBTitle.Name = "wLblDeviceInfoUSBTitle"
        Me.wLblDeviceInfoUSBTitle.Size = New System.Drawing.Size(39, 16)
        Me.wLblDeviceInfoUSBTitle.TabIndex = 9
        Me.wLblDeviceInfoUSBTitle.Text = "USB:"
        '
        'wLblDeviceInfoOSValue
        '
        Me.wLblDeviceInfoOSValue.AutoSize = True
        Me.wLblDeviceInfoOSValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoOSValue.Location = New System.Drawing.Point(97, 60)
        Me.wLblDeviceInfoOSValue.Name = "wLblDeviceInfoOSValue"
        Me.wLblDeviceInfoOSValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoOSValue.TabIndex = 8
        Me.wLblDeviceInfoOSValue.Text = "-"
        '
        'wLblDeviceInfoOSTitle
        '
        Me.wLblDeviceInfoOSTitle.AutoSize = True
        Me.wLblDeviceInfoOSTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoOSTitle.Location = New System.Drawing.Point(7, 60)
        Me.wLblDeviceInfoOSTitle.Name = "wLblDeviceInfoOSTitle"
        Me.wLblDeviceInfoOSTitle.Size = New System.Drawing.Size(30, 16)
        Me.wLblDeviceInfoOSTitle.TabIndex = 7
        Me.wLblDeviceInfoOSTitle.Text = "OS:"
        '
        'wLblDeviceInfoFrameworkValue
        '
        Me.wLblDeviceInfoFrameworkValue.AutoSize = True
        Me.wLblDeviceInfoFrameworkValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoFrameworkValue.Location = New System.Drawing.Point(97, 140)
        Me.wLblDeviceInfoFrameworkValue.Name = "wLblDeviceInfoFrameworkValue"
        Me.wLblDeviceInfoFrameworkValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoFrameworkValue.TabIndex = 6
        Me.wLblDeviceInfoFrameworkValue.Text = "-"
        '
        'wLblDeviceInfoFrameworkTitle
        '
        Me.wLblDeviceInfoFrameworkTitle.AutoSize = True
        Me.wLblDeviceInfoFrameworkTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoFrameworkTitle.Location = New System.Drawing.Point(7, 140)
        Me.wLblDeviceInfoFrameworkTitle.Name = "wLblDeviceInfoFrameworkTitle"
        Me.wLblDeviceInfoFrameworkTitle.Size = New System.Drawing.Size(78, 16)
        Me.wLblDeviceInfoFrameworkTitle.TabIndex = 5
        Me.wLblDeviceInfoFrameworkTitle.Text = "Framework:"
        '
        'wLblDeviceInfoNameValue
        '
        Me.wLblDeviceInfoNameValue.AutoSize = True
        Me.wLblDeviceInfoNameValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoNameValue.Location = New System.Drawing.Point(97, 40)
        Me.wLblDeviceInfoNameValue.Name = "wLblDeviceInfoNameValue"
        Me.wLblDeviceInfoNameValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoNameValue.TabIndex = 4
        Me.wLblDeviceInfoNameValue.Text = "-"
        '
        'wLblDeviceInfoNameTitle
        '
        Me.wLblDeviceInfoNameTitle.AutoSize = True
        Me.wLblDeviceInfoNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoNameTitle.Location = New System.Drawing.Point(7, 40)
        Me.wLblDeviceInfoNameTitle.Name = "wLblDeviceInfoNameTitle"
        Me.wLblDeviceInfoNameTitle.Size = New System.Drawing.Size(48, 16)
        Me.wLblDeviceInfoNameTitle.TabIndex = 3
        Me.wLblDeviceInfoNameTitle.Text = "Name:"
        '
        'wBtnDeviceInfoRefresh
        '
        Me.wBtnDeviceInfoRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnDeviceInfoRefresh.Location = New System.Drawing.Point(368, 22)
        Me.wBtnDeviceInfoRefresh.Name = "wBtnDeviceInfoRefresh"
        Me.wBtnDeviceInfoRefresh.Size = New System.Drawing.Size(80, 116)
        Me.wBtnDeviceInfoRefresh.TabIndex = 1
        Me.wBtnDeviceInfoRefresh.Text = "Refresh"
        Me.wBtnDeviceInfoRefresh.UseVisualStyleBackColor = False
        '
        'wLblDeviceInfoStateValue
        '
        Me.wLblDeviceInfoStateValue.AutoSize = True
        Me.wLblDeviceInfoStateValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoStateValue.Location = New System.Drawing.Point(97, 20)
        Me.wLblDeviceInfoStateValue.Name = "wLblDeviceInfoStateValue"
        Me.wLblDeviceInfoStateValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblDeviceInfoStateValue.TabIndex = 1
        Me.wLblDeviceInfoStateValue.Text = "-"
        '
        'wLblDeviceInfoStateTitle
        '
        Me.wLblDeviceInfoStateTitle.AutoSize = True
        Me.wLblDeviceInfoStateTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblDeviceInfoStateTitle.Location = New System.Drawing.Point(7, 20)
        Me.wLblDeviceInfoStateTitle.Name = "wLblDeviceInfoStateTitle"
        Me.wLblDeviceInfoStateTitle.Size = New System.Drawing.Size(42, 16)
        Me.wLblDeviceInfoStateTitle.TabIndex = 0
        Me.wLblDeviceInfoStateTitle.Text = "State:"
        '
        'wGrpHostInfo
        '
        Me.wGrpHostInfo.Controls.Add(Me.wBtnHostInfoRefresh)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoRegistryHostSplitDisableValue)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoRegistryHostSplitDisableTitle)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoServiceOtherValue)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoServiceOtherTitle)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoService2003Value)
        Me.wGrpHostInfo.Controls.Add(Me.wLblHostInfoService2003Title)
        Me.wGrpHostInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpHostInfo.Location = New System.Drawing.Point(471, 0)
        Me.wGrpHostInfo.Name = "wGrpHostInfo"
        Me.wGrpHostInfo.Size = New System.Drawing.Size(454, 84)
        Me.wGrpHostInfo.TabIndex = 16
        Me.wGrpHostInfo.TabStop = False
        Me.wGrpHostInfo.Text = "Host info"
        '
        'wBtnHostInfoRefresh
        '
        Me.wBtnHostInfoRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostInfoRefresh.Location = New System.Drawing.Point(368, 22)
        Me.wBtnHostInfoRefresh.Name = "wBtnHostInfoRefresh"
        Me.wBtnHostInfoRefresh.Size = New System.Drawing.Size(80, 54)
        Me.wBtnHostInfoRefresh.TabIndex = 1
        Me.wBtnHostInfoRefresh.Text = "Refresh"
        Me.wBtnHostInfoRefresh.UseVisualStyleBackColor = False
        '
        'wLblHostInfoRegistryHostSplitDisableValue
        '
        Me.wLblHostInfoRegistryHostSplitDisableValue.AutoSize = True
        Me.wLblHostInfoRegistryHostSplitDisableValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoRegistryHostSplitDisableValue.Location = New System.Drawing.Point(124, 60)
        Me.wLblHostInfoRegistryHostSplitDisableValue.Name = "wLblHostInfoRegistryHostSplitDisableValue"
        Me.wLblHostInfoRegistryHostSplitDisableValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblHostInfoRegistryHostSplitDisableValue.TabIndex = 10
        Me.wLblHostInfoRegistryHostSplitDisableValue.Text = "-"
        '
        'wLblHostInfoRegistryHostSplitDisableTitle
        '
        Me.wLblHostInfoRegistryHostSplitDisableTitle.AutoSize = True
        Me.wLblHostInfoRegistryHostSplitDisableTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoRegistryHostSplitDisableTitle.Location = New System.Drawing.Point(7, 60)
        Me.wLblHostInfoRegistryHostSplitDisableTitle.Name = "wLblHostInfoRegistryHostSplitDisableTitle"
        Me.wLblHostInfoRegistryHostSplitDisableTitle.Size = New System.Drawing.Size(112, 16)
        Me.wLblHostInfoRegistryHostSplitDisableTitle.TabIndex = 9
        Me.wLblHostInfoRegistryHostSplitDisableTitle.Text = "HostSplitDisable:"
        '
        'wLblHostInfoServiceOtherValue
        '
        Me.wLblHostInfoServiceOtherValue.AutoSize = True
        Me.wLblHostInfoServiceOtherValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoServiceOtherValue.Location = New System.Drawing.Point(124, 40)
        Me.wLblHostInfoServiceOtherValue.Name = "wLblHostInfoServiceOtherValue"
        Me.wLblHostInfoServiceOtherValue.Size = New System.Drawing.Size(12, 16)
        Me.wLblHostInfoServiceOtherValue.TabIndex = 4
        Me.wLblHostInfoServiceOtherValue.Text = "-"
        '
        'wLblHostInfoServiceOtherTitle
        '
        Me.wLblHostInfoServiceOtherTitle.AutoSize = True
        Me.wLblHostInfoServiceOtherTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoServiceOtherTitle.Location = New System.Drawing.Point(7, 40)
        Me.wLblHostInfoServiceOtherTitle.Name = "wLblHostInfoServiceOtherTitle"
        Me.wLblHostInfoServiceOtherTitle.Size = New System.Drawing.Size(90, 16)
        Me.wLblHostInfoServiceOtherTitle.TabIndex = 3
        Me.wLblHostInfoServiceOtherTitle.Text = "Service other:"
        '
        'wLblHostInfoService2003Value
        '
        Me.wLblHostInfoService2003Value.AutoSize = True
        Me.wLblHostInfoService2003Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoService2003Value.Location = New System.Drawing.Point(124, 20)
        Me.wLblHostInfoService2003Value.Name = "wLblHostInfoService2003Value"
        Me.wLblHostInfoService2003Value.Size = New System.Drawing.Size(12, 16)
        Me.wLblHostInfoService2003Value.TabIndex = 1
        Me.wLblHostInfoService2003Value.Text = "-"
        '
        'wLblHostInfoService2003Title
        '
        Me.wLblHostInfoService2003Title.AutoSize = True
        Me.wLblHostInfoService2003Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblHostInfoService2003Title.Location = New System.Drawing.Point(7, 20)
        Me.wLblHostInfoService2003Title.Name = "wLblHostInfoService2003Title"
        Me.wLblHostInfoService2003Title.Size = New System.Drawing.Size(88, 16)
        Me.wLblHostInfoService2003Title.TabIndex = 0
        Me.wLblHostInfoService2003Title.Text = "Service 2003:"
        '
        'wPnlHostTroubleshootStartWmdc
        '
        Me.wPnlHostTroubleshootStartWmdc.Controls.Add(Me.wBtnHostTroubleshootStartWmdc)
        Me.wPnlHostTroubleshootStartWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlHostTroubleshootStartWmdc.Location = New System.Drawing.Point(3, 18)
        Me.wPnlHostTroubleshootStartWmdc.Name = "wPnlHostTroubleshootStartWmdc"
        Me.wPnlHostTroubleshootStartWmdc.Padding = New System.Windows.Forms.Padding(5)
        Me.wPnlHostTroubleshootStartWmdc.Size = New System.Drawing.Size(448, 35)
        Me.wPnlHostTroubleshootStartWmdc.TabIndex = 17
        '
        'wBtnHostTroubleshootStartWmdc
        '
        Me.wBtnHostTroubleshootStartWmdc.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnHostTroubleshootStartWmdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.wBtnHostTroubleshootStartWmdc.Location = New System.Drawing.Point(5, 5)
        Me.wBtnHostTroubleshootStartWmdc.Margin = New System.Windows.Forms.Padding(5)
        Me.wBtnHostTroubleshootStartWmdc.Name = "wBtnHostTroubleshootStartWmdc"
        Me.wBtnHostTroubleshootStartWmdc.Size = New System.Drawing.Size(438, 25)
        Me.wBtnHostTroubleshootStartWmdc.TabIndex = 12
        Me.wBtnHostTroubleshootStartWmdc.Text = "Windows Mobile Device Center starten"
        Me.wBtnHostTroubleshootStartWmdc.UseVisualStyleBackColor = False
        '
        'Mobile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpHostInfo)
        Me.Controls.Add(Me.wGrpHostTroubleshoot)
        Me.Controls.Add(Me.wGrpDeviceSettings)
        Me.Controls.Add(Me.wGrpDeviceApps)
        Me.Controls.Add(Me.wGrpDeviceExecute)
        Me.Controls.Add(Me.wGrpDeviceInstallation)
        Me.Controls.Add(Me.wGrpDeviceInfo)
        Me.Name = "Mobile"
        Me.Size = New System.Drawing.Size(933, 530)
        Me.wGrpHostTroubleshoot.ResumeLayout(False)
        Me.wPnlHostTroubleshootHostSplitDisable.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.wPnlHostTroubleshootServiceAccount.ResumeLayout(False)
        Me.wPnlHostTroubleshootDisableSleepMode.ResumeLayout(False)
        Me.wPnlHostTroubleshootResetWmdc.ResumeLayout(False)
        Me.wPnlHostTroubleshootShowNonPresent.ResumeLayout(False)
        Me.wPnlHostTroubleshootKillActiveSync.ResumeLayout(False)
        Me.wPnlHostTroubleshootKillWmdc.ResumeLayout(False)
        Me.wGrpDeviceSettings.ResumeLayout(False)
        Me.wGrpDeviceSettings.PerformLayout()
        Me.wGrpDeviceApps.ResumeLayout(False)
        Me.wGrpDeviceApps.PerformLayout()
        Me.wGrpDeviceExecute.ResumeLayout(False)
        Me.wGrpDeviceExecute.PerformLayout()
        Me.wGrpDeviceInstallation.ResumeLayout(False)
        Me.wGrpDeviceInstallation.PerformLayout()
        CType(Me.wLblDeviceInstallationFileBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wGrpDeviceInfo.ResumeLayout(False)
        Me.wGrpDeviceInfo.PerformLayout()
        Me.wGrpHostInfo.ResumeLayout(False)
        Me.wGrpHostInfo.PerformLayout()
        Me.wPnlHostTroubleshootStartWmdc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpHostTroubleshoot As GroupBox
    Friend WithEvents wGrpDeviceSettings As GroupBox
    Friend WithEvents wCbbDeviceSettingsTypeValue As ComboBox
    Friend WithEvents wLblDeviceSettingsTypeTitle As Label
    Friend WithEvents wGrpDeviceApps As GroupBox
    Friend WithEvents wTxtDeviceAppsFolderValue As TextBox
    Friend WithEvents wLblDeviceAppsFolderTitle As Label
    Friend WithEvents wBtnDeviceAppsWarmboot As Button
    Friend WithEvents wBtnDeviceAppsCerdisp As Button
    Friend WithEvents wGrpDeviceExecute As GroupBox
    Friend WithEvents wTxtDeviceExecutePathValue As TextBox
    Friend WithEvents wLblDeviceExecutePathTitle As Label
    Friend WithEvents wTxtDeviceExecuteArgumentsTitle As TextBox
    Friend WithEvents wBtnDeviceExecuteExecute As Button
    Friend WithEvents wLblDeviceExecuteArgumentsTitle As Label
    Friend WithEvents wGrpDeviceInstallation As GroupBox
    Friend WithEvents wTxtDeviceInstallationFolderValue As TextBox
    Friend WithEvents wLblDeviceInstallationFolderTitle As Label
    Friend WithEvents wLblDeviceInstallationFileBrowser As PictureBox
    Friend WithEvents wTxtDeviceInstallationFileValue As TextBox
    Friend WithEvents wBtnDeviceInstallationInstall As Button
    Friend WithEvents wLblDeviceInstallationFileTitle As Label
    Friend WithEvents wGrpDeviceInfo As GroupBox
    Friend WithEvents wLblDeviceInfoBatteryValue As Label
    Friend WithEvents wLblDeviceInfoBatteryTitle As Label
    Friend WithEvents wLblDeviceInfoUSBValue As Label
    Friend WithEvents wLblDeviceInfoUSBTitle As Label
    Friend WithEvents wLblDeviceInfoOSValue As Label
    Friend WithEvents wLblDeviceInfoOSTitle As Label
    Friend WithEvents wLblDeviceInfoFrameworkValue As Label
    Friend WithEvents wLblDeviceInfoFrameworkTitle As Label
    Friend WithEvents wLblDeviceInfoNameValue As Label
    Friend WithEvents wLblDeviceInfoNameTitle As Label
    Friend WithEvents wBtnDeviceInfoRefresh As Button
    Friend WithEvents wLblDeviceInfoStateValue As Label
    Friend WithEvents wLblDeviceInfoStateTitle As Label
    Friend WithEvents wOfdCabFile As OpenFileDialog
    Friend WithEvents wPnlHostTroubleshootKillWmdc As Panel
    Friend WithEvents wBtnHostTroubleshootKillWmdc As Button
    Friend WithEvents wPnlHostTroubleshootDisableSleepMode As Panel
    Friend WithEvents wBtnHostTroubleshootDisableSleepMode As Button
    Friend WithEvents wPnlHostTroubleshootResetWmdc As Panel
    Friend WithEvents wBtnHostTroubleshootResetWmdc As Button
    Friend WithEvents wPnlHostTroubleshootShowNonPresent As Panel
    Friend WithEvents wBtnHostTroubleshootShowNonPresent As Button
    Friend WithEvents wPnlHostTroubleshootKillActiveSync As Panel
    Friend WithEvents wBtnHostTroubleshootKillActiveSync As Button
    Friend WithEvents wBtnDeviceAppsSupport As Button
    Friend WithEvents wLblDeviceInfoPlatformValue As Label
    Friend WithEvents wLblDeviceInfoPlatformTitle As Label
    Friend WithEvents wGrpHostInfo As GroupBox
    Friend WithEvents wLblHostInfoRegistryHostSplitDisableValue As Label
    Friend WithEvents wLblHostInfoRegistryHostSplitDisableTitle As Label
    Friend WithEvents wLblHostInfoServiceOtherValue As Label
    Friend WithEvents wLblHostInfoServiceOtherTitle As Label
    Friend WithEvents wBtnHostInfoRefresh As Button
    Friend WithEvents wLblHostInfoService2003Value As Label
    Friend WithEvents wLblHostInfoService2003Title As Label
    Friend WithEvents wPnlHostTroubleshootHostSplitDisable As Panel
    Friend WithEvents wBtnHostTroubleshootHostSplitDisable As Button
    Friend WithEvents wPnlHostTroubleshootServiceAccount As Panel
    Friend WithEvents wBtnHostTroubleshootServiceAccount As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents wBtnHostTroubleshootServiceRestart As Button
    Friend WithEvents wPnlHostTroubleshootStartWmdc As Panel
    Friend WithEvents wBtnHostTroubleshootStartWmdc As Button
End Class
End Namespace
