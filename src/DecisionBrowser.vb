Imports System.Windows.Forms
Imports AddinExpress.MSO

Public Class DecisionBrowser

    Private myFrmSearch As frmSearch
    Private myTitle As String

    Public Sub New(ByVal aFrmSearch As frmSearch, ByVal aTitle As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        myFrmSearch = aFrmSearch
        myTitle = aTitle
        LbReferenceTitle.Text = myTitle
    End Sub

    ''' <summary>
    ''' The blue underlined label acts as a link. Each click opens another, non-modal notice window.
    ''' </summary>
    Private Sub LbLegalNotice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbLegalNotice.Click
        Dim myFrmLegalNotice As New frmLegalNotice
        myFrmLegalNotice.Show()
    End Sub
End Class
