' Static helpers for file paths, folders, images and strings. The path splitters first ask
' FileInfo for the part they want and fall back to plain backslash or dot searches when it throws.
' The folder helpers build on each other: the collection checks call FolderExists or CreateFolder
' for each entry, and CreateUniqueFolder uses both. The other helpers turn bytes or files into
' images, count files recursively, and clean text for SQL literals or file names.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.SqlTypes

Public Class ActionsOnFiles
    
    ''' <summary>
    ''' Returns the folder with a trailing backslash, so "C:\a\b.txt" gives "C:\a\". If FileInfo
    ''' throws, everything up to and including the last backslash is kept, and a path with no
    ''' backslash gives an empty string.
    ''' </summary>
    Public Shared Function FolderOnlyFromFullPath(ByVal aFileFullPath As String) As String
        Dim myFileFolder As String

        Try
            Dim myFileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(aFileFullPath)
            myFileFolder = myFileInfo.DirectoryName & "\"
        Catch ex As Exception
            Dim lastIndex As Integer = aFileFullPath.LastIndexOfAny("\")
            lastIndex += 1
            Try
                myFileFolder = aFileFullPath.Substring(0, lastIndex)
            Catch ex2 As Exception
                Return Nothing
            End Try
        End Try
        Return myFileFolder
    End Function

    ''' <summary>
    ''' The name must contain a dot. With none, the index becomes 0 and Substring gets length -1 and
    ''' throws. "x.tar.gz" gives "x.tar".
    ''' </summary>
    Public Shared Function NameWithoutExtensionFromFileFullPath(ByVal aFileFullPath As String) As String
        Dim myFileNameOnly As String = NameOnlyFromFullPath(aFileFullPath)
        Dim lastIndex As Integer = myFileNameOnly.LastIndexOfAny(".")
        lastIndex += 1
        Return myFileNameOnly.Substring(0, lastIndex - 1)
    End Function

    ''' <summary>
    ''' Gives the lower-case extension without its dot, so "a\B.TXT" gives "txt". In the fallback
    ''' branch the text after the last dot is used, and a path with no dot returns the whole path
    ''' lower-cased.
    ''' </summary>
    Public Shared Function ExtensionOnlyFromFileName(ByVal aFileFullPath As String) As String
        Dim myExtension As String

        Try
            Dim myFileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(aFileFullPath)
            myExtension = myFileInfo.Extension
            myExtension = myExtension.Replace(".", "").ToLower

        Catch ex As Exception
            Dim lastIndex As Integer = aFileFullPath.LastIndexOfAny(".")
            lastIndex += 1
            Try
                myExtension = LCase(aFileFullPath.Substring(lastIndex, Len(aFileFullPath) - lastIndex))
            Catch ex2 As Exception
                Return Nothing
            End Try
        End Try
        Return myExtension
    End Function

    ''' <summary>
    ''' The fallback branch keeps the text after the last backslash. A path with no backslash
    ''' returns unchanged.
    ''' </summary>
    Public Shared Function NameOnlyFromFullPath(ByVal aFileFullPath As String) As String
        Dim myFileNameOnly As String

        Try
            Dim myFileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(aFileFullPath)
            myFileNameOnly = myFileInfo.Name
        Catch ex As Exception
            Dim lastIndex As Integer = aFileFullPath.LastIndexOfAny("\")
            lastIndex += 1
            Try
                myFileNameOnly = aFileFullPath.Substring(lastIndex, Len(aFileFullPath) - lastIndex)
            Catch ex2 As Exception
                Return Nothing
            End Try
        End Try
        Return myFileNameOnly
    End Function

    ''' <summary>
    ''' Unlike FolderOnlyFromFullPath there is no trailing backslash: "C:\a\b.txt" gives "C:\a". A
    ''' path with no backslash makes Substring get length -1 and throw.
    ''' </summary>
    Public Shared Function UpperDirectory(ByVal FileFullPath As String) As String
        Dim lastIndex As Integer = FileFullPath.LastIndexOfAny("\")
        lastIndex += 1
        Return FileFullPath.Substring(0, lastIndex - 1)
    End Function

    Public Shared Function ReturnSizeOfFile(ByVal aFileAddress As String) As Integer
        Dim returnint As Integer
        Try
            ' FileLen returns a Long. A missing file, or a length too large for Integer, throws
            ' into the empty Catch, so the result stays 0.
            returnint = FileLen(aFileAddress)
        Catch ex As Exception
        End Try
        Return returnint
    End Function

    Public Shared Function AllFoldersInCollectionExist(ByVal CollectionOfFolders As ArrayList) As Boolean
        ' Stops at the first missing folder. An empty list gives True.
        For Each aFolder As String In CollectionOfFolders
            If FolderExists(aFolder) = False Then Return False
        Next
        Return True
    End Function

    Public Shared Function FolderExists(ByVal FolderPath As String) As Boolean
        If My.Computer.FileSystem.DirectoryExists(FolderPath) = True Then Return True
        Return False
    End Function

    Public Shared Function FileExists(ByVal FilePath As String) As Boolean
        If My.Computer.FileSystem.FileExists(FilePath) = True Then Return True
        Return False
    End Function

    Public Shared Function CreateFoldersInCollection(ByVal CollectionOfFolders As ArrayList) As Boolean
        Try
            ' Stops at the first folder that fails. Folders created before it stay in place.
            For Each aFolder As String In CollectionOfFolders
                If CreateFolder(aFolder) = False Then Return False
            Next
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Shared Function CreateFolder(ByVal FolderPath As String) As Boolean
        Try
            My.Computer.FileSystem.CreateDirectory(FolderPath)
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Appends a number with no separator, starting at 2. If "C:\Out" and "C:\Out2" exist,
    ''' "C:\Out3" is created and returned.
    ''' </summary>
    Public Shared Function CreateUniqueFolder(ByVal aFolderPath As String) As String
        If FolderExists(aFolderPath) = False Then
            CreateFolder(aFolderPath)
            Return aFolderPath
        Else
            Dim i As Integer = 1
            Do
                i += 1
            Loop Until FolderExists(aFolderPath & i) = False
            CreateFolder(aFolderPath & i)
            Return aFolderPath & i
        End If
    End Function

    Public Shared Function ConvertByteToImage(ByVal ImageArray As Byte()) As Image

        ' The stream is not disposed because Image.FromStream needs it open for the image's
        ' lifetime. Bytes that are not a valid image give Nothing.
        Dim newms As New MemoryStream
        newms.Write(ImageArray, 0, ImageArray.Length)
        Try
            Return System.Drawing.Image.FromStream(newms)
        Catch ex As ArgumentException
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Scales the image at the path to 27 by 33 pixels and overwrites that same file with icon
    ''' data. The result is always False.
    ''' </summary>
    Public Shared Function ConvertImageToImage(ByVal ImageFullPath As String) As Boolean
        Dim Bmp As Bitmap
        Dim g As Graphics
        Dim bm As New Bitmap(ImageFullPath)
        Bmp = New Bitmap(27, 33)
        g = Graphics.FromImage(Bmp)
        g.DrawImage(bm, New Rectangle(0, 0, Bmp.Width, Bmp.Height), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
        ' The source bitmap holds a lock on the file, so it is disposed before FileMode.Create
        ' reopens the path for writing.
        bm.Dispose()
        g.Dispose()
        'Save new icon file (.ico)
        Using IconFile As New FileStream(ImageFullPath, FileMode.Create)
            Icon.FromHandle(Bmp.GetHicon()).Save(IconFile)
        End Using
        'Close all used resources
        Bmp.Dispose()
        Return False
    End Function

    Public Shared Function MakeImageFromFileFullPath(ByVal anImageFullPath As String) As Image
        Return Image.FromFile(anImageFullPath)
    End Function

    Public Shared Function IsEmptyFolder(ByVal FolderPath As String) As Boolean
        ' Uses late-bound COM. Only files are counted, so a folder that holds only subfolders
        ' counts as empty.
        Dim fso = CreateObject("Scripting.FileSystemObject")
        Dim folder = fso.GetFolder(FolderPath)
        If folder.Files.count = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Counts files recursively. A folder whose files cannot be listed adds 0, but an error while
    ''' listing subfolders goes up to the caller.
    ''' </summary>
    Public Shared Function NumberOfFilesInFolderAndSubFolders(ByVal aFolderAddress As String) As Integer
        Dim NumberOfFiles As Integer = 0
        NumberOfFiles += NumberOfFilesDirectlyUnderThisFolder(aFolderAddress)
        For Each aSubFolder As String In Directory.GetDirectories(aFolderAddress)
            NumberOfFiles += NumberOfFilesInFolderAndSubFolders(aSubFolder)
        Next
        Return NumberOfFiles
    End Function

    Public Shared Function NumberOfFilesDirectlyUnderThisFolder(ByVal aFolderAddress As String) As Integer
        Dim NumberOfFiles As Integer = 0
        Try
            For Each aFile As String In Directory.GetFiles(aFolderAddress)
                NumberOfFiles += 1
            Next
            Return NumberOfFiles
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function ClearApos(ByVal expression As String) As Object
        ' Doubles single quotes for a SQL string literal and trims the ends, so " O'Brien " gives
        ' "O''Brien".
        Return Trim(Replace(expression, "'", "''"))
    End Function

    Public Shared Function ClearStringFromUnwantedCharacters(ByVal aString As String, ByVal aThrowAnErrorMessage As Boolean) As String
        ' Only carriage return is checked among line breaks. The message is shown once, whichever
        ' characters were found.
        If aString.Contains("/") Or aString.Contains("?") Or aString.Contains("""") Or aString.Contains("*") Or aString.Contains("<") Or aString.Contains(">") Or aString.Contains("|") Or aString.Contains("\") Or aString.Contains(":") Or aString.Contains(Chr(13)) Then
            If aThrowAnErrorMessage Then
                MsgBox("A field cannot contain any of the following characters :" & Chr(13) & "/ ? "" * < > | \ :  'Enter'" & Chr(13) & "Those characters were automatically removed from the field.")
            End If
            ' Each character is removed rather than replaced, so "a/b:c" gives "abc".
            aString = aString.Replace("/", "")
            aString = aString.Replace("?", "")
            aString = aString.Replace("""", "")
            aString = aString.Replace("*", "")
            aString = aString.Replace("<", "")
            aString = aString.Replace(">", "")
            aString = aString.Replace("|", "")
            aString = aString.Replace("\", "")
            aString = aString.Replace(":", "")
            aString = aString.Replace(Chr(13), "")
        End If
        Return aString
    End Function

    Public Shared Function NameContainsDollar(ByVal aString As String) As Boolean
        If aString.Contains("$") Then Return True
        Return False
    End Function

    Public Shared Function ReturnTodaysDate()
        ' The current time is converted to UTC and then to text using the current culture's date
        ' format. The function has no declared type, so it returns Object.
        Dim universaltime As String = System.DateTime.Now.ToUniversalTime

        Return universaltime
    End Function

End Class
