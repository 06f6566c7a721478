' Decides whether a periodic check is due by comparing today's OLE Automation date serial with a
' stored date serial and a stored product version, and writes both back whenever it proceeds or
' restarts the count. CheckExpiryAsync is the entry point: it calls AskUpdateCheckPreference while
' no interval has been recorded, and ShowUpdateReminder once the fixed 182-day period has passed
' for users who declined checks. The remaining members show information dialogs, substitute text
' placeholders, and toggle a panel on the main grid form. All state lives in GlobalSettings, and
' each change is persisted through ImageFactory.WriteValue under the same section string.
Namespace Reporting
Friend Module LicenseNotice
    ''' <summary>
    ''' Returns True when the check should go ahead. When ImportAfterDate is False it always returns
    ''' True (unless the version is empty or an exception occurs), and it still stamps today's
    ''' serial and version.
    ''' </summary>
    Public Async Function CheckExpiryAsync(ImportAfterDate As Boolean) As Threading.Tasks.Task(Of Boolean)
        Dim ProceedWithIncrement As Boolean = False
        Dim CloseApplication As Boolean = False
        Dim NoOfDaysBeforeChecking As Integer = 0
        ' Today is midnight, so its OA date is a whole day count and converts to Integer without
        ' losing anything; every interval below is compared in days.
        Dim TodaySerial As Integer = Today.ToOADate

        Try

            ' Stored date serial of the last check, parsed with Val, so text that is not a number
            ' yields 0, which the reset rule below treats as never checked.
            Dim RegistryImportAfterDate As Integer = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1719945), StringTable.ReadString(5922), 500))
            Dim RegistryImportBeforeDate As Integer = ImageFactory.VersionToNumber(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1719984), StringTable.ReadString(5922), 500))

            ' With no product version there is nothing to compare or store, so it returns before
            ' any value is written.
            If GlobalSettings.CurrentProjectInfo.ProductVersion = "" Then
                Return False
            End If

            If ImportAfterDate Then
                ' A zero interval means the preference has never been asked.
                ' AskUpdateCheckPreference sets the interval to 1, so the question is asked at
                ' most once. When LicenseStatusCode is nonzero it returns False without asking or
                ' writing anything.
                If GlobalSettings.UpdateCheckInterval = 0 Then
                    If GlobalSettings.LicenseStatusCode = 0 Then
                        AskUpdateCheckPreference()
                    Else
                        Return False
                    End If
                End If


                ' UpdateCheckIndex 0 is the value AskUpdateCheckPreference stores for any answer
                ' other than Yes. In that case only the fixed half-year reminder applies.
                If GlobalSettings.UpdateCheckIndex = 0 Then
                    ' A missing date or a stored version older than the running one restarts the
                    ' count from today. Because today is then never at least today + 182, nothing
                    ' proceeds on this run, but the flag makes the new date and version get
                    ' written.
                    If RegistryImportAfterDate = 0 Or _
                        RegistryImportBeforeDate < ImageFactory.VersionToNumber(GlobalSettings.CurrentProjectInfo.ProductVersion) Then

                        CloseApplication = True
                        RegistryImportAfterDate = TodaySerial
                    End If

                    NoOfDaysBeforeChecking = 182
                    ' Example: stored 45000, today 45182 gives 45182 >= 45182, so the reminder
                    ' shows; on day 45181 it does not.
                    If TodaySerial >= RegistryImportAfterDate + NoOfDaysBeforeChecking Then

                        If ShowUpdateReminder() Then
                            ProceedWithIncrement = True
                            ImportAfterDate = False
                        End If

                        ' The reminder was shown, so today's date is always written whatever the
                        ' answer, and the next reminder comes another 182 days later.
                        CloseApplication = True

                    Else
                        ProceedWithIncrement = False
                    End If

                Else

                    ' Converts the chosen frequency into days. A setting that matches no case
                    ' leaves 0, which, like EveryRun, makes every call due.
                    Select Case GlobalSettings.UpdateSettings
                        Case ImageFactory.ViewMode2.EveryRun
                            NoOfDaysBeforeChecking = 0
                        Case ImageFactory.ViewMode2.Daily
                            NoOfDaysBeforeChecking = 1
                        Case ImageFactory.ViewMode2.Weekly
                            NoOfDaysBeforeChecking = 7
                        Case ImageFactory.ViewMode2.Biweekly
                            NoOfDaysBeforeChecking = 14
                        Case ImageFactory.ViewMode2.Monthly
                            NoOfDaysBeforeChecking = 31
                        Case ImageFactory.ViewMode2.Bimonthly
                            NoOfDaysBeforeChecking = 62
                        Case ImageFactory.ViewMode2.Quarterly
                            NoOfDaysBeforeChecking = 93
                        Case ImageFactory.ViewMode2.HalfYearly
                            NoOfDaysBeforeChecking = 182
                        Case ImageFactory.ViewMode2.Yearly
                            NoOfDaysBeforeChecking = 365
                    End Select

                    ' Example: Weekly with stored 45000 is due from 45007. Unlike the branch
                    ' above, nothing is written unless this result is True.
                    ProceedWithIncrement = TodaySerial >= RegistryImportAfterDate + NoOfDaysBeforeChecking

                End If

            Else
                ProceedWithIncrement = True
            End If

        Catch ex As Exception
            ProceedWithIncrement = False
            CloseApplication = True

        End Try


        ' Writes today's serial and the current version together, so both the day count and the
        ' version comparison restart from this run.
        If ProceedWithIncrement Or CloseApplication Then


            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1719945), CStr(TodaySerial), True)
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1719984), GlobalSettings.CurrentProjectInfo.ProductVersion, False)


        End If

        Return ProceedWithIncrement

    End Function

    ''' <summary>
    ''' Rewrites Line in place with one token replacement after another. A value inserted earlier
    ''' that contains a later token is replaced again by that later step.
    ''' </summary>
    Private Sub ReplacePlaceholders(ByRef Line As String, ByVal DateStr As String, ByVal TimeStr As String, ByVal Month As String, ByVal Day As String, ByVal Year As String)

        Line = Replace(Line, StringTable.ReadString(1423450), GlobalSettings.OutputFilePath)
        Line = Replace(Line, StringTable.ReadString(1720029), GlobalSettings.CurrentProjectInfo.ProductVersion)
        ' Amount is read as an OA date serial and shown as a short date.
        Line = Replace(Line, StringTable.ReadString(1720048), Date.FromOADate(GlobalSettings.CurrentProjectInfo.Amount).ToShortDateString)
        Line = Replace(Line, StringTable.ReadString(1720061), DateStr)
        Line = Replace(Line, StringTable.ReadString(1720078), TimeStr)

        ' DateSerial is used only when all three parts are numeric; otherwise the token gets fixed
        ' text instead of raising a conversion error.
        If IsNumeric(Month) And IsNumeric(Day) And IsNumeric(Year) Then
            Line = Replace(Line, StringTable.ReadString(1720101), DateSerial(Year, Month, Day).ToShortDateString)
        Else
            Line = Replace(Line, StringTable.ReadString(1720101), StringTable.ReadString(1720118))
        End If

        Line = Replace(Line, StringTable.ReadString(1720137), GlobalSettings.LocalizedTextEightyThree)
        Line = Replace(Line, StringTable.ReadString(1720160), StringTable.ReadString(1429670))
        Line = Replace(Line, StringTable.ReadString(1423443), StringTable.ReadString(199251))
        Line = Replace(Line, StringTable.ReadString(424615), StringTable.ReadString(244246))
        Line = Replace(Line, StringTable.ReadString(388013), StringTable.ReadString(244249))
    End Sub

    ''' <summary>
    ''' An empty message returns Cancel without showing anything or writing any setting.
    ''' </summary>
    Private Function ShowUpgradeMessage(ByVal NewAfterDate As Boolean, _
                                                       ByVal DateAsDouble As Double, _
                                                       ByVal Caption As String, _
                                                       ByVal Msg As String, _
                                                       ByVal FormWidth As Integer, _
                                                       ByVal FormHeight As Integer, _
                                                       ByVal lb As MessageBoxButtons) As System.Windows.Forms.DialogResult

        If Msg = "" Then Return DialogResult.Cancel


        If NewAfterDate Then

            ' A Boolean converted to Integer is -1 for True and 0 for False, so ChangeDate is -1
            ' only when DateAsDouble exceeds the stored do-not-notify value.
            Dim ChangeDate As Integer = DateAsDouble > GlobalSettings.UpgradeMessageDontNotifyValue

            Dim infoForm As ZENDEZO.InformationFrm = AppHost.Forms.GetInformationForm()
            Dim ownerForm As Form = AppHost.Forms.GetGrdForm()
            Dim dlg As DialogResult = infoForm.ShowInformation(Caption, Msg, System.Drawing.SystemIcons.Information, FormWidth, FormHeight, ownerForm, True, ChangeDate, StringTable.ReadString(1720185), lb)
            ' Like every dialog here, it hands the owner form back to AppHost afterwards. CType
            ' throws if that form is not a GrdFrm.
            AppHost.Forms.SetGrdForm(CType(ownerForm, ZENDEZO.GrdFrm))

            ' ChangeDate is read after the dialog call. A value of 0 stores the passed date; any
            ' other value stores the numeric form of the product version. Either result is
            ' persisted.
            If ChangeDate = 0 Then
                GlobalSettings.UpgradeMessageDontNotifyValue = DateAsDouble
            Else
                GlobalSettings.UpgradeMessageDontNotifyValue = ImageFactory.VersionToNumber(GlobalSettings.CurrentProjectInfo.ProductVersion)
            End If

            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428511), GlobalSettings.UpgradeMessageDontNotifyValue, True)

            Return dlg

        Else

            ' Snapshot that lets the value be written back only if it differs after the dialog.
            Dim OriginalAfterDateVal As Integer = GlobalSettings.UpdateCheckIndex

            Dim infoForm As ZENDEZO.InformationFrm = AppHost.Forms.GetInformationForm()
            Dim ownerForm As Form = AppHost.Forms.GetGrdForm()
            Dim dlg As DialogResult = infoForm.ShowInformation(Caption, Msg, System.Drawing.SystemIcons.Information, FormWidth, FormHeight, ownerForm, GlobalSettings.UpdateCheckIndex = 0, GlobalSettings.UpdateCheckIndex, StringTable.ReadString(1720242) & GlobalSettings.SourceFilePath & StringTable.ReadString(1720257), lb)
            AppHost.Forms.SetGrdForm(CType(ownerForm, ZENDEZO.GrdFrm))

            If GlobalSettings.UpdateCheckIndex <> OriginalAfterDateVal Then
                ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184420), GlobalSettings.UpdateCheckIndex, True)
            End If

            Return dlg

        End If


    End Function

    Private Function ShowUpgradeBanner(ByVal NewBeforeDate As Boolean, _
                                                   ByVal DateAsDouble As Double, _
                                                   ByVal Caption As String, _
                                                   ByVal Msg As String, _
                                                   ByVal FormWidth As Integer, _
                                                   ByVal FormHeight As Integer, _
                                                   ByVal lb As MessageBoxButtons) As System.Windows.Forms.DialogResult

        If Msg = "" Then Return DialogResult.Cancel


        ' Same -1/0 conversion as in ShowUpgradeMessage, compared against the banner's own stored
        ' value.
        Dim ChangeDate As Integer = DateAsDouble > GlobalSettings.UpgradeBannerDontNotifyValue

        Dim infoForm As ZENDEZO.InformationFrm = AppHost.Forms.GetInformationForm()
        Dim ownerForm As Form = AppHost.Forms.GetGrdForm()
        Dim dlg As DialogResult = infoForm.ShowInformation(Caption, Msg, System.Drawing.SystemIcons.Information, FormWidth, FormHeight, ownerForm, True, ChangeDate, StringTable.ReadString(1720326), lb)
        AppHost.Forms.SetGrdForm(CType(ownerForm, ZENDEZO.GrdFrm))


        If ChangeDate = 0 Then
            GlobalSettings.UpgradeBannerDontNotifyValue = DateAsDouble
        Else
            ' This branch stores VersionToNumber applied to SourceFilePath, not to the product
            ' version.
            GlobalSettings.UpgradeBannerDontNotifyValue = ImageFactory.VersionToNumber(GlobalSettings.SourceFilePath)
        End If

        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428448), GlobalSettings.UpgradeBannerDontNotifyValue, True)

        Return dlg

    End Function



    ''' <summary>
    ''' Builds the reminder text from string-table pieces, the product version and the Amount date.
    ''' It asks Yes/No and returns True only for Yes.
    ''' </summary>
    Private Function ShowUpdateReminder() As Boolean

        Dim Caption As String = StringTable.ReadString(1720385)

        Dim Msg As String = StringTable.ReadString(1720422) & GlobalSettings.SourceFilePath & StringTable.ReadString(1720584) & GlobalSettings.CurrentProjectInfo.ProductVersion & StringTable.ReadString(1720623) & Date.FromOADate(GlobalSettings.CurrentProjectInfo.Amount).ToShortDateString & StringTable.ReadString(1720646)

        Msg &= StringTable.ReadString(1720653)
        Msg &= StringTable.ReadString(1720889)
        Msg &= StringTable.ReadString(1721121)

        Dim infoForm As ZENDEZO.InformationFrm = AppHost.Forms.GetInformationForm()
        Dim ownerForm As Form = AppHost.Forms.GetGrdForm()
        Dim dlg As DialogResult = infoForm.ShowInformation(Caption, Msg, System.Drawing.SystemIcons.Question, 600, 280, ownerForm, True, GlobalSettings.UpdateCheckIndex, StringTable.ReadString(1720242) & GlobalSettings.SourceFilePath & StringTable.ReadString(1720257), MessageBoxButtons.YesNo)
        AppHost.Forms.SetGrdForm(CType(ownerForm, ZENDEZO.GrdFrm))

        ' UpdateCheckIndex is written after every showing, whichever button was pressed.
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184420), GlobalSettings.UpdateCheckIndex, True)

        Return dlg = DialogResult.Yes

    End Function


    ''' <summary>
    ''' Asked once. It records the answer as UpdateCheckIndex and sets the interval to 1, so the
    ''' zero test in CheckExpiryAsync never asks again.
    ''' </summary>
    Private Sub AskUpdateCheckPreference()

        Dim Caption As String = StringTable.ReadString(1721208)
        Dim Msg As String = GlobalSettings.SourceFilePath & StringTable.ReadString(1721271)
        Msg &= StringTable.ReadString(1721643) & GlobalSettings.SourceFilePath & StringTable.ReadString(1721680)

        Dim infoForm As ZENDEZO.InformationFrm = AppHost.Forms.GetInformationForm()
        Dim ownerForm As Form = AppHost.Forms.GetGrdForm()
        Dim dlg As DialogResult = infoForm.ShowInformation(Caption, Msg, System.Drawing.SystemIcons.Question, 500, 220, ownerForm, False, 0, StringTable.ReadString(207569), MessageBoxButtons.YesNo)
        AppHost.Forms.SetGrdForm(CType(ownerForm, ZENDEZO.GrdFrm))

        ' CInt(True) is -1, so Abs yields 1 for Yes and 0 for any other result, including a closed
        ' dialog.
        GlobalSettings.UpdateCheckIndex = Math.Abs(CInt(dlg = DialogResult.Yes))

        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184420), GlobalSettings.UpdateCheckIndex, True)
        GlobalSettings.UpdateCheckInterval = 1
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184328), GlobalSettings.UpdateCheckInterval, True)

    End Sub

    ''' <summary>
    ''' Shows the panel and its button text only while UpgradeAdCount exceeds UpdateCheckFreqIndex.
    ''' </summary>
    Friend Sub RefreshButtonState()

        Dim importAfter As Boolean = GlobalSettings.UpgradeAdCount > GlobalSettings.UpdateCheckFreqIndex

        AppHost.Forms.GetGrdForm().GetPanelMain().Visible = importAfter

        If importAfter Then
            AppHost.Forms.GetGrdForm().GetButtonNCPrimary().Text = GlobalSettings.UpgradeAdText
        Else
            AppHost.Forms.GetGrdForm().GetButtonNCPrimary().Text = ""

            ' Once hidden, the index catches up to the count and is persisted. Example: count 3
            ' and index 2 show the panel; count 2 and index 2 hide it, and it stays hidden until
            ' the count grows past 2.
            GlobalSettings.UpdateCheckFreqIndex = GlobalSettings.UpgradeAdCount

            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(421835), GlobalSettings.UpdateCheckFreqIndex, True)

        End If


    End Sub

End Module
End Namespace
