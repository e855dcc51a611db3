' Asks shell32 for the path of the Documents folder shared by all users through SHGetFolderPath.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class GetAddressOfCommonDocs

    Private Const CSIDL_COMMON_DOCUMENTS As Integer = &H2E

    Public Shared Function ReturnAddressAsString() As String
        ' Capacity 300 leaves room for a full path, which Windows limits to 260 characters.
        Dim pszPath As New StringBuilder(300)
        Dim ret As Integer

        ret = SHGetFolderPath(IntPtr.Zero, CSIDL_COMMON_DOCUMENTS, IntPtr.Zero, 0, pszPath)
        ' The return value is an HRESULT, where 0 means success. Any failure gives Nothing.
        If ret <> 0 Then 'for strange reasons, 0 is success
            Return Nothing
        End If
        Return pszPath.ToString
    End Function

    Private Declare Function SHGetFolderPath Lib "shell32.dll" Alias "SHGetFolderPath" _
    (ByVal hwndOwner As IntPtr, _
     ByVal nFolder As Integer, _
     ByVal hToken As IntPtr, _
     ByVal dwFlags As Integer, _
     ByVal pszPath As System.Text.StringBuilder) As Integer

End Class
