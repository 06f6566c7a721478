' Event handlers for the probability-plot dialog copy the user's choices from radio buttons, combo
' boxes and menu items into fields of _probPlot, then call StartBackgroundRedraw so the preview
' follows them. The legend-position and option handlers share one guard: while _flagThree is False
' they return without touching _probPlot. The File menu handlers reset or load the plot, then
' repopulate the controls through InitializeControls with _counter19 held at 1 for the duration,
' and can also save the serialized plot to disk. OK and Cancel record the outcome in _flagOne
' before closing, and only OK writes _probPlot.Serialize() back into _inputData.InString.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the checked radio button to an (Inside, Position) pair on the legend. The Inside 0
    ''' buttons cover positions 0 to 11 and 13 to 16. The Inside 1 buttons use 0 to 5, then 7, 12
    ''' and 10. For example, RadioButton4 gives Inside 0 and Position 13.
    ''' </summary>
    Private Sub LegendPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _flagThree Then Exit Sub
        ' Only the button that became checked drives the update. A button turning off returns
        ' before any change or redraw, so one selection produces one redraw.
        If CType(sender, RadioButton).Checked = False Then Exit Sub

        ' Buttons are matched by Name, so each one needs a distinct Name. A RadioButton not listed
        ' here matches no case, but the redraw below still runs with the legend unchanged.
        Select Case CType(sender, RadioButton).Name
            Case RadioButton13.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 0

            Case RadioButton12.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 1

            Case RadioButton11.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 2

            Case RadioButton10.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 3

            Case RadioButton9.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 4

            Case RadioButton8.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 5

            Case RadioButton42.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 6

            Case RadioButton32.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 7

            Case RadioButton2.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 8

            Case RadioButton7.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 9

            Case RadioButton6.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 10

            Case RadioButton5.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 11

            Case RadioButton4.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 13

            Case RadioButton3.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 14

            Case RadioButton22.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 15

            Case RadioButton1.Name
                _probPlot.Legend.Inside = 0
                _probPlot.Legend.Position = 16

            ' From here on Inside is 1, and the positions are not in control order: RadioButton05
            ' gives 7, RadioButton04 gives 12 and RadioButton03 gives 10.
            Case RadioButton14.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 0

            Case RadioButton07.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 1

            Case RadioButton06.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 2

            Case RadioButton02.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 3

            Case RadioButton01.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 4

            Case RadioButton142.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 5

            Case RadioButton05.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 7

            Case RadioButton04.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 12

            Case RadioButton03.Name
                _probPlot.Legend.Inside = 1
                _probPlot.Legend.Position = 10
        End Select

        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Each case stores the raising combo box's SelectedIndex directly in one plot field. The item
    ''' order in each combo box must therefore match the numeric codes that field expects.
    ''' </summary>
    Private Sub LegendOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _flagThree Then Exit Sub

        Dim i, N As Integer

        Select Case CType(sender, ComboBox).Name
            Case ComboBox01.Name
                _probPlot.Legend.VLabColorSource = ComboBox01.SelectedIndex

            Case ComboBox03.Name
                _probPlot.Legend.VLabWidthSource = ComboBox03.SelectedIndex
                ' Panel15 follows the same rule for VLabWidthSource that Panel7 follows for
                ' TLabWidthSource.
                If _probPlot.Legend.VLabWidthSource = 0 Then
                    Panel15.Enabled = False
                Else
                    Panel15.Enabled = True
                End If

            Case ComboBox02.Name
                _probPlot.Legend.SLabColorSource = ComboBox02.SelectedIndex

            Case DistributionComboBox.Name
                ' ActiveOnlyIfMultiGroups takes its value from DistributionComboBox, while the
                ' Distribution field itself is set from MethodComboBox below.
                _probPlot.Legend.ActiveOnlyIfMultiGroups = DistributionComboBox.SelectedIndex

            Case ComboBox16.Name
                ' Per-group label settings are reached through _groupIndexMap, keyed by the
                ' checked list box's selected index plus one. For example, with the third item
                ' selected (index 2) the key is 3. With nothing selected the index is -1, so the
                ' key is 0.
                N = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                _probPlot.Legend.TextLabels(N).ShowSymbols = ComboBox16.SelectedIndex

            Case ComboBox22.Name
                i = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                _probPlot.Legend.TextLabels(i).LabelOrder = ComboBox22.SelectedIndex

            Case ComboBox43.Name
                _probPlot.Legend.EntryDirection = ComboBox43.SelectedIndex

            Case ComboBox3.Name
                _probPlot.Legend.NumColumns = ComboBox3.SelectedIndex

            Case ComboBox33.Name
                _probPlot.Legend.TLabColorSource = ComboBox33.SelectedIndex

            Case ComboBox23.Name
                _probPlot.Legend.TLabWidthSource = ComboBox23.SelectedIndex
                ' Panel7 is editable only when the width source is not 0.
                If _probPlot.Legend.TLabWidthSource = 0 Then
                    Panel7.Enabled = False
                Else
                    Panel7.Enabled = True
                End If

            Case ComboBox17.Name
                _probPlot.Legend.GLabColorSource = ComboBox17.SelectedIndex

            Case ComboBox2.Name
                _probPlot.Legend.GLabUseActualSymSize = ComboBox2.SelectedIndex

            Case ComboBox32.Name
                _probPlot.Legend.GLabSymDisplayType = ComboBox32.SelectedIndex

            Case ComboBox5.Name
                _probPlot.Legend.SLabUseActualSymSize = ComboBox5.SelectedIndex

            Case ComboBox42.Name
                _probPlot.Legend.SLabDisplayAsSquares = ComboBox42.SelectedIndex

            Case ComboBox1.Name
                _probPlot.Legend.VertSpacingType = ComboBox1.SelectedIndex

            Case DropDownRegLineType.Name
                _probPlot.RegLine.Option1 = DropDownRegLineType.SelectedIndex

            Case MethodComboBox.Name
                ' Distribution is one-based: SelectedIndex 4 gives 5 and SelectedIndex 5 gives 6.
                ' Those two values enable the summary panel and each show their own status text.
                ' Every other choice shows a third message and disables the panel.
                _probPlot.ProbParams.Distribution = MethodComboBox.SelectedIndex + 1
                Select Case _probPlot.ProbParams.Distribution
                    Case 5
                        GetSummaryPanel().Enabled = True
                        StatusLabel.Text = StringTable.ReadString(318884)
                    Case 6
                        GetSummaryPanel().Enabled = True
                        StatusLabel.Text = StringTable.ReadString(318925)
                    Case Else
                        StatusLabel.Text = StringTable.ReadString(318423)
                        GetSummaryPanel().Enabled = False
                End Select

            Case DropDownLogBaseY.Name
                _probPlot.Axis(0).LogBaseId = DropDownLogBaseY.SelectedIndex
                ' The Y log base set on Axis(0) is copied to Axis(1) so both axes hold the same
                ' value. LogFormat below is mirrored the same way.
                _probPlot.Axis(1).LogBaseId = _probPlot.Axis(0).LogBaseId

            Case DropDownLogFormatY.Name
                _probPlot.Axis(0).LogFormat = DropDownLogFormatY.SelectedIndex
                _probPlot.Axis(1).LogFormat = _probPlot.Axis(0).LogFormat

            Case DropDownScaleY.Name
                ApplyAxisScaleSelection(1)

            Case DropDownDataLabelPosition.Name
                _probPlot.DataLabelPosition = DropDownDataLabelPosition.SelectedIndex
        End Select

        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Rebuilds _probPlot from the input's plot subtype and reapplies the input's axis labels
    ''' before reloading the controls. DoEvents lets pending window messages run before the wait
    ''' cursor appears.
    ''' </summary>
    Private Sub RefreshPlotClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Call _probPlot.Initialize(_inputData.SPL.PlotSubType)
        Call AxisHelper.ApplyAxisLabels(_probPlot.Axis, _inputData.SPL.Labels)

        ' _counter19 is 1 only while InitializeControls runs, the same bracket OpenDataFile uses.
        _counter19 = 1
        Call InitializeControls()
        _counter19 = 0

        Cursor.Current = Cursors.Default
        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Reads the whole chosen file into one string, turns it into an array with MakeCleanArray, and
    ''' passes that to ParseFields before rebuilding the controls. Cancelling the dialog changes
    ''' nothing.
    ''' </summary>
    Private Sub OpenDataFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
        Dim Strng As String
        Dim FileReader As System.IO.StreamReader

        Dim OpenDialog1 As New OpenFileDialog

        With OpenDialog1
            .Filter = StringTable.ReadString(318964)
            .Title = StringTable.ReadString(319059)
            .InitialDirectory = GlobalSettings.CategoryNameFormat

            If .ShowDialog() = DialogResult.OK Then
                ' The processed path is stored in CategoryNameFormat, which both the open and save
                ' dialogs use as their starting folder.
                GlobalSettings.CategoryNameFormat = PathHelper.ProcessPath(.FileName)
                FileReader = New System.IO.StreamReader(.FileName)
                Strng = FileReader.ReadToEnd
                FileReader.Close()

                Call _probPlot.ParseFields(FormatTextConverter.MakeCleanArray(Strng))

                _counter19 = 1
                ' Finally returns _counter19 to 0 even if InitializeControls throws.
                Try
                    Call InitializeControls()
                Finally
                    _counter19 = 0
                End Try

                StartBackgroundRedraw()

            End If
        End With
    End Sub

    ''' <summary>
    ''' The suggested file name is a string-table prefix followed by MinimumTrialCount. The count
    ''' grows by one after each confirmed save, so a count of 3 suggests a name ending in 3 and the
    ''' next save suggests 4.
    ''' </summary>
    Private Sub SaveDataFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
        Dim FileWriter As System.IO.StreamWriter

        Dim SaveDialog1 As New SaveFileDialog

        With SaveDialog1
            .Filter = StringTable.ReadString(318964)
            .Title = StringTable.ReadString(319130)
            .FileName = StringTable.ReadString(319201) & CStr(GlobalSettings.MinimumTrialCount)
            .InitialDirectory = GlobalSettings.CategoryNameFormat

            If .ShowDialog() = DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.ProcessPath(.FileName)

                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1

                ' Append is False, so an existing file at the chosen path is overwritten with the
                ' serialized plot.
                FileWriter = New System.IO.StreamWriter(SaveDialog1.FileName, False)
                FileWriter.Write(FormatTextConverter.ArrayToString(_probPlot.Serialize()))
                FileWriter.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' _flagOne False marks the dialog as accepted. The serialized plot is written to
    ''' _inputData.InString before Close so that state is recorded when the form shuts.
    ''' </summary>
    Private Sub ConfirmClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        _flagOne = False
        _inputData.InString = _probPlot.Serialize()
        Close()
    End Sub

    ''' <summary>
    ''' Leaves _inputData.InString untouched, so edits made in the dialog are not written back.
    ''' _flagOne True marks the cancel.
    ''' </summary>
    Private Sub CancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _flagOne = True
        Close()
    End Sub

    Private Sub OpenHelpPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
        ' Both help handlers pass a string-table topic with a second argument of 0.
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(319234), 0)
    End Sub

    Private Sub OpenReference(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
    End Sub

    ''' <summary>
    ''' DirectCast requires sender to be a RenlevoControls.SplitButton. Any other sender throws
    ''' InvalidCastException.
    ''' </summary>
    Private Sub SplitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        PlotRenderer3.ConfigureSplitButton(DirectCast(sender, RenlevoControls.SplitButton))
    End Sub

End Class
End Namespace
