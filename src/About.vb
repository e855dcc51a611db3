Public Class About

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        LbVersion.Text = "Version " & GetType(About).Assembly.GetName().Version.ToString()
    End Sub

    Private Sub BtLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtLicence.Click
        AddinModule.ShowLicenceViewer()
    End Sub
End Class
