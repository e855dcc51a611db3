' Stand-in for Microsoft Word's object model (Microsoft.Office.Interop.Word): Word itself is not rebuilt.
' The host (stubs/WordHost) sets the selection to the text selected in its document.
Namespace Microsoft.Office.Interop.Word

    Public Class _Application
        Public ReadOnly Property Selection As New Selection
    End Class

    Public Class Selection
        Public Property Text As String = ""
    End Class

End Namespace
