' Stand-in for the licence component (LicProtectorEasyGo). It always refuses: every Prepare answers
' Refused, whatever it is given, and Validate never answers Valid. It reads no key, file or date.
Namespace LicProtectorEasyGo

    Public Enum LPStatusEasyGo264
        NotValid = 0
        Valid = 1
    End Enum

    Public Class LicProtectorEasyGo264
        ''' <summary>No licence: none of the statuses 0, 1 and 1024 that the add-in goes on with.</summary>
        Public Const Refused As Integer = 2

        Public Property SecurityLevel As Integer

        Public Sub SetLanguage(ByVal language As Integer)
        End Sub

        Public Sub SetRegisterLanguages(ByVal languages As String)
        End Sub

        Public Sub SetRegisterHelp(ByVal ParamArray helpTexts() As String)
        End Sub

        Public Sub SetRegisterSettings(ByVal ParamArray settings() As Object)
        End Sub

        Public Function Prepare(ByVal licenceFile As String, ByVal password As String) As Integer
            Return Refused
        End Function

        Public Function PrepareForce(ByVal licenceFile As String, ByVal password As String) As Integer
            Return Refused
        End Function

        Public Function PrepareAndCheck(ByVal licenceFile As String, ByVal password As String, ByVal moduleId As String, ByVal workstation As String, ByVal showRegister As Boolean, ByVal silent As Boolean, ByRef message As String) As Integer
            Return Refused
        End Function

        Public Function GetWebActivation(ByVal moduleId As String) As Integer
            Return 0
        End Function

        Public Function Validate(ByVal moduleId As String, ByVal workstation As String, ByVal showRegister As Boolean) As LPStatusEasyGo264
            Return LPStatusEasyGo264.NotValid
        End Function

        ''' <summary>Never reached here: no Prepare answers 0.</summary>
        Public Sub ShowLicViewer()
        End Sub

        Public Sub Quit()
        End Sub
    End Class

    Public Class LicProtectorEasyGo264Class
        Inherits LicProtectorEasyGo264
    End Class

End Namespace
