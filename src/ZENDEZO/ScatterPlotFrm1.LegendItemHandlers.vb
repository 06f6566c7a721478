' Event handlers for a scatter plot settings form. Each list-box handler turns the selected row
' into a 1-based index into one of the plot's arrays: legend groups, lines, comments, text labels,
' value labels, symbol labels or extra symbols. Some handlers write the row's checked state back
' as a 0/1 flag, and each copies that item's stored settings into the form's controls. Several
' handlers end by calling StartBackgroundRedraw. DoRender then draws on BackgroundWorker1 from
' copies of the plot and input, and OnRenderCompleted loads the resulting image file and can start
' the next redraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row positions are 0-based and GroupOrder is 1-based, so selecting the top row (index 0)
    ''' reads GroupOrder(1) to get the group number. The row's check state is stored into that
    ''' group's Show flag, so ticking or unticking a row changes the model as well as Panel51.
    ''' </summary>
    Private Sub HandleGroupItemChanged(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer
        Dim bShow As Boolean

        'Find which group is in this listbox position
        theNo = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)

        bShow = GroupVariableListBox.GetItemChecked(GroupVariableListBox.SelectedIndex)
        With _scatterPlot.Legend.GroupLabels(theNo)

            If bShow = False Then
                .Show = 0       'Don't display it
                Panel51.Enabled = False
            Else
                .Show = 1       'Do display it
                Panel51.Enabled = True
            End If
            ' Every stored setting is an integer flag; 0 clears the checkbox and any nonzero value
            ' ticks it.
            If .CustomFont = 0 Then
                CheckBox24.Checked = False
            Else
                CheckBox24.Checked = True
            End If
            If .CustomLabel = 0 Then
                CheckA.Checked = False
            Else
                CheckA.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBox32.Checked = False
            Else
                CheckBox32.Checked = True
            End If
            If .CustomTitle = 0 Then
                ShowAxesCheckBox.Checked = False
            Else
                ShowAxesCheckBox.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBox14.Checked = False
            Else
                CheckBox14.Checked = True
            End If
            If .NewColumn = 0 Then
                ShowGridCheckBox.Checked = False
            Else
                ShowGridCheckBox.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                ShowPointLabelsCheckBox.Checked = False
            Else
                ShowPointLabelsCheckBox.Checked = True
            End If
            TextBoxJ.Text = .TxT.Text
            TitleTextBox.Text = .Title.Text
            ' NumericUpDown.Value is Decimal, hence CDec; a value outside the control's
            ' Minimum..Maximum range makes the assignment throw.
            UDGLabSize.Value = CDec(.SymbolSize)
            MarkerSizeSpinBox.Value = CDec(.VerticalSpace)
        End With

    End Sub

    ''' <summary>
    ''' The list index is used as is for the check state, then shifted by one for the 1-based Line
    ''' array, so row index 2 edits Line(3).
    ''' </summary>
    Private Sub HandleLineItemChanged(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer
        Dim bShow As Boolean

        theNo = SelectedSeriesListBox.SelectedIndex
        bShow = SelectedSeriesListBox.GetItemChecked(theNo)
        With _scatterPlot.Line(theNo + 1)
            If bShow = False Then
                .Active = 0
                PanelC.Enabled = False
            Else
                .Active = 1
                PanelC.Enabled = True
            End If
            TextBoxD.Text = .X12
            TextBoxB.Text = .X22
            TextBoxC.Text = .Y12
            TextBoxA.Text = .Y22
            ' Draws a preview of this line's style settings into SplitA so it matches the selected
            ' row.
            PlotRenderer3.DrawLinePreview(0, SplitA, .Line)
        End With

    End Sub

    ''' <summary>
    ''' Unlike the group and line handlers, this one only reads Active and never writes the check
    ''' state back.
    ''' </summary>
    Private Sub HandleCommentSelected(ByVal d As Object, ByVal e As System.EventArgs)

        ' A SelectedIndex of -1 means nothing is selected, and the handler then leaves the
        ' controls as they are.
        If ColorListBox.SelectedIndex > -1 Then

            With _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1)

                If .Active = 0 Then
                    PanelE2.Enabled = False
                Else
                    PanelE2.Enabled = True
                End If

                TextBoxE.Text = .Text

                ' Location, rotation and shift are stored per layout type, so the controls show
                ' the values for the comment's current LayType only.
                TextBoxG.Text = .LocationV(.LayType)
                TextBoxF.Text = .LocationH(.LayType)
                SpinB.Value = CDec(.Rotation(.LayType))
                SpinC.Value = CDec(.ShiftV(.LayType))
                SpinD.Value = CDec(.ShiftH(.LayType))
                Call StartBackgroundRedraw()
            End With
        End If
    End Sub

    ''' <summary>
    ''' _groupIndexes maps the 1-based row position to a text-label number; that number indexes
    ''' TextLabels directly and the 0-based Label array as theNo - 1. For example, theNo = 3 fills
    ''' ComboBox37 from "&amp;S variable".
    ''' </summary>
    Private Sub RefreshLegendControls(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer
        Dim bShow As Boolean
        ' Seventeen entries are assigned below, so LabelCount must be at least 17 or the later
        ' assignments go out of range.
        Dim Label(LabelCount - 1) As String
        Label(0) = "&X variable"
        Label(1) = "&L variable"
        Label(2) = "&S variable"
        Label(3) = "&H variable"
        Label(4) = "&V variable"
        Label(5) = "P&anel variable"
        Label(6) = "R&ow variable"
        Label(7) = "&Column variable"
        Label(8) = "&B variable"
        Label(9) = "&A variable"
        Label(10) = "&1 variable"
        Label(11) = "&2 variable"
        Label(12) = "&3 variable"
        Label(13) = "&X2 variable"
        Label(14) = "X&3 variable"
        Label(15) = "X&4 variable"
        Label(16) = "X&5 variable"

        theNo = _groupIndexes(VariableListBox.SelectedIndex + 1)
        bShow = VariableListBox.GetItemChecked(VariableListBox.SelectedIndex)
        ' A mapped number of 0 or less has no label, so the handler exits before Label(theNo - 1)
        ' or TextLabels(theNo) could be indexed out of range.
        If theNo <= 0 Then Exit Sub
        ChartHelpers.FillComboFromDelimited(ComboBox37, Label(theNo - 1))
        With _scatterPlot.Legend.TextLabels(theNo)
            If bShow = False Then
                .Show = 0       'Don't display it
                Panel50.Enabled = False
                SubtitlePanel.Enabled = False
            Else
                .Show = 1       'Do display it
                ' Label 2 keeps both panels enabled whenever it is shown; every other label
                ' enables them only while CombineGroups is 0.
                If theNo <> 2 Then
                    Panel50.Enabled = (_scatterPlot.CombineGroups = 0)      'All of these buttosn must be disabled if the data is in a single line file
                    SubtitlePanel.Enabled = (_scatterPlot.CombineGroups = 0)
                Else
                    Panel50.Enabled = True
                    SubtitlePanel.Enabled = True
                End If
            End If

            If .ShowByGroups = 0 Then
                CheckBoxNC96.Checked = False
            Else
                CheckBoxNC96.Checked = True
            End If

            If .CustomFont = 0 Then
                CheckBox143.Checked = False
            Else
                CheckBox143.Checked = True
            End If

            If .CustomLayout = 0 Then
                CheckBox132.Checked = False
            Else
                CheckBox132.Checked = True
            End If

            If .CustomTitle = 0 Then
                ShowMeanCheckBox.Checked = False
            Else
                ShowMeanCheckBox.Checked = True
            End If

            If .CustomWidth = 0 Then
                CheckBox322.Checked = False
            Else
                CheckBox322.Checked = True
            End If

            If .CustomLength = 0 Then
                CheckBox31.Checked = False
            Else
                CheckBox31.Checked = True
            End If

            ' ShowSymbols and LabelOrder are used directly as list positions, so they must be -1
            ' or a valid item index in ComboBox6 and ComboBox7.
            ComboBox6.SelectedIndex = .ShowSymbols
            ComboBox7.SelectedIndex = .LabelOrder
            TextBox12.Text = .CombiningText

            If .NewColumn = 0 Then
                LogScaleCheckBox.Checked = False
            Else
                LogScaleCheckBox.Checked = True
            End If

            If .ShowVertSpace = 0 Then
                ConfidenceCheckBox.Checked = False
            Else
                ConfidenceCheckBox.Checked = True
            End If
            XLabelTextBox.Text = .Title.Text
            ' This is set after the fill above, so the stored text replaces whatever text the fill
            ' left in the combo box.
            ComboBox37.Text = .TxT.Text

            SpinBox27.Value = CDec(.Width)
            SpinBox30.Value = CDec(.Length)
            DecimalPlacesSpinBox.Value = CDec(.VerticalSpace)
            ' Starts a redraw so the preview reflects the label just selected.
            Call StartBackgroundRedraw()
        End With

    End Sub

    ''' <summary>
    ''' Unlike the symbol-label handler, the check state read here is not written back; the panel
    ''' follows the label's stored Show flag.
    ''' </summary>
    Private Sub HandleVLabelChanged(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer
        Dim bShow As Boolean


        'Find which group is in this listbox position
        theNo = YVariableListBox.SelectedIndex
        bShow = YVariableListBox.GetItemChecked(theNo)
        ' The row position is remapped through the 1-based _vLabIndexes; for example, row 0 reads
        ' _vLabIndexes(1).
        theNo = _vLabIndexes(theNo + 1)
        ' Both bounds are checked because the mapped number may be 0 or exceed NumVLab, and either
        ' would index ValueLabels2 out of range.
        If theNo <= _scatterPlot.Legend.NumVLab And theNo > 0 Then
            With _scatterPlot.Legend.ValueLabels2(theNo)
                If .Show = 0 Then

                    PanelNC20.Enabled = False

                Else

                    PanelNC20.Enabled = True

                End If
                If .CustomFont = 0 Then
                    CheckBoxNC46.Checked = False
                Else
                    CheckBoxNC46.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxNC44.Checked = False
                Else
                    CheckBoxNC44.Checked = True
                End If
                If .CustomTitle = 0 Then
                    ShowCorrelationCheckBox.Checked = False
                Else
                    ShowCorrelationCheckBox.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBoxNC42.Checked = False
                Else
                    CheckBoxNC42.Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBoxNC40.Checked = False
                Else
                    CheckBoxNC40.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBox2.Checked = False
                Else
                    CheckBox2.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    ShowRegressionCheckBox.Checked = False
                Else
                    ShowRegressionCheckBox.Checked = True
                End If
                TextBoxNC92.Text = .TxT.Text
                YLabelTextBox.Text = .Title.Text
                SpinBoxNC28.Value = CDec(.Width)
                SpinBoxNC24.Value = CDec(.Length)
                ConfidenceLevelSpinBox.Value = CDec(.VerticalSpace)
            End With
        End If
    End Sub

    Private Sub HandleSLabelChanged(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer
        Dim bShow As Boolean


        'Find which group is in this listbox position
        theNo = XVariableListBox.SelectedIndex
        bShow = XVariableListBox.GetItemChecked(theNo)
        ' This follows the same remapping as the value-label handler, through _sLabIndexes, and
        ' accepts only 1 through NumSLab.
        theNo = _sLabIndexes(theNo + 1)
        If theNo <= _scatterPlot.Legend.NumSLab And theNo > 0 Then
            With _scatterPlot.Legend.SymbolLabels(theNo)
                ' The row's check state becomes the symbol label's Show flag and enables or
                ' disables PanelNC70 to match.
                If bShow = False Then
                    .Show = 0
                    PanelNC70.Enabled = False
                Else
                    .Show = 1
                    PanelNC70.Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxNC84.Checked = False
                Else
                    CheckBoxNC84.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxNC82.Checked = False
                Else
                    CheckBoxNC82.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox1.Checked = False
                Else
                    CheckBox1.Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBox52.Checked = False
                Else
                    CheckBox52.Checked = True
                End If
                TextBoxNC94.Text = .TxT.Text
                TextBox1.Text = .Title.Text
                If .SymbolSize > 0 Then
                    SpinBox11.Value = CDec(.SymbolSize)
                Else 'If we have a size of 0 up-down throws an error
                    ' The replacement size of 100 is written into the model, not just the control,
                    ' so it stays after this handler returns.
                    .SymbolSize = 100
                    SpinBox11.Value = CDec(.SymbolSize)
                End If

                If .NewColumn = 0 Then
                    CheckBox34.Checked = False
                Else
                    CheckBox34.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    AutoScaleCheckBox.Checked = False
                Else
                    AutoScaleCheckBox.Checked = True
                End If
                XMinSpinBox2.Value = CDec(.VerticalSpace)
                ' Legend groups are expanded only while _boolFieldD is False.
                If _boolFieldD = False Then Call ExpandLegendGroups()
            End With
        End If

    End Sub

    Private Sub HandleSymbolRefChanged(ByVal d As Object, ByVal e As System.EventArgs)

        Dim theNo As Integer

        ' There is no check for SelectedIndex = -1 here, and the +1 maps the row to the 1-based
        ' Ref array.
        theNo = AvailableSeriesListBox.SelectedIndex + 1
        With _scatterPlot.ExtraSymbols.Ref(theNo)
            If .Active = 0 Then
                PanelF.Enabled = False
            Else
                PanelF.Enabled = True
            End If
            TextBoxI.Text = .LocationX
            TextBoxH.Text = .LocationY
            ' Draws the symbol of the group this reference belongs to into SplitB's image.
            PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(theNo), SplitB.Image)
        End With

    End Sub

    ''' <summary>
    ''' This runs on the worker thread. e.Argument is expected to hold the plot at position 0 and
    ''' the input at position 1. Both are cloned, so drawing works on snapshots while the UI thread
    ''' may keep editing _scatterPlot. The worker itself is passed on to DrawScatterPlot.
    ''' </summary>
    Private Sub DoRender(ByVal d As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim theInput As LegendStructures.ScatterPlotInType
        Dim thePlot As LegendStructures.ScatterPlotType

        thePlot = CType(CType(e.Argument(0), LegendStructures.ScatterPlotType).Clone(), LegendStructures.ScatterPlotType)
        theInput = CType(CType(e.Argument(1), LegendStructures.ScatterPlotInType).Clone(), LegendStructures.ScatterPlotInType)
        PlotFormFactory.DrawScatterPlot(theInput, thePlot, BackgroundWorker1)

    End Sub

    ''' <summary>
    ''' This runs after each background draw. A finished draw loads the image file into
    ''' PictureBoxNC1, but only once the form is initialized and not minimized, and increments
    ''' _intFieldV. A cancelled draw does neither. Either way _intFieldZ is reset to 0, and a
    ''' further redraw starts when _intFieldAa is 1.
    ''' </summary>
    Private Sub OnRenderCompleted(ByVal d As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If Not e.Cancelled Then
            If _isInitialized Then
                If WindowState <> FormWindowState.Minimized Then
                    ChartHelpers.LoadImageFile(PlotInput.ScatterParms.MetaFileName, PictureBoxNC1)
                End If
            End If
            _intFieldV = _intFieldV + 1
        End If
        _intFieldZ = 0
        If _intFieldAa = 1 Then
            Call StartBackgroundRedraw()
        End If
        If _boolFieldB Then
            ' When _boolFieldB is set, the image file is deleted after use, and only if
            ' PathHelper.IsEmptyName returns nonzero for its name.
            If PathHelper.IsEmptyName(PlotInput.ScatterParms.MetaFileName) <> 0 Then
                PathHelper.RemoveFile(PlotInput.ScatterParms.MetaFileName)
            End If
        End If

    End Sub


End Class
End Namespace
