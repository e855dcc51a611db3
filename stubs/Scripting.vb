' Stand-in for the Windows scripting runtime's FileSystemObject, found by CreateObject through its ProgId.
' It lists the real folder.
Namespace Scripting

    <Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject
        Public Function GetFolder(ByVal folderPath As String) As Folder
            Return New Folder(folderPath)
        End Function
    End Class

    Public Class Folder
        Private ReadOnly myPath As String

        Public Sub New(ByVal folderPath As String)
            If Not Directory.Exists(folderPath) Then Throw New DirectoryNotFoundException(folderPath)
            myPath = folderPath
        End Sub

        Public ReadOnly Property Files As List(Of String)
            Get
                Return New List(Of String)(Directory.GetFiles(myPath))
            End Get
        End Property
    End Class

End Namespace
