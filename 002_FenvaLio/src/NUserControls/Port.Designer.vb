Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Port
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
        Me.components = New System.ComponentModel.Container()
        Me.wGrpPortClientLocal = New System.Windows.Forms.GroupBox()
        Me.wTxtPortClientLocalLogValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientLocalLogTitle = New System.Windows.Forms.Label()
        Me.wPnlPortClientLocalNavigation = New System.Windows.Forms.Panel()
        Me.wBtnPortClientLocalNavigationConnect = New System.Windows.Forms.Button()
        Me.wPnlPortClientLocalPort = New System.Windows.Forms.Panel()
        Me.wTxtPortClientLocalPortValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientLocalPortTitle = New System.Windows.Forms.Label()
        Me.wPnlPortClientLocalHost = New System.Windows.Forms.Panel()
        Me.wTxtPortClientLocalHostValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientLocalHostTitle = New System.Windows.Forms.Label()
        Me.wGrpPortServer = New System.Windows.Forms.GroupBox()
        Me.wTxtPortServerLogValue = New System.Windows.Forms.TextBox()
        Me.wLblPortServerLogTitle = New System.Windows.Forms.Label()
        Me.wPnlServerPortNavigation = New System.Windows.Forms.Panel()
        Me.wBtnPortServerNavigationStart = New System.Windows.Forms.Button()
        Me.wBtnPortServerNavigationStop = New System.Windows.Forms.Button()
        Me.wPnlWebserviceTestType = New System.Windows.Forms.Panel()
        Me.wTxtPortServerPortValue = New System.Windows.Forms.TextBox()
        Me.wLblPortServerPortTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wLblPortServerIPValue = New System.Windows.Forms.Label()
        Me.wLblPortServerIPTitle = New System.Windows.Forms.Label()
        Me.wGrpPortClientOnline = New System.Windows.Forms.GroupBox()
        Me.wTxtPortClientOnlineLogValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientOnlineLogTitle = New System.Windows.Forms.Label()
        Me.wPnlPortClientOnlineNavigation = New System.Windows.Forms.Panel()
        Me.wBtnPortClientOnlineNavigationConnect = New System.Windows.Forms.Button()
        Me.wPnlPortClientOnlinePort = New System.Windows.Forms.Panel()
        Me.wTxtPortClientOnlinePortValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientOnlinePortTitle = New System.Windows.Forms.Label()
        Me.wPnlPortClientOnlineHost = New System.Windows.Forms.Panel()
        Me.wTxtPortClientOnlineHostValue = New System.Windows.Forms.TextBox()
        Me.wLblPortClientOnlineHostTitle = New System.Windows.Forms.Label()
        Me.wTltDefault = New System.Windows.Forms.ToolTip(Me.components)
        Me.wGrpPortClientLocal.SuspendLayout()
        Me.wPnlPortClientLocalNavigation.SuspendLayout()
        Me.wPnlPortClientLocalPort.SuspendLayout()
        Me.wPnlPortClientLocalHost.SuspendLayout()
        Me.wGrpPortServer.SuspendLayout()
        Me.wPnlServerPortNavigation.SuspendLayout()
        Me.wPnlWebserviceTestType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.wGrpPortClientOnline.SuspendLayout()
        Me.wPnlPortClientOnlineNavigation.SuspendLayout()
        Me.wPnlPortClientOnlinePort.SuspendLayout()
        Me.wPnlPortClientOnlineHost.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpPortClientLocal
        '
        Me.wGrpPortClientLocal.Controls.Add(Me.wTxtPortClientLocalLogValue)
        Me.wGrpPortClientLocal.Controls.Add(Me.wLblPortClientLocalLogTitle)
        Me.wGrpPortClientLocal.Controls.Add(Me.wPnlPortClientLocalNavigation)
        Me.wGrpPortClientLocal.Controls.Add(Me.wPnlPortClientLocalPort)
        Me.wGrpPortClientLocal.Controls.Add(Me.wPnlPortClientLocalHost)
        Me.wGrpPortClientLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpPortClientLocal.Location = New System.Drawing.Point(470, 10)
        Me.wGrpPortClientLocal.Name = "wGrpPortClientLocal"
        Me.wGrpPortClientLocal.Size = New System.Drawing.Size(450, 250)
        Me.wGrpPortClientLocal.TabIndex = 14
        Me.wGrpPortClientLocal.TabStop = False
        Me.wGrpPortClientLocal.Text = "Port client local"
        '
        'wTxtPortClientLocalLogValue
        '
        Me.wTxtPortClientLocalLogValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientLocalLogValue.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wTxtPortClientLocalLogValue.Location = New System.Drawing.Point(3, 117)
        Me.wTxtPortClientLocalLogValue.Multiline = True
        Me.wTxtPortClientLocalLogValue.Name = "wTxtPortClientLocalLogValue"
        Me.wTxtPortClientLocalLogValue.Size = New System.Drawing.Size(444, 130)
        Me.wTxtPortClientLocalLogValue.TabIndex = 10
        '
        'wLblPortClientLocalLogTitle
        '
        Me.wLblPortClientLocalLogTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblPortClientLocalLogTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientLocalLogTitle.Location = New System.Drawing.Point(3, 94)
        Me.wLblPortClientLocalLogTitle.Name = "wLblPortClientLocalLogTitle"
        Me.wLblPortClientLocalLogTitle.Size = New System.Drawing.Size(444, 23)
        Me.wLblPortClientLocalLogTitle.TabIndex = 11
        Me.wLblPortClientLocalLogTitle.Text = "Log:"
        Me.wLblPortClientLocalLogTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlPortClientLocalNavigation
        '
        Me.wPnlPortClientLocalNavigation.Controls.Add(Me.wBtnPortClientLocalNavigationConnect)
        Me.wPnlPortClientLocalNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientLocalNavigation.Location = New System.Drawing.Point(3, 64)
        Me.wPnlPortClientLocalNavigation.Name = "wPnlPortClientLocalNavigation"
        Me.wPnlPortClientLocalNavigation.Size = New System.Drawing.Size(444, 30)
        Me.wPnlPortClientLocalNavigation.TabIndex = 8
        '
        'wBtnPortClientLocalNavigationConnect
        '
        Me.wBtnPortClientLocalNavigationConnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnPortClientLocalNavigationConnect.Location = New System.Drawing.Point(0, 0)
        Me.wBtnPortClientLocalNavigationConnect.Name = "wBtnPortClientLocalNavigationConnect"
        Me.wBtnPortClientLocalNavigationConnect.Size = New System.Drawing.Size(444, 30)
        Me.wBtnPortClientLocalNavigationConnect.TabIndex = 5
        Me.wBtnPortClientLocalNavigationConnect.Text = "Connect"
        Me.wBtnPortClientLocalNavigationConnect.UseVisualStyleBackColor = True
        '
        'wPnlPortClientLocalPort
        '
        Me.wPnlPortClientLocalPort.Controls.Add(Me.wTxtPortClientLocalPortValue)
        Me.wPnlPortClientLocalPort.Controls.Add(Me.wLblPortClientLocalPortTitle)
        Me.wPnlPortClientLocalPort.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientLocalPort.Location = New System.Drawing.Point(3, 41)
        Me.wPnlPortClientLocalPort.Name = "wPnlPortClientLocalPort"
        Me.wPnlPortClientLocalPort.Size = New System.Drawing.Size(444, 23)
        Me.wPnlPortClientLocalPort.TabIndex = 3
        '
        'wTxtPortClientLocalPortValue
        '
        Me.wTxtPortClientLocalPortValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientLocalPortValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtPortClientLocalPortValue.Name = "wTxtPortClientLocalPortValue"
        Me.wTxtPortClientLocalPortValue.Size = New System.Drawing.Size(324, 22)
        Me.wTxtPortClientLocalPortValue.TabIndex = 1
        '
        'wLblPortClientLocalPortTitle
        '
        Me.wLblPortClientLocalPortTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortClientLocalPortTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientLocalPortTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortClientLocalPortTitle.Name = "wLblPortClientLocalPortTitle"
        Me.wLblPortClientLocalPortTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortClientLocalPortTitle.TabIndex = 0
        Me.wLblPortClientLocalPortTitle.Text = "Port:"
        Me.wLblPortClientLocalPortTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlPortClientLocalHost
        '
        Me.wPnlPortClientLocalHost.Controls.Add(Me.wTxtPortClientLocalHostValue)
        Me.wPnlPortClientLocalHost.Controls.Add(Me.wLblPortClientLocalHostTitle)
        Me.wPnlPortClientLocalHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientLocalHost.Location = New System.Drawing.Point(3, 18)
        Me.wPnlPortClientLocalHost.Name = "wPnlPortClientLocalHost"
        Me.wPnlPortClientLocalHost.Size = New System.Drawing.Size(444, 23)
        Me.wPnlPortClientLocalHost.TabIndex = 2
        '
        'wTxtPortClientLocalHostValue
        '
        Me.wTxtPortClientLocalHostValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientLocalHostValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtPortClientLocalHostValue.Name = "wTxtPortClientLocalHostValue"
        Me.wTxtPortClientLocalHostValue.Size = New System.Drawing.Size(324, 22)
        Me.wTxtPortClientLocalHostValue.TabIndex = 1
        '
        'wLblPortClientLocalHostTitle
        '
        Me.wLblPortClientLocalHostTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortClientLocalHostTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientLocalHostTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortClientLocalHostTitle.Name = "wLblPortClientLocalHostTitle"
        Me.wLblPortClientLocalHostTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortClientLocalHostTitle.TabIndex = 0
        Me.wLblPortClientLocalHostTitle.Text = "Host:"
        Me.wLblPortClientLocalHostTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpPortServer
        '
        Me.wGrpPortServer.Controls.Add(Me.wTxtPortServerLogValue)
        Me.wGrpPortServer.Controls.Add(Me.wLblPortServerLogTitle)
        Me.wGrpPortServer.Controls.Add(Me.wPnlServerPortNavigation)
        Me.wGrpPortServer.Controls.Add(Me.wPnlWebserviceTestType)
        Me.wGrpPortServer.Controls.Add(Me.Panel1)
        Me.wGrpPortServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpPortServer.Location = New System.Drawing.Point(10, 10)
        Me.wGrpPortServer.Name = "wGrpPortServer"
        Me.wGrpPortServer.Size = New System.Drawing.Size(454, 505)
        Me.wGrpPortServer.TabIndex = 17
        Me.wGrpPortServer.TabStop = False
        Me.wGrpPortServer.Text = "Port server"
        '
        'wTxtPortServerLogValue
        '
        Me.wTxtPortServerLogValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortServerLogValue.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wTxtPortServerLogValue.Location = New System.Drawing.Point(3, 117)
        Me.wTxtPortServerLogValue.Multiline = True
        Me.wTxtPortServerLogValue.Name = "wTxtPortServerLogValue"
        Me.wTxtPortServerLogValue.Size = New System.Drawing.Size(448, 385)
        Me.wTxtPortServerLogValue.TabIndex = 8
        '
        'wLblPortServerLogTitle
        '
        Me.wLblPortServerLogTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblPortServerLogTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortServerLogTitle.Location = New System.Drawing.Point(3, 94)
        Me.wLblPortServerLogTitle.Name = "wLblPortServerLogTitle"
        Me.wLblPortServerLogTitle.Size = New System.Drawing.Size(448, 23)
        Me.wLblPortServerLogTitle.TabIndex = 9
        Me.wLblPortServerLogTitle.Text = "Log:"
        Me.wLblPortServerLogTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlServerPortNavigation
        '
        Me.wPnlServerPortNavigation.Controls.Add(Me.wBtnPortServerNavigationStart)
        Me.wPnlServerPortNavigation.Controls.Add(Me.wBtnPortServerNavigationStop)
        Me.wPnlServerPortNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlServerPortNavigation.Location = New System.Drawing.Point(3, 64)
        Me.wPnlServerPortNavigation.Name = "wPnlServerPortNavigation"
        Me.wPnlServerPortNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlServerPortNavigation.TabIndex = 7
        '
        'wBtnPortServerNavigationStart
        '
        Me.wBtnPortServerNavigationStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnPortServerNavigationStart.Location = New System.Drawing.Point(120, 0)
        Me.wBtnPortServerNavigationStart.Name = "wBtnPortServerNavigationStart"
        Me.wBtnPortServerNavigationStart.Size = New System.Drawing.Size(328, 30)
        Me.wBtnPortServerNavigationStart.TabIndex = 5
        Me.wBtnPortServerNavigationStart.Text = "Start"
        Me.wBtnPortServerNavigationStart.UseVisualStyleBackColor = True
        '
        'wBtnPortServerNavigationStop
        '
        Me.wBtnPortServerNavigationStop.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnPortServerNavigationStop.Location = New System.Drawing.Point(0, 0)
        Me.wBtnPortServerNavigationStop.Name = "wBtnPortServerNavigationStop"
        Me.wBtnPortServerNavigationStop.Size = New System.Drawing.Size(120, 30)
        Me.wBtnPortServerNavigationStop.TabIndex = 6
        Me.wBtnPortServerNavigationStop.Text = "Stop"
        Me.wBtnPortServerNavigationStop.UseVisualStyleBackColor = True
        '
        'wPnlWebserviceTestType
        '
        Me.wPnlWebserviceTestType.Controls.Add(Me.wTxtPortServerPortValue)
        Me.wPnlWebserviceTestType.Controls.Add(Me.wLblPortServerPortTitle)
        Me.wPnlWebserviceTestType.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestType.Location = New System.Drawing.Point(3, 41)
        Me.wPnlWebserviceTestType.Name = "wPnlWebserviceTestType"
        Me.wPnlWebserviceTestType.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestType.TabIndex = 1
        '
        'wTxtPortServerPortValue
        '
        Me.wTxtPortServerPortValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortServerPortValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtPortServerPortValue.Name = "wTxtPortServerPortValue"
        Me.wTxtPortServerPortValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtPortServerPortValue.TabIndex = 1
        '
        'wLblPortServerPortTitle
        '
        Me.wLblPortServerPortTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortServerPortTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortServerPortTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortServerPortTitle.Name = "wLblPortServerPortTitle"
        Me.wLblPortServerPortTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortServerPortTitle.TabIndex = 0
        Me.wLblPortServerPortTitle.Text = "Port:"
        Me.wLblPortServerPortTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.wLblPortServerIPValue)
        Me.Panel1.Controls.Add(Me.wLblPortServerIPTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 23)
        Me.Panel1.TabIndex = 2
        '
        'wLblPortServerIPValue
        '
        Me.wLblPortServerIPValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblPortServerIPValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortServerIPValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblPortServerIPValue.Name = "wLblPortServerIPValue"
        Me.wLblPortServerIPValue.Size = New System.Drawing.Size(328, 23)
        Me.wLblPortServerIPValue.TabIndex = 1
        Me.wLblPortServerIPValue.Text = "-"
        Me.wLblPortServerIPValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblPortServerIPTitle
        '
        Me.wLblPortServerIPTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortServerIPTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortServerIPTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortServerIPTitle.Name = "wLblPortServerIPTitle"
        Me.wLblPortServerIPTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortServerIPTitle.TabIndex = 0
        Me.wLblPortServerIPTitle.Text = "IP Address:"
        Me.wLblPortServerIPTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpPortClientOnline
        '
        Me.wGrpPortClientOnline.Controls.Add(Me.wTxtPortClientOnlineLogValue)
        Me.wGrpPortClientOnline.Controls.Add(Me.wLblPortClientOnlineLogTitle)
        Me.wGrpPortClientOnline.Controls.Add(Me.wPnlPortClientOnlineNavigation)
        Me.wGrpPortClientOnline.Controls.Add(Me.wPnlPortClientOnlinePort)
        Me.wGrpPortClientOnline.Controls.Add(Me.wPnlPortClientOnlineHost)
        Me.wGrpPortClientOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpPortClientOnline.Location = New System.Drawing.Point(473, 265)
        Me.wGrpPortClientOnline.Name = "wGrpPortClientOnline"
        Me.wGrpPortClientOnline.Size = New System.Drawing.Size(450, 250)
        Me.wGrpPortClientOnline.TabIndex = 15
        Me.wGrpPortClientOnline.TabStop = False
        Me.wGrpPortClientOnline.Text = "Port client online"
        '
        'wTxtPortClientOnlineLogValue
        '
        Me.wTxtPortClientOnlineLogValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientOnlineLogValue.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wTxtPortClientOnlineLogValue.Location = New System.Drawing.Point(3, 117)
        Me.wTxtPortClientOnlineLogValue.Multiline = True
        Me.wTxtPortClientOnlineLogValue.Name = "wTxtPortClientOnlineLogValue"
        Me.wTxtPortClientOnlineLogValue.Size = New System.Drawing.Size(444, 130)
        Me.wTxtPortClientOnlineLogValue.TabIndex = 10
        '
        'wLblPortClientOnlineLogTitle
        '
        Me.wLblPortClientOnlineLogTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.wLblPortClientOnlineLogTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientOnlineLogTitle.Location = New System.Drawing.Point(3, 94)
        Me.wLblPortClientOnlineLogTitle.Name = "wLblPortClientOnlineLogTitle"
        Me.wLblPortClientOnlineLogTitle.Size = New System.Drawing.Size(444, 23)
        Me.wLblPortClientOnlineLogTitle.TabIndex = 11
        Me.wLblPortClientOnlineLogTitle.Text = "Log:"
        Me.wLblPortClientOnlineLogTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlPortClientOnlineNavigation
        '
        Me.wPnlPortClientOnlineNavigation.Controls.Add(Me.wBtnPortClientOnlineNavigationConnect)
        Me.wPnlPortClientOnlineNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientOnlineNavigation.Location = New System.Drawing.Point(3, 64)
        Me.wPnlPortClientOnlineNavigation.Name = "wPnlPortClientOnlineNavigation"
        Me.wPnlPortClientOnlineNavigation.Size = New System.Drawing.Size(444, 30)
        Me.wPnlPortClientOnlineNavigation.TabIndex = 8
        '
        'wBtnPortClientOnlineNavigationConnect
        '
        Me.wBtnPortClientOnlineNavigationConnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnPortClientOnlineNavigationConnect.Location = New System.Drawing.Point(0, 0)
        Me.wBtnPortClientOnlineNavigationConnect.Name = "wBtnPortClientOnlineNavigationConnect"
        Me.wBtnPortClientOnlineNavigationConnect.Size = New System.Drawing.Size(444, 30)
        Me.wBtnPortClientOnlineNavigationConnect.TabIndex = 5
        Me.wBtnPortClientOnlineNavigationConnect.Text = "Connect"
        Me.wBtnPortClientOnlineNavigationConnect.UseVisualStyleBackColor = True
        '
        'wPnlPortClientOnlinePort
        '
        Me.wPnlPortClientOnlinePort.Controls.Add(Me.wTxtPortClientOnlinePortValue)
        Me.wPnlPortClientOnlinePort.Controls.Add(Me.wLblPortClientOnlinePortTitle)
        Me.wPnlPortClientOnlinePort.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientOnlinePort.Location = New System.Drawing.Point(3, 41)
        Me.wPnlPortClientOnlinePort.Name = "wPnlPortClientOnlinePort"
        Me.wPnlPortClientOnlinePort.Size = New System.Drawing.Size(444, 23)
        Me.wPnlPortClientOnlinePort.TabIndex = 3
        '
        'wTxtPortClientOnlinePortValue
        '
        Me.wTxtPortClientOnlinePortValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientOnlinePortValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtPortClientOnlinePortValue.Name = "wTxtPortClientOnlinePortValue"
        Me.wTxtPortClientOnlinePortValue.Size = New System.Drawing.Size(324, 22)
        Me.wTxtPortClientOnlinePortValue.TabIndex = 1
        '
        'wLblPortClientOnlinePortTitle
        '
        Me.wLblPortClientOnlinePortTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortClientOnlinePortTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientOnlinePortTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortClientOnlinePortTitle.Name = "wLblPortClientOnlinePortTitle"
        Me.wLblPortClientOnlinePortTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortClientOnlinePortTitle.TabIndex = 0
        Me.wLblPortClientOnlinePortTitle.Text = "Port:"
        Me.wLblPortClientOnlinePortTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlPortClientOnlineHost
        '
        Me.wPnlPortClientOnlineHost.Controls.Add(Me.wTxtPortClientOnlineHostValue)
        Me.wPnlPortClientOnlineHost.Controls.Add(Me.wLblPortClientOnlineHostTitle)
        Me.wPnlPortClientOnlineHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlPortClientOnlineHost.Location = New System.Drawing.Point(3, 18)
        Me.wPnlPortClientOnlineHost.Name = "wPnlPortClientOnlineHost"
        Me.wPnlPortClientOnlineHost.Size = New System.Drawing.Size(444, 23)
        Me.wPnlPortClientOnlineHost.TabIndex = 2
        '
        'wTxtPortClientOnlineHostValue
        '
        Me.wTxtPortClientOnlineHostValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtPortClientOnlineHostValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtPortClientOnlineHostValue.Name = "wTxtPortClientOnlineHostValue"
        Me.wTxtPortClientOnlineHostValue.Size = New System.Drawing.Size(324, 22)
        Me.wTxtPortClientOnlineHostValue.TabIndex = 1
        '
        'wLblPortClientOnlineHostTitle
        '
        Me.wLblPortClientOnlineHostTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblPortClientOnlineHostTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblPortClientOnlineHostTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblPortClientOnlineHostTitle.Name = "wLblPortClientOnlineHostTitle"
        Me.wLblPortClientOnlineHostTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblPortClientOnlineHostTitle.TabIndex = 0
        Me.wLblPortClientOnlineHostTitle.Text = "Host:"
        Me.wLblPortClientOnlineHostTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wTltDefault
        '
        Me.wTltDefault.IsBalloon = True
        Me.wTltDefault.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Port
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpPortClientOnline)
        Me.Controls.Add(Me.wGrpPortServer)
        Me.Controls.Add(Me.wGrpPortClientLocal)
        Me.Name = "Port"
        Me.Size = New System.Drawing.Size(944, 526)
        Me.wGrpPortClientLocal.ResumeLayout(False)
        Me.wGrpPortClientLocal.PerformLayout()
        Me.wPnlPortClientLocalNavigation.ResumeLayout(False)
        Me.wPnlPortClientLocalPort.ResumeLayout(False)
        Me.wPnlPortClientLocalPort.PerformLayout()
        Me.wPnlPortClientLocalHost.ResumeLayout(False)
        Me.wPnlPortClientLocalHost.PerformLayout()
        Me.wGrpPortServer.ResumeLayout(False)
        Me.wGrpPortServer.PerformLayout()
        Me.wPnlServerPortNavigation.ResumeLayout(False)
        Me.wPnlWebserviceTestType.ResumeLayout(False)
        Me.wPnlWebserviceTestType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.wGrpPortClientOnline.ResumeLayout(False)
        Me.wGrpPortClientOnline.PerformLayout()
        Me.wPnlPortClientOnlineNavigation.ResumeLayout(False)
        Me.wPnlPortClientOnlinePort.ResumeLayout(False)
        Me.wPnlPortClientOnlinePort.PerformLayout()
        Me.wPnlPortClientOnlineHost.ResumeLayout(False)
        Me.wPnlPortClientOnlineHost.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpPortClientLocal As System.Windows.Forms.GroupBox
    Friend WithEvents wGrpPortServer As System.Windows.Forms.GroupBox
    Friend WithEvents wPnlWebserviceTestType As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortServerPortValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortServerPortTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wLblPortServerIPValue As System.Windows.Forms.Label
    Friend WithEvents wLblPortServerIPTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtPortClientLocalLogValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientLocalLogTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlPortClientLocalNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnPortClientLocalNavigationConnect As System.Windows.Forms.Button
    Friend WithEvents wPnlPortClientLocalPort As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortClientLocalPortValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientLocalPortTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlPortClientLocalHost As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortClientLocalHostValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientLocalHostTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtPortServerLogValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortServerLogTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlServerPortNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnPortServerNavigationStart As System.Windows.Forms.Button
    Friend WithEvents wBtnPortServerNavigationStop As System.Windows.Forms.Button
    Friend WithEvents wGrpPortClientOnline As System.Windows.Forms.GroupBox
    Friend WithEvents wTxtPortClientOnlineLogValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientOnlineLogTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlPortClientOnlineNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnPortClientOnlineNavigationConnect As System.Windows.Forms.Button
    Friend WithEvents wPnlPortClientOnlinePort As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortClientOnlinePortValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientOnlinePortTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlPortClientOnlineHost As System.Windows.Forms.Panel
    Friend WithEvents wTxtPortClientOnlineHostValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblPortClientOnlineHostTitle As System.Windows.Forms.Label
    Friend WithEvents wTltDefault As System.Windows.Forms.ToolTip
End Class
End Namespace
