<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The add-in as WordHost loads it: its buttons, the licence check, the About box and registration.</summary>
Public Class WordHostTests

    ''' <summary>
    ''' Single throws unless exactly one item has the caption.
    ''' </summary>
    Private Shared Function Button(ByVal host As WordHost.WordWindow, ByVal caption As String) As ToolStripItem
        Return host.Bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = caption)
    End Function

    Private Shared Function OpenForms(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    ''' <summary>
    ''' WordWindow builds the strip from the add-in's command bars; the test expects exactly these
    ''' two captions in this order, and an icon of 16 by 16 taken from the button's ImageList.
    ''' </summary>
    <Fact>
    Public Sub AddinLoadsInWordWithItsTwoButtons()
        Using host As New WordHost.WordWindow
            Assert.Equal({"Find Case Law", "About Us"}, host.Bar.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
            Dim findCaseLaw = Button(host, "Find Case Law")
            Assert.Equal("Find ECJ case law", findCaseLaw.ToolTipText)
            Assert.Equal(New Size(16, 16), findCaseLaw.Image.Size)
        End Using
    End Sub

    ''' <summary>
    ''' Two clicks check that the refusal holds after the first one as well: neither the
    ''' SplScrPravis splash nor frmSearch may stay open.
    ''' </summary>
    <Fact>
    Public Sub FindCaseLawIsRefusedByTheLicenceCheckOnEveryClick()
        Using host As New WordHost.WordWindow
            host.Show()
            For click = 1 To 2
                Button(host, "Find Case Law").PerformClick()
                Assert.Empty(OpenForms(Of SplScrPravis)())
                Assert.Empty(OpenForms(Of frmSearch)())
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Single also checks that only one About box is open at a time, and NotSame checks that a
    ''' closed box is not reused.
    ''' </summary>
    <Fact>
    Public Sub AboutUsOpensANewBoxOnceTheOldOneIsClosed()
        Using host As New WordHost.WordWindow
            Button(host, "About Us").PerformClick()
            Dim first = OpenForms(Of About)().Single()
            first.Close()
            Button(host, "About Us").PerformClick()
            Dim second = OpenForms(Of About)().Single()
            Assert.NotSame(first, second)
            second.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The test writes to the real current-user registry; the assembly attribute disables parallel
    ''' tests, and these tests also share Application.OpenForms.
    ''' </summary>
    <Fact>
    Public Sub RegisterWritesTheWordAddinKeyAndUnregisterDeletesIt()
        ' The key path is ADXRegister's Word add-ins key followed by the ProgId
        ' "Pravis.AddinModule".
        Const key As String = "Software\Microsoft\Office\Word\Addins\Pravis.AddinModule"
        AddinModule.AddinRegister(GetType(AddinModule))
        Using written = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key)
            Assert.Equal(3, written.GetValue("LoadBehavior"))
        End Using
        AddinModule.AddinUnregister(GetType(AddinModule))
        ' OpenSubKey returns Nothing for a key that does not exist.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key))
    End Sub
End Class
