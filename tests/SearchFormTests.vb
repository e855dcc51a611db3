''' <summary>The search form, the legal notice and the About box's licence viewer, behind the licence check.</summary>
Public Class SearchFormTests

    ''' <summary>
    ''' The form is shown so that its controls exist; an empty box is expected to add no browser and
    ''' to set a hint.
    ''' </summary>
    <Fact>
    Public Sub SearchShowsTheSelectedReferenceInADecisionBrowserReplacedByTheNext()
        Using form As New frmSearch
            form.Show()
            ' A lambda rather than a list, so that every call sees the form's current browsers
            ' after a replacement.
            Dim browsers = Function() form.Controls.OfType(Of DecisionBrowser)().ToList()
            form.BtSearch.PerformClick()
            Assert.Empty(browsers())
            Assert.NotEqual("", form.LbHint.Text)

            Dim word As New Microsoft.Office.Interop.Word._Application
            ' The spaces test the trimming in myLaunch.
            word.Selection.Text = " C-6/64 "
            form.myLaunch(word)
            Assert.Equal("C-6/64", form.TBSearchJudgment.Text)
            form.BtSearch.PerformClick()
            Dim first = browsers().Single()
            Assert.Equal("C-6/64", first.LbReferenceTitle.Text)

            ' An empty selection is expected to leave the earlier reference in the box.
            word.Selection.Text = ""
            form.myLaunch(word)
            Assert.Equal("C-6/64", form.TBSearchJudgment.Text)
            form.TBSearchJudgment.Text = "T-1/99"
            form.BtSearch.PerformClick()
            Assert.Equal("T-1/99", browsers().Single().LbReferenceTitle.Text)
            ' The replaced browser is expected to have been disposed, not just removed.
            Assert.True(first.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub EachClickOnLegalNoticeOpensAnotherNotice()
        Using form As New frmSearch, browser As New DecisionBrowser(form, "C-6/64")
            ' Label has no PerformClick, so the protected Control.OnClick is invoked through
            ' reflection to raise Click.
            Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            onClick.Invoke(browser.LbLegalNotice, {EventArgs.Empty})
            onClick.Invoke(browser.LbLegalNotice, {EventArgs.Empty})
            Dim notices = Application.OpenForms.OfType(Of frmLegalNotice)().ToList()
            Assert.Equal(2, notices.Count)
            ' Closing the notices keeps them out of Application.OpenForms for later tests.
            notices.ForEach(Sub(notice) notice.Close())
        End Using
    End Sub

    <Fact>
    Public Sub LicenceViewerFromTheAboutBoxIsRefusedAndOpensNothing()
        Using box As New About
            box.Show()
            ' The LicProtector stub answers Refused to every Prepare, so the click is expected to
            ' open no form.
            Dim before = Application.OpenForms.Count
            box.BtLicence.PerformClick()
            Assert.Equal(before, Application.OpenForms.Count)
        End Using
    End Sub
End Class
