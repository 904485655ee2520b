Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Webservice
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
        Me.wGrpWebserviceTest = New System.Windows.Forms.GroupBox()
        Me.wPnlWebserviceTestNavigation = New System.Windows.Forms.Panel()
        Me.wBtnWebserviceTestNavigationStart = New System.Windows.Forms.Button()
        Me.wBtnWebserviceTestNavigationStop = New System.Windows.Forms.Button()
        Me.wPnlWebserviceNumberOf = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestNumberOfValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestNumberOfTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestToken = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestTokenValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestTokenTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestUser = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestUserValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestUserTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestUbnNumber = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestUbnNumberValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestUbnNumberTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestRelationNumber = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestRelationNumberValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestRelationNumberTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestPassword = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestPasswordValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestPasswordTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestUsername = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestUsernameValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestUsernameTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestUrl = New System.Windows.Forms.Panel()
        Me.wTxtWebserviceTestUrlValue = New System.Windows.Forms.TextBox()
        Me.wLblWebserviceTestUrlTitle = New System.Windows.Forms.Label()
        Me.wPnlWebserviceTestType = New System.Windows.Forms.Panel()
        Me.wLstWebserviceTestTypeValue = New System.Windows.Forms.ComboBox()
        Me.wLblWebserviceTestTypeTitle = New System.Windows.Forms.Label()
        Me.wGrpWebserviceLog = New System.Windows.Forms.GroupBox()
        Me.wTxtWebserviceLog = New System.Windows.Forms.TextBox()
        Me.wTltDefault = New System.Windows.Forms.ToolTip(Me.components)
        Me.wGrpWebserviceTest.SuspendLayout()
        Me.wPnlWebserviceTestNavigation.SuspendLayout()
        Me.wPnlWebserviceNumberOf.SuspendLayout()
        Me.wPnlWebserviceTestToken.SuspendLayout()
        Me.wPnlWebserviceTestUser.SuspendLayout()
        Me.wPnlWebserviceTestUbnNumber.SuspendLayout()
        Me.wPnlWebserviceTestRelationNumber.SuspendLayout()
        Me.wPnlWebserviceTestPassword.SuspendLayout()
        Me.wPnlWebserviceTestUsername.SuspendLayout()
        Me.wPnlWebserviceTestUrl.SuspendLayout()
        Me.wPnlWebserviceTestType.SuspendLayout()
        Me.wGrpWebserviceLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpWebserviceTest
        '
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestNavigation)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceNumberOf)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestToken)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestUser)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestUbnNumber)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestRelationNumber)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestPassword)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestUsername)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestUrl)
        Me.wGrpWebserviceTest.Controls.Add(Me.wPnlWebserviceTestType)
        Me.wGrpWebserviceTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpWebserviceTest.Location = New System.Drawing.Point(478, 10)
        Me.wGrpWebserviceTest.Name = "wGrpWebserviceTest"
        Me.wGrpWebserviceTest.Size = New System.Drawing.Size(454, 505)
        Me.wGrpWebserviceTest.TabIndex = 14
        Me.wGrpWebserviceTest.TabStop = False
        Me.wGrpWebserviceTest.Text = "Webservice test"
        '
        'wPnlWebserviceTestNavigation
        '
        Me.wPnlWebserviceTestNavigation.Controls.Add(Me.wBtnWebserviceTestNavigationStart)
        Me.wPnlWebserviceTestNavigation.Controls.Add(Me.wBtnWebserviceTestNavigationStop)
        Me.wPnlWebserviceTestNavigation.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestNavigation.Location = New System.Drawing.Point(3, 227)
        Me.wPnlWebserviceTestNavigation.Name = "wPnlWebserviceTestNavigation"
        Me.wPnlWebserviceTestNavigation.Size = New System.Drawing.Size(448, 30)
        Me.wPnlWebserviceTestNavigation.TabIndex = 6
        '
        'wBtnWebserviceTestNavigationStart
        '
        Me.wBtnWebserviceTestNavigationStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wBtnWebserviceTestNavigationStart.Location = New System.Drawing.Point(120, 0)
        Me.wBtnWebserviceTestNavigationStart.Name = "wBtnWebserviceTestNavigationStart"
        Me.wBtnWebserviceTestNavigationStart.Size = New System.Drawing.Size(328, 30)
        Me.wBtnWebserviceTestNavigationStart.TabIndex = 5
        Me.wBtnWebserviceTestNavigationStart.Text = "Start"
        Me.wBtnWebserviceTestNavigationStart.UseVisualStyleBackColor = True
        '
        'wBtnWebserviceTestNavigationStop
        '
        Me.wBtnWebserviceTestNavigationStop.Dock = System.Windows.Forms.DockStyle.Left
        Me.wBtnWebserviceTestNavigationStop.Location = New System.Drawing.Point(0, 0)
        Me.wBtnWebserviceTestNavigationStop.Name = "wBtnWebserviceTestNavigationStop"
        Me.wBtnWebserviceTestNavigationStop.Size = New System.Drawing.Size(120, 30)
        Me.wBtnWebserviceTestNavigationStop.TabIndex = 6
        Me.wBtnWebserviceTestNavigationStop.Text = "Stop"
        Me.wBtnWebserviceTestNavigationStop.UseVisualStyleBackColor = True
        '
        'wPnlWebserviceNumberOf
        '
        Me.wPnlWebserviceNumberOf.Controls.Add(Me.wTxtWebserviceTestNumberOfValue)
        Me.wPnlWebserviceNumberOf.Controls.Add(Me.wLblWebserviceTestNumberOfTitle)
        Me.wPnlWebserviceNumberOf.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceNumberOf.Location = New System.Drawing.Point(3, 204)
        Me.wPnlWebserviceNumberOf.Name = "wPnlWebserviceNumberOf"
        Me.wPnlWebserviceNumberOf.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceNumberOf.TabIndex = 4
        '
        'wTxtWebserviceTestNumberOfValue
        '
        Me.wTxtWebserviceTestNumberOfValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestNumberOfValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestNumberOfValue.Name = "wTxtWebserviceTestNumberOfValue"
        Me.wTxtWebserviceTestNumberOfValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestNumberOfValue.TabIndex = 2
        '
        'wLblWebserviceTestNumberOfTitle
        '
        Me.wLblWebserviceTestNumberOfTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestNumberOfTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestNumberOfTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestNumberOfTitle.Name = "wLblWebserviceTestNumberOfTitle"
        Me.wLblWebserviceTestNumberOfTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestNumberOfTitle.TabIndex = 0
        Me.wLblWebserviceTestNumberOfTitle.Text = "Number of:"
        Me.wLblWebserviceTestNumberOfTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestToken
        '
        Me.wPnlWebserviceTestToken.Controls.Add(Me.wTxtWebserviceTestTokenValue)
        Me.wPnlWebserviceTestToken.Controls.Add(Me.wLblWebserviceTestTokenTitle)
        Me.wPnlWebserviceTestToken.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestToken.Location = New System.Drawing.Point(3, 181)
        Me.wPnlWebserviceTestToken.Name = "wPnlWebserviceTestToken"
        Me.wPnlWebserviceTestToken.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestToken.TabIndex = 10
        '
        'wTxtWebserviceTestTokenValue
        '
        Me.wTxtWebserviceTestTokenValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestTokenValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestTokenValue.Name = "wTxtWebserviceTestTokenValue"
        Me.wTxtWebserviceTestTokenValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtWebserviceTestTokenValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestTokenValue.TabIndex = 2
        '
        'wLblWebserviceTestTokenTitle
        '
        Me.wLblWebserviceTestTokenTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestTokenTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestTokenTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestTokenTitle.Name = "wLblWebserviceTestTokenTitle"
        Me.wLblWebserviceTestTokenTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestTokenTitle.TabIndex = 0
        Me.wLblWebserviceTestTokenTitle.Text = "Token:"
        Me.wLblWebserviceTestTokenTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestUser
        '
        Me.wPnlWebserviceTestUser.Controls.Add(Me.wTxtWebserviceTestUserValue)
        Me.wPnlWebserviceTestUser.Controls.Add(Me.wLblWebserviceTestUserTitle)
        Me.wPnlWebserviceTestUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestUser.Location = New System.Drawing.Point(3, 158)
        Me.wPnlWebserviceTestUser.Name = "wPnlWebserviceTestUser"
        Me.wPnlWebserviceTestUser.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestUser.TabIndex = 9
        '
        'wTxtWebserviceTestUserValue
        '
        Me.wTxtWebserviceTestUserValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestUserValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestUserValue.Name = "wTxtWebserviceTestUserValue"
        Me.wTxtWebserviceTestUserValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtWebserviceTestUserValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestUserValue.TabIndex = 2
        '
        'wLblWebserviceTestUserTitle
        '
        Me.wLblWebserviceTestUserTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestUserTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestUserTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestUserTitle.Name = "wLblWebserviceTestUserTitle"
        Me.wLblWebserviceTestUserTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestUserTitle.TabIndex = 0
        Me.wLblWebserviceTestUserTitle.Text = "User:"
        Me.wLblWebserviceTestUserTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestUbnNumber
        '
        Me.wPnlWebserviceTestUbnNumber.Controls.Add(Me.wTxtWebserviceTestUbnNumberValue)
        Me.wPnlWebserviceTestUbnNumber.Controls.Add(Me.wLblWebserviceTestUbnNumberTitle)
        Me.wPnlWebserviceTestUbnNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestUbnNumber.Location = New System.Drawing.Point(3, 135)
        Me.wPnlWebserviceTestUbnNumber.Name = "wPnlWebserviceTestUbnNumber"
        Me.wPnlWebserviceTestUbnNumber.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestUbnNumber.TabIndex = 8
        '
        'wTxtWebserviceTestUbnNumberValue
        '
        Me.wTxtWebserviceTestUbnNumberValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestUbnNumberValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestUbnNumberValue.Name = "wTxtWebserviceTestUbnNumberValue"
        Me.wTxtWebserviceTestUbnNumberValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtWebserviceTestUbnNumberValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestUbnNumberValue.TabIndex = 2
        '
        'wLblWebserviceTestUbnNumberTitle
        '
        Me.wLblWebserviceTestUbnNumberTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestUbnNumberTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestUbnNumberTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestUbnNumberTitle.Name = "wLblWebserviceTestUbnNumberTitle"
        Me.wLblWebserviceTestUbnNumberTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestUbnNumberTitle.TabIndex = 0
        Me.wLblWebserviceTestUbnNumberTitle.Text = "UBN number:"
        Me.wLblWebserviceTestUbnNumberTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestRelationNumber
        '
        Me.wPnlWebserviceTestRelationNumber.Controls.Add(Me.wTxtWebserviceTestRelationNumberValue)
        Me.wPnlWebserviceTestRelationNumber.Controls.Add(Me.wLblWebserviceTestRelationNumberTitle)
        Me.wPnlWebserviceTestRelationNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestRelationNumber.Location = New System.Drawing.Point(3, 112)
        Me.wPnlWebserviceTestRelationNumber.Name = "wPnlWebserviceTestRelationNumber"
        Me.wPnlWebserviceTestRelationNumber.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestRelationNumber.TabIndex = 7
        '
        'wTxtWebserviceTestRelationNumberValue
        '
        Me.wTxtWebserviceTestRelationNumberValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestRelationNumberValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestRelationNumberValue.Name = "wTxtWebserviceTestRelationNumberValue"
        Me.wTxtWebserviceTestRelationNumberValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtWebserviceTestRelationNumberValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestRelationNumberValue.TabIndex = 2
        '
        'wLblWebserviceTestRelationNumberTitle
        '
        Me.wLblWebserviceTestRelationNumberTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestRelationNumberTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestRelationNumberTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestRelationNumberTitle.Name = "wLblWebserviceTestRelationNumberTitle"
        Me.wLblWebserviceTestRelationNumberTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestRelationNumberTitle.TabIndex = 0
        Me.wLblWebserviceTestRelationNumberTitle.Text = "Relation number:"
        Me.wLblWebserviceTestRelationNumberTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestPassword
        '
        Me.wPnlWebserviceTestPassword.Controls.Add(Me.wTxtWebserviceTestPasswordValue)
        Me.wPnlWebserviceTestPassword.Controls.Add(Me.wLblWebserviceTestPasswordTitle)
        Me.wPnlWebserviceTestPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestPassword.Location = New System.Drawing.Point(3, 89)
        Me.wPnlWebserviceTestPassword.Name = "wPnlWebserviceTestPassword"
        Me.wPnlWebserviceTestPassword.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestPassword.TabIndex = 3
        '
        'wTxtWebserviceTestPasswordValue
        '
        Me.wTxtWebserviceTestPasswordValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestPasswordValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestPasswordValue.Name = "wTxtWebserviceTestPasswordValue"
        Me.wTxtWebserviceTestPasswordValue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wTxtWebserviceTestPasswordValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestPasswordValue.TabIndex = 2
        '
        'wLblWebserviceTestPasswordTitle
        '
        Me.wLblWebserviceTestPasswordTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestPasswordTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestPasswordTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestPasswordTitle.Name = "wLblWebserviceTestPasswordTitle"
        Me.wLblWebserviceTestPasswordTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestPasswordTitle.TabIndex = 0
        Me.wLblWebserviceTestPasswordTitle.Text = "Password:"
        Me.wLblWebserviceTestPasswordTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestUsername
        '
        Me.wPnlWebserviceTestUsername.Controls.Add(Me.wTxtWebserviceTestUsernameValue)
        Me.wPnlWebserviceTestUsername.Controls.Add(Me.wLblWebserviceTestUsernameTitle)
        Me.wPnlWebserviceTestUsername.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestUsername.Location = New System.Drawing.Point(3, 66)
        Me.wPnlWebserviceTestUsername.Name = "wPnlWebserviceTestUsername"
        Me.wPnlWebserviceTestUsername.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestUsername.TabIndex = 2
        '
        'wTxtWebserviceTestUsernameValue
        '
        Me.wTxtWebserviceTestUsernameValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestUsernameValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestUsernameValue.Name = "wTxtWebserviceTestUsernameValue"
        Me.wTxtWebserviceTestUsernameValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestUsernameValue.TabIndex = 2
        '
        'wLblWebserviceTestUsernameTitle
        '
        Me.wLblWebserviceTestUsernameTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestUsernameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestUsernameTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestUsernameTitle.Name = "wLblWebserviceTestUsernameTitle"
        Me.wLblWebserviceTestUsernameTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestUsernameTitle.TabIndex = 0
        Me.wLblWebserviceTestUsernameTitle.Text = "Username:"
        Me.wLblWebserviceTestUsernameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestUrl
        '
        Me.wPnlWebserviceTestUrl.Controls.Add(Me.wTxtWebserviceTestUrlValue)
        Me.wPnlWebserviceTestUrl.Controls.Add(Me.wLblWebserviceTestUrlTitle)
        Me.wPnlWebserviceTestUrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestUrl.Location = New System.Drawing.Point(3, 43)
        Me.wPnlWebserviceTestUrl.Name = "wPnlWebserviceTestUrl"
        Me.wPnlWebserviceTestUrl.Size = New System.Drawing.Size(448, 23)
        Me.wPnlWebserviceTestUrl.TabIndex = 1
        '
        'wTxtWebserviceTestUrlValue
        '
        Me.wTxtWebserviceTestUrlValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceTestUrlValue.Location = New System.Drawing.Point(120, 0)
        Me.wTxtWebserviceTestUrlValue.Name = "wTxtWebserviceTestUrlValue"
        Me.wTxtWebserviceTestUrlValue.Size = New System.Drawing.Size(328, 22)
        Me.wTxtWebserviceTestUrlValue.TabIndex = 2
        '
        'wLblWebserviceTestUrlTitle
        '
        Me.wLblWebserviceTestUrlTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestUrlTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestUrlTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestUrlTitle.Name = "wLblWebserviceTestUrlTitle"
        Me.wLblWebserviceTestUrlTitle.Size = New System.Drawing.Size(120, 23)
        Me.wLblWebserviceTestUrlTitle.TabIndex = 0
        Me.wLblWebserviceTestUrlTitle.Text = "Url:"
        Me.wLblWebserviceTestUrlTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlWebserviceTestType
        '
        Me.wPnlWebserviceTestType.Controls.Add(Me.wLstWebserviceTestTypeValue)
        Me.wPnlWebserviceTestType.Controls.Add(Me.wLblWebserviceTestTypeTitle)
        Me.wPnlWebserviceTestType.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlWebserviceTestType.Location = New System.Drawing.Point(3, 18)
        Me.wPnlWebserviceTestType.Name = "wPnlWebserviceTestType"
        Me.wPnlWebserviceTestType.Size = New System.Drawing.Size(448, 25)
        Me.wPnlWebserviceTestType.TabIndex = 0
        '
        'wLstWebserviceTestTypeValue
        '
        Me.wLstWebserviceTestTypeValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLstWebserviceTestTypeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wLstWebserviceTestTypeValue.FormattingEnabled = True
        Me.wLstWebserviceTestTypeValue.Location = New System.Drawing.Point(120, 0)
        Me.wLstWebserviceTestTypeValue.Name = "wLstWebserviceTestTypeValue"
        Me.wLstWebserviceTestTypeValue.Size = New System.Drawing.Size(328, 24)
        Me.wLstWebserviceTestTypeValue.TabIndex = 1
        '
        'wLblWebserviceTestTypeTitle
        '
        Me.wLblWebserviceTestTypeTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblWebserviceTestTypeTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblWebserviceTestTypeTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblWebserviceTestTypeTitle.Name = "wLblWebserviceTestTypeTitle"
        Me.wLblWebserviceTestTypeTitle.Size = New System.Drawing.Size(120, 25)
        Me.wLblWebserviceTestTypeTitle.TabIndex = 0
        Me.wLblWebserviceTestTypeTitle.Text = "Type:"
        Me.wLblWebserviceTestTypeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpWebserviceLog
        '
        Me.wGrpWebserviceLog.Controls.Add(Me.wTxtWebserviceLog)
        Me.wGrpWebserviceLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpWebserviceLog.Location = New System.Drawing.Point(10, 10)
        Me.wGrpWebserviceLog.Name = "wGrpWebserviceLog"
        Me.wGrpWebserviceLog.Size = New System.Drawing.Size(454, 505)
        Me.wGrpWebserviceLog.TabIndex = 17
        Me.wGrpWebserviceLog.TabStop = False
        Me.wGrpWebserviceLog.Text = "Webservice log"
        '
        'wTxtWebserviceLog
        '
        Me.wTxtWebserviceLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTxtWebserviceLog.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wTxtWebserviceLog.Location = New System.Drawing.Point(3, 18)
        Me.wTxtWebserviceLog.Multiline = True
        Me.wTxtWebserviceLog.Name = "wTxtWebserviceLog"
        Me.wTxtWebserviceLog.Size = New System.Drawing.Size(448, 484)
        Me.wTxtWebserviceLog.TabIndex = 0
        '
        'wTltDefault
        '
        Me.wTltDefault.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Webservice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpWebserviceLog)
        Me.Controls.Add(Me.wGrpWebserviceTest)
        Me.Name = "Webservice"
        Me.Size = New System.Drawing.Size(944, 526)
        Me.wGrpWebserviceTest.ResumeLayout(False)
        Me.wPnlWebserviceTestNavigation.ResumeLayout(False)
        Me.wPnlWebserviceNumberOf.ResumeLayout(False)
        Me.wPnlWebserviceNumberOf.PerformLayout()
        Me.wPnlWebserviceTestToken.ResumeLayout(False)
        Me.wPnlWebserviceTestToken.PerformLayout()
        Me.wPnlWebserviceTestUser.ResumeLayout(False)
        Me.wPnlWebserviceTestUser.PerformLayout()
        Me.wPnlWebserviceTestUbnNumber.ResumeLayout(False)
        Me.wPnlWebserviceTestUbnNumber.PerformLayout()
        Me.wPnlWebserviceTestRelationNumber.ResumeLayout(False)
        Me.wPnlWebserviceTestRelationNumber.PerformLayout()
        Me.wPnlWebserviceTestPassword.ResumeLayout(False)
        Me.wPnlWebserviceTestPassword.PerformLayout()
        Me.wPnlWebserviceTestUsername.ResumeLayout(False)
        Me.wPnlWebserviceTestUsername.PerformLayout()
        Me.wPnlWebserviceTestUrl.ResumeLayout(False)
        Me.wPnlWebserviceTestUrl.PerformLayout()
        Me.wPnlWebserviceTestType.ResumeLayout(False)
        Me.wGrpWebserviceLog.ResumeLayout(False)
        Me.wGrpWebserviceLog.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpWebserviceTest As System.Windows.Forms.GroupBox
    Friend WithEvents wGrpWebserviceLog As System.Windows.Forms.GroupBox
    Friend WithEvents wPnlWebserviceTestNavigation As System.Windows.Forms.Panel
    Friend WithEvents wBtnWebserviceTestNavigationStart As System.Windows.Forms.Button
    Friend WithEvents wBtnWebserviceTestNavigationStop As System.Windows.Forms.Button
    Friend WithEvents wPnlWebserviceNumberOf As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestNumberOfValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestNumberOfTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestPassword As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestPasswordValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestUsername As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestUsernameValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestUsernameTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestUrl As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestUrlValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestUrlTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestType As System.Windows.Forms.Panel
    Friend WithEvents wLstWebserviceTestTypeValue As System.Windows.Forms.ComboBox
    Friend WithEvents wLblWebserviceTestTypeTitle As System.Windows.Forms.Label
    Friend WithEvents wTxtWebserviceLog As System.Windows.Forms.TextBox
    Friend WithEvents wPnlWebserviceTestUbnNumber As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestUbnNumberValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestUbnNumberTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestRelationNumber As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestRelationNumberValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestRelationNumberTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestToken As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestTokenValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestTokenTitle As System.Windows.Forms.Label
    Friend WithEvents wPnlWebserviceTestUser As System.Windows.Forms.Panel
    Friend WithEvents wTxtWebserviceTestUserValue As System.Windows.Forms.TextBox
    Friend WithEvents wLblWebserviceTestUserTitle As System.Windows.Forms.Label
    Friend WithEvents wTltDefault As System.Windows.Forms.ToolTip

End Class
End Namespace
