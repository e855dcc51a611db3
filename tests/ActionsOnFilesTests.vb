''' <summary>ActionsOnFiles' helpers and AddinModule.ReturnOSVersion, on this machine's paths.</summary>
Public Class ActionsOnFilesTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty folder under the
    ''' temp path; the GUID in "N" format keeps the names of parallel or leftover runs apart.
    ''' </summary>
    Private ReadOnly myFolder As String = Path.Combine(Path.GetTempPath(), "PravisTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(myFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The delete is recursive, so the subfolders and files a test leaves behind go with the
        ' folder.
        Directory.Delete(myFolder, True)
    End Sub

    ''' <summary>
    ''' Saves a blank 10 by 20 bitmap as PNG and returns its full path; the image tests check
    ''' against those dimensions.
    ''' </summary>
    Private Function NewPng(ByVal name As String) As String
        Dim myFile = Path.Combine(myFolder, name)
        Using picture As New Bitmap(10, 20)
            picture.Save(myFile, Imaging.ImageFormat.Png)
        End Using
        Return myFile
    End Function

    ''' <summary>
    ''' For "report.v1.PDF", the test expects the folder with a trailing backslash, the name without
    ''' only its last extension ("report.v1"), and the extension lowercased and without its dot; a
    ''' name with no dot gives "".
    ''' </summary>
    <Fact>
    Public Sub PathParts()
        Dim myFile = Path.Combine(myFolder, "report.v1.PDF")
        Assert.Equal(myFolder & "\", ActionsOnFiles.FolderOnlyFromFullPath(myFile))
        Assert.Equal("report.v1.PDF", ActionsOnFiles.NameOnlyFromFullPath(myFile))
        Assert.Equal("report.v1", ActionsOnFiles.NameWithoutExtensionFromFileFullPath(myFile))
        Assert.Equal("pdf", ActionsOnFiles.ExtensionOnlyFromFileName(myFile))
        Assert.Equal("", ActionsOnFiles.ExtensionOnlyFromFileName(Path.Combine(myFolder, "README")))
        ' UpperDirectory is expected to return the parent without a trailing backslash, unlike
        ' FolderOnlyFromFullPath above.
        Assert.Equal("C:\Docs", ActionsOnFiles.UpperDirectory("C:\Docs\a.pdf"))
    End Sub

    <Fact>
    Public Sub FoldersAndFiles()
        ' b is two levels deep ("b\c"), so CreateFoldersInCollection is expected to create
        ' intermediate folders as well.
        Dim a = Path.Combine(myFolder, "a"), b = Path.Combine(myFolder, "b", "c")
        Dim folders As New ArrayList From {a, b}
        Assert.False(ActionsOnFiles.AllFoldersInCollectionExist(folders))
        Assert.True(ActionsOnFiles.CreateFoldersInCollection(folders))
        Assert.True(ActionsOnFiles.AllFoldersInCollectionExist(folders))
        Assert.True(ActionsOnFiles.FolderExists(b))
        Assert.True(ActionsOnFiles.CreateFolder(Path.Combine(myFolder, "d")))

        ' a already exists, so the first call is expected to give a & "2"; with that taken, the
        ' second call gives a & "3".
        Assert.Equal(a & "2", ActionsOnFiles.CreateUniqueFolder(a))
        Assert.Equal(a & "3", ActionsOnFiles.CreateUniqueFolder(a))
        Assert.True(ActionsOnFiles.FolderExists(a & "3"))

        Dim myFile = Path.Combine(a, "five.txt")
        Assert.False(ActionsOnFiles.FileExists(myFile))
        File.WriteAllText(myFile, "12345")
        Assert.True(ActionsOnFiles.FileExists(myFile))
        ' WriteAllText writes "12345" as UTF-8 without a BOM, which is 5 bytes.
        Assert.Equal(5, ActionsOnFiles.ReturnSizeOfFile(myFile))
        ' A missing file is expected to give 0 rather than an exception.
        Assert.Equal(0, ActionsOnFiles.ReturnSizeOfFile(Path.Combine(a, "missing.txt")))
    End Sub

    <Fact>
    Public Sub CreateFoldersInCollectionReportsAFailureInsideItsLoop()
        Assert.False(ActionsOnFiles.CreateFoldersInCollection(Nothing))
    End Sub

    ''' <summary>
    ''' Only files directly under the folder count toward emptiness: with inner\x.txt present the
    ''' folder is still empty, and after y.txt is added there is 1 direct file and 2 in total.
    ''' </summary>
    <Fact>
    Public Sub FolderContents()
        Dim inner = Path.Combine(myFolder, "inner")
        Directory.CreateDirectory(inner)
        Assert.True(ActionsOnFiles.IsEmptyFolder(myFolder))
        File.WriteAllText(Path.Combine(inner, "x.txt"), "x")
        Assert.True(ActionsOnFiles.IsEmptyFolder(myFolder))
        File.WriteAllText(Path.Combine(myFolder, "y.txt"), "y")
        Assert.False(ActionsOnFiles.IsEmptyFolder(myFolder))
        Assert.Equal(1, ActionsOnFiles.NumberOfFilesDirectlyUnderThisFolder(myFolder))
        Assert.Equal(2, ActionsOnFiles.NumberOfFilesInFolderAndSubFolders(myFolder))
        Assert.Equal(0, ActionsOnFiles.NumberOfFilesDirectlyUnderThisFolder(Path.Combine(myFolder, "missing")))
    End Sub

    <Fact>
    Public Sub Images()
        Dim myFile = NewPng("picture.png")
        Assert.Equal(New Size(10, 20), ActionsOnFiles.ConvertByteToImage(File.ReadAllBytes(myFile)).Size)
        ' Three bytes are not a valid image, so Nothing is expected.
        Assert.Null(ActionsOnFiles.ConvertByteToImage({1, 2, 3}))
        Using picture = ActionsOnFiles.MakeImageFromFileFullPath(myFile)
            Assert.Equal(New Size(10, 20), picture.Size)
        End Using

        Dim icon = NewPng("icon.png")
        Assert.False(ActionsOnFiles.ConvertImageToImage(icon))
        Using converted As New Icon(icon)
            Assert.Equal(New Size(27, 33), converted.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Text()
        ' Surrounding spaces are expected to be trimmed and the apostrophe doubled.
        Assert.Equal("l''arrêt", ActionsOnFiles.ClearApos(" l'arrêt "))
        ' Each of / ? " * < > | \ : is expected to be dropped, and so is the CR of the CRLF, while
        ' the LF stays.
        Assert.Equal("abcdefghij" & vbLf, ActionsOnFiles.ClearStringFromUnwantedCharacters("a/b?c""d*e<f>g|h\i:j" & vbCrLf, False))
        Assert.Equal("plain", ActionsOnFiles.ClearStringFromUnwantedCharacters("plain", True))
        Assert.True(ActionsOnFiles.NameContainsDollar("C$"))
        Assert.False(ActionsOnFiles.NameContainsDollar("C"))
        Dim today As Date = CDate(ActionsOnFiles.ReturnTodaysDate())
        Assert.InRange(today, Date.UtcNow.AddMinutes(-1), Date.UtcNow.AddMinutes(1))
    End Sub

    <Fact>
    Public Sub ReturnOSVersionIsUnknownOnAPlatformItDoesNotList()
        Assert.Equal("Unknown", AddinModule.ReturnOSVersion())
    End Sub
End Class
