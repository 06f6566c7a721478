' Event handlers for the Pareto chart dialog. Radio buttons and combo boxes write the chosen
' option straight into the _barChart settings object, and a handled change ends with
' StartBackgroundRedraw so the preview follows the controls. These control handlers do nothing
' while _eventsWired is False. The File menu resets the chart to defaults, loads it from a text
' file or saves it to one; after a reset or load, LoadChartSettings runs with _isLoading held at
' 1. OK stores the serialized chart in BoxPlot.InString and clears _isFlagSet before closing,
' while Cancel sets _isFlagSet and closes without storing anything.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each legend radio button to an Inside/Position pair. Inside 0 uses positions 0 to 11
    ''' and 13 to 16, and Inside 1 uses 0 to 5, 7, 10 and 12. For example, checking RadioButton10
    ''' gives Inside 0, Position 3, and checking RadioButton18 gives Inside 1, Position 12.
    ''' </summary>
    Private Sub OnLegendPositionChanged(d As Object, e As System.EventArgs)
        ' While _eventsWired is False the handler returns before touching the chart, so no setting
        ' is written and no redraw starts.
        If Not _eventsWired Then Exit Sub
        ' Only a sender that is now checked applies its setting and redraws, so a button losing
        ' its check causes no work.
        If CType(d, System.Windows.Forms.RadioButton).Checked Then
            Select Case CType(d, System.Windows.Forms.RadioButton).Name
                Case RadioButton13.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 0
                Case RadioButton12.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 1
                Case RadioButton11.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 2
                Case RadioButton10.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 3
                Case RadioButton9.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 4
                Case RadioButton8.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 5
                Case RadioButton4.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 6
                Case RadioButton3.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 7
                Case RadioButton2.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 8
                Case RadioButton7.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 9
                Case RadioButton6.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 10
                Case RadioButton5.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 11
                Case GetRadioButton4.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 13
                Case GetRadioButton3.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 14
                Case GetRadioButton2.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 15
                Case GetRadioButton1.Name
                    _barChart.Legend.Inside = 0
                    _barChart.Legend.Position = 16
                Case RadioButton1.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 0
                Case RadioButton21.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 1
                Case RadioButton20.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 2
                Case RadioButton16.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 3
                Case RadioButton15.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 4
                Case RadioButton14.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 5
                Case RadioButton19.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 7
                Case RadioButton18.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 12
                Case RadioButton17.Name
                    _barChart.Legend.Inside = 1
                    _barChart.Legend.Position = 10
            End Select
            ' If the sender's name matches no case, nothing is set, but the redraw still runs.
            StartBackgroundRedraw()
        End If
    End Sub

    Private Sub OnOrientationChanged(d As Object, e As System.EventArgs)
        If Not _eventsWired Then Exit Sub
        ' An unchecked sender is ignored, as in the legend handler.
        If CType(d, System.Windows.Forms.RadioButton).Checked Then
            Select Case CType(d, System.Windows.Forms.RadioButton).Name
                Case RadioButtonNC1.Name
                    _barChart.PlotData.Orientation = 1
                    ' ApplyOrientationLayout runs right after Orientation changes, so the layout
                    ' matches the new value before the redraw.
                    _barChart.ApplyOrientationLayout()
                Case RadioButtonNC2.Name
                    _barChart.PlotData.Orientation = 0
                    _barChart.ApplyOrientationLayout()
            End Select
            StartBackgroundRedraw()
        End If
    End Sub

    ''' <summary>
    ''' Each combo's SelectedIndex is assigned as-is to a chart or legend property, so the order of
    ''' a combo's items must match the numbering that property expects. If a combo has no selection,
    ''' SelectedIndex is -1 and that value is passed through. Unlike the radio handlers, this one
    ''' redraws on every call that gets past the _eventsWired check.
    ''' </summary>
    Private Sub OnOptionChanged(d As Object, e As System.EventArgs)
        If Not _eventsWired Then Exit Sub
        Select Case CType(d, System.Windows.Forms.ComboBox).Name
            Case ComboBox023.Name
                _barChart.Legend.VLabColorSource = ComboBox023.SelectedIndex
            Case ComboBox042.Name
                _barChart.Legend.VLabWidthSource = ComboBox042.SelectedIndex
                ' panel11 is enabled only when the width source is anything other than 0.
                If _barChart.Legend.VLabWidthSource = 0 Then 'Auto
                    panel11.Enabled = False
                Else
                    panel11.Enabled = True
                End If
            Case GetComboBox03.Name
                _barChart.Legend.SLabColorSource = GetComboBox03.SelectedIndex
            Case GetSelectionComboBox.Name
                _barChart.Legend.ActiveOnlyIfMultiGroups = GetSelectionComboBox.SelectedIndex
            Case ParetoComboBox03.Name
                _barChart.Legend.EntryDirection = ParetoComboBox03.SelectedIndex
            Case ParetoComboBox02.Name
                _barChart.Legend.NumColumns = ParetoComboBox02.SelectedIndex
            Case GetComboBox01.Name
                _barChart.Legend.GLabColorSource = GetComboBox01.SelectedIndex
            Case ComboBox2.Name
                _barChart.Legend.GLabUseActualSymSize = ComboBox2.SelectedIndex
            Case GetComboBox3.Name
                _barChart.Legend.GLabSymDisplayType = GetComboBox3.SelectedIndex
            Case ComboBox52.Name
                _barChart.Legend.SLabUseActualSymSize = ComboBox52.SelectedIndex
            Case ComboBox42.Name
                _barChart.Legend.SLabDisplayAsSquares = ComboBox42.SelectedIndex
            Case ComboBox1.Name
                _barChart.Legend.VertSpacingType = ComboBox1.SelectedIndex
            Case ComboBoxNC2.Name
                _barChart.DataLabelPosition = ComboBoxNC2.SelectedIndex
            Case ComboBox02.Name
                _barChart.Axis(0).LogBaseId = ComboBox02.SelectedIndex
                ' Axis 1 copies axis 0, so both axes always share one log base after this combo
                ' changes.
                _barChart.Axis(1).LogBaseId = _barChart.Axis(0).LogBaseId
            Case ComboBox033.Name
                _barChart.Axis(0).LogFormat = ComboBox033.SelectedIndex
                ' Axis 1 copies axis 0 here too, keeping the log format the same on both axes.
                _barChart.Axis(1).LogFormat = _barChart.Axis(0).LogFormat
            Case GetComboBox013.Name
                ' This combo does not write a value directly; ApplyAxisScale is called with 1.
                ApplyAxisScale(1)
            Case comboBoxNc4.Name
                _barChart.AxisScale = comboBoxNc4.SelectedIndex
                ' GetCheckBoxNC3 is enabled only while the scale is Cumulative and is disabled for
                ' every other choice.
                If _barChart.AxisScale = Enums._ParetoScale.Cumulative Then
                    GetCheckBoxNC3.Enabled = True
                Else
                    GetCheckBoxNC3.Enabled = False
                End If
            Case comboBoxNc5.Name
                _barChart.SortOrder = comboBoxNc5.SelectedIndex
        End Select
        StartBackgroundRedraw()
    End Sub

    Private Sub OnRecalculateClick(d As Object, e As System.EventArgs) Handles Menu_File_New.Click
        ' DoEvents lets pending UI messages finish before the wait cursor is shown and the reset
        ' begins.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The order matters: defaults for this FormKind come first, axis labels from
        ' BoxPlot.SPL.Labels are applied on top of them, and only then are the settings loaded.
        _barChart.ResetToDefaults(FormKind)
        AxisHelper.ApplyAxisLabels(_barChart.Axis, BoxPlot.SPL.Labels)
        ' _isLoading is 1 only while LoadChartSettings runs and is set back to 0 right after it.
        _isLoading = 1
        LoadChartSettings()
        _isLoading = 0
        ' The cursor is restored before the redraw starts, so the redraw does not run under the
        ' wait cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        StartBackgroundRedraw()
    End Sub

    Private Sub OnOpenClick(d As Object, e As System.EventArgs) Handles Menu_File_Load.Click
        Dim dlg As New Windows.Forms.OpenFileDialog

        With dlg
            .Filter = StringTable.ReadString(298341)
            .Title = StringTable.ReadString(298436)
            ' The dialog opens in the folder held in GlobalSettings.CategoryNameFormat, and the
            ' folder is updated only when the user confirms with OK.
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.GetFolderPath(.FileName)
                Dim tr As System.IO.StreamReader
                tr = New System.IO.StreamReader(.FileName)
                ' The whole file is read as one string and converted with String_to_DT before it
                ' is handed to LoadFromParts. Cancelling the dialog leaves the chart unchanged.
                Dim sft As String = tr.ReadToEnd
                tr.Close()
                _barChart.LoadFromParts(FormKind, FormatTextConverter.String_to_DT(sft))
                _isLoading = 1
                ' The Finally block resets _isLoading to 0 even if LoadChartSettings throws,
                ' though the redraw is skipped in that case.
                Try
                    LoadChartSettings()
                Finally
                    _isLoading = 0
                End Try
                StartBackgroundRedraw()
            End If
        End With
    End Sub

    Private Sub OnSaveClick(d As Object, e As System.EventArgs) Handles Menu_File_Save.Click
        Dim dlg As New Windows.Forms.SaveFileDialog

        With dlg
            .Filter = StringTable.ReadString(298341)
            .Title = StringTable.ReadString(298499)
            ' The suggested file name is a string-table prefix followed by the MinimumTrialCount
            ' counter, which is incremented only when a save is confirmed, so the next suggestion
            ' gets a new number.
            .FileName = StringTable.ReadString(297219) & CStr(GlobalSettings.MinimumTrialCount)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.GetFolderPath(.FileName)
                GlobalSettings.MinimumTrialCount += 1
                Dim tw As New System.IO.StreamWriter(dlg.FileName, False) 'Overwrite file
                ' This is the reverse of the open path: Serialize then DT_to_String here, and
                ' String_to_DT then LoadFromParts in OnOpenClick, so a saved file can be reopened
                ' there.
                tw.Write(FormatTextConverter.DT_to_String(_barChart.Serialize()))
                tw.Close()
            End If
        End With
    End Sub

    Private Sub OnOkClick(d As Object, e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        'close the form, specific for different forms
        _isFlagSet = False
        ' The serialized chart is stored in BoxPlot.InString before Close, so the settings are in
        ' place by the time the form closes.
        BoxPlot.InString = _barChart.Serialize()
        Me.Close()
    End Sub

    Private Sub OnCancelClick(d As Object, e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        ' Setting _isFlagSet to True and leaving BoxPlot.InString as it was is the only difference
        ' from OnOkClick.
        _isFlagSet = True
        Me.Close()
    End Sub

    Private Sub OnHelpClick(d As Object, e As System.EventArgs) Handles Menu_Help_Plot.Click
        Dim DefaultTopic As String = StringTable.ReadString(298562)
        ' Both help items call OpenHelpTopic with 0 and differ only in the string-table topic they
        ' pass.
        HelpLauncher.OpenHelpTopic(DefaultTopic, 0)
    End Sub

    Private Sub OnHelpLinkClick(d As Object, e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
        Dim DefaultTopic As String = StringTable.ReadString(55222)
        HelpLauncher.OpenHelpTopic(DefaultTopic, 0)
    End Sub

    Private Sub OnSplitButtonClick(d As Object, e As System.EventArgs)
        Dim BarChartOptions As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)

        Select Case BarChartOptions.Name

        End Select
    End Sub

    Private Sub OnSplitButtonSelectionClick(d As Object, e As System.EventArgs)
        Dim BarChartOptions As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)
        ' Result is one more than SelectedIndex, so the first item gives 1.
        Dim Result As Integer = CInt(BarChartOptions.SelectedIndex) + 1
        Select Case BarChartOptions.Name

        End Select
        StartBackgroundRedraw()
    End Sub

    Private Sub OnSplitButtonRefresh(d As Object, e As System.EventArgs)
        Dim BarChartOptions As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)
        Select Case BarChartOptions.Name

        End Select
        StartBackgroundRedraw()
    End Sub

    Private Sub OnSplitButtonDropDown(d As Object, e As System.EventArgs)
        Dim BarChartOptions As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)

        ' Before the drop-down opens, the split button is passed to
        ' PlotRenderer3.ConfigureSplitButton to set it up.
        PlotRenderer3.ConfigureSplitButton(BarChartOptions)
    End Sub

End Class
End Namespace
