' Event handlers for a rose plot settings form. Radio buttons and combo boxes write the chosen
' option into _rosePlot, and the menu items and buttons reset, load, save, accept or cancel. Each
' settings handler returns at once while _handlersActive is False. Otherwise it updates _rosePlot
' and then calls StartPlotWorker to redraw. Reset and load hold _counterP at 1 while
' InitializeControls refills the controls from _rosePlot. Load passes file text through UnblankINF
' before Parse, and save passes Serialize output through BlankINF, so a saved file can be loaded
' back.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits Form

    Private Sub OnLegendPositionChanged(ByVal Obj As Object, ByVal e As EventArgs)

        Dim Name As String

        ' When _handlersActive is False the handler returns without changing _rosePlot or starting
        ' a redraw.
        If _handlersActive = False Then Exit Sub

        With CType(Obj, RadioButton)
            ' A radio button that has just lost its check is ignored, so only the newly checked
            ' button sets the legend and starts one redraw.
            If .Checked = False Then Exit Sub
            Name = .Name
        End With

        ' Inside 0 uses positions 0 to 11 and 13 to 16. Inside 1 uses positions 0 to 5, 7, 10 and
        ' 12. For example, checking NinthRadioButton gives Inside 0 and Position 4. A name that
        ' matches no branch leaves the legend unchanged, but the redraw below still runs.
        With _rosePlot
            If Name = ThirteenthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 0
            ElseIf Name = TwelfthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 1
            ElseIf Name = EleventhRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 2
            ElseIf Name = TenthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 3
            ElseIf Name = NinthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 4
            ElseIf Name = EighthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 5
            ElseIf Name = FourthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 6
            ElseIf Name = ThirdRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 7
            ElseIf Name = SecondRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 8
            ElseIf Name = SeventhRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 9
            ElseIf Name = SixthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 10
            ElseIf Name = FifthRadioButton.Name Then
                .Legend.Inside = 0
                .Legend.Position = 11
            ElseIf Name = RadioButton06.Name Then
                .Legend.Inside = 0
                .Legend.Position = 13
            ElseIf Name = RadioButton04.Name Then
                .Legend.Inside = 0
                .Legend.Position = 14
            ElseIf Name = RadioButton02.Name Then
                .Legend.Inside = 0
                .Legend.Position = 15
            ElseIf Name = RadioButton01.Name Then
                .Legend.Inside = 0
                .Legend.Position = 16
            ElseIf Name = FirstRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 0
            ElseIf Name = TwentyFirstRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 1
            ElseIf Name = TwentiethRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 2
            ElseIf Name = SixteenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 3
            ElseIf Name = FifteenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 4
            ElseIf Name = FourteenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 5
            ElseIf Name = NineteenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 7
            ElseIf Name = EighteenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 12
            ElseIf Name = SeventeenthRadioButton.Name Then
                .Legend.Inside = 1
                .Legend.Position = 10
            End If

        End With
        StartPlotWorker()

    End Sub

    ''' <summary>
    ''' The Auto radio button sets Extents.Custom to 0 and disables ToolPanel. Any other state sets
    ''' Custom to 1 and enables it. Both branches set _axisRangeChanged to 1 before the redraw.
    ''' </summary>
    Private Sub HandleExCustomChecked(ByVal Obj As Object, ByVal e As EventArgs)
        If _handlersActive = False Then Exit Sub

        If radioExampleAuto.Checked = True Then
            With _rosePlot
                .Extents.Custom = 0
            End With
            _axisRangeChanged = 1
            ToolPanel.Enabled = False
        Else
            With _rosePlot
                .Extents.Custom = 1
            End With
            _axisRangeChanged = 1
            ToolPanel.Enabled = True
        End If

        StartPlotWorker()

    End Sub

    ''' <summary>
    ''' Each combo box's SelectedIndex is stored directly as the setting value, so the order of
    ''' items in each combo must match the numeric codes the plot uses. The dispatch also covers
    ''' plot-wide properties such as DataType and Direction, not only legend settings.
    ''' </summary>
    Private Sub OnLegendSettingChanged(ByVal Obj As Object, ByVal e As EventArgs)

        Dim Name As String
        Dim Group As Integer

        If _handlersActive = False Then Exit Sub

        With CType(Obj, ComboBox)
            Name = .Name

            If Name = PlotTypeCombo.Name Then
                _rosePlot.Legend.VLabColorSource = PlotTypeCombo.SelectedIndex
            ElseIf Name = ComboBoxNC4().Name Then
                _rosePlot.Legend.VLabWidthSource = ComboBoxNC4().SelectedIndex

                ' A width source of 0 disables PanelNC13, and any other index enables it.
                If _rosePlot.Legend.VLabWidthSource = 0 Then
                    PanelNC13().Enabled = False
                Else
                    PanelNC13().Enabled = True
                End If

            ElseIf Name = ComboBoxNC3().Name Then
                _rosePlot.Legend.SLabColorSource = ComboBoxNC3().SelectedIndex
            ElseIf Name = FontComboBox.Name Then
                _rosePlot.Legend.ActiveOnlyIfMultiGroups = FontComboBox.SelectedIndex
            ElseIf Name = GetComboBox8().Name Then
                ' The group comes from the item selected in CheckedListBox1, offset by one into
                ' _groupIds. For example, selected index 2 reads _groupIds(3), and that id picks
                ' the TextLabels entry that is changed.
                Group = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
                _rosePlot.Legend.TextLabels(Group).ShowSymbols = GetComboBox8().SelectedIndex
            ElseIf Name = GetComboBox9().Name Then
                Group = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
                _rosePlot.Legend.TextLabels(Group).LabelOrder = GetComboBox9().SelectedIndex
            ElseIf Name = ComboBox80.Name Then
                _rosePlot.Legend.EntryDirection = ComboBox80.SelectedIndex
            ElseIf Name = ComboBox74.Name Then
                _rosePlot.Legend.NumColumns = ComboBox74.SelectedIndex
            ElseIf Name = ComboBoxSlot26.Name Then
                _rosePlot.Legend.TLabColorSource = ComboBoxSlot26.SelectedIndex
            ElseIf Name = ComboBoxSlot22.Name Then
                _rosePlot.Legend.TLabWidthSource = ComboBoxSlot22.SelectedIndex

                ' A width source of 0 disables the slot 16 panel, and any other index enables it.
                If _rosePlot.Legend.TLabWidthSource = 0 Then
                    GetPanelSlot16().Enabled = False
                Else
                    GetPanelSlot16().Enabled = True
                End If

            ElseIf Name = ComboBox01.Name Then
                _rosePlot.Legend.GLabColorSource = ComboBox01.SelectedIndex
            ElseIf Name = ComboBox54.Name Then
                _rosePlot.Legend.GLabUseActualSymSize = ComboBox54.SelectedIndex
            ElseIf Name = ComboBox58.Name Then
                _rosePlot.Legend.GLabSymDisplayType = ComboBox58.SelectedIndex
            ElseIf Name = ComboBoxNC1().Name Then
                _rosePlot.Legend.SLabUseActualSymSize = ComboBoxNC1().SelectedIndex
            ElseIf Name = ComboBoxNC2().Name Then
                _rosePlot.Legend.SLabDisplayAsSquares = ComboBoxNC2().SelectedIndex
            ElseIf Name = ComboBox50.Name Then
                _rosePlot.Legend.VertSpacingType = ComboBox50.SelectedIndex
            ElseIf Name = RingComboBox.Name Then
                _rosePlot.DataType = RingComboBox.SelectedIndex
            ElseIf Name = ComboBox53.Name Then
                _rosePlot.MagnitudeType = ComboBox53.SelectedIndex
            ElseIf Name = ColorComboBox.Name Then
                _rosePlot.Direction = ColorComboBox.SelectedIndex
            ElseIf Name = SectorComboBox.Name Then
                _rosePlot.InteriorObjects = SectorComboBox.SelectedIndex
            ElseIf Name = AngleComboBox.Name Then
                _rosePlot.GroupDisplay = AngleComboBox.SelectedIndex
            ElseIf Name = ComboBox29.Name Then
                _rosePlot.LegendSymbolColorFrom = ComboBox29.SelectedIndex

            End If

            ' The redraw runs for every combo box that raises this event, even one that matches no
            ' branch.
            StartPlotWorker()

        End With

    End Sub

    Private Sub HandleRefreshClick(ByVal Obj As Object, ByVal e As EventArgs) Handles Menu_File_New.Click

        ' Pending window messages are processed before the wait cursor is shown and the settings
        ' are rebuilt.
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor

        ' The axis labels are applied after the defaults, so the labels from Input.SPL.Labels are
        ' the final values.
        _rosePlot.ApplyDefaults()

        AxisHelper.ApplyAxisLabels(_rosePlot.Axis, Input.SPL.Labels)

        ' _counterP is 1 only while InitializeControls repopulates the controls, and it returns to
        ' 0 before the redraw.
        _counterP = 1

        InitializeControls()

        _counterP = 0

        Cursor.Current = Cursors.Default

        StartPlotWorker()

    End Sub

    Private Sub HandleOpenFileClick(ByVal Obj As Object, ByVal e As EventArgs) Handles Menu_File_Load.Click

        Dim Buffer As String
        Dim Dialog As New OpenFileDialog

        With Dialog
            ' The open and save dialogs read the same filter from the string table.
            .Filter = StringTable.ReadString(336742)
            .Title = "Open an Input File"
            ' GlobalSettings.CategoryNameFormat holds the folder that both dialogs start in, and
            ' it is updated after a confirmed choice.
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            ' Display the dialog
            If .ShowDialog = DialogResult.OK Then

                ' The next open or save dialog starts in the folder of the file just chosen.
                GlobalSettings.CategoryNameFormat = PathHelper.GetFolder(.FileName)

                Dim reader As New StreamReader(Dialog.FileName)
                Buffer = reader.ReadToEnd
                reader.Close()
                ' UnblankINF reverses the BlankINF step applied on save, so a file written by the
                ' save handler parses back into the same settings.
                _rosePlot.Parse(FormatTextConverter.UnblankINF(Buffer))
                _counterP = 1
                ' The Finally block returns _counterP to 0 even if InitializeControls throws.
                Try
                    InitializeControls()
                Finally
                    _counterP = 0
                End Try
                StartPlotWorker()

            End If
        End With

    End Sub

    Private Sub HandleSaveFileClick(ByVal Obj As Object, ByVal e As EventArgs) Handles Menu_File_Save.Click

        Dim Dialog As New SaveFileDialog
        Dim Writer As StreamWriter

        With Dialog
            .Filter = StringTable.ReadString(336742)
            .Title = "Save an File"
            ' The suggested name joins "RosePlot" with MinimumTrialCount. For example, a count of
            ' 3 suggests "RosePlot3".
            .FileName = "RosePlot" & CStr(GlobalSettings.MinimumTrialCount)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            ' Display the dialog
            If .ShowDialog = DialogResult.OK Then

                GlobalSettings.CategoryNameFormat = PathHelper.GetFolder(.FileName)

                ' The counter grows only after the user confirms a save, so the next suggestion
                ' would be "RosePlot4".
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
                ' The False argument overwrites any existing file instead of appending to it.
                Writer = New StreamWriter(Dialog.FileName, False)
                Writer.Write(FormatTextConverter.BlankINF(_rosePlot.Serialize()))
                Writer.Close()
            End If
        End With
    End Sub

    Private Sub HandleOkClick(ByVal Obj As Object, ByVal e As EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click

        ' Clearing RosePlotFlag and storing the serialized settings in Input.InString hands the
        ' accepted settings out of the form. Cancel sets the flag to True and leaves
        ' Input.InString unchanged.
        RosePlotFlag = False
        Input.InString = _rosePlot.Serialize()
        Me.Close()

    End Sub

    Private Sub HandleCancelClick(ByVal Obj As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        RosePlotFlag = True
        Me.Close()
    End Sub

    Private Sub HandleHelpClick(sender As Object, e As EventArgs) Handles Menu_Help_Plot.Click

        Const ctlName As String = "Rose Plot"
        ' Each help item opens a topic by its fixed name, here "Rose Plot", with 0 as the second
        ' argument.
        HelpLauncher.OpenHelpTopic(ctlName, 0)

    End Sub

    Private Sub HandleHelpLinkClick(sender As Object, e As EventArgs) Handles Menu_Help_CommonComponents.Click

        Const ctlName As String = "Rose Plot-1"
        ' This menu item opens the "Rose Plot-1" topic in the same way.
        HelpLauncher.OpenHelpTopic(ctlName, 0)

    End Sub

    Private Sub HandleSplitButtonClick(sender As Object, e As EventArgs)

        ' The sender is converted to SplitButton without a check, so a sender of any other type
        ' makes this assignment throw.
        Dim Pop As RenlevoControls.SplitButton = sender

        PlotRenderer3.ConfigureSplitButton(Pop)

    End Sub

End Class
End Namespace
