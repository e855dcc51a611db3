<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PnSearch = New System.Windows.Forms.Panel
        Me.LbCaseReference = New System.Windows.Forms.Label
        Me.TBSearchJudgment = New System.Windows.Forms.TextBox
        Me.BtSearch = New System.Windows.Forms.Button
        Me.LbHint = New System.Windows.Forms.Label
        Me.PnSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnSearch
        '
        Me.PnSearch.Controls.Add(Me.LbCaseReference)
        Me.PnSearch.Controls.Add(Me.TBSearchJudgment)
        Me.PnSearch.Controls.Add(Me.BtSearch)
        Me.PnSearch.Controls.Add(Me.LbHint)
        Me.PnSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnSearch.Name = "PnSearch"
        Me.PnSearch.Size = New System.Drawing.Size(796, 34)
        Me.PnSearch.TabIndex = 0
        '
        'LbCaseReference
        '
        Me.LbCaseReference.Location = New System.Drawing.Point(3, 9)
        Me.LbCaseReference.Name = "LbCaseReference"
        Me.LbCaseReference.Size = New System.Drawing.Size(100, 16)
        Me.LbCaseReference.Text = "Case reference:"
        '
        'TBSearchJudgment
        '
        Me.TBSearchJudgment.Location = New System.Drawing.Point(106, 6)
        Me.TBSearchJudgment.Name = "TBSearchJudgment"
        Me.TBSearchJudgment.Size = New System.Drawing.Size(180, 20)
        Me.TBSearchJudgment.TabIndex = 0
        '
        'BtSearch
        '
        Me.BtSearch.Location = New System.Drawing.Point(292, 5)
        Me.BtSearch.Name = "BtSearch"
        Me.BtSearch.Size = New System.Drawing.Size(75, 23)
        Me.BtSearch.TabIndex = 1
        Me.BtSearch.Text = "Search"
        '
        'LbHint
        '
        Me.LbHint.ForeColor = System.Drawing.Color.DarkRed
        Me.LbHint.Location = New System.Drawing.Point(373, 9)
        Me.LbHint.Name = "LbHint"
        Me.LbHint.Size = New System.Drawing.Size(400, 16)
        '
        'frmSearch
        '
        Me.AcceptButton = Me.BtSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 642)
        Me.Controls.Add(Me.PnSearch)
        Me.Name = "frmSearch"
        Me.Text = "Pravis Citations - Find case law of the European Court of Justice"
        Me.PnSearch.ResumeLayout(False)
        Me.PnSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnSearch As System.Windows.Forms.Panel
    Friend WithEvents LbCaseReference As System.Windows.Forms.Label
    Friend WithEvents TBSearchJudgment As System.Windows.Forms.TextBox
    Friend WithEvents BtSearch As System.Windows.Forms.Button
    Friend WithEvents LbHint As System.Windows.Forms.Label
End Class
