' Brings the application from launch to a ready state and takes it down again, keeping every
' persisted preference, path and licence value in the shared GlobalSettings. RunStartup works in a
' fixed order: it measures screen DPI, shows the splash form, and builds folder and file names
' from the assembly name. It then records trial days through CheckTrialExpiry, reads licence
' fields through SyncSettings and may show registration, before loading stored preferences with
' LoadSettings. ImageFactory.ReadValue and WriteValue are the single store for those values, and
' StringTable.ReadString supplies every section, key and default text. ShutdownApplication lets
' each open output form cancel the exit before any window is hidden, then closes the tool windows,
' saves window settings and closes the main grid form last.
Option Strict Off
Option Explicit On

Namespace Reporting
    Module Startup
        ''' <summary>
        ''' Runs the whole startup sequence on the UI thread, so each step sees the GlobalSettings
        ''' written by the steps before it. For example, OutputFilePath depends on IsSigned,
        ''' CompanyName and UserName depend on SourceFilePath, and CheckTrialExpiry reads UserName.
        ''' The repeated ShowWaitCursor calls between phases keep the wait cursor up while the long
        ''' loads run.
        ''' </summary>
        Public Sub RunStartup()
            Dim folderName, specialFolder, productText As String
            Dim releaseDay As Integer
            Dim releaseMonth As Integer = 5
            releaseDay = 5
            Dim releaseYear As Integer = 2023
            With GlobalSettings.CurrentProjectInfo
                ' DateSerial gives midnight of the given day, so ToOADate yields a whole day count
                ' with no fractional time part, and that count is what Amount holds.
                .Amount = DateSerial(releaseYear, releaseMonth, releaseDay).ToOADate()
            End With

            ' IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one, so IsSigned records the
            ' process bitness here. Later it decides whether OutputFilePath gets an extra suffix.
            If IntPtr.Size = 8 Then
                GlobalSettings.CurrentProjectInfo.IsSigned = True
            Else
                GlobalSettings.CurrentProjectInfo.IsSigned = False
            End If

            ' 120 is the reference DPI; ScaleX and ScaleY below are measured against it, and
            ' IsScaled depends on comparing the real DPI with it.
            GlobalSettings.CurrentUserInfo.BaseDpiX = 120.0F
            GlobalSettings.CurrentUserInfo.BaseDpiY = 120.0F
            ' The Graphics object is only needed to read the panel form's DPI, and the Using block
            ' disposes it as soon as both values are copied.
            Using panelGraphics As System.Drawing.Graphics = AppHost.Forms.GetPanelForm().CreateGraphics()
                GlobalSettings.CurrentUserInfo.DpiX = panelGraphics.DpiX
                GlobalSettings.CurrentUserInfo.DpiY = panelGraphics.DpiY
            End Using
            ' The screen's units per inch, by which ChartHelpers turns measured pixels into inches and twips.
            GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchX = GlobalSettings.CurrentUserInfo.DpiX
            GlobalSettings.CurrentUserInfo.ScreenTwipsPerInchY = GlobalSettings.CurrentUserInfo.DpiY
            ' Scale is 1.03 times the ratio of real to base DPI. At 144 DPI it is 1.03 * 144 / 120
            ' = 1.236, and at the base 120 DPI it is still 1.03, not 1.
            GlobalSettings.CurrentUserInfo.ScaleX = 1.03 * GlobalSettings.CurrentUserInfo.DpiX / GlobalSettings.CurrentUserInfo.BaseDpiX
            GlobalSettings.CurrentUserInfo.ScaleY = 1.03 * GlobalSettings.CurrentUserInfo.DpiY / GlobalSettings.CurrentUserInfo.BaseDpiY

            ' IsScaled is only ever set to True here, never reset to False, so a True left from
            ' earlier stays. The plain Or evaluates both comparisons.
            If GlobalSettings.CurrentUserInfo.DpiX <> GlobalSettings.CurrentUserInfo.BaseDpiX Or GlobalSettings.CurrentUserInfo.DpiY <> GlobalSettings.CurrentUserInfo.BaseDpiY Then
                GlobalSettings.CurrentUserInfo.IsScaled = True
            End If

            ' The first of several ShowWaitCursor calls placed between loading phases.
            RangeSolver.ShowWaitCursor()

            ' The form is fetched from the factory and centred, then stored back under the splash
            ' form's type before being shown. DoEvents lets it paint before the loading that
            ' follows blocks the UI thread.
            Dim formHost As AppHost.FormFactory = AppHost.Forms
            Dim hostedForm As Form = formHost.GetSplashScreenForm()
            ChartHelpers.CenterFormOnScreen(hostedForm)
            formHost.SetSplashScreenForm(CType(hostedForm, ZENDEZO.SplashScreenFrm))
            AppHost.Forms.GetSplashScreenForm().Show()
            System.Windows.Forms.Application.DoEvents()

            ' Sheet options start from the Off value of GlobalSettingsRecord.
            GlobalSettings.CurrentSheetOptions = GlobalSettings.GlobalSettingsRecord.Off
            ' The assembly name is the base text that OutputFilePath, the two checksummed folder
            ' names, the banner texts and several LoadSettings defaults are built from.
            GlobalSettings.SourceFilePath = AppHost.Application.Info.AssemblyName

            ' In a 64-bit process the output name gets a string-table suffix, while in a 32-bit
            ' process it equals SourceFilePath unchanged.
            If GlobalSettings.CurrentProjectInfo.IsSigned Then
                GlobalSettings.OutputFilePath = GlobalSettings.SourceFilePath & StringTable.ReadString(536289)
            Else
                GlobalSettings.OutputFilePath = GlobalSettings.SourceFilePath
            End If

            ' The current process id is kept in CurrentPageIndex.
            GlobalSettings.CurrentPageIndex = Process.GetCurrentProcess().Id
            GlobalSettings.LastOpenedIndex = 30

            ' productText joins a table string with OutputFilePath, and LastOpenedName prefixes
            ' one more table string to it.
            productText = StringTable.ReadString(524725) & GlobalSettings.OutputFilePath
            GlobalSettings.LastOpenedName = StringTable.ReadString(1427310) & productText

            ' Runs before the ReadEntry calls below, which read through the same ImageFactory.
            ImageFactory.InitializeRegistry()

            With GlobalSettings.CurrentProjectInfo
                ' OwnerName, ExpiryDate and IssueDate come from three keys of the same section,
                ' read in mode 3 with the same default text. OwnerName's checksum is used again in
                ' LoadSettings.
                .OwnerName = ImageFactory.ReadEntry(3, StringTable.ReadString(1427327), StringTable.ReadString(1427342), StringTable.ReadString(526539))
            End With
            With GlobalSettings.CurrentProjectInfo
                .ExpiryDate = ImageFactory.ReadEntry(3, StringTable.ReadString(1427327), StringTable.ReadString(1427371), StringTable.ReadString(526539))
            End With
            With GlobalSettings.CurrentProjectInfo
                .IssueDate = ImageFactory.ReadEntry(3, StringTable.ReadString(1427327), StringTable.ReadString(1427388), StringTable.ReadString(526539))
            End With

            RangeSolver.ShowWaitCursor()

            ' When the folder lookup returns an empty string, a ReadEntry in mode 4 is tried. If
            ' that is empty too, a message box appears, but startup carries on with an empty
            ' folder, so the folders created next take only their table suffixes.
            specialFolder = ImageFactory.GetSpecialFolder(35)

            If specialFolder = "" Then
                specialFolder = ImageFactory.ReadEntry(4, "", StringTable.ReadString(1427411), "")
                If specialFolder = "" Then
                    Dim result As MsgBoxResult = MsgBox(StringTable.ReadString(523414), MsgBoxStyle.OkOnly, Nothing)
                End If
            End If

            ' The folder text is passed ByRef through TrimTrailingSeparator before any suffix is
            ' appended to it.
            SeriesModule.TrimTrailingSeparator(specialFolder)

            RangeSolver.ShowWaitCursor()

            ' Only the folder part of CompanyName is created when missing. The name is then
            ' extended into a per-application entry inside that folder from the first character of
            ' SourceFilePath, a table string, the checksum of SourceFilePath and a closing string.
            ' For a SourceFilePath of "Abc", Left gives "A".
            GlobalSettings.CompanyName = specialFolder & StringTable.ReadString(1427440)
            If Not PathHelper.FolderExists(GlobalSettings.CompanyName) Then
                PathHelper.CreateFolder(GlobalSettings.CompanyName)
            End If
            GlobalSettings.CompanyName = GlobalSettings.CompanyName & Left(GlobalSettings.SourceFilePath, 1) & StringTable.ReadString(1427471) & CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)) & StringTable.ReadString(1427480)

            ' UserName is built the same way as CompanyName: a folder under the same special
            ' folder, created if missing, then extended with the first character, a different
            ' middle string, the same checksum and the same closing string.
            GlobalSettings.UserName = specialFolder & StringTable.ReadString(1427489)
            If Not PathHelper.FolderExists(GlobalSettings.UserName) Then
                PathHelper.CreateFolder(GlobalSettings.UserName)
            End If
            GlobalSettings.UserName = GlobalSettings.UserName & Left(GlobalSettings.SourceFilePath, 1) & StringTable.ReadString(1423406) & CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)) & StringTable.ReadString(1427480)

            ' IsSaved starts as False for the new session.
            GlobalSettings.IsSaved = False

            ' Runs only after UserName exists, because CheckTrialExpiry tests that name before
            ' reading the stored day counts.
            CheckTrialExpiry()

            ' The placeholder inside LocalizedTextEightyThree is replaced by SourceFilePath with
            ' one substring swapped and the result lowercased, while the banner text below uses a
            ' different replacement for the same substring and keeps the case.
            GlobalSettings.LocalizedTextEightyThree = Replace(GlobalSettings.LocalizedTextEightyThree, StringTable.ReadString(1427512), LCase(Replace(GlobalSettings.SourceFilePath, StringTable.ReadString(50523), StringTable.ReadString(295317))))
            GlobalSettings.UpgradeBannerAdText = StringTable.ReadString(1427527) & Replace(GlobalSettings.SourceFilePath, StringTable.ReadString(50523), StringTable.ReadString(78470))

            folderName = AppHost.Application.Info.DirectoryPath
            SeriesModule.TrimTrailingSeparator(folderName)
            ' The test uses InStr on the uppercased install folder with the default binary
            ' compare. The table string therefore matches only if it is itself in uppercase.
            GlobalSettings.IsTitleVisible = InStr(UCase(folderName), StringTable.ReadString(1427586)) > 0

            RangeSolver.ShowWaitCursor()

            ' Export, import, footer, header and subtitle paths all hang off the trimmed install
            ' folder, each with its own table suffix.
            GlobalSettings.ExportFileName = folderName
            GlobalSettings.ImportFileName = GlobalSettings.ExportFileName & StringTable.ReadString(1427607)
            GlobalSettings.ReportFooter = GlobalSettings.ExportFileName & StringTable.ReadString(1427662)
            GlobalSettings.ReportHeader = GlobalSettings.ExportFileName & StringTable.ReadString(1427689)
            GlobalSettings.ReportSubtitle = GlobalSettings.ExportFileName & StringTable.ReadString(1427698)

            ' Templates, colours, formats and chart settings are loaded in this order, each from
            ' an empty name with False as the second argument.
            ImageFactory.LoadTemplates("", False)
            ImageFactory.LoadColorSettings()
            ImageFactory.LoadFormatSettings("", False)
            ImageFactory.LoadChartSettings("", False)

            RangeSolver.ShowWaitCursor()

            ' The ribbon is initialised before it is built from CurrentPanelState.
            RibbonBuilder.InitializeRibbon()
            RibbonBuilder.BuildRibbon(GlobalSettings.CurrentPanelState, False)

            RangeSolver.ShowWaitCursor()

            ImageFactory.LoadSymbolSettings()

            RangeSolver.ShowWaitCursor()

            RibbonBuilder.InitializeCharClasses()

            ' LastErrorMessage is a table prefix followed by the absolute value of the next
            ' TextBuilder value.
            GlobalSettings.LastErrorMessage = StringTable.ReadString(1427707) & CStr(Math.Abs(TextBuilder.NextValue()))

            ' The current culture supplies the decimal separator, stored in PrinterName, and the
            ' percent symbol, stored in PrinterPort. It also supplies the date format and the list
            ' separator, which starts out as PrimaryText.
            Values.NumberFormat = System.Globalization.CultureInfo.CurrentCulture.NumberFormat
            GlobalSettings.PrinterName = Values.NumberFormat.NumberDecimalSeparator
            GlobalSettings.PrinterPort = Values.NumberFormat.PercentSymbol
            Values.DateFormat2 = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat
            Values.PrimaryText = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator

            ' When the culture's list separator equals its decimal separator, a replacement list
            ' separator and a secondary character are chosen by which table entry the decimal
            ' separator matches. In each case PrimaryText is taken from a different entry than the
            ' one matched. If none of the three cases matches, PrimaryText stays equal to the
            ' decimal separator and SecondaryText is left as it was.
            If Values.PrimaryText = GlobalSettings.PrinterName Then
                Select Case GlobalSettings.PrinterName
                    Case StringTable.ReadString(201514)
                        Values.PrimaryText = StringTable.ReadString(37484)
                        Values.SecondaryText = StringTable.ReadString(78222)
                    Case StringTable.ReadString(37484)
                        Values.PrimaryText = StringTable.ReadString(78222)
                        Values.SecondaryText = StringTable.ReadString(244252)
                    Case StringTable.ReadString(78222)
                        Values.PrimaryText = StringTable.ReadString(37484)
                        Values.SecondaryText = StringTable.ReadString(244252)
                End Select
            Else
                ' When the separators already differ, only SecondaryText is chosen. It is one
                ' entry when PrimaryText matches the text of entry 37484, and another entry for
                ' every other list separator.
                Select Case Values.PrimaryText
                    Case StringTable.ReadString(37484)
                        Values.SecondaryText = StringTable.ReadString(78222)
                    Case Else
                        Values.SecondaryText = StringTable.ReadString(244252)
                End Select
            End If

            ' Command() returns the command-line arguments after the executable name, so a file
            ' passed on launch is kept in RecentFileName.
            GlobalSettings.RecentFileName = Command()

            RangeSolver.ShowWaitCursor()
            ' The lookup tables and colour palettes are built before the skins and licence checks
            ' that follow.
            InitializeTestTables()
            RangeSolver.ShowWaitCursor()
            ResourceParser.LoadSpreadSkins()
            RangeSolver.ShowWaitCursor()

            ' Mode 0 reads the stored licence fields into CurrentProjectInfo, which CheckLicense
            ' and UpdateLicenseState then evaluate in that order.
            SyncSettings(0, GlobalSettings.CurrentProjectInfo)
            ImageFactory.CheckLicense(GlobalSettings.CurrentProjectInfo)
            ImageFactory.UpdateLicenseState()

            ' Not binds tighter than Or, so this reads (Not IsTrial) Or (Not IsActive). Only an
            ' active trial skips the registration form. Every other state closes the splash form,
            ' shows registration, and then fetches, centres and shows the splash form again before
            ' loading continues.
            If Not GlobalSettings.CurrentProjectInfo.IsTrial Or Not GlobalSettings.CurrentProjectInfo.IsActive Then
                AppHost.Forms.GetSplashScreenForm().Close()
                System.Windows.Forms.Application.DoEvents()

                formHost = AppHost.Forms
                hostedForm = formHost.GetRegistrationForm()
                ChartHelpers.CenterFormOnScreen(hostedForm)
                formHost.SetRegistrationForm(CType(hostedForm, ZENDEZO.RegistrationFrm))
                AppHost.Forms.GetRegistrationForm().ShowRegistration()

                formHost = AppHost.Forms
                hostedForm = formHost.GetSplashScreenForm()
                ChartHelpers.CenterFormOnScreen(hostedForm)
                formHost.SetSplashScreenForm(CType(hostedForm, ZENDEZO.SplashScreenFrm))
                AppHost.Forms.GetSplashScreenForm().Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            RangeSolver.ShowWaitCursor()
            ' Tables are loaded before the default structures below are initialised.
            ResourceParser.LoadTables()
            RangeSolver.ShowWaitCursor()

            ' These defaults are set before LoadSettings runs, so any field LoadSettings also
            ' assigns ends with the stored value rather than the default.
            GlobalSettings.DefaultMargin.Initialize(0)
            GlobalSettings.DefaultPadding.Initialize()
            GlobalSettings.PageDimension.Initialize()
            GlobalSettings.ChartDimension.SetDefaults()
            GlobalSettings.TitleAlignment.Initialize()
            GlobalSettings.FooterAlignment.SetDefaults()
            NumberParser2.SetDefaultStyles()
            PlotRenderer3.BuildSymbolTables()
            GlobalSettings.DefaultGraphicsStyle.Initialize()
            NumberParser2.InitializeGradients()
            NumberParser2.InitializeCodeTables()
            NumberParser2.InitializeLineTheme()
            NumberParser2.PopulateHueTables()

            RangeSolver.ShowWaitCursor()
            ' Reads every stored preference. DoEvents afterwards lets the splash form repaint.
            LoadSettings()
            RangeSolver.ShowWaitCursor()
            System.Windows.Forms.Application.DoEvents()

            NumberParser2.InitializeSymbolTables()
            RangeSolver.ShowWaitCursor()

            ' The first marker style index is reset to 0 before the output frames are created.
            GlobalSettings.MarkerStyleIndexes(0) = 0
            AutoReportModule.InitializeOutputFrames()
            System.Windows.Forms.Application.DoEvents()
            RangeSolver.ShowWaitCursor()
        End Sub

        ''' <summary>
        ''' Shuts down in a strict order. It stops the background worker, then returns early if the
        ''' grid form is busy or any output form's save prompt is cancelled, and only after that
        ''' hides and closes the windows. A return from any of those checks leaves every window
        ''' open.
        ''' </summary>
        Public Sub ShutdownApplication()
            ' ShowHeaders is treated as the worker-running flag and is cleared once the loop sees
            ' the worker idle.
            If GlobalSettings.ShowHeaders Then
                ' CancelAsync only requests cancellation. DoEvents is called until the worker is no
                ' longer busy, so its completion is handled first.
                AppHost.Forms.GetGrdForm().GetBackgroundWorker().CancelAsync()
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop While AppHost.Forms.GetGrdForm().GetBackgroundWorker().IsBusy
                GlobalSettings.ShowHeaders = False
            End If

            ' A nonzero busy state on the grid form abandons shutdown silently, with nothing saved
            ' or closed.
            If AppHost.Forms.GetGrdForm().GetBusyState() <> 0 Then
                Exit Sub
            End If

            ' The active output form is asked first; Cancel from its save prompt stops the whole
            ' shutdown.
            If GlobalSettings.ActiveOutputForm.PromptForSave() = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim saveIndex, closeIndex, procIndex As Integer

            ' Slots 1 to RecentFileIndex are checked, and slot 0 never is. LoadSettings sets
            ' RecentFileIndex to 5 and ReDims OpenOutputForms to that bound, so slots 1 through 5
            ' are prompted, and empty slots are skipped.
            For saveIndex = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(saveIndex) IsNot Nothing Then
                    If GlobalSettings.OpenOutputForms(saveIndex).PromptForSave() = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            Next saveIndex

            ' Set before any form is closed, so close handlers run by the calls below already see
            ' it as True.
            GlobalSettings.IsTrialMode = True

            ' The grid form is only hidden here and is closed at the very end, after every other
            ' window.
            AppHost.Forms.GetGrdForm().Hide()
            AppHost.Forms.GetPASSForm().Hide()
            AppHost.Forms.GetPASSForm().Close()
            GlobalSettings.ActiveOutputForm.Hide()
            GlobalSettings.LastOutputForm.Hide()
            GlobalSettings.ActiveOutputForm.Close()
            GlobalSettings.LastOutputForm.Close()

            ' The same slots 1 to RecentFileIndex that were prompted above are now closed without
            ' further prompting.
            For closeIndex = 1 To GlobalSettings.RecentFileIndex
                If GlobalSettings.OpenOutputForms(closeIndex) IsNot Nothing Then
                    GlobalSettings.OpenOutputForms(closeIndex).Close()
                End If
            Next closeIndex

            ' A procedure panel is closed only when its entry's RecordId is 1 and RangeSolver
            ' reports a panel name for that index, and it is hidden before it is closed.
            For procIndex = 1 To GlobalSettings.MaxProcedureCount
                If GlobalSettings.ProcedureEntries(procIndex).RecordId = 1 Then
                    If RangeSolver.HasPanelName(procIndex) Then
                        GlobalSettings.OpenPanels(procIndex).Hide()
                        GlobalSettings.OpenPanels(procIndex).Close()
                    End If
                End If
            Next procIndex

            ' Each tool window is closed only when its own open or initialised flag is set. Each
            ' form is fetched twice through AppHost.Forms, once for the test and once to close it.
            If AppHost.Forms.GetMacroForm().IsMacroOpen Then
                AppHost.Forms.GetMacroForm().Close()
            End If
            If AppHost.Forms.GetChiSquareForm().IsChiSquareOpen Then
                AppHost.Forms.GetChiSquareForm().Close()
            End If
            If AppHost.Forms.GetProbCalcForm().IsProbCalcOpen Then
                AppHost.Forms.GetProbCalcForm().Close()
            End If
            If AppHost.Forms.GetOddsRatioForm()._isInitialized Then
                AppHost.Forms.GetOddsRatioForm().Close()
            End If
            If AppHost.Forms.GetSigmaForm().IsSigmaOpen Then
                AppHost.Forms.GetSigmaForm().Close()
            End If
            If AppHost.Forms.GetSurviveForm()._isModified Then
                AppHost.Forms.GetSurviveForm().Close()
            End If
            If AppHost.Forms.GetSpreadStackDataForm().IsInitialized Then
                AppHost.Forms.GetSpreadStackDataForm().Close()
            End If
            If AppHost.Forms.GetSpreadUnStackDataForm().IsUnstackOpen Then
                AppHost.Forms.GetSpreadUnStackDataForm().Close()
            End If

            ' Window settings are saved while the grid form still exists. Temporary files are
            ' deleted, recovery command 2 is run and pending errors are flushed before the final
            ' close.
            ImageFactory.SaveWindowSettings()
            ImageFactory.DeleteTempFiles()
            HelpLauncher.VerifyHelpWindow()
            ProcDataHelpers.HandleRecoveryCommand(2)
            ErrorCodes.FlushErrors()

            AppHost.Forms.GetGrdForm().Close()
        End Sub

        ''' <summary>
        ''' Moves licence details between the stored settings and a LicenseDetails value: mode 0
        ''' reads and mode 1 writes, while any other mode does nothing. Because details is ByRef,
        ''' the fields read in mode 0 reach the caller's variable.
        ''' </summary>
        Public Sub SyncSettings(ByRef mode As Integer, ByRef details As Licensing.LicenseDetails)
            Dim productName As String

            Select Case mode
                Case 0
                    With details
                        ' Val turns missing or non-numeric text into 0 and reads only the leading
                        ' number, so "12x" gives 12. CheckTrialExpiry reads the same key into the
                        ' same field.
                        .UsedSeats = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523183), StringTable.ReadString(5922), 500)))
                    End With
                    With details
                        .ProductName = ImageFactory.ReadValue(ImageFactory.GridArea.Product, StringTable.ReadString(1427724), StringTable.ReadString(1427733), StringTable.ReadString(5922), 500)
                    End With
                    ' Price is derived from the product name rather than stored, so it always
                    ' follows whatever ProductName was just read.
                    details.Price = ImageFactory.GetChecksum(details.ProductName)
                    With details
                        ' The stored text goes straight through CInt, so only text that converts
                        ' to the number 1 makes IsOffline True. Text that CInt cannot convert
                        ' raises an exception, which this method does not catch.
                        .IsOffline = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(1427806), StringTable.ReadString(5922), 500)) = 1
                    End With
                    With details
                        ' CBool reads "True"/"False" or numeric text, and the default is the text
                        ' of False. Mode 1 writes the value back with CStr, which produces text
                        ' that CBool accepts.
                        .IsActive = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523164), CStr(False), 500))
                    End With

                Case 1
                    ' Only ProductName and IsActive are written back, while UsedSeats, IsOffline
                    ' and Price are left as stored. A blank or all-space name is replaced by the
                    ' same default text that mode 0 uses when reading.
                    productName = Trim(details.ProductName)
                    If Len(productName) > 0 Then
                        ImageFactory.WriteValue(ImageFactory.GridArea.Product, StringTable.ReadString(1427724), StringTable.ReadString(1427733), productName, True)
                    Else
                        ImageFactory.WriteValue(ImageFactory.GridArea.Product, StringTable.ReadString(1427724), StringTable.ReadString(1427733), StringTable.ReadString(5922), True)
                    End If
                    ImageFactory.WriteValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523164), CStr(details.IsActive), True)
            End Select
        End Sub

        ''' <summary>
        ''' Writes the two values that SyncSettings mode 0 reads back into IsOffline and UsedSeats,
        ''' and mirrors them into details so the caller sees them without a reread.
        ''' </summary>
        Public Sub StartTrialPeriod(ByRef details As Licensing.LicenseDetails)
            ' Today is at midnight, so its OLE Automation value is a whole day count and CStr
            ' gives digits with no decimal separator. That keeps the stored text independent of
            ' culture and lets CInt below convert it directly.
            Dim todayText As String = Trim(CStr(Today.ToOADate()))

            ImageFactory.WriteValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(1427806), StringTable.ReadString(28406), True)
            ImageFactory.WriteValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523183), todayText, True)

            details.IsOffline = True
            details.UsedSeats = CInt(todayText)
        End Sub

        ''' <summary>
        ''' Returns True only when the key passes every check. It starts as True, and each failed
        ''' check sets it False, while most checks keep going instead of returning at once. Any
        ''' exception, including one from a Nothing key, makes the result False.
        ''' </summary>
        Public Function ValidateLicenseKey(ByVal licenseKey As String, ByVal expectedPrefix As String) As Boolean
            Dim keyBody As String = ""
            ValidateLicenseKey = True
            Dim keyLength As Integer
            Dim keyChar As String
            Dim startIndex As Integer
            Dim allowedChars As String()
            Dim charIndex, bodyIndex As Integer

            Try
                keyLength = licenseKey.Length
                ' Keys shorter than 20 characters are rejected before any other work.
                If keyLength < 20 Then
                    ValidateLicenseKey = False
                    Exit Function
                End If

                ' The 23 table strings form the set of characters allowed at odd positions of the
                ' key body. Entries 2, 4 and 15 are also used to build the rejected four-character
                ' prefix.
                allowedChars = New String() {StringTable.ReadString(2962), StringTable.ReadString(2942), StringTable.ReadString(2922), StringTable.ReadString(2885),
                    StringTable.ReadString(435369), StringTable.ReadString(306711), StringTable.ReadString(372941), StringTable.ReadString(560042),
                    StringTable.ReadString(560045), StringTable.ReadString(306714), StringTable.ReadString(306717), StringTable.ReadString(306703),
                    StringTable.ReadString(193410), StringTable.ReadString(200787), StringTable.ReadString(453503), StringTable.ReadString(306720),
                    StringTable.ReadString(306726), StringTable.ReadString(42596), StringTable.ReadString(306729), StringTable.ReadString(526926),
                    StringTable.ReadString(306732), StringTable.ReadString(306735), StringTable.ReadString(341204)}

                ' The first four characters, uppercased, are compared with a prefix built from
                ' three allowed entries and one more table string. A match makes the result False
                ' but does not stop the checks.
                If UCase(Left(licenseKey, 4)) = allowedChars(2) & StringTable.ReadString(517306) & allowedChars(15) & allowedChars(4) Then
                    ValidateLicenseKey = False
                End If

                ' The scan looks for the first digit. The body then starts one character before it
                ' and runs to the end of the key. A digit in position 1 fails at once, and a key
                ' with no digit leaves keyBody empty.
                For charIndex = 1 To keyLength
                    keyChar = Mid(licenseKey, charIndex, 1)
                    If IsNumeric(keyChar) Then
                        If charIndex > 1 Then
                            startIndex = charIndex - 1
                            ' The body length is keyLength - charIndex + 2. With a 22-character
                            ' key whose first digit is at position 4, that is 22 - 4 + 2 = 20, and
                            ' the body is characters 3 to 22. The count never exceeds the full
                            ' length because charIndex is at least 2 here.
                            keyLength = SpecialFunctions.MinValue(keyLength - charIndex + 2, keyLength)
                            keyBody = Mid(licenseKey, charIndex - 1, keyLength)
                            Exit For
                        End If
                        ValidateLicenseKey = False
                        Exit For
                    End If
                Next charIndex

                ' The body found above must be exactly 20 characters long. With the 22-character
                ' example, the first digit therefore has to be at position 4.
                If keyLength <> 20 Then
                    ValidateLicenseKey = False
                End If

                ' The body's first character, uppercased, must equal expectedPrefix, so callers
                ' pass a single uppercase character.
                If UCase(Left(keyBody, 1)) <> expectedPrefix Then
                    ValidateLicenseKey = False
                End If

                If ValidateLicenseKey Then
                    ' The body must alternate: every even position (2, 4 … 20) must be numeric,
                    ' and every odd position (1, 3 … 19), uppercased, must be one of the allowed
                    ' strings. The first character that breaks this ends the loop with False.
                    For bodyIndex = 1 To keyLength
                        keyChar = Mid(keyBody, bodyIndex, 1)
                        If bodyIndex Mod 2 = 0 Then
                            If IsNumeric(keyChar) Then
                                Continue For
                            End If
                            ValidateLicenseKey = False
                            Exit For
                        End If
                        ' Contains on the array compares whole strings by ordinal equality, so
                        ' each odd character must match an entry exactly after UCase.
                        If Not allowedChars.Contains(UCase(keyChar)) Then
                            ValidateLicenseKey = False
                            Exit For
                        End If
                    Next bodyIndex
                End If
            Catch ex As Exception
                ValidateLicenseKey = False
            End Try
        End Function

        ''' <summary>
        ''' Keeps two stored day counts in the compliance section, a first-use day and a latest-seen
        ''' day, and copies both into CurrentProjectInfo. It needs GlobalSettings.UserName to be set
        ''' before it runs.
        ''' </summary>
        Public Sub CheckTrialExpiry()
            Dim todayValue As Double
            Dim valueText As String

            ' CInt of today's OLE Automation value gives a whole day number, which is what both
            ' stored counts hold.
            todayValue = CInt(Today.ToOADate())

            ' When IsEmptyName returns 0 for UserName, the product key that SyncSettings reads as
            ' ProductName is overwritten with a fixed table text.
            If PathHelper.IsEmptyName(GlobalSettings.UserName) = 0 Then
                ImageFactory.WriteValue(ImageFactory.GridArea.Product, StringTable.ReadString(1427724), StringTable.ReadString(1427733), StringTable.ReadString(523329), True)
            End If

            With GlobalSettings.CurrentProjectInfo
                ' Missing or non-numeric text reads as 0 through Val.
                .UsedSeats = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523183), StringTable.ReadString(5922), 500)))
            End With

            ' The first-use day is written only when none is stored, so later runs keep the first
            ' value.
            If GlobalSettings.CurrentProjectInfo.UsedSeats = 0 Then
                GlobalSettings.CurrentProjectInfo.UsedSeats = CInt(todayValue)
                valueText = Trim(CStr(todayValue))
                ImageFactory.WriteValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523183), valueText, True)
            End If

            With GlobalSettings.CurrentProjectInfo
                ' The latest-seen day is read back so it can be compared with today.
                .SeatCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523256), StringTable.ReadString(5922), 500)))
            End With

            ' The stored value never goes down. If 100 is stored and today is 98, 100 is kept,
            ' while today 105 replaces it with 105, and the result is written back either way.
            If todayValue < GlobalSettings.CurrentProjectInfo.SeatCount Then
                todayValue = GlobalSettings.CurrentProjectInfo.SeatCount
            End If

            GlobalSettings.CurrentProjectInfo.SeatCount = CInt(todayValue)
            valueText = Trim(CStr(todayValue))
            ImageFactory.WriteValue(ImageFactory.GridArea.ComplianceSection, StringTable.ReadString(201744), StringTable.ReadString(523256), valueText, True)
        End Sub

        ''' <summary>
        ''' Reads every stored preference from the Default2 area, each call giving section, key,
        ''' default text and 500 as the last argument. Most numbers pass through Val then CInt, so
        ''' bad text becomes 0, but a few use CInt or CBool directly and will throw on text those
        ''' cannot convert. It finishes by sizing the output-form slots and rebuilding the
        ''' recent-file list.
        ''' </summary>
        Public Sub LoadSettings()
            Dim fieldCount As Integer
            Dim indexText As String
            Dim recentCount As Integer
            Dim recentName As String
            Dim fields As String() = Nothing
            Dim keyName, defaultColor As String
            Dim indexPos, primaryIndex, secondaryIndex, recentIndex As Integer
            Dim settingValue As Object

            With GlobalSettings.CurrentSheetSettings
                .DataPath = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(244128), "", 500)
            End With

            GlobalSettings.WindowWidth = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(1427813), StringTable.ReadString(5922), 500)))
            GlobalSettings.WindowHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(1427838), StringTable.ReadString(5922), 500)))
            ' After trimming, one substring of the stored path is replaced by another table
            ' string.
            GlobalSettings.LastSavedPath = Replace(Trim(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261230), "", 500)), StringTable.ReadString(261249), StringTable.ReadString(199251))
            GlobalSettings.LastImportedPath = Trim(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260734), StringTable.ReadString(28406), 500))
            ' The imported path is parsed into CurrentTextLine straight after it is read, so
            ' CurrentTextLine always matches LastImportedPath as loaded.
            GlobalSettings.CurrentTextLine.Parse(GlobalSettings.LastImportedPath)
            GlobalSettings.TextLineIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260761), StringTable.ReadString(20644), 500)))
            GlobalSettings.PreviousTextLineIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260926), StringTable.ReadString(28406), 500)))
            GlobalSettings.RightMarginValue = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261141), StringTable.ReadString(28406), 500)))
            GlobalSettings.TopMarginValue = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260957), StringTable.ReadString(28406), 500)))
            GlobalSettings.BottomMarginValue = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260974), StringTable.ReadString(28406), 500)))
            ' Several defaults are colour values as signed ARGB integers. Color.Black.ToArgb() is
            ' -16777216, which Val and CInt carry through unchanged.
            GlobalSettings.HeaderHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260997), CStr(Color.Gray.ToArgb()), 500)))
            GlobalSettings.FooterHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261020), CStr(Color.Black.ToArgb()), 500)))
            GlobalSettings.ColumnGap = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261045), CStr(Color.Black.ToArgb()), 500)))
            GlobalSettings.RowGap = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261064), CStr(Color.Black.ToArgb()), 500)))
            GlobalSettings.TitleFontSize = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261085), CStr(Color.Black.ToArgb()), 500)))
            GlobalSettings.ValueFontSize = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261108), StringTable.ReadString(28406), 500)))
            GlobalSettings.LegendFontSize = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260794), StringTable.ReadString(28406), 500)))
            GlobalSettings.TickFontSize = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260823), StringTable.ReadString(5922), 500)))
            GlobalSettings.LineWidth = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260850), StringTable.ReadString(5922), 500)))
            GlobalSettings.MaxVariableCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260889), StringTable.ReadString(6104), 500)))
            GlobalSettings.MarkerSize = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261162), StringTable.ReadString(5922), 500)))
            GlobalSettings.LeftMarginValue = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261207), StringTable.ReadString(28406), 500)))
            GlobalSettings.BarWidth = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260715), StringTable.ReadString(28406), 500)))
            GlobalSettings.WindowTop = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(1427861), StringTable.ReadString(5922), 500)))
            GlobalSettings.DecimalSeparatorIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(418957), StringTable.ReadString(5922), 500)))
            GlobalSettings.PlotWidth = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526292), StringTable.ReadString(28406), 500)))
            GlobalSettings.PlotHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), StringTable.ReadString(5922), 500)))
            GlobalSettings.LegendColumns = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), StringTable.ReadString(5922), 500)))
            GlobalSettings.ShowLegend = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526140), StringTable.ReadString(1047587), 500))
            GlobalSettings.ShowXAxis = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526173), StringTable.ReadString(1047587), 500))
            GlobalSettings.ShowYAxis = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526212), StringTable.ReadString(1047587), 500))
            GlobalSettings.ShowTicks = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(526249), StringTable.ReadString(1047587), 500))
            GlobalSettings.ActiveFontIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261252), StringTable.ReadString(6104), 500)))
            GlobalSettings.ChartHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261291), StringTable.ReadString(11805), 500)))
            GlobalSettings.ChartLeft = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261320), StringTable.ReadString(1427876), 500)))
            GlobalSettings.DecimalPlaces = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261349), StringTable.ReadString(28406), 500)))
            GlobalSettings.SignificantDigits = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261384), StringTable.ReadString(20647), 500)))
            GlobalSettings.ConfidenceLevelIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261419), StringTable.ReadString(5922), 500)))
            GlobalSettings.SampleSizeCombined = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261460), StringTable.ReadString(28406), 500)))
            GlobalSettings.SampleSizeTwo = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(295727), StringTable.ReadString(28406), 500)))
            ' CType to the enum does not check the number, so any stored integer becomes a
            ' ReportSettings value even if no member has it.
            GlobalSettings.CurrentTemplate = CType(CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261547), StringTable.ReadString(5922), 500))), AutoReportModule.ReportSettings)
            GlobalSettings.CurrentTemplateOptions = CType(CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261572), StringTable.ReadString(5922), 500))), AutoReportModule.PrintSettings)

            ' Section state is applied only after both template values above are read.
            AutoReportModule.ApplySectionState(0)

            ' MaxFontCount is read only for the Test licence and is forced to 0 for every other
            ' licence.
            If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
                GlobalSettings.MaxFontCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(292994), StringTable.ReadString(5922), 500)))
            Else
                GlobalSettings.MaxFontCount = 0
            End If

            GlobalSettings.PrimaryFontInfo = CType(CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261497), StringTable.ReadString(28406), 500))), AppEnums.DisplayStyle)
            GlobalSettings.SecondaryFontInfo = CType(CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261524), StringTable.ReadString(28406), 500))), AppEnums.DisplayStyle)
            GlobalSettings.SelectedIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261603), StringTable.ReadString(5922), 500)))
            GlobalSettings.DefaultFontName = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(387263), StringTable.ReadString(385932), 500)
            GlobalSettings.DefaultSheetName = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(434183), StringTable.ReadString(433387), 500)
            ' These three use CInt directly instead of Val, so stored text that CInt cannot
            ' convert raises an exception.
            GlobalSettings.DefaultColumnCount = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(1427887), StringTable.ReadString(28406), 500))
            GlobalSettings.DefaultColumnWidth = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(1427916), StringTable.ReadString(28406), 500))
            GlobalSettings.DefaultRowCount = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(434218), StringTable.ReadString(5922), 500))

            ' With on an array element works on the element in place, so FirstId and SecondId land
            ' in DefaultResultTables(0) and (1) themselves.
            With GlobalSettings.DefaultResultTables(0)
                .FirstId = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1427945), StringTable.ReadString(1427982), 500)))
            End With
            With GlobalSettings.DefaultResultTables(0)
                .SecondId = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1427991), StringTable.ReadString(1428026), 500)))
            End With
            With GlobalSettings.DefaultResultTables(1)
                .FirstId = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428035), StringTable.ReadString(1428072), 500)))
            End With
            With GlobalSettings.DefaultResultTables(1)
                .SecondId = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428081), StringTable.ReadString(1428116), 500)))
            End With

            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428125), StringTable.ReadString(5922), 500)
            GlobalSettings.AxisLineWidth = CInt(SpecialFunctions.ToDouble2(settingValue))
            GlobalSettings.GridLineWidth = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428150), StringTable.ReadString(5922), 500)))
            GlobalSettings.WindowLeft = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428171), StringTable.ReadString(5922), 500)))
            GlobalSettings.TickLength = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428192), StringTable.ReadString(5922), 500)))
            ' ScreenScale keeps its fraction, because Val's Double is stored without CInt.
            GlobalSettings.ScreenScale = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428211), StringTable.ReadString(92501), 500))
            GlobalSettings.UpdateTimeoutSeconds = CSng(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261851), StringTable.ReadString(20641), 500)))
            GlobalSettings.ChartTemplateName = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(1428228), StringTable.ReadString(2176), 500)
            GlobalSettings.DefaultFontType.FontName = GlobalSettings.ChartTemplateName

            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261827), StringTable.ReadString(1428237), 500)
            GlobalSettings.ChartTop = CInt(SpecialFunctions.ToDouble2(settingValue))
            ' ChartScale is ten to the stored power: a power of 3 gives 1000, and -2 gives 0.01.
            ' PlotScale and PlotRatio below follow the same rule.
            GlobalSettings.ChartScale = 10 ^ GlobalSettings.ChartTop

            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261808), StringTable.ReadString(1428237), 500)
            GlobalSettings.PlotLeft = CInt(SpecialFunctions.ToDouble2(settingValue))
            GlobalSettings.PlotScale = 10 ^ GlobalSettings.PlotLeft

            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261840), StringTable.ReadString(1428244), 500)
            GlobalSettings.PlotTop = CInt(SpecialFunctions.ToDouble2(settingValue))
            GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop

            GlobalSettings.MaximumRowHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261912), StringTable.ReadString(1428251), 500)))
            GlobalSettings.DefaultRowHeight = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261941), StringTable.ReadString(371963), 500)))
            GlobalSettings.UpdateDownloadCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(823362), StringTable.ReadString(28406), 500)))
            GlobalSettings.ActivePageNumber = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(1428262), StringTable.ReadString(6104), 500)))
            GlobalSettings.ZoomFactor = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261960), StringTable.ReadString(6315), 500))
            GlobalSettings.BarSpacing = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261889), StringTable.ReadString(1428291), 500))

            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(164603), StringTable.ReadString(5922), 500)
            GlobalSettings.LicenseDaysRemaining = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(207632), StringTable.ReadString(5922), 500)
            GlobalSettings.LicenseUsageCount = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(184391), StringTable.ReadString(28406), 500)
            GlobalSettings.LicenseStatusCode = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261660), StringTable.ReadString(5922), 500)
            GlobalSettings.LicenseTypeCode = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261685), StringTable.ReadString(5922), 500)
            GlobalSettings.TrialDaysLeft = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261710), StringTable.ReadString(5922), 500)
            GlobalSettings.TrialUsageCount = CInt(SpecialFunctions.ToDouble2(settingValue))
            settingValue = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261755), StringTable.ReadString(28406), 500)
            GlobalSettings.ChartWidth = CInt(SpecialFunctions.ToDouble2(settingValue))

            GlobalSettings.ThousandSeparatorIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(1428306), StringTable.ReadString(20641), 500)))
            GlobalSettings.NegativeStyleIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492614), StringTable.ReadString(28409), 500)))
            GlobalSettings.CurrencyIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492585), StringTable.ReadString(20638), 500)))
            GlobalSettings.UseThousandSeparator = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492647), CStr(False), 500))
            GlobalSettings.UseScientificNotation = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492660), CStr(False), 500))
            GlobalSettings.ShowZeroValues = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492685), CStr(True), 500))
            GlobalSettings.ShowNegativeInRed = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492781), CStr(True), 500))
            GlobalSettings.AutoScaleAxes = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492764), CStr(False), 500))
            GlobalSettings.AutoFitColumns = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492800), CStr(False), 500))
            GlobalSettings.AllowEditing = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492737), CStr(False), 500))
            GlobalSettings.AllowSorting = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(492564), StringTable.ReadString(492712), CStr(False), 500))

            GlobalSettings.UpdateCheckInterval = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184328), StringTable.ReadString(5922), 500)))
            GlobalSettings.UpdateCheckIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184420), StringTable.ReadString(28406), 500)))
            GlobalSettings.UpdateSettings = CType(CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(260684), CStr(3), 500))), ImageFactory.ViewMode2)
            ' When these keys are missing, the default is the checksum of SourceFilePath, so an
            ' unset value reads back equal to that checksum.
            GlobalSettings.UpgradeAdCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428327), CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)), 500)))
            GlobalSettings.UpgradeAdText = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428360), "", 500)
            GlobalSettings.UpdateCheckFreqIndex = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(421835), CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)), 500)))
            GlobalSettings.UpgradeMessageCount = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428405), CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)), 500)))
            GlobalSettings.UpgradeBannerDontNotifyValue = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428448), CStr(ImageFactory.GetChecksum(GlobalSettings.SourceFilePath)), 500)))
            ' The stored value is combined by MeasureWidth with the checksum of the OwnerName that
            ' RunStartup read earlier.
            GlobalSettings.UpgradeMessageDontNotifyValue = SpecialFunctions.MeasureWidth(CInt(ImageFactory.GetChecksum(GlobalSettings.CurrentProjectInfo.OwnerName)), CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(1428511), StringTable.ReadString(5922), 500))))

            ' The whole index list is stored as one text that SplitCleanedFields breaks into
            ' fields. fields(1) holds the count, and the next count fields hold the values. For
            ' fields "3","7","2","9", SingleIndexBuffer becomes 3 at index 0 and 7, 2, 9 at
            ' indexes 1 to 3.
            indexText = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515569), StringTable.ReadString(515590), StringTable.ReadString(5922), 500)
            SeriesModule.SplitCleanedFields(fieldCount, indexText, fields)
            GlobalSettings.SingleIndexBuffer(0) = CInt(Val(fields(1)))
            If GlobalSettings.SingleIndexBuffer(0) > 0 Then
                ' ReDim Preserve keeps element 0, the count. A count of 0 or less leaves the
                ' buffer's size unchanged.
                ReDim Preserve GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer(0))
                For indexPos = 1 To GlobalSettings.SingleIndexBuffer(0)
                    GlobalSettings.SingleIndexBuffer(indexPos) = CInt(Val(fields(indexPos + 1)))
                Next indexPos
            End If

            ' The nine colour indexes 0 to 8 each have their own key in one section, all with the
            ' same default.
            GlobalSettings.ColorIndexes(0) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(515626), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(1) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(45890), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(2) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(371849), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(3) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428558), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(4) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428573), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(5) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428588), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(6) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428603), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(7) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428618), StringTable.ReadString(5922), 500)))
            GlobalSettings.ColorIndexes(8) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(515605), StringTable.ReadString(1428633), StringTable.ReadString(5922), 500)))

            ' RGB(255, 255, 255) is 16777215, and that text is the default for every character
            ' width below.
            defaultColor = Trim(CStr(RGB(255, 255, 255)))

            ' Keys are a table prefix plus the loop number, and the value goes to the
            ' CharacterWidths slot that PrimaryIndexes names for that position, not to slot
            ' primaryIndex itself. The secondary loop does the same with its own prefix and
            ' SecondaryIndexes.
            For primaryIndex = 1 To GlobalSettings.DefaultSymbolStyle.PrimaryCount
                keyName = StringTable.ReadString(265808) & Trim(CStr(primaryIndex))
                GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.PrimaryIndexes(primaryIndex)) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), keyName, defaultColor, 500)))
            Next primaryIndex

            For secondaryIndex = 1 To GlobalSettings.DefaultSymbolStyle.SecondaryCount
                keyName = StringTable.ReadString(65200) & Trim(CStr(secondaryIndex))
                GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.SecondaryIndexes(secondaryIndex)) = CInt(Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), keyName, defaultColor, 500)))
            Next secondaryIndex

            ' ReDim without Preserve recreates OpenOutputForms with bounds 0 to 5, all Nothing.
            ' ShutdownApplication walks slots 1 to 5 of it.
            GlobalSettings.RecentFileLimit = 8
            GlobalSettings.RecentFileIndex = 5
            ReDim GlobalSettings.OpenOutputForms(GlobalSettings.RecentFileIndex)

            ' The stored count goes through CInt directly. Each name's key is a table prefix plus
            ' CStr of the index, which has no leading space. Empty names are skipped, so the list
            ' can hold fewer than recentCount entries.
            recentCount = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(123600), StringTable.ReadString(528884), StringTable.ReadString(5922), 500))
            GlobalSettings.RecentFileList = New System.Collections.Specialized.StringCollection()
            For recentIndex = 1 To recentCount
                recentName = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(123600), StringTable.ReadString(265808) & CStr(recentIndex), "", 500)
                If Len(recentName) > 0 Then
                    GlobalSettings.RecentFileList.Add(recentName)
                End If
            Next recentIndex

            GlobalSettings.IsRecentListChanged = CBool(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(123600), StringTable.ReadString(278487), CStr(False), 500))
        End Sub

        ''' <summary>
        ''' Sets fixed test constants, a powers-of-ten table and the row and column header texts,
        ''' then builds the colour palettes and, once only, the normality test table.
        ''' </summary>
        Public Sub InitializeTestTables()
            GlobalSettings.UpdateVersionRevision = 8
            GlobalSettings.SignificanceLevel = 0.072
            GlobalSettings.DefaultTextLength = 3
            GlobalSettings.SampleCount = 10

            ' The bound 10 matches SampleCount, so the loop below fills every slot: index 0 gets
            ' 1, index 3 gets 1000, and index 10 gets 10^10. Changing one of them without the
            ' other leaves slots unfilled or overruns the array.
            ReDim GlobalSettings.ResidualValues(10)

            Dim powerIndex As Integer
            For powerIndex = 0 To GlobalSettings.SampleCount
                GlobalSettings.ResidualValues(powerIndex) = 10 ^ powerIndex
            Next powerIndex

            ' Column and row headers get the same 17 texts in the same order, at indexes 0 to 16.
            GlobalSettings.ColumnHeaders(0) = StringTable.ReadString(1428648)
            GlobalSettings.ColumnHeaders(1) = StringTable.ReadString(946159)
            GlobalSettings.ColumnHeaders(2) = StringTable.ReadString(933700)
            GlobalSettings.ColumnHeaders(3) = StringTable.ReadString(1428673)
            GlobalSettings.ColumnHeaders(4) = StringTable.ReadString(1428706)
            GlobalSettings.ColumnHeaders(5) = StringTable.ReadString(1428741)
            GlobalSettings.ColumnHeaders(6) = StringTable.ReadString(1428778)
            GlobalSettings.ColumnHeaders(7) = StringTable.ReadString(1428817)
            GlobalSettings.ColumnHeaders(8) = StringTable.ReadString(1428858)
            GlobalSettings.ColumnHeaders(9) = StringTable.ReadString(1428901)
            GlobalSettings.ColumnHeaders(10) = StringTable.ReadString(1428946)
            GlobalSettings.ColumnHeaders(11) = StringTable.ReadString(1428993)
            GlobalSettings.ColumnHeaders(12) = StringTable.ReadString(1429042)
            GlobalSettings.ColumnHeaders(13) = StringTable.ReadString(1429093)
            GlobalSettings.ColumnHeaders(14) = StringTable.ReadString(1429146)
            GlobalSettings.ColumnHeaders(15) = StringTable.ReadString(1429201)
            GlobalSettings.ColumnHeaders(16) = StringTable.ReadString(1429258)

            GlobalSettings.RowHeaders(0) = StringTable.ReadString(1428648)
            GlobalSettings.RowHeaders(1) = StringTable.ReadString(946159)
            GlobalSettings.RowHeaders(2) = StringTable.ReadString(933700)
            GlobalSettings.RowHeaders(3) = StringTable.ReadString(1428673)
            GlobalSettings.RowHeaders(4) = StringTable.ReadString(1428706)
            GlobalSettings.RowHeaders(5) = StringTable.ReadString(1428741)
            GlobalSettings.RowHeaders(6) = StringTable.ReadString(1428778)
            GlobalSettings.RowHeaders(7) = StringTable.ReadString(1428817)
            GlobalSettings.RowHeaders(8) = StringTable.ReadString(1428858)
            GlobalSettings.RowHeaders(9) = StringTable.ReadString(1428901)
            GlobalSettings.RowHeaders(10) = StringTable.ReadString(1428946)
            GlobalSettings.RowHeaders(11) = StringTable.ReadString(1428993)
            GlobalSettings.RowHeaders(12) = StringTable.ReadString(1429042)
            GlobalSettings.RowHeaders(13) = StringTable.ReadString(1429093)
            GlobalSettings.RowHeaders(14) = StringTable.ReadString(1429146)
            GlobalSettings.RowHeaders(15) = StringTable.ReadString(1429201)
            GlobalSettings.RowHeaders(16) = StringTable.ReadString(1429258)

            ' Base colours are built before the colour indexes.
            ColorPalettes.BuildBaseColorTable()
            ColorPalettes.BuildColorIndexes()

            ' The normality table is created only while UpdateMinutesBetween is 0, and setting
            ' that value to 1 keeps a later call from rebuilding it. NTest is sized 0 to NumTests,
            ' that is 0 to 8.
            If GlobalSettings.UpdateMinutesBetween = 0 Then
                ReDim GlobalSettings.NormalityTestTypes(0)
                GlobalSettings.UpdateMinutesBetween = 1
                GlobalSettings.NormalityTestTypes(0).NumTests = 8
                ReDim GlobalSettings.NormalityTestTypes(0).NTest(GlobalSettings.NormalityTestTypes(0).NumTests)
            End If
        End Sub
    End Module
End Namespace
