' Loads the current project's compliance state and updates the user interface to match.
' RunComplianceCheckAsync awaits loading first, then branches on DataKind: the grid status and
' window title are refreshed, and unregistered Trial, Expired or Demo editions get a centered
' registration form. The expiry check and button refresh run for every kind.
' ReadComplianceFileAsync parses a file into the shared project info and applies and saves the
' result whether or not the read succeeded.
Imports System.IO

Namespace Reporting
Partial Friend Module ComplianceUpdater

    Friend Async Function RunComplianceCheckAsync() As Task
        ' Awaited so that the Select below reads DataKind only after loading has finished.
        Await LoadComplianceDataAsync()
        Select Case GlobalSettings.CurrentProjectInfo.Edition.DataKind
            ' No window refresh or registration prompt for these, but the expiry check below still
            ' runs.
            Case ComplianceKind.NotChecked, ComplianceKind.Failed
            Case ComplianceKind.Full, ComplianceKind.Trial, ComplianceKind.Expired, ComplianceKind.Demo
                AppHost.Forms.GetGrdForm().RefreshStatus()
                GlobalSettings.LastOutputForm.UpdateWindowTitle()
                Select Case GlobalSettings.CurrentProjectInfo.Edition.DataKind
                    ' Full never reaches the registration prompt.
                    Case ComplianceKind.Trial, ComplianceKind.Expired, ComplianceKind.Demo
                        If Not GlobalSettings.CurrentProjectInfo.Edition.IsRegistered Then
                            Dim forms As AppHost.FormFactory = AppHost.Forms
                            Dim registrationForm As Form = forms.GetRegistrationForm()
                            ChartHelpers.CenterFormOnScreen(registrationForm)
                            forms.SetRegistrationForm(CType(registrationForm, ZENDEZO.RegistrationFrm))
                            AppHost.Forms.GetRegistrationForm().ShowRegistration()
                        End If
                End Select
        End Select
        Await LicenseNotice.CheckExpiryAsync(True)
        LicenseNotice.RefreshButtonState()
    End Function

    ''' <summary>
    ''' Returns False only when PrepareCompliance fails. A read or parse error still returns True.
    ''' </summary>
    Friend Async Function ReadComplianceFileAsync() As Task(Of Boolean)
        If Not PrepareCompliance(False, GlobalSettings.CurrentProjectInfo) Then
            Return False
        End If
        Try
            ' A bad or missing path makes the StreamReader constructor throw inside the Try, so it
            ' takes the failure path.
            Dim filePath As String = StringTable.ReadString(1422885)
            Dim reader As New StreamReader(filePath)
            Dim fileText As String = Await reader.ReadToEndAsync()
            reader.Dispose()
            ParseComplianceText(fileText, GlobalSettings.CurrentProjectInfo)
            GlobalSettings.CurrentProjectInfo.Edition.IsLoaded = True
        Catch ex As Exception
            ' Any read or parse exception marks the edition as not loaded and writes a record with
            ' 0, then falls through to apply and save.
            GlobalSettings.CurrentProjectInfo.Edition.IsLoaded = False
            WriteComplianceRecord(0, GlobalSettings.CurrentProjectInfo)
        End Try
        ' Runs after both the success and the failure path.
        ApplyCompliance(False, GlobalSettings.CurrentProjectInfo)
        SaveCompliance(GlobalSettings.CurrentProjectInfo)
        Return True
    End Function

End Module
End Namespace
