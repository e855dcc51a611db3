<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbName = New System.Windows.Forms.Label
        Me.LbVersion = New System.Windows.Forms.Label
        Me.LbMaker = New System.Windows.Forms.Label
        Me.BtLicence = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LbName
        '
        Me.LbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LbName.Location = New System.Drawing.Point(12, 12)
        Me.LbName.Name = "LbName"
        Me.LbName.Size = New System.Drawing.Size(260, 24)
        Me.LbName.Text = "Pravis Citations"
        '
        'LbVersion
        '
        Me.LbVersion.Location = New System.Drawing.Point(12, 42)
        Me.LbVersion.Name = "LbVersion"
        Me.LbVersion.Size = New System.Drawing.Size(260, 16)
        '
        'LbMaker
        '
        Me.LbMaker.Location = New System.Drawing.Point(12, 62)
        Me.LbMaker.Name = "LbMaker"
        Me.LbMaker.Size = New System.Drawing.Size(260, 16)
        Me.LbMaker.Text = "Zenbelix Solutions"
        '
        'BtLicence
        '
        Me.BtLicence.Location = New System.Drawing.Point(12, 90)
        Me.BtLicence.Name = "BtLicence"
        Me.BtLicence.Size = New System.Drawing.Size(100, 23)
        Me.BtLicence.TabIndex = 0
        Me.BtLicence.Text = "Licence..."
        '
        'About
        '
        Me.ClientSize = New System.Drawing.Size(284, 125)
        Me.Controls.Add(Me.LbName)
        Me.Controls.Add(Me.LbVersion)
        Me.Controls.Add(Me.LbMaker)
        Me.Controls.Add(Me.BtLicence)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.Text = "About Pravis Citations"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LbName As System.Windows.Forms.Label
    Friend WithEvents LbVersion As System.Windows.Forms.Label
    Friend WithEvents LbMaker As System.Windows.Forms.Label
    Friend WithEvents BtLicence As System.Windows.Forms.Button
End Class
