<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplScrPravis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LbName
        '
        Me.LbName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbName.Name = "LbName"
        Me.LbName.Text = "Pravis Citations"
        Me.LbName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplScrPravis
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 120)
        Me.Controls.Add(Me.LbName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SplScrPravis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LbName As System.Windows.Forms.Label
End Class
