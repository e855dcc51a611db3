<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLegalNotice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbNotice = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LbNotice
        '
        Me.LbNotice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbNotice.Name = "LbNotice"
        Me.LbNotice.Padding = New System.Windows.Forms.Padding(12)
        Me.LbNotice.Text = "The decisions shown come from the website of the Court of Justice of the European Union. " & _
            "Their content is reused on the terms of that website's legal notice."
        '
        'frmLegalNotice
        '
        Me.ClientSize = New System.Drawing.Size(400, 110)
        Me.Controls.Add(Me.LbNotice)
        Me.Name = "frmLegalNotice"
        Me.Text = "Legal notice"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LbNotice As System.Windows.Forms.Label
End Class
