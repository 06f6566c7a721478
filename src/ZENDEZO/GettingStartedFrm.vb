' Shows a getting-started window whose buttons open help videos and documentation, and whose two
' check boxes write settings back to GlobalSettings. Load styles the buttons, centers the window
' over _parentForm and copies the stored settings into the check boxes, then sets the shared flag.
' The check-box and button handlers act only after that flag is set. On close, an
' UpdateCheckInterval of zero is raised to 1 and logged, and a license expiry check is started.
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class GettingStartedFrm
    ''' <summary>
    ''' False until Load finishes. Despite the name, True means the handlers may act, so the
    ''' check-box changes that Load itself makes are ignored.
    ''' </summary>
    Dim SuppressCheckBox_CheckChanged As Boolean


    ''' <summary>
    ''' Load passes this to AlignFormTo as the window to center over, so set it before the form is
    ''' shown.
    ''' </summary>
    Friend _parentForm As System.Windows.Forms.Form
    Private Sub GettingStartedFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Once the setup has completed, this guard keeps it from running again on this instance.
        If Not SuppressCheckBox_CheckChanged Then


            Me.Btn_GettingStartedVideo.Image = ImageFactory.Bright(Me.Btn_GettingStartedVideo.Image, 1.0, True)
            Me.Btn_DemoVideo.Image = ImageFactory.Bright(Me.Btn_DemoVideo.Image, 1.0, True)
            Me.Btn_TrainingVideos.Image = ImageFactory.Bright(Me.Btn_TrainingVideos.Image, 1.0, True)
            Me.Btn_Documentation.Image = ImageFactory.Bright(Me.Btn_Documentation.Image, 1.0, True)

            ImageFactory.ChangeColourScheme(Me, False)
            ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, _parentForm, Me)
            ' Only a stored value of exactly 1 shows as checked; any other value shows unchecked.
            CheckBox_NoMoreMessage.Checked = (GlobalSettings.LicenseStatusCode = 1)
            CheckBox_CheckForUpdates.Checked = (GlobalSettings.UpdateCheckIndex = 1)

            ' Set last so the Checked assignments above raise CheckedChanged while the flag is
            ' still False, and nothing is written back.
            SuppressCheckBox_CheckChanged = True
        End If
    End Sub

    Private Sub GettingStartedFrm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' After this sets the value to 1, later closes skip this block unless the value is 0
        ' again.
        If GlobalSettings.UpdateCheckInterval = 0 Then
            GlobalSettings.UpdateCheckInterval = 1
            Call ImageFactory.My_PerformSYSTEMLog(ImageFactory.GridArea.Default2, "Introduction Form Closed New Usage Count", "Usage times", CStr(GlobalSettings.UpdateCheckInterval), True)
            ' The task is held in a local and not awaited, so the form finishes closing without
            ' waiting for it.
            Dim tSaved As System.Threading.Tasks.Task(Of Boolean) = LicenseNotice.CheckExpiryAsync(True)
        End If

    End Sub

    Private Sub CheckBox_NoMoreMessage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBox_NoMoreMessage.CheckedChanged
        If SuppressCheckBox_CheckChanged Then '  flag used to prevent notice when we just open the form and the check boxes changes to represent the stored value 
            ' CInt(True) is -1 and CInt(False) is 0, so Abs stores 1 for checked and 0 for
            ' unchecked, matching the test in Load.
            GlobalSettings.LicenseStatusCode = System.Math.Abs(CInt(CheckBox_NoMoreMessage.Checked))
            Call ImageFactory.My_PerformSYSTEMLog(ImageFactory.GridArea.Default2, "Introduction Form Closed New Don't Show", "Checked", CStr(GlobalSettings.LicenseStatusCode), True)

        End If
    End Sub

    Private Sub CheckBox_CheckForUpdates_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBox_CheckForUpdates.CheckedChanged
        If SuppressCheckBox_CheckChanged Then '  flag used to prevent notice when we just open the form and the check boxes changes to represent the stored value 
            GlobalSettings.UpdateCheckIndex = System.Math.Abs(CInt(CheckBox_CheckForUpdates.Checked))
            Call ImageFactory.My_PerformSYSTEMLog(ImageFactory.GridArea.Default2, "Introduction Form Closed New Usage Count", "Checked", CStr(GlobalSettings.UpdateCheckIndex), True)

        End If
    End Sub

    Private Sub Btn_GettingStartedVideo_Click(d As Object, e As EventArgs) Handles Btn_GettingStartedVideo.Click
        ' Clicks do nothing until Load has set the flag.
        If SuppressCheckBox_CheckChanged Then
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Examples)
        End If
    End Sub

    Private Sub Btn_DemoVideo_Click(d As Object, e As EventArgs) Handles Btn_DemoVideo.Click
        If SuppressCheckBox_CheckChanged Then
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.DemoVideo)
        End If
    End Sub

    Private Sub Btn_TrainingVideos_Click(d As Object, e As EventArgs) Handles Btn_TrainingVideos.Click
        If SuppressCheckBox_CheckChanged Then
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Tips)
        End If
    End Sub

    Private Sub Btn_Documentation_Click(d As Object, e As EventArgs) Handles Btn_Documentation.Click
        If SuppressCheckBox_CheckChanged Then
            Dim url As String = "https://help.example/"
            HelpLauncher.OpenHelpTopic(url, 0)
        End If
    End Sub
End Class
End Namespace
