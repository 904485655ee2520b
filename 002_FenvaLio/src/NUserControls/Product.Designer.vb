Namespace NUserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Product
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
        Me.wGrpProductOverview = New System.Windows.Forms.GroupBox()
        Me.wTrvProductOverview = New System.Windows.Forms.TreeView()
        Me.wGrpProductOverview.SuspendLayout()
        Me.SuspendLayout()
        '
        'wGrpProductOverview
        '
        Me.wGrpProductOverview.Controls.Add(Me.wTrvProductOverview)
        Me.wGrpProductOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wGrpProductOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wGrpProductOverview.Location = New System.Drawing.Point(0, 0)
        Me.wGrpProductOverview.Name = "wGrpProductOverview"
        Me.wGrpProductOverview.Size = New System.Drawing.Size(695, 500)
        Me.wGrpProductOverview.TabIndex = 0
        Me.wGrpProductOverview.TabStop = False
        Me.wGrpProductOverview.Text = "Product Overzicht"
        '
        'wTrvProductOverview
        '
        Me.wTrvProductOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wTrvProductOverview.Location = New System.Drawing.Point(3, 18)
        Me.wTrvProductOverview.Name = "wTrvProductOverview"
        Me.wTrvProductOverview.Size = New System.Drawing.Size(689, 479)
        Me.wTrvProductOverview.TabIndex = 0
        '
        'Product
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.wGrpProductOverview)
        Me.Name = "Product"
        Me.Size = New System.Drawing.Size(695, 500)
        Me.wGrpProductOverview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wGrpProductOverview As GroupBox
    Friend WithEvents wTrvProductOverview As TreeView
End Class
End Namespace
