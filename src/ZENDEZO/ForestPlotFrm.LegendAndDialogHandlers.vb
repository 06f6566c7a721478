' Handles the forest plot options form's legend, plot-option and legend combo box events, and its
' File and Help menu commands. Each option change writes the control's choice into the shared
' PlotStructure and then calls StartRedraw. The three option handlers return early until
' _isInitialized2 is set, so control changes made while the form is being set up neither write
' back nor redraw. Reset and template load both rebuild the option panels from PlotStructure with
' _loadingState held at 1. Save writes PlotStructure's serialized form to a file, and OK stores
' the same serialized text in PlotInput.InString before closing.
#Region "Imports"
Imports System.IO
Imports Reporting
Imports RenlevoControls
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Fields "

#End Region

#Region "Form Event Handlers"

    ''' <summary>
    ''' Maps the checked radio button to a pair of legend values: Inside 0 with Position 0 to 11 or
    ''' 13 to 16, or Inside 1 with Position 0 to 5, 7, 10 or 12. Buttons are matched by their Name,
    ''' so each button needs a distinct name. A checked sender that matches no case still triggers a
    ''' redraw, with the legend unchanged.
    ''' </summary>
    Private Sub OnLegendPositionChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' One of several radioButtons changed. Set associated property values.
        If Not _isInitialized2 Then Exit Sub
        Dim RB As RadioButton = DirectCast(sender, RadioButton)
        ' Only the newly checked button writes values and redraws, so a button that loses its
        ' check does nothing here.
        If RB.Checked Then
            Select Case RB.Name
                Case ForestRadioButton13.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 0
                Case ForestRadioButton12.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 1
                Case ForestRadioButton11.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 2
                Case ForestRadioButton10.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 3
                Case ForestRadioButton9.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 4
                Case ForestRadioButton8.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 5
                Case ForestRadioButton4.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 6
                Case ForestRadioButton3.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 7
                Case ForestRadioButton2.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 8
                Case ForestRadioButton7.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 9
                Case ForestRadioButton6.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 10
                Case ForestRadioButton5.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 11
                Case RadioButton04.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 13
                Case RadioButton03.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 14
                Case RadioButton02.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 15
                Case RadioButton01.Name
                    PlotStructure.Legend.Inside = 0
                    PlotStructure.Legend.Position = 16
                Case ForestRadioButton1.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 0
                Case ForestRadioButton21.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 1
                Case ForestRadioButton20.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 2
                Case ForestRadioButton16.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 3
                Case ForestRadioButton15.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 4
                Case ForestRadioButton14.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 5
                Case ForestRadioButton19.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 7
                Case ForestRadioButton18.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 12
                Case ForestRadioButton17.Name
                    PlotStructure.Legend.Inside = 1
                    PlotStructure.Legend.Position = 10
            End Select

            ' The redraw sits inside the Checked branch, so it runs once per selected button.
            StartRedraw()
        End If
    End Sub

    ''' <summary>
    ''' Two kinds of radio buttons arrive here. The auto example button acts whether it is checked
    ''' or cleared, while every other button acts only when it becomes checked.
    ''' </summary>
    Private Sub PlotOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' One of several radioButtons changed. Set associated property values.
        If Not _isInitialized2 Then Exit Sub
        Dim RB As RadioButton = DirectCast(sender, RadioButton)
        ' The auto example button is identified by the name returned from GetAutoExampleRadio.
        ' Checking it sets DataLimits.Custom to 0 and disables the footer panel. Clearing it sets
        ' Custom to 1 and enables that panel. In both cases _exGroupsChanged is set to 1 and the
        ' plot is redrawn.
        If RB.Name = GetAutoExampleRadio().Name Then
            If GetAutoExampleRadio().Checked Then
                PlotStructure.DataLimits.Custom = 0
                _exGroupsChanged = 1
                GetFooterPanel().Enabled = False
            Else
                PlotStructure.DataLimits.Custom = 1
                _exGroupsChanged = 1
                GetFooterPanel().Enabled = True
            End If
            StartRedraw()
        Else
            ' For the remaining buttons, a checked sender whose Name matches no case still reaches
            ' StartRedraw.
            If RB.Checked Then
                Select Case RB.Name
                    Case LinearRadioButton2.Name
                        PlotStructure.PlotData.Orientation = 1
                        ' SetForestPlotLabelLayout runs right after each orientation change, so
                        ' PlotStructure's label layout is recomputed for the new orientation
                        ' before the redraw.
                        ForestPlotRenderer.SetForestPlotLabelLayout(PlotStructure)
                    Case LogRadioButton2.Name
                        PlotStructure.PlotData.Orientation = 0
                        ForestPlotRenderer.SetForestPlotLabelLayout(PlotStructure)
                    Case RadioButton2.Name
                        PlotStructure.BarExtendLine.Active = 0
                    Case RadioButton1.Name
                        PlotStructure.BarExtendLine.Active = 1
                    Case LogRadioButton.Name
                        PlotStructure.BarS.BarOrDot = Enums._BarOrDot.Bar
                        ' After switching between bar and dot, ApplyBarOrDotVisibility and
                        ' RefreshCaptions update the form for the new style, and only then does
                        ' the plot redraw.
                        ApplyBarOrDotVisibility()
                        RefreshCaptions()
                    Case LinearRadioButton.Name
                        PlotStructure.BarS.BarOrDot = Enums._BarOrDot.Dot
                        ApplyBarOrDotVisibility()
                        RefreshCaptions()
                End Select

                StartRedraw()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the sender combo box's SelectedIndex into the matching PlotStructure field, so each
    ''' field holds a zero-based list position. The order of each combo box's items must therefore
    ''' stay in step with the values that field expects. Unlike the radio handlers, this redraws
    ''' after every call, even when no case matches.
    ''' </summary>
    Private Sub OnLegendSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isInitialized2 Then Exit Sub
        Dim cB As ComboBox = DirectCast(sender, System.Windows.Forms.ComboBox)

        Select Case cB.Name
            Case ComboBox023.Name
                PlotStructure.Legend.VLabColorSource = ComboBox023.SelectedIndex

            Case ComboBox022.Name
                PlotStructure.Legend.VLabWidthSource = ComboBox022.SelectedIndex
                ' A width source of 0 disables panel 092; any other index enables it.
                If PlotStructure.Legend.VLabWidthSource = 0 Then
                    GetPanel092().Enabled = False
                Else
                    GetPanel092().Enabled = True
                End If

            Case GetComboBox01().Name
                PlotStructure.Legend.SLabColorSource = GetComboBox01().SelectedIndex

            Case SelectorComboBox.Name
                PlotStructure.Legend.ActiveOnlyIfMultiGroups = SelectorComboBox.SelectedIndex

            Case ComboBox48.Name
                PlotStructure.Legend.EntryDirection = ComboBox48.SelectedIndex

            Case ComboBox45.Name
                PlotStructure.Legend.NumColumns = ComboBox45.SelectedIndex

            Case ColorSourceCombo.Name
                PlotStructure.Legend.TLabColorSource = ColorSourceCombo.SelectedIndex

            Case WidthSourceCombo.Name
                PlotStructure.Legend.TLabWidthSource = WidthSourceCombo.SelectedIndex
                ' Same rule as the V label width: index 0 disables the layout panel, any other
                ' index enables it.
                If PlotStructure.Legend.TLabWidthSource = 0 Then
                    GetLayoutPanel().Enabled = False
                Else
                    GetLayoutPanel().Enabled = True
                End If

            Case GetComboBox012().Name
                PlotStructure.Legend.GLabColorSource = GetComboBox012().SelectedIndex

            Case ComboBox22.Name
                PlotStructure.Legend.GLabUseActualSymSize = ComboBox22.SelectedIndex

            Case GetComboBox24().Name
                PlotStructure.Legend.GLabSymDisplayType = GetComboBox24().SelectedIndex

            Case ComboBox38.Name
                PlotStructure.Legend.SLabUseActualSymSize = ComboBox38.SelectedIndex

            Case ComboBox36.Name
                PlotStructure.Legend.SLabDisplayAsSquares = ComboBox36.SelectedIndex

            Case ComboBox20.Name
                PlotStructure.Legend.VertSpacingType = ComboBox20.SelectedIndex

            Case WeightComboBox.Name
                ' This combo box writes to PlotStructure.DataLabelPosition rather than to a Legend
                ' field.
                PlotStructure.DataLabelPosition = WeightComboBox.SelectedIndex

            Case ComboBoxSlot2.Name
                ' Axis 1 always copies axis 0's log base, so the two axes never hold different
                ' bases.
                PlotStructure.Axis(0).LogBaseId = ComboBoxSlot2.SelectedIndex
                PlotStructure.Axis(1).LogBaseId = PlotStructure.Axis(0).LogBaseId

            Case ComboBoxSlot3.Name
                ' The log format is shared the same way, with axis 1 copied from axis 0.
                PlotStructure.Axis(0).LogFormat = ComboBoxSlot3.SelectedIndex
                PlotStructure.Axis(1).LogFormat = PlotStructure.Axis(0).LogFormat

            Case GetComboBoxSlot1().Name
                ' This combo box stores nothing here; the work goes to SetAxisScale with argument
                ' 1, and the redraw below follows.
                SetAxisScale(1)
        End Select

        StartRedraw()
    End Sub

    ''' <summary>
    ''' Resets every option. PlotStructure.Initialize rebuilds the settings for FormKind, axis
    ''' labels are applied from PlotInput.SPL.Labels, and the option panels are refilled from the
    ''' new values before the redraw.
    ''' </summary>
    Private Sub RedrawPlot(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileNew.Click
        ' DoEvents processes pending window messages before the wait cursor is shown.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        PlotStructure.Initialize(FormKind)
        ' The labels are applied after Initialize, so the axes end up carrying the labels from
        ' PlotInput.SPL.Labels rather than whatever Initialize left.
        AxisHelper.ApplyAxisLabels(PlotStructure.Axis, PlotInput.SPL.Labels)

        ' _loadingState is 1 only for the duration of InitializeOptionPanels, marking that the
        ' controls are being set from PlotStructure.
        _loadingState = 1
        InitializeOptionPanels()
        _loadingState = 0

        Cursor.Current = Cursors.Default

        StartRedraw()
    End Sub

    ''' <summary>
    ''' Loads a saved template. The chosen file is read whole as one string, converted to an XML
    ''' node, deserialized into PlotStructure for FormKind, then the panels are refreshed and the
    ''' plot redrawn. A cancelled dialog changes nothing.
    ''' </summary>
    Private Sub OpenDataFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileLoad.Click
        Dim openFileDialog1 As New OpenFileDialog()

        With openFileDialog1
            .Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
            .Title = "Load a Report Template"
            ' GlobalSettings.CategoryNameFormat is the remembered starting folder for both the
            ' load and the save dialogs.
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' PathHelper.ShortFileName of the chosen file is stored back here, becoming the
                ' InitialDirectory for the next dialog.
                GlobalSettings.CategoryNameFormat = PathHelper.ShortFileName(.FileName)
                Dim stream As New System.IO.StreamReader(.FileName)
                Dim XMLString As String = stream.ReadToEnd()
                stream.Close()

                PlotStructure.Deserialize(FormKind, FormatTextConverter.XMLStringtoXmlNode(XMLString))

                _loadingState = 1
                ' Try/Finally returns _loadingState to 0 even if InitializeOptionPanels throws.
                Try
                    InitializeOptionPanels()
                Finally
                    _loadingState = 0
                End Try

                StartRedraw()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves PlotStructure.Serialize, wrapped by WrapInXmlRoot, to the chosen file; append is
    ''' False, so an existing file is overwritten. The suggested name is a string table prefix
    ''' followed by GlobalSettings.MinimumTrialCount, which rises after each confirmed save. With a
    ''' count of 3, the suggestion ends in 3 and the next one in 4. Cancelling leaves both the count
    ''' and the folder unchanged.
    ''' </summary>
    Private Sub SaveDataFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileSave.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        With SaveFileDialog1
            .Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
            .Title = "Save a Report Template"
            .FileName = StringTable.ReadString(182187) + CStr(GlobalSettings.MinimumTrialCount)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.ShortFileName(.FileName)
                GlobalSettings.MinimumTrialCount += 1
                Dim writer As New System.IO.StreamWriter(SaveFileDialog1.FileName, False)
                writer.Write(FormatTextConverter.WrapInXmlRoot(PlotStructure.Serialize()))
                writer.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Both the OK button and the OK menu item clear _isDirty, store the serialized PlotStructure
    ''' in PlotInput.InString, and then close the form.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click, menuFileOk.Click
        _isDirty = False
        PlotInput.InString = PlotStructure.Serialize()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes without writing PlotInput.InString and sets _isDirty to True, the opposite of
    ''' the OK path.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileCancel.Click
        _isDirty = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each help command reads a topic string from StringTable by numeric id and passes it to
    ''' HelpLauncher.OpenHelpTopic with 0 as the second argument.
    ''' </summary>
    Private Sub OpenHelpTopic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpPlot.Click
        Dim topic As String = StringTable.ReadString(182224)
        HelpLauncher.OpenHelpTopic(topic, 0)
    End Sub

    Private Sub OpenHelpIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menuHelpCommonComponents.Click
        Dim topic As String = StringTable.ReadString(55222)
        HelpLauncher.OpenHelpTopic(topic, 0)
    End Sub

    Private Sub SplitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim spBut As SplitButton = DirectCast(sender, SplitButton)
        Dim s As String = spBut.Name
    End Sub

    ''' <summary>
    ''' A change in a split button's selected index triggers a redraw, and there is no
    ''' _isInitialized2 check here.
    ''' </summary>
    Private Sub SplitButtonIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim spBut As SplitButton = DirectCast(sender, SplitButton)
        Dim iButtonClicked As Integer = spBut.SelectedIndex + 1
        Dim s As String = spBut.Name
        StartRedraw()
    End Sub

    ''' <summary>
    ''' A change in a split button's name also triggers a redraw.
    ''' </summary>
    Private Sub SplitButtonNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim spBut As SplitButton = DirectCast(sender, SplitButton)
        Dim s As String = spBut.Name
        StartRedraw()
    End Sub

    ''' <summary>
    ''' Setup of each split button that raises this event is handed to
    ''' PlotRenderer3.ConfigureSplitButton.
    ''' </summary>
    Private Sub SplitButtonInit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim spBut As SplitButton = DirectCast(sender, SplitButton)
        PlotRenderer3.ConfigureSplitButton(spBut)
    End Sub


#End Region

End Class
End Namespace
