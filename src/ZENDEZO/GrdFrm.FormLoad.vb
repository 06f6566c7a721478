' Sets up the grid form in three stages driven by form events. On Load it scales the layout for
' high DPI, configures the spreads, key mappings, buttons and menus, and closes the splash screen.
' It then restores saved view and lookup settings, reloads the workbook and sizes the main
' splitter, with GrdFrmLoadedFlag False until the end. On Shown it acts on the recent-file name (a
' report-style command, an import file or a workbook to open), resets focus and starts recovery,
' auto-recover and compliance work. On Activated it keeps the find/replace form on top while the
' output processor is selected.
Imports TXTextControl
Imports RenlevoControls
Imports Microsoft.VisualBasic.PowerPacks
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports GrapeCity.Spreadsheet.Data
Imports System.Runtime.CompilerServices
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Presentation
Imports System.Security
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Ex As Exception
        GrdFrmLoadedFlag = False
        ToolTipHelper.CreateToolTips(HelpToolTip, Me)
        ' For any licence type code other than 0, the five toolbar buttons stop showing automatic
        ' tooltips.
        If GlobalSettings.LicenseTypeCode <> 0 Then
            cutToolButton.AutoToolTip = False
            GetToolButtonTwo().AutoToolTip = False
            pasteToolButton.AutoToolTip = False
            GetToolButtonFour().AutoToolTip = False
            GetToolButtonFive().AutoToolTip = False
        End If
        ImageFactory.SetFormEnabled(Me, False)
        If GlobalSettings.CurrentUserInfo.IsHighDpi Then
            ' The scaled minimum gets one extra pixel and the splitter starts exactly at it. For
            ' example, if ScaleSize turns 40 into 60, both the minimum and the distance become 61.
            MainSplitter.Panel1MinSize = ImageFactory.ScaleSize(MainSplitter.Panel1MinSize)
            MainSplitter.Panel1MinSize += 1
            MainSplitter.SplitterDistance = MainSplitter.Panel1MinSize
            MainSplitter.SplitterIncrement = ImageFactory.ScaleSize(MainSplitter.SplitterIncrement)
            SpacerPanel.Height = 3
            GetPanelCurved().Height = GetPanelLegend().Height
            GetPanelCurved().Top = GetPanelLegend().Top
            ' The panel fits five button widths plus a scaled 6-pixel margin; 30-pixel buttons
            ' give 150 plus ScaleWidth(6).
            GetCurvedPanelOne().Width = GetToolButtonTwo().Width * 5 + ImageFactory.ScaleWidth(6)
            GetCurvedPanelOne().Height = GetPanelCurved().Height
            GetCurvedPanelOne().Top = GetPanelCurved().Top
            GetPanelCurved().Width += 5
            GetCurvedPanel().Width += 10
            GetClickButtonOrange().Left = GetPanelCurved().Right + 2
            ColumnOffset += 4
            _groupCount += 4
        End If
        ' Equal minimum and maximum heights pin the button to the legend height, while width 0
        ' leaves its width unconstrained.
        GetClickButtonOrange().MaximumSize = New System.Drawing.Size(0, GetPanelLegend().Height)
        GetClickButtonOrange().MinimumSize = New System.Drawing.Size(0, GetPanelLegend().Height)
        GetClickButtonOrange().Top = GetPanelCurved().Top
        ' Worked example: a minimum of 61 with an increment of 8 gives 69.
        _autoSaveCounter = MainSplitter.Panel1MinSize + MainSplitter.SplitterIncrement
        ' Moves the button far past the left edge, outside the visible client area.
        GetOrangeButtonSeven().Left = -1000
        ConfigureSpreads()
        ' Key mappings are bound only after ConfigureSpreads has run, for all three spreads.
        ProcDataHelpers.BindSpreadKeyMappings(PreviewSpread, True, True, True)
        ProcDataHelpers.BindSpreadKeyMappings(Spread, True, True, True)
        ProcDataHelpers.BindSpreadKeyMappings(GetSpreadSheet(), True, True, True)
        WireButtons()
        InitializeMenus()
        ResetFileInfo()
        AppHost.Forms.GetSplashScreenForm().Close()
        ImageFactory.SetFormSize(Me, 1330, 886, 830, 530, "")
        ' Each setting is read by form name and a string-table key, with its default passed as
        ' text and converted back by CBool, CInt, CSng or CType.
        SetPanelExpanded(CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(278336), CStr(True), 500)))
        SetSidePanelVisible(CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418437), CStr(True), 500)))
        SetVarInfoVisible(CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418456), CStr(True), 500)))
        SetActiveView(CType(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418471), CStr(2), 500), AppEnums.DataStore))
        ' The zoom is stored as a fraction and applied as a percent. The default 1.0 gives 100,
        ' and a stored 0.75 gives 75.
        ApplyZoomPercent(CSng(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(266789), CStr(1.0F), 500)) * 100)
        SyncZoomFromView()
        SetFlagChecked(GlobalSettings.DecimalSeparatorIndex = 1)
        ' These LookupData values are assigned before ReloadWorkbook runs. Defaults are
        ' BuildLabel(), 50, 0, 10 and 5.
        LookupData.ItemName2 = ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418494), LookupData.BuildLabel(), 500)
        LookupData.FirstStorageColumn2 = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418531), CStr(50), 500))
        LookupData.LastStorageColumn2 = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418556), CStr(0), 500))
        LookupData.Weight = SpecialFunctions.ToDouble(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418593), CStr(10), 500))
        LookupData.NumItemCols2 = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418622), CStr(5), 500))
        ReloadWorkbook()
        PreviewSpread.Select()
        SetDescStatVisible(CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418647), CStr(False), 500)))
        ' Falls back to _autoSaveIntervalMinutes when no size is stored.
        MinLeftPanelSize = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Settings, Me.Name, StringTable.ReadString(418664), CStr(_autoSaveIntervalMinutes), 500))

        ' Any exception while sizing the splitter is caught and ignored, so the loaded flag and
        ' ResumeLayout are still reached.
        Try
            If DescStatShowingFlag Then 'I do NOT want to do the next lines if we're not going to show the descriptive statistics
                ' The lower panel gets MinLeftPanelSize but never pushes the splitter above
                ' Panel1MinSize. With height 500 and size 200 the distance is 300; with size 480
                ' and minimum 61 it is 61. A size of 500 or more splits at 250.
                If MinLeftPanelSize < GetMainSplitter().Height Then
                    GetMainSplitter().SplitterDistance = Math.Max(GetMainSplitter().Height - MinLeftPanelSize, GetMainSplitter().Panel1MinSize)
                Else
                    GetMainSplitter().SplitterDistance = CInt(GetMainSplitter().Height / 2)
                End If
            Else
                ' Takes the larger of the two subtractions, so the lower panel is only as tall as
                ' the smaller amount, and never goes below Panel1MinSize. Height 500, row height
                ' 25 and 100 give 475.
                GetMainSplitter().SplitterDistance = SpecialFunctions.MaxInt(SpecialFunctions.MaxInt(GetMainSplitter().Height - ComputedRowHeight, GetMainSplitter().Height - _autoSaveIntervalMinutes), GetMainSplitter().Panel1MinSize)
            End If
            AdjustSplitterDistance()
        Catch Ex
        End Try
        GrdFrmLoadedFlag = True
        Me.ResumeLayout()
    End Sub

    Private Sub HandleStartupArguments(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim count As Integer
        Dim fileName As String
        Dim message As String
        Dim extension As String
        Dim command As String
        ' Names shorter than four characters skip straight to the focus and startup steps below.
        If GlobalSettings.RecentFileName.Length >= 4 Then
            Dim parts(0) As String
            ' parts(1) holds the command word, upper-cased for comparison. On a match, parts(2)
            ' and parts(3) become the report style's name and description, recovery command 3
            ' runs, and no file is opened.
            count = SeriesModule.SplitByAnyChar(GlobalSettings.RecentFileName, StringTable.ReadString(78222), parts)
            command = UCase(parts(1))
            If command = StringTable.ReadString(418703) Then
                GlobalSettings.ActiveReportStyle.Name = parts(2)
                GlobalSettings.ActiveReportStyle.Description = parts(3)
                ProcDataHelpers.HandleRecoveryCommand(3)
            Else
                ListSamples.RemoveAllOccurrences(GlobalSettings.RecentFileName, StringTable.ReadString(388185))
                fileName = GlobalSettings.RecentFileName
                ' Upper-cased last four characters; "book.xyz" yields ".XYZ".
                extension = Strings.Right(UCase(fileName), 4)
                message = ""
                If extension = StringTable.ReadString(418750) Then
                    ' A name lacking the text from string 163827 is prefixed with the default
                    ' folder and that same text.
                    If InStr(fileName, StringTable.ReadString(163827)) = 0 Then
                        fileName = GlobalSettings.CurrentSheetSettings.DefaultFolder & StringTable.ReadString(163827) & fileName
                    End If
                End If
                If PathHelper.FileExists(fileName) <> 0 Then
                    ' This file type is passed to ImportSpecParser after a focus reset. The early
                    ' Return skips row header widths, the getting-started form, recovery and
                    ' compliance steps.
                    If extension = StringTable.ReadString(418750) Then
                        Me.Refresh()
                        PreviewSpread.Focus()
                        ApplyFocusRenderers(AppEnums.ActiveTarget.Normal)
                        GetComboBoxMain().SelectionLength = 0
                        RangeSolver.ShowDefaultCursor()
                        ImportSpecParser.RunWithErrorDialog(fileName)
                        Return
                    End If
                    ' _currentFile starts as a copy of the last saved file info and is then filled
                    ' from GlobalSettings.RecentFileName, not the prefixed fileName. An Untitled
                    ' result is reported as an error instead of loaded.
                    Me._currentFile = CType(_lastSavedFileInfo.Clone(), AppEnums.FileInfoType)
                    ProcDataHelpers.ParseFileInfo(GlobalSettings.RecentFileName, _currentFile, "")
                    If _currentFile.Type <> Values._FileList.Untitled Then
                        LoadWorkbookFile(False)
                    Else
                        ResetFileInfo()
                        message = StringTable.ReadString(418759) & ListSamples.Quote(fileName, False) & StringTable.ReadString(418778)
                        MessageBox.Show(message, StringTable.ReadString(418833), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                Else
                    ' Reached when FileExists returns 0.
                    message = StringTable.ReadString(418759) & ListSamples.Quote(fileName, False) & StringTable.ReadString(418872)
                    MessageBox.Show(message, StringTable.ReadString(418905), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
            End If
        End If
        ' Common completion path for commands, loaded files and failures alike.
        SetRowHeaderWidths()
        Me.Refresh()
        PreviewSpread.Focus()
        ApplyFocusRenderers(AppEnums.ActiveTarget.Normal)
        GetComboBoxMain().SelectionLength = 0
        RangeSolver.ShowDefaultCursor()
        If GlobalSettings.LicenseStatusCode = 1 Then
            ' The form's parent is set before it is shown, and the instance is stored back into
            ' the factory afterwards.
            AppHost.Forms.GetGettingStartedForm()._parentForm = Me
            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim startForm As Form = factory.GetGettingStartedForm()
            ChartHelpers.ShowAndRestoreForm(startForm)
            factory.SetGettingStartedForm(DirectCast(startForm, GettingStartedFrm))
        End If
        If Not GlobalSettings.IsPrintPreview Then
            ' Recovery command 0 is skipped in print preview.
            ProcDataHelpers.HandleRecoveryCommand(0)
        End If
        ProcDataHelpers.UpdateAutoRecoverTimer()
        ComplianceUpdater.RunComplianceCheckAsync()
        ErrorCodes.FlushErrors()
    End Sub

    Private Sub KeepHelperTopMost(sender As Object, e As EventArgs) Handles Me.Activated
        ' TopMost is assigned only when it is not already True.
        If _outputProcessor.IsSelected Then
            If Not AppHost.Forms.GetSpreadFindReplaceForm().TopMost Then
                AppHost.Forms.GetSpreadFindReplaceForm().TopMost = True
            End If
        End If
    End Sub
End Class
End Namespace
