' Stand-in for the Add-in Express framework's host side (AddinExpress.MSO), which is not to be had here.
' It holds only the members the add-in calls; stubs/WordHost does what Office does with them.
Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaWord = 1
    End Enum

    Public Enum ADXMsoBarPosition
        msoBarTop = 1
    End Enum

    Public Enum ADXMsoButtonStyle
        msoButtonIconAndCaption = 3
    End Enum

    Public Class ADXAddinModule
        Inherits Component

        Private Const WordAddinsKey As String = "Software\Microsoft\Office\Word\Addins\"

        ''' <summary>Set by the host when it loads the add-in.</summary>
        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property SupportedApps As ADXOfficeHostApp
        Public ReadOnly Property FolderPages As New List(Of ADXOlFolderPage)

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        ''' <summary>Registers the add-in with Word: its key under the current user, loaded at start-up.</summary>
        Public Shared Sub ADXRegister(ByVal t As Type)
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(WordAddinsKey & ProgIdOf(t))
                key.SetValue("LoadBehavior", 3)
            End Using
        End Sub

        Public Shared Sub ADXUnregister(ByVal t As Type)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(WordAddinsKey & ProgIdOf(t), False)
        End Sub

        Private Shared Function ProgIdOf(ByVal t As Type) As String
            For Each progId As Runtime.InteropServices.ProgIdAttribute In t.GetCustomAttributes(GetType(Runtime.InteropServices.ProgIdAttribute), False)
                Return progId.Value
            Next
            Return t.FullName
        End Function
    End Class

    ''' <summary>A control made with a container adds itself to it, so the host finds it there.</summary>
    Public Class ADXContainedComponent
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class ADXCommandBar
        Inherits ADXContainedComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property CommandBarName As String
        Public Property CommandBarTag As String
        Public ReadOnly Property Controls As New List(Of ADXCommandBarButton)
        Public Property Position As ADXMsoBarPosition
        Public Property SupportedApps As ADXOfficeHostApp
        Public Property UpdateCounter As Integer
        Public Property UseForRibbon As Boolean
    End Class

    Public Class ADXCommandBarButton
        Inherits ADXContainedComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Event Click(ByVal sender As Object)

        Public Property Caption As String
        Public Property ControlTag As String
        ''' <summary>Index in ImageList; -1 for none.</summary>
        Public Property Image As Integer = -1
        Public Property ImageList As ImageList
        Public Property ImageTransparentColor As Color
        Public Property Style As ADXMsoButtonStyle
        Public Property TooltipText As String
        Public Property UpdateCounter As Integer

        ''' <summary>What Office does when the user clicks the button.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me)
        End Sub
    End Class

    Public Class ADXOlFolderPage
        Inherits ADXContainedComponent

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property PageControl As Object
    End Class

End Namespace
