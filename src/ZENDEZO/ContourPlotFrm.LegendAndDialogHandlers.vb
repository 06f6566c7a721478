' Handles the contour plot settings form's events. The legend position radio buttons and the
' option combo boxes write a selected index, or a code mapped from it, into ContourPlot's Legend,
' Axis, ContourValLabs and GradientLegend settings, then call StartPlotWorker to redraw. The reset
' and load menu items rebuild the settings and then refill the controls through
' InitializeContourControls, with _loadPhase set to 1 while that runs. Save writes
' ContourPlot.Serialize wrapped by FormatTextConverter.AddPref, and load unwraps the text with
' GetPref before parsing it. OK stores the serialized settings in PlotInput.InString and clears
' Cancelled before closing, while Cancel sets Cancelled and closes without storing anything.
Imports System.IO

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    ' Event:  OnLegendPositionRadioChanged
    '
    ' Abstract:  handles the legend position option buttons on the form
    '-------------------------------------------------------------------------------
    Private Sub OnLegendPositionRadioChanged(ByVal d As Object, ByVal e As System.EventArgs)

        ' check _initialized in case we have manually turned events off
        If Not _initialized Then
            ' Leaving while _initialized is false means control changes made during setup neither
            ' write settings nor start a redraw.
            Exit Sub
        End If

        ' we must set up an individual test for each control

        Dim G As System.Windows.Forms.RadioButton = CType(d, System.Windows.Forms.RadioButton)

        ' Only the button that became checked does any work, so a change that merely unchecks a
        ' button writes nothing and starts no redraw.
        If G.Checked = True Then
            Dim W As String = G.Name
            ' Buttons are matched by the Name of the control each getter returns. In the first
            ' group Inside is 0, with positions 0 to 11 and 13 to 16 (12 is not used there). For
            ' example, GetRadioButton4 gives Inside 0 and Position 13.
            Select Case W

                Case (GetRadioButton5().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 0

                Case (GetRadioButton42().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 1

                Case (GetRadioButton32().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 2

                Case (GetRadioButton2().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 3

                Case (GetRadioButton1().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 4

                Case (GetRadioButton08().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 5

                Case (GetRadioButton04().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 6

                Case (GetRadioButton03().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 7

                Case (GetRadioButton02().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 8

                Case (GetRadioButton07().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 9

                Case (GetRadioButton06().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 10

                Case (GetRadioButton05().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 11

                Case (GetRadioButton4().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 13

                Case (GetRadioButton3().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 14

                Case (GetRadioButton22().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 15

                Case (GetRadioButton14().Name)
                    ContourPlot.Legend.Inside = 0
                    ContourPlot.Legend.Position = 16

                ' From here on Inside is 1, with positions 0 to 5, 7, 12 and 10. For example,
                ' GetRadioButton10 gives Inside 1 and Position 12, so the order of these cases
                ' does not follow the position numbers.
                Case (GetRadioButton01().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 0

                Case (GetRadioButton13().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 1

                Case (GetRadioButton12().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 2

                Case (GetRadioButton8().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 3

                Case (GetRadioButton7().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 4

                Case (GetRadioButton6().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 5

                Case (GetRadioButton11().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 7

                Case (GetRadioButton10().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 12

                Case (GetRadioButton9().Name)
                    ContourPlot.Legend.Inside = 1
                    ContourPlot.Legend.Position = 10

            End Select
            ' Runs for every checked button, including one whose name matched no case, which
            ' redraws with the legend unchanged.
            StartPlotWorker()
        End If

    End Sub


    ''' <summary>
    ''' Most cases store the combo's SelectedIndex directly, so the order of the items in each combo
    ''' must match the numeric codes the target property expects. A SelectedIndex of -1 would be
    ''' stored unchanged.
    ''' </summary>
    Private Sub OnLegendOptionComboChanged(ByVal d As Object, ByVal e As System.EventArgs)

        If Not _initialized Then
            Exit Sub
        End If

        ' we must set up an individual test for each control

        Dim G As System.Windows.Forms.ComboBox = CType(d, System.Windows.Forms.ComboBox)
        Dim W As String = G.Name
        ' Select Case takes the first case whose name matches, so each combo must have a distinct
        ' Name for its case to be reached.
        Select Case W

            Case (ComboBoxThree.Name)
                ContourPlot.Legend.TLabColorSource = ComboBoxThree.SelectedIndex
            Case (ContourComboBox02.Name)
                ContourPlot.Legend.VLabColorSource = ContourComboBox02.SelectedIndex
            Case (ComboBox1.Name)
                ContourPlot.Legend.VLabWidthSource = ComboBox1.SelectedIndex
                ' A width source of 0 disables ContourPanel11 and any other value enables it,
                ' keeping the dependent panel in step with the choice.
                If ContourPlot.Legend.VLabWidthSource = 0 Then
                    ContourPanel11.Enabled = False
                Else
                    ContourPanel11.Enabled = True
                End If
            Case (ContourComboBox03.Name)
                ContourPlot.Legend.SLabColorSource = ContourComboBox03.SelectedIndex
            Case (PaletteComboBox.Name)
                ContourPlot.Legend.ActiveOnlyIfMultiGroups = PaletteComboBox.SelectedIndex
            Case (ComboBox04().Name)
                ContourPlot.Legend.EntryDirection = ComboBox04().SelectedIndex
            Case (ComboBox03().Name)
                ContourPlot.Legend.NumColumns = ComboBox03().SelectedIndex
            Case (ContourComboBox01.Name)
                ContourPlot.Legend.GLabColorSource = ContourComboBox01.SelectedIndex
            Case (ComboBox32.Name)
                ContourPlot.Legend.GLabWidthSource = ComboBox32.SelectedIndex
                ' Works the same way as the VLab width source: 0 disables PanelTwo2 and any other
                ' index enables it.
                If ContourPlot.Legend.GLabWidthSource = 0 Then
                    PanelTwo2.Enabled = False
                Else
                    PanelTwo2.Enabled = True
                End If
            Case (ComboBox42.Name)
                ' Here the index is translated rather than stored: 0 becomes 0, 1 becomes 3 and 2
                ' becomes 4. The panel is enabled only for index 0, and any other index changes
                ' neither the setting nor the panel.
                Select Case ComboBox42.SelectedIndex
                    Case 0
                        ContourPlot.Legend.GLabLineDisplayType = 0
                        GetPanelThree2().Enabled = True
                    Case 1
                        ContourPlot.Legend.GLabLineDisplayType = 3
                        GetPanelThree2().Enabled = False
                    Case 2
                        ContourPlot.Legend.GLabLineDisplayType = 4
                        GetPanelThree2().Enabled = False
                End Select
            Case (ComboBox02().Name)
                ContourPlot.Legend.SLabUseActualSymSize = ComboBox02().SelectedIndex
            Case (ComboBoxOne.Name)
                ContourPlot.Legend.TLabUseActualSymSize = ComboBoxOne.SelectedIndex
            Case (ComboBox01().Name)
                ContourPlot.Legend.SLabDisplayAsSquares = ComboBox01().SelectedIndex
            Case (ComboBox2.Name)
                ContourPlot.Legend.VertSpacingType = ComboBox2.SelectedIndex
            Case (ComboBoxTwo.Name)
                ContourPlot.Legend.TLabDisplayAsSquares = ComboBoxTwo.SelectedIndex

                ' Axis & GL Tab
            Case (ComboBox23.Name)
                ' Axes 2 and 3 always get the same log base, taken from one combo, and the format
                ' case below mirrors them the same way.
                ContourPlot.Axis(2).LogBaseId = ComboBox23.SelectedIndex
                ContourPlot.Axis(3).LogBaseId = ContourPlot.Axis(2).LogBaseId
            Case (ComboBox33.Name)
                ContourPlot.Axis(2).LogFormat = ComboBox33.SelectedIndex
                ContourPlot.Axis(3).LogFormat = ContourPlot.Axis(2).LogFormat
            Case (GetComboBox13().Name)
                ApplyAxisScale(0)
            Case (ComboBox5.Name)
                ' Axes 0 and 1 are kept in step the same way that axes 2 and 3 are above.
                ContourPlot.Axis(0).LogBaseId = ComboBox5.SelectedIndex
                ContourPlot.Axis(1).LogBaseId = ContourPlot.Axis(0).LogBaseId
            Case (ComboBox6.Name)
                ContourPlot.Axis(0).LogFormat = ComboBox6.SelectedIndex
                ContourPlot.Axis(1).LogFormat = ContourPlot.Axis(0).LogFormat
            Case (GetComboBox43().Name)
                ApplyAxisScale(1)
            Case (ComboBox46.Name)
                ContourPlot.ContourValLabs.RefVals(0).CustomFont = ComboBox46.SelectedIndex
            Case (ComboBox44.Name)
                ContourPlot.ContourValLabs.RefVals(0).CustomLabel = ComboBox44.SelectedIndex
            Case (ComboBoxNCSlot36.Name)
                ContourPlot.GradientLegend.Location = ComboBoxNCSlot36.SelectedIndex
            Case (ComboBoxNCSlot86.Name)
                ContourPlot.GradientLegend.TitleOrientation = ComboBoxNCSlot86.SelectedIndex
            Case (ComboBox5.Name)
                ContourPlot.GradientLegend.TitleLocation = ComboBox5.SelectedIndex
            Case (ComboBox6.Name)
                ContourPlot.GradientLegend.LabelLocation = ComboBox6.SelectedIndex
        End Select
        ' Every combo change triggers a redraw, even one whose name matched no case.
        StartPlotWorker()

    End Sub

    Private Sub OnComboTextChanged(ByVal d As Object, ByVal e As System.EventArgs)
        ' Records the sender's current text each time it changes. The sender must be a ComboBox or
        ' CType throws an InvalidCastException.
        _previousText = CType(d, ComboBox).Text
    End Sub


    Private Sub OnRefreshContour(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
        ' Processing pending messages first lets the UI settle, for example the menu closing,
        ' before the wait cursor appears and the reset runs.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The order matters here. Defaults are applied first, then the axis labels are reapplied
        ' from PlotInput.SPL.Labels so the reset keeps the input's labels, and only then are the
        ' controls refilled.
        ContourPlot.SetDefaults()
        Call Reporting.AxisHelper.ApplyAxisLabels(ContourPlot.Axis, PlotInput.SPL.Labels)
        ' _loadPhase is 1 only while the controls are being refilled, and it goes back to 0 before
        ' the redraw.
        _loadPhase = 1
        InitializeContourControls()
        _loadPhase = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        StartPlotWorker()
    End Sub


    '------------------------------------------------------------
    ' Preferences and Color Section
    '------------------------------------------------------------
    Private Sub OnOpenFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click

        Dim newOpenFile As New System.Windows.Forms.OpenFileDialog()

        Dim myStream As StreamReader
        Dim PrefString As String

        With newOpenFile
            ' The same string-table filter is used by save, so both dialogs show the same file
            ' types.
            .Filter = Reporting.StringTable.ReadString(138010)
            .Title = Reporting.StringTable.ReadString(138093)
            .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat

            ' Show the Dialog.
            ' If the user clicked OK in the dialog, open the selected file.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Remembers the chosen folder, which both the load and the save dialogs use as
                ' their starting directory next time.
                Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.ReturnPathOnly(.FileName)
                myStream = New StreamReader(newOpenFile.FileName)
                ' The whole file is read into memory and the reader is closed before any parsing
                ' starts.
                PrefString = myStream.ReadToEnd
                myStream.Close()
                ' GetPref undoes the wrapping that AddPref applies on save, so the two must stay
                ' matched for saved files to load.
                ContourPlot.ParseFromString(Reporting.FormatTextConverter.GetPref(PrefString))
                _loadPhase = 1
                ' Try/Finally puts _loadPhase back to 0 even if filling the controls throws an
                ' exception.
                Try
                    InitializeContourControls()
                Finally
                    _loadPhase = 0
                End Try
                StartPlotWorker()
            End If
        End With

    End Sub


    '-------------------------------------------------------------------------------
    ' Event: OnSaveFileClick
    '
    ' Abstract: Opens a StreamWriter object to save the preferences to
    '           disk.
    '-------------------------------------------------------------------------------
    Private Sub OnSaveFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click

        Dim newSaveFile As New System.Windows.Forms.SaveFileDialog()
        Dim myStream As StreamWriter
        With newSaveFile
            .Filter = Reporting.StringTable.ReadString(138010)
            .Title = Reporting.StringTable.ReadString(138156)
            ' The suggested name is a string-table prefix plus the counter. For example, with a
            ' count of 3 the dialog suggests the prefix followed by "3", and a confirmed save
            ' raises the count to 4 for the next suggestion.
            .FileName = Reporting.StringTable.ReadString(138219) + CStr(Reporting.GlobalSettings.MinimumTrialCount)
            .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat

            ' Show the dialog.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.ReturnPathOnly(.FileName)
                ' The counter advances only when the dialog is confirmed, so cancelling keeps the
                ' same suggested name.
                Reporting.GlobalSettings.MinimumTrialCount += 1
                ' False overwrites any existing file instead of appending to it.
                myStream = New StreamWriter(newSaveFile.FileName, False)
                myStream.Write(Reporting.FormatTextConverter.AddPref(ContourPlot.Serialize()))
                myStream.Close()
            End If
        End With

    End Sub


    Private Sub OnOkClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click

        ' Cancelled is cleared and InString is filled before Close, so code that reads them after
        ' the form closes sees the accepted settings.
        Cancelled = False
        PlotInput.InString = ContourPlot.Serialize()
        Close()

    End Sub


    Private Sub OnCancelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click

        ' InString is left untouched, so a cancelled dialog passes back no new settings.
        Cancelled = True
        Close()

    End Sub

    Private Sub OnHelpClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
        ' The help topic comes from the string table and is opened with a second argument of 0.
        Dim HelpString As String = Reporting.StringTable.ReadString(138258)
        Reporting.HelpLauncher.OpenHelpTopic(HelpString, 0)
    End Sub

    Private Sub OnManualClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
        Dim HelpString As String = Reporting.StringTable.ReadString(55222)
        Reporting.HelpLauncher.OpenHelpTopic(HelpString, 0)
    End Sub

    Private Sub OnSplitButtonClick(ByVal d As Object, ByVal e As System.EventArgs)
        ' The sender must be a SplitButton, otherwise CType throws. All of its configuration is
        ' handed off to PlotRenderer3.
        Dim Btn As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)
        Reporting.PlotRenderer3.ConfigureSplitButton(Btn)
    End Sub
End Class
End Namespace
