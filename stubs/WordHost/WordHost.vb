' Stand-in for Microsoft Word as the add-in's host: a window with a document and a tool strip.
' It loads the add-in as Office does, through its ProgId, and shows its command bars' buttons.
Public Class WordWindow
    Inherits Form

    Public ReadOnly Word As New Microsoft.Office.Interop.Word._Application
    Public ReadOnly Addin As ADXAddinModule
    Public ReadOnly Document As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical, .HideSelection = False}
    Public ReadOnly Bar As New ToolStrip

    Public Sub New()
        Text = "Word"
        ClientSize = New Drawing.Size(640, 400)
        Controls.Add(Document)
        Controls.Add(Bar)
        Addin = CreateObject("Pravis.AddinModule")
        Addin.HostApplication = Word
        For Each commandBar In Addin.GetContainer().Components.OfType(Of ADXCommandBar)()
            For Each button In commandBar.Controls
                Dim item As New ToolStripButton(button.Caption) With {.ToolTipText = button.TooltipText}
                If button.ImageList IsNot Nothing AndAlso button.Image >= 0 Then item.Image = button.ImageList.Images(button.Image)
                AddHandler item.Click, Sub()
                                           Word.Selection.Text = Document.SelectedText
                                           button.PerformClick()
                                       End Sub
                Bar.Items.Add(item)
            Next
        Next
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New WordWindow)
    End Sub
End Class
