Namespace NUserControls.NDesktop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Office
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
        Me.wBtnSystemOfficeRefresh = New System.Windows.Forms.Button()
        Me.wPnlSystemOfficeAccess = New System.Windows.Forms.Panel()
        Me.wLblSystemOfficeAccessValue = New System.Windows.Forms.Label()
        Me.wLblSystemOfficeAccessTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemOfficeExcel = New System.Windows.Forms.Panel()
        Me.wLblSystemOfficeExcelValue = New System.Windows.Forms.Label()
        Me.wLblSystemOfficeExcelTitle = New System.Windows.Forms.Label()
        Me.wPnlSystemOfficeWord = New System.Windows.Forms.Panel()
        Me.wLblSystemOfficeWordValue = New System.Windows.Forms.Label()
        Me.wLblSystemOfficeWordTitle = New System.Windows.Forms.Label()
        Me.wGrpSystemOffice = New System.Windows.Forms.GroupBox()
        Me.wPnlSystemOfficeAccess.SuspendLayout()
        Me.wPnlSystemOfficeExcel.SuspendLayout()
        Me.wPnlSystemOfficeWord.SuspendLayout()
        Me.wGrpSystemOffice.SuspendLayout()
        Me.SuspendLayout()
        '
        'wBtnSystemOfficeRefresh
        '
        Me.wBtnSystemOfficeRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.wBtnSystemOfficeRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.wBtnSystemOfficeRefresh.Location = New System.Drawing.Point(275, 18)
        Me.wBtnSystemOfficeRefresh.Name = "wBtnSystemOfficeRefresh"
        Me.wBtnSystemOfficeRefresh.Size = New System.Drawing.Size(80, 59)
        Me.wBtnSystemOfficeRefresh.TabIndex = 3
        Me.wBtnSystemOfficeRefresh.Text = "Refresh"
        Me.wBtnSystemOfficeRefresh.UseVisualStyleBackColor = False
        '
        'wPnlSystemOfficeAccess
        '
        Me.wPnlSystemOfficeAccess.Controls.Add(Me.wLblSystemOfficeAccessValue)
        Me.wPnlSystemOfficeAccess.Controls.Add(Me.wLblSystemOfficeAccessTitle)
        Me.wPnlSystemOfficeAccess.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemOfficeAccess.Location = New System.Drawing.Point(3, 18)
        Me.wPnlSystemOfficeAccess.Name = "wPnlSystemOfficeAccess"
        Me.wPnlSystemOfficeAccess.Size = New System.Drawing.Size(272, 20)
        Me.wPnlSystemOfficeAccess.TabIndex = 0
        '
        'wLblSystemOfficeAccessValue
        '
        Me.wLblSystemOfficeAccessValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemOfficeAccessValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeAccessValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemOfficeAccessValue.Name = "wLblSystemOfficeAccessValue"
        Me.wLblSystemOfficeAccessValue.Size = New System.Drawing.Size(152, 20)
        Me.wLblSystemOfficeAccessValue.TabIndex = 2
        Me.wLblSystemOfficeAccessValue.Text = "-"
        Me.wLblSystemOfficeAccessValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblSystemOfficeAccessTitle
        '
        Me.wLblSystemOfficeAccessTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemOfficeAccessTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeAccessTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemOfficeAccessTitle.Name = "wLblSystemOfficeAccessTitle"
        Me.wLblSystemOfficeAccessTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemOfficeAccessTitle.TabIndex = 1
        Me.wLblSystemOfficeAccessTitle.Text = "Access:"
        Me.wLblSystemOfficeAccessTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlSystemOfficeExcel
        '
        Me.wPnlSystemOfficeExcel.Controls.Add(Me.wLblSystemOfficeExcelValue)
        Me.wPnlSystemOfficeExcel.Controls.Add(Me.wLblSystemOfficeExcelTitle)
        Me.wPnlSystemOfficeExcel.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemOfficeExcel.Location = New System.Drawing.Point(3, 38)
        Me.wPnlSystemOfficeExcel.Name = "wPnlSystemOfficeExcel"
        Me.wPnlSystemOfficeExcel.Size = New System.Drawing.Size(272, 20)
        Me.wPnlSystemOfficeExcel.TabIndex = 1
        '
        'wLblSystemOfficeExcelValue
        '
        Me.wLblSystemOfficeExcelValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemOfficeExcelValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeExcelValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemOfficeExcelValue.Name = "wLblSystemOfficeExcelValue"
        Me.wLblSystemOfficeExcelValue.Size = New System.Drawing.Size(152, 20)
        Me.wLblSystemOfficeExcelValue.TabIndex = 2
        Me.wLblSystemOfficeExcelValue.Text = "-"
        Me.wLblSystemOfficeExcelValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblSystemOfficeExcelTitle
        '
        Me.wLblSystemOfficeExcelTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemOfficeExcelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeExcelTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemOfficeExcelTitle.Name = "wLblSystemOfficeExcelTitle"
        Me.wLblSystemOfficeExcelTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemOfficeExcelTitle.TabIndex = 1
        Me.wLblSystemOfficeExcelTitle.Text = "Excel:"
        Me.wLblSystemOfficeExcelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wPnlSystemOfficeWord
        '
        Me.wPnlSystemOfficeWord.Controls.Add(Me.wLblSystemOfficeWordValue)
        Me.wPnlSystemOfficeWord.Controls.Add(Me.wLblSystemOfficeWordTitle)
        Me.wPnlSystemOfficeWord.Dock = System.Windows.Forms.DockStyle.Top
        Me.wPnlSystemOfficeWord.Location = New System.Drawing.Point(3, 58)
        Me.wPnlSystemOfficeWord.Name = "wPnlSystemOfficeWord"
        Me.wPnlSystemOfficeWord.Size = New System.Drawing.Size(272, 20)
        Me.wPnlSystemOfficeWord.TabIndex = 2
        '
        'wLblSystemOfficeWordValue
        '
        Me.wLblSystemOfficeWordValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wLblSystemOfficeWordValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeWordValue.Location = New System.Drawing.Point(120, 0)
        Me.wLblSystemOfficeWordValue.Name = "wLblSystemOfficeWordValue"
        Me.wLblSystemOfficeWordValue.Size = New System.Drawing.Size(152, 20)
        Me.wLblSystemOfficeWordValue.TabIndex = 2
        Me.wLblSystemOfficeWordValue.Text = "-"
        Me.wLblSystemOfficeWordValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wLblSystemOfficeWordTitle
        '
        Me.wLblSystemOfficeWordTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.wLblSystemOfficeWordTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.wLblSystemOfficeWordTitle.Location = New System.Drawing.Point(0, 0)
        Me.wLblSystemOfficeWordTitle.Name = "wLblSystemOfficeWordTitle"
        Me.wLblSystemOfficeWordTitle.Size = New System.Drawing.Size(120, 20)
        Me.wLblSystemOfficeWordTitle.TabIndex = 1
        Me.wLblSystemOfficeWordTitle.Text = "Word:"
        Me.wLblSystemOfficeWordTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wGrpSystemOffice
        '
        Me.wGrpSystemOffice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wGrpSystemOffice.Controls.Add(Me.wPnlSystemOfficeWord)
        Me.wGrpSystemOffice.Controls.Add(Me.wPnlSystemOfficeExcel)
        Me.wGrpSystemOffice.Controls.Add(Me.wPnlSystemOfficeAccess)
        Me.wGrpSystemOffice.Controls.Add(Me.wBtnSystemOfficeRefresh)
        Me.wGrpSystemOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpSystemOffice.Location = New System.Drawing.Point(0, 0)
        Me.wGrpSystemOffice.Name = "wGrpSystemOffice"
        Me.wGrpSystemOffice.Size = New System.Drawing.Size(358, 80)
        Me.wGrpSystemOffice.TabIndex = 16
        Me.wGrpSystemOffice.TabStop = False
        Me.wGrpSystemOffice.Text = "System office"
        '
        'Office
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpSystemOffice)
        Me.Name = "Office"
        Me.Size = New System.Drawing.Size(358, 80)
        Me.wPnlSystemOfficeAccess.ResumeLayout(False)
        Me.wPnlSystemOfficeExcel.ResumeLayout(False)
        Me.wPnlSystemOfficeWord.ResumeLayout(False)
        Me.wGrpSystemOffice.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wBtnSystemOfficeRefresh As Button
    Friend WithEvents wPnlSystemOfficeAccess As Panel
    Friend WithEvents wLblSystemOfficeAccessValue As Label
    Friend WithEvents wLblSystemOfficeAccessTitle As Label
    Friend WithEvents wPnlSystemOfficeExcel As Panel
    Friend WithEvents wLblSystemOfficeExcelValue As Label
    Friend WithEvents wLblSystemOfficeExcelTitle As Label
    Friend WithEvents wPnlSystemOfficeWord As Panel
    Friend WithEvents wLblSystemOfficeWordValue As Label
    Friend WithEvents wLblSystemOfficeWordTitle As Label
    Friend WithEvents wGrpSystemOffice As GroupBox
End Class
End Namespace
