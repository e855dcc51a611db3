' Word add-in module that adds a command bar, also used for the ribbon, with a button that opens
' the case-law search form and a button that opens an About window. The first click on the search
' button shows a splash screen and runs a licence check through the LicProtector EasyGo component,
' and a status of 0 or 1 lets the form open. A passed check is remembered, so later clicks skip
' it. The licence file is under the common documents folder when ReturnOSVersion reports major
' version 6 and under common application data otherwise, and it is opened with a password
' assembled at run time by rMain. Forms are kept in fields and rebuilt when showing them throws.
Imports System.Runtime.InteropServices

<Guid("698747bd-e930-4f12-8d7b-9875dee1a5a2"), ProgId("Pravis.AddinModule")> _
Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Shared licence object; CheckLicenseOKOrPromptUserForLicense calls Quit on it after every
    ''' check whenever it has been set.
    ''' </summary>
    Public Shared myLicence As LicProtectorEasyGo.LicProtectorEasyGo264 = Nothing

#Region " Add-in Express automatic code "

    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' Creates the container lazily, so every call returns the same instance that the designer
        ' components were added to.
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components
    End Function

    ''' <summary>
    ''' Run during COM registration of the assembly; hands the type to Add-in Express to register
    ''' the add-in with the Office host.
    ''' </summary>
    <ComRegisterFunctionAttribute()> _
    Public Overloads Shared Sub AddinRegister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub

    ''' <summary>
    ''' Counterpart run during COM unregistration.
    ''' </summary>
    <ComUnregisterFunctionAttribute()> _
    Public Overloads Shared Sub AddinUnregister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

    Friend WithEvents Pravis As AddinExpress.MSO.ADXCommandBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AdxOlFolderPage1 As AddinExpress.MSO.ADXOlFolderPage
    Friend WithEvents AdxOlFolderPage2 As AddinExpress.MSO.ADXOlFolderPage
    Friend WithEvents AdxCBBFindCaseLaw As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents AdxCBBAboutUs As AddinExpress.MSO.ADXCommandBarButton
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.Pravis = New AddinExpress.MSO.ADXCommandBar(Me.components)
        Me.AdxCBBFindCaseLaw = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxCBBAboutUs = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxOlFolderPage1 = New AddinExpress.MSO.ADXOlFolderPage(Me.components)
        Me.AdxOlFolderPage2 = New AddinExpress.MSO.ADXOlFolderPage(Me.components)
        '
        'Pravis
        '
        Me.Pravis.CommandBarName = "Pravis Citations"
        Me.Pravis.CommandBarTag = "b8d5c12b-4faa-42aa-ba44-c50ca5528f20"
        Me.Pravis.Controls.Add(Me.AdxCBBFindCaseLaw)
        Me.Pravis.Controls.Add(Me.AdxCBBAboutUs)
        Me.Pravis.Position = AddinExpress.MSO.ADXMsoBarPosition.msoBarTop
        Me.Pravis.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaWord
        Me.Pravis.UpdateCounter = 23
        Me.Pravis.UseForRibbon = True
        '
        'AdxCBBFindCaseLaw
        '
        Me.AdxCBBFindCaseLaw.Caption = "Find Case Law"
        Me.AdxCBBFindCaseLaw.ControlTag = "e560f402-5366-482b-a79c-03978b1d3508"
        Me.AdxCBBFindCaseLaw.Image = 0
        Me.AdxCBBFindCaseLaw.ImageList = Me.ImageList1
        Me.AdxCBBFindCaseLaw.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCBBFindCaseLaw.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        Me.AdxCBBFindCaseLaw.TooltipText = "Find ECJ case law"
        Me.AdxCBBFindCaseLaw.UpdateCounter = 6
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "IconPravis.gif")
        '
        'AdxCBBAboutUs
        '
        Me.AdxCBBAboutUs.Caption = "About Us"
        Me.AdxCBBAboutUs.ControlTag = "e4b3d581-7a08-41d2-898f-058be0ba80c3"
        Me.AdxCBBAboutUs.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCBBAboutUs.UpdateCounter = 4
        '
        'AdxOlFolderPage1
        '
        Me.AdxOlFolderPage1.PageControl = Nothing
        Me.AdxOlFolderPage2.PageControl = Nothing
        '
        'AddinModule
        '
        Me.AddinName = "Pravis"
        Me.FolderPages.Add(Me.AdxOlFolderPage1)
        Me.FolderPages.Add(Me.AdxOlFolderPage2)
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaWord

    End Sub

#End Region

    ''' <summary>
    ''' The field initializers for myFrmSearch, myAbout and itIsFirstLaunch run before this body.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This is also the Word instance
    ''' </summary>
    Public ReadOnly Property WordApp() As Word._Application
        Get
            ' DirectCast throws if the host is not a Word application object; SupportedApps lists
            ' only Word.
            Return DirectCast(HostApplication, Word._Application)
        End Get
    End Property
    ''' <summary>
    ''' Created once with the module and replaced by ShowFrmSearch when showing it throws.
    ''' </summary>
    Private myFrmSearch As frmSearch = New frmSearch
    Private myAbout As About = New About
    ''' <summary>
    ''' Stays True until a licence check passes, so a failed or cancelled check is repeated on the
    ''' next click.
    ''' </summary>
    Private itIsFirstLaunch As Boolean = True

    Private Sub AdxCBBFindCaseLaw_Click(ByVal sender As Object) Handles AdxCBBFindCaseLaw.Click

        ' On the first launch the splash stays up while the licence check runs, which may open
        ' registration dialogs, and the search form is shown only if the check passes.
        If (itIsFirstLaunch) Then
            Dim SplashScreenPravis As New SplScrPravis
            SplashScreenPravis.Show()
            ' check licence
            If Not CheckLicenseOKOrPromptUserForLicense() Then
                ' The splash is also closed on failure, and itIsFirstLaunch is left True.
                SplashScreenPravis.Close()
                Exit Sub
            End If
            ShowFrmSearch()
            SplashScreenPravis.Close()
            itIsFirstLaunch = False
        Else
            ShowFrmSearch()
        End If

        ' Errors from setting focus are ignored so that the click still completes when the search
        ' box cannot take focus.
        Try
            myFrmSearch.TBSearchJudgment.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' myLaunch is called on every show, so the form always gets the current Word application.
    ''' </summary>
    Private Sub ShowFrmSearch()
        Try
            myFrmSearch.Show()
            myFrmSearch.BringToFront()
            myFrmSearch.myLaunch(WordApp)
        Catch ex As Exception
            ' A form that the user closed is disposed, and Show then throws, so a fresh form is
            ' created; on this path myLaunch runs before Show.
            myFrmSearch = New frmSearch
            myFrmSearch.myLaunch(WordApp)
            myFrmSearch.Show()
            myFrmSearch.BringToFront()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same recover-by-recreating pattern as ShowFrmSearch.
    ''' </summary>
    Private Sub AdxCBBAboutUs_Click(ByVal sender As Object) Handles AdxCBBAboutUs.Click
        Try
            myAbout.Show()
            myAbout.BringToFront()
        Catch ex As Exception
            myAbout = New About
            myAbout.Show()
            myAbout.BringToFront()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the licence viewer for the installed licence file without running the registration
    ''' flow.
    ''' </summary>
    Public Shared Sub ShowLicenceViewer()
        Dim loEasyGo As LicProtectorEasyGo.LicProtectorEasyGo264 = Nothing

        Dim lassa As Security.SecureString = rMain()

        Try
            loEasyGo = New LicProtectorEasyGo.LicProtectorEasyGo264Class
            loEasyGo.SecurityLevel = 1
            loEasyGo.SetLanguage(20000) ' Could be included in a module if needed

            ' Try a prepare and then lodgelicence

            Dim validStatus As Integer

            Dim sLicenseFile As String

            Dim mySys As String = ReturnOSVersion() ' defined below

            ' Exact string match: only major version 6 takes the common documents path, and every
            ' other result, including "Unknown", uses common application data.
            If mySys = "Vista/Win2008Server" Then
                Try
                    sLicenseFile = GetAddressOfCommonDocs.ReturnAddressAsString() + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic"
                Catch einner As Exception
                    sLicenseFile = ""
                    MsgBox("Pravis Citations cannot find folder CSIDL_COMMON_DOCUMENTS. Please contact Zenbelix Solutions.")
                    ' Leaves without showing a viewer when the common documents folder cannot be
                    ' resolved.
                    Exit Sub
                End Try
            Else
                sLicenseFile = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic"
            End If

            validStatus = loEasyGo.Prepare(sLicenseFile, SecureStringToString(lassa))

            ' When Prepare returns 1024, PrepareForce is tried with the same file and password,
            ' and the viewer opens only if the final status is 0.
            If validStatus = 1024 Then
                validStatus = loEasyGo.PrepareForce(sLicenseFile, SecureStringToString(lassa))
            End If

            If validStatus = 0 Then
                loEasyGo.ShowLicViewer()
            End If
        Catch UnknownPrepareError As Exception
            MessageBox.Show("Error opening licence: " + UnknownPrepareError.Message, "Pravis Citations", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Configures the component and its registration form, prepares and checks the licence file,
    ''' and returns a status. The caller accepts only 0 or 1, and every other value counts as
    ''' failure.
    ''' </summary>
    Public Shared Function CreateALicenseAndReturnIntegerResult() As Integer
        Dim result As Integer
        Dim loEasyGo As LicProtectorEasyGo.LicProtectorEasyGo264 = Nothing
        Dim validStatus As Integer
        Dim sMessage As String
        Dim lassa1 As Security.SecureString
        Dim lassa3 As Security.SecureString

        ' Set the necessary license registration parameters
        sMessage = ""

        ' lassa3 is the password used to prepare the licence file, and lassa1 is the string passed
        ' as the last-but-one argument of SetRegisterSettings.
        lassa3 = rMain()
        lassa1 = rMain2()
        result = 16384
        loEasyGo = Nothing
        Try

            loEasyGo = New LicProtectorEasyGo.LicProtectorEasyGo264Class
            loEasyGo.SecurityLevel = 1
            loEasyGo.SetLanguage(20000) ' Could be included in a module if needed
            loEasyGo.SetRegisterLanguages("en;fr")
            loEasyGo.SetRegisterHelp("", "", "", "", "", "", "")

            ' Try a prepare and then lodgelicence

            Dim sImage As String
            Dim mySys As String = ReturnOSVersion() ' defined below

            If mySys = "Vista/Win2008Server" Then
                Try
                    sImage = GetAddressOfCommonDocs.ReturnAddressAsString()
                    sImage = sImage + "\ZenbelixSolutions\PravisCitations\PravisImage.jpg"
                Catch eInner As Exception
                    ' If the common documents folder cannot be resolved, the image is dropped and
                    ' the flow continues.
                    sImage = ""
                End Try
            Else
                sImage = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ZenbelixSolutions\PravisCitations\PravisImage.jpg"
            End If

            ' A path to an image that does not exist is replaced by an empty string, so the
            ' register form runs without an image.
            If Not My.Computer.FileSystem.FileExists(sImage) Then
                sImage = ""
            End If

            ' loEasyGo.setRegisterSettings(sWhereJpgLives,               show the register form?, enable checking license?, description1, description2, show register button?,enable shares?, string1, string2, use register help button?,string3, string4, string5, string6,pause duration,return link if cancelling the buy form?
            loEasyGo.SetRegisterSettings(sImage, True, True, "Zenbelix-Solutions", "Pravis Citations", True, False, "", "", False, "", False, "", "", 0, "https://secure.shareit.com/shareit/checkout.html?PRODUCT[PRODUCT_ID]=1&stylefrom=PRODUCT_ID&backlink=http%3A//www.citations-vendor.example/pravis/download_pravis_citations.html&js=-1", "http://www.citations-vendor.example/pravis/help_installing_pravis.html", SecureStringToString(lassa1), "")

            validStatus = 0

            ' Do the lodge license dance
            If mySys = "Vista/Win2008Server" Then
                Dim LicenseFileAddress As String
                Try
                    LicenseFileAddress = GetAddressOfCommonDocs.ReturnAddressAsString() + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic"
                Catch einner As Exception
                    LicenseFileAddress = ""
                    MsgBox("Pravis Citations cannot find folder CSIDL_COMMON_DOCUMENTS. Please contact Zenbelix Solutions.")
                    ' Returns 12345678 at once, and the caller treats that as failure.
                    CreateALicenseAndReturnIntegerResult = 12345678
                    Exit Function
                End Try
                validStatus = loEasyGo.PrepareAndCheck(LicenseFileAddress, SecureStringToString(lassa3), "QHD001", "", True, False, sMessage)
            Else
                Dim LicenseFileAddress As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                validStatus = loEasyGo.PrepareAndCheck(LicenseFileAddress + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic", SecureStringToString(lassa3), "QHD001", "", True, False, sMessage)
            End If

            ' Status 0 is refined further. If GetWebActivation reports 1, the result becomes 4 and
            ' is rejected. Otherwise Validate decides: a result of 1 gives 1, and any other result
            ' leaves 0. Both 0 and 1 are accepted.
            If validStatus = 0 Then
                If loEasyGo.GetWebActivation("QHD001") = 1 Then
                    validStatus = 4
                Else
                    ' Try to validate the lic to really be sure
                    Dim valStat As LicProtectorEasyGo.LPStatusEasyGo264 = (loEasyGo.Validate("QHD001", "", True))
                    If valStat = 1 Then
                        validStatus = 1
                    End If
                End If
            ElseIf validStatus = 1024 Then
                ' With 1024 the file is force-prepared and the viewer is shown, but the returned
                ' status stays 1024, so the caller rejects this run.
                Dim PrepareForceResult As Integer = 0
                If mySys = "Vista/Win2008Server" Then
                    Dim LicenseFileAddress As String
                    Try
                        LicenseFileAddress = GetAddressOfCommonDocs.ReturnAddressAsString()
                    Catch einner As Exception
                        LicenseFileAddress = ""
                        MsgBox("Pravis Citations cannot find folder CSIDL_COMMON_DOCUMENTS. Please contact Zenbelix Solutions.")
                        CreateALicenseAndReturnIntegerResult = 12345678
                        Exit Function
                    End Try
                    PrepareForceResult = loEasyGo.PrepareForce(LicenseFileAddress + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic", SecureStringToString(lassa3))
                Else
                    Dim LicenseFileAddress As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    PrepareForceResult = loEasyGo.PrepareForce(LicenseFileAddress + "\ZenbelixSolutions\PravisCitations\PravisCitations.lic", SecureStringToString(lassa3))
                End If
                If PrepareForceResult = 0 Then
                    loEasyGo.ShowLicViewer()
                End If
            End If

            ' Other statuses from PrepareAndCheck are returned unchanged.
            result = validStatus

        Catch UnknownPrepareError As Exception
            MessageBox.Show("Error validating licence: " + UnknownPrepareError.Message, "Pravis Citations", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any exception in the check yields 4, which counts as failure.
            result = 4
        End Try
        ' Quit is called on every path that reaches this point, including after an exception, as
        ' long as the component was created.
        If loEasyGo IsNot Nothing Then
            loEasyGo.Quit()
        End If

        Return result ' result should be 0 to start up the software
    End Function

    ''' <summary>
    ''' Maps the status to a Boolean. For example, 0 or 1 gives True, while 4, 1024 or 12345678
    ''' gives False.
    ''' </summary>
    Private Shared Function CheckLicenseOKOrPromptUserForLicense() As Boolean
        Dim licenseOk As Boolean = False

        Dim myIntResult As Integer
        myIntResult = CreateALicenseAndReturnIntegerResult()

        If myIntResult = 0 Then
            licenseOk = True
        ElseIf myIntResult = 1 Then
            licenseOk = True
        Else
            licenseOk = False
        End If

        ' At any rate, close the licence if it is open
        If myLicence IsNot Nothing Then
            myLicence.Quit()
        End If

        Return licenseOk

    End Function


    ''' <summary>
    ''' Builds the registration string one character at a time in a SecureString: a fixed first
    ''' character, literal parts, a character from rC, and a number appended as its decimal digits.
    ''' The order of the appends is the value, so moving, adding or removing any step changes the
    ''' string.
    ''' </summary>
    Private Shared Function rMain2() As Security.SecureString
        Dim q8, q11, q12, q18, q2 As String
        Dim q5 As Char
        Dim lassa2 = New Security.SecureString
        lassa2.AppendChar("T"c)

        q8 = "REGISTRATION_KEY_PART_1"
        For Each s3 As Char In q8.ToCharArray
            lassa2.AppendChar(s3)
        Next
        q5 = rC()
        lassa2.AppendChar(q5)

        q12 = "REGISTRATION_KEY_PART_2"
        For Each s6 In q12.ToCharArray
            lassa2.AppendChar(s6)
        Next

        q11 = "REGISTRATION_KEY_PART_3"
        For Each s4 In q11.ToCharArray
            lassa2.AppendChar(s4)
        Next
        q2 = CStr(96)
        For Each s1 In q2.ToCharArray
            lassa2.AppendChar(s1)
        Next
        q18 = "REGISTRATION_KEY_PART_4"
        For Each s5 In q18.ToCharArray
            lassa2.AppendChar(s5)
        Next
        Return lassa2
    End Function
    ''' <summary>
    ''' Builds the licence password the same way, with single characters from rF, rC and rT and
    ''' fixed characters between the literal parts, and a number appended as its decimal digits. The
    ''' result is the value passed to Prepare, PrepareAndCheck and PrepareForce, so the order of the
    ''' appends must stay as it is.
    ''' </summary>
    Private Shared Function rMain() As Security.SecureString
        Dim q1, q2, q3, q4, q6, q7, q13 As String
        Dim q22, q14, q16 As Char

        Dim lassa1 = New Security.SecureString
        lassa1.AppendChar("r"c)

        q1 = "LICENSE_PASSWORD_PART_1"
        For Each c1 As Char In q1.ToCharArray
            lassa1.AppendChar(c1)
        Next
        q14 = rF()
        lassa1.AppendChar(q14)
        q2 = "LICENSE_PASSWORD_PART_2"

        For Each s2s In q2.ToCharArray
            lassa1.AppendChar(s2s)
        Next
        q16 = rC()
        lassa1.AppendChar(q16)
        q3 = "LICENSE_PASSWORD_PART_3"
        For Each s3 In q3.ToCharArray
            lassa1.AppendChar(s3)
        Next

        q22 = rT()
        lassa1.AppendChar(q22)

        q4 = "LICENSE_PASSWORD_PART_4"
        For Each s4 In q4.ToCharArray
            lassa1.AppendChar(s4)
        Next
        q7 = CStr(3810)
        For Each s7 In q7.ToCharArray
            lassa1.AppendChar(s7)
        Next
        q13 = "LICENSE_PASSWORD_PART_5"
        For Each s13 In q13.ToCharArray
            lassa1.AppendChar(s13)
        Next
        lassa1.AppendChar("z"c)
        q6 = "LICENSE_PASSWORD_PART_6"
        For Each s7 In q6.ToCharArray
            lassa1.AppendChar(s7)
        Next

        Return lassa1
    End Function

    ''' <summary>
    ''' Each of these helpers returns a one-character string, which the callers assign to a Char.
    ''' </summary>
    Private Shared Function rT() As String
        Return "a"
    End Function
    Private Shared Function rC() As String
        Return "I"
    End Function
    Private Shared Function rF() As String
        Return "g"
    End Function
    Private Shared Function rG() As String
        Return "f"
    End Function
    Private Shared Function rK() As String
        Return "j"
    End Function

    ''' <summary>
    ''' Copies the secure string into an unmanaged BSTR and reads it back as a managed String. The
    ''' BSTR is freed in Finally, so it is released even if reading it fails.
    ''' </summary>
    Private Shared Function SecureStringToString(ByVal aSecureString As Security.SecureString) As String
        Dim lBSTR As IntPtr = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(aSecureString)
        Try
            Return System.Runtime.InteropServices.Marshal.PtrToStringBSTR(lBSTR)
        Finally
            System.Runtime.InteropServices.Marshal.FreeBSTR(lBSTR)
        End Try
    End Function

    ''' <summary>
    ''' Maps the platform and version to a label; callers compare the result only against
    ''' "Vista/Win2008Server".
    ''' </summary>
    Public Shared Function ReturnOSVersion() As String
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                Return "Win 3.1"
            Case PlatformID.Win32Windows
                ' A Win9x minor version other than 0, 10 or 90 falls through to the final
                ' "Unknown".
                Select Case Environment.OSVersion.Version.Minor
                    Case 0 : Return "Win95"
                    Case 10 : Return "Win98"
                    Case 90 : Return "WinME"
                End Select
            Case PlatformID.Win32NT
                Select Case Environment.OSVersion.Version.Major
                    Case 3 : Return "NT 3.51"
                    Case 4 : Return "NT 4.0"
                    Case 5
                        ' Major version 5 with a minor version above 2 also ends as "Unknown".
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0 : Return "Win2000"
                            Case 1 : Return "WinXP"
                            Case 2 : Return "Win2003"
                        End Select
                    ' Every minor version under major 6 gets this label, while major 7 and above
                    ' gets "Unknown" and so the common application data path.
                    Case 6 : Return "Vista/Win2008Server"
                    Case Else : Return "Unknown"
                End Select
            Case PlatformID.WinCE : Return "Win CE"
        End Select
        Return "Unknown"
    End Function

End Class
