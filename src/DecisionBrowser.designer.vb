<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DecisionBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.LbReferenceTitle = New System.Windows.Forms.Label
        Me.LbReference = New System.Windows.Forms.Label
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LbLegalNotice = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LbReference, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WebBrowser, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ForeColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(796, 608)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LbReferenceTitle, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(72, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(715, 28)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'LbReferenceTitle
        '
        Me.LbReferenceTitle.AutoSize = True
        Me.LbReferenceTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbReferenceTitle.ForeColor = System.Drawing.Color.Black
        Me.LbReferenceTitle.Location = New System.Drawing.Point(4, 1)
        Me.LbReferenceTitle.Name = "LbReferenceTitle"
        Me.LbReferenceTitle.Size = New System.Drawing.Size(707, 26)
        Me.LbReferenceTitle.TabIndex = 0
        Me.LbReferenceTitle.Text = "Reference title"
        Me.LbReferenceTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LbReference
        '
        Me.LbReference.AutoSize = True
        Me.LbReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbReference.ForeColor = System.Drawing.Color.Black
        Me.LbReference.Location = New System.Drawing.Point(3, 0)
        Me.LbReference.Name = "LbReference"
        Me.LbReference.Size = New System.Drawing.Size(63, 34)
        Me.LbReference.TabIndex = 5
        Me.LbReference.Text = "Reference:"
        Me.LbReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WebBrowser
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.WebBrowser, 3)
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(3, 37)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(784, 547)
        Me.WebBrowser.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel3, 3)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LbLegalNotice, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 590)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(784, 15)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'LbLegalNotice
        '
        Me.LbLegalNotice.AutoSize = True
        Me.LbLegalNotice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbLegalNotice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbLegalNotice.ForeColor = System.Drawing.Color.Blue
        Me.LbLegalNotice.Location = New System.Drawing.Point(3, 0)
        Me.LbLegalNotice.Name = "LbLegalNotice"
        Me.LbLegalNotice.Size = New System.Drawing.Size(778, 15)
        Me.LbLegalNotice.TabIndex = 0
        Me.LbLegalNotice.Text = "Legal notice"
        Me.LbLegalNotice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DecisionBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "DecisionBrowser"
        Me.Size = New System.Drawing.Size(796, 608)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LbReferenceTitle As System.Windows.Forms.Label
    Friend WithEvents LbReference As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LbLegalNotice As System.Windows.Forms.Label
End Class
