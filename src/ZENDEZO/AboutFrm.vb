' Shows an About dialog whose title and labels are filled from the project and license data in
' GlobalSettings. The form styling runs on first load only, but the title and labels are rebuilt
' on every load. The labels are also rebuilt after the registration form returns. The other
' buttons open other forms or help targets, or start a license expiry check. ShowAboutDialog shows
' the form modally and disposes it once it closes.
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class AboutFrm
    ''' <summary>
    ''' Set at the end of the first Load, so later loads skip the one-time styling.
    ''' </summary>
    Private MyLoaded As Boolean

    Private Sub AboutFrm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' GetSmallButtonImage takes the current background image as its input, so this runs once
        ' to avoid reprocessing an image it already produced.
        If Not (MyLoaded) Then
            ImageFactory.SetupMetroForm(Me, False)

            PictureBoxNC1.BackgroundImage = ImageFactory.GetSmallButtonImage(PictureBoxNC1.BackgroundImage, 1, True)
        End If
        Me.Text = "About " & GlobalSettings.OutputFilePath

        LabelAboutUpdate()
        MyLoaded = True
    End Sub

    Private Sub ButtonRegistration_Click(sender As Object, e As System.EventArgs) Handles ButtonRegistration.Click
        'Call Registration Form
        My.Forms.RegistrationFrm.ShowRegistration()
        ' Rebuilt after the registration form returns, so the labels reflect whatever license and
        ' owner data GlobalSettings holds at that point.
        LabelAboutUpdate()
    End Sub

    Private Sub ButtonCitation_Click(sender As Object, e As System.EventArgs) Handles ButtonCitation.Click
        My.Forms.HowToCiteFrm.ShowMe()
    End Sub

    Private Sub ButtonSysInfo_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSysInfo.Click
        Dim MyProcess As Process = Process.Start("https://www_renlevo_com")
    End Sub

    Private Sub ButtonContactUs_Click(sender As Object, e As System.EventArgs) Handles ButtonContactUs.Click
        My.Forms.ContactUsFrm.ShowMe()
    End Sub

    Private Sub ButtonSupport_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSupport.Click
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Support)
    End Sub

    Private Sub ButtonUpdates_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUpdates.Click
        Dim MyResult As Task(Of Boolean)
        ' The check is started but not awaited, so the click handler returns at once.
        MyResult = LicenseNotice.CheckExpiryAsync(False)
    End Sub

    Private Sub ButtonPurchaseInfo_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPurchaseInfo.Click
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.PurchaseInfo)
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Blocks until the dialog closes, then disposes this instance; the dialog result is not read.
    ''' </summary>
    Friend Sub ShowAboutDialog()
        Dim MyFinalAnswer As DialogResult
        MyFinalAnswer = ShowDialog()
        Me.Dispose()
    End Sub

    Private Sub LabelAboutUpdate()
        LabelAppName.Text = GlobalSettings.OutputFilePath & " " & GlobalSettings.CurrentProjectInfo.kMainProgramBuildName
        LabelVersion.Text = GlobalSettings.CurrentProjectInfo.ProductVersion
        LabelUserName.Text = GlobalSettings.CurrentProjectInfo.OwnerName
        LabelUserCompany.Text = GlobalSettings.CurrentProjectInfo.OwnerCompany
        ' Amount is read as an OLE Automation date, a day count whose fraction is the time of day,
        ' which ToShortDateString drops.
        LabelReleaseDate.Text = Date.FromOADate(GlobalSettings.CurrentProjectInfo.Amount).ToShortDateString
        LabelWindowsVersion.Text = GlobalSettings.CurrentLicenseState.RegistrationCode

        ButtonPurchaseInfo.Visible = Not GlobalSettings.CurrentProjectInfo.IsTestLabLicense
        Select Case GlobalSettings.CurrentProjectInfo.License
            ' All trial states and a missing key share one label; any license value not listed
            ' here falls to Case Else.
            Case Licensing.myLicense.Trial, Licensing.myLicense.Trial_Expired30, Licensing.myLicense.Trial_ExpiredDate, Licensing.myLicense.NoLicenseKey
                LabelLicensedTo.Text = "Trial License Expires"
                ComplianceUpdater.AppendTrialExpiry(LabelLicensedTo.Text)
            Case Licensing.myLicense.Licensed_Student, Licensing.myLicense.Licensed_ExpiredStudent
                LabelLicensedTo.Text = "Student License"
            Case Licensing.myLicense.Licensed_StudentLab, Licensing.myLicense.Licensed_ExpiredStudentLab
                LabelLicensedTo.Text = "Student Lab License"
            Case Else
                LabelLicensedTo.Text = "TEST LAB COMPANY 2: Final"
        End Select
    End Sub

End Class
End Namespace
