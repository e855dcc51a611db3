Public Class frmSearch

    ' The Court of Justice of the European Union's public case-law search; the reference goes into num.
    Private Const CaseLawSearchAddress As String = "https://curia.europa.eu/juris/liste.jsf?language=en&num="

    Private myWordApp As Word._Application
    Private myDecisionBrowser As DecisionBrowser

    ''' <summary>
    ''' Keeps the Word instance. A reference selected in the document goes, trimmed, into the search box.
    ''' </summary>
    Public Sub myLaunch(ByVal aWordApp As Word._Application)
        myWordApp = aWordApp
        Dim mySelection As String = Trim(aWordApp.Selection.Text)
        If mySelection <> "" Then TBSearchJudgment.Text = mySelection
    End Sub

    ''' <summary>
    ''' Shows the decisions for the reference in a new DecisionBrowser, in place of the one before.
    ''' An empty reference opens nothing and asks for one.
    ''' </summary>
    Private Sub BtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtSearch.Click
        Dim myReference As String = Trim(TBSearchJudgment.Text)
        If myReference = "" Then
            LbHint.Text = "Type or select a case reference, e.g. C-6/64."
            TBSearchJudgment.Focus()
            Exit Sub
        End If
        LbHint.Text = ""
        If myDecisionBrowser IsNot Nothing Then
            Me.Controls.Remove(myDecisionBrowser)
            myDecisionBrowser.Dispose()
        End If
        myDecisionBrowser = New DecisionBrowser(Me, myReference)
        myDecisionBrowser.Dock = DockStyle.Fill
        Me.Controls.Add(myDecisionBrowser)
        myDecisionBrowser.BringToFront()
        myDecisionBrowser.WebBrowser.Navigate(CaseLawSearchAddress & Uri.EscapeDataString(myReference))
    End Sub
End Class
