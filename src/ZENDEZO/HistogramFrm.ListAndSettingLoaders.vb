' Edits a histogram's fills, lines, legend labels and comments from a settings form, and redraws
' the plot in the background. Checked lists are filled from the histogram model, and selecting an
' item copies that item's settings into the editing controls. Legend value labels go through the
' _vLabIndexes map that PopulateLegendList2 builds, so that list must be filled before
' LoadVertLabelSettings reads a selection. Several handlers end with StartBackgroundRedraw;
' RunBackgroundRender renders on the worker, and OnRenderCompleted shows the metafile, clears
' _busyState and restarts a redraw if _pendingRefresh is set.
Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender's Name picks which fill in the model is edited, and _ghostAction records a code
    ''' for that element before EditFill runs.
    ''' </summary>
    Private Sub FillButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' CType throws InvalidCastException unless the sender is a RenlevoControls.SplitButton, so
        ' only such buttons can be wired to this handler.
        Dim B As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim T As String = B.Name

        ' Buttons are matched by Name, not by reference, so each button's Name must be unique on
        ' the form.
        If T = SplitButton43.Name Then
            _ghostAction = 44
            Reporting.PlotRenderer3.EditFill(SplitButton43, _histogram.PlotDataSet.BackgroundFill, _formTypeCode)
        ElseIf T = SplitButton35.Name Then
            _ghostAction = 45
            Reporting.PlotRenderer3.EditFill(SplitButton35, _histogram.PlotDataSet.InteriorFill, _formTypeCode)
        ElseIf T = SplitButton30.Name Then
            _ghostAction = 43
            Reporting.PlotRenderer3.EditFill(SplitButton30, _histogram.Legend.Fill, _formTypeCode)
        ElseIf T = SplitButton2.Name Then
            _ghostAction = 48
            ' For the histogram, trace line, frequency polygon and normal curve, only the fill of
            ' group 0 is edited.
            Reporting.PlotRenderer3.EditFill(SplitButton2, _histogram.HistoParameters.Histo.FillG.Group(0).Fill, _formTypeCode)
        ElseIf T = SplitButton3.Name Then
            _ghostAction = 54
            Reporting.PlotRenderer3.EditFill(SplitButton3, _histogram.DTraceLine.FillG.Group(0).Fill, _formTypeCode)
        ElseIf T = SplitButton7.Name Then
            _ghostAction = 55
            Reporting.PlotRenderer3.EditFill(SplitButton7, _histogram.FreqPoly.FillG.Group(0).Fill, _formTypeCode)
        ElseIf T = SplitButton5.Name Then
            _ghostAction = 56
            Reporting.PlotRenderer3.EditFill(SplitButton5, _histogram.Normal.FillG.Group(0).Fill, _formTypeCode)
        End If

        ' A redraw starts even when the sender matched none of the buttons.
        StartBackgroundRedraw()

    End Sub

    Private Sub PickColorButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim B As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Reporting.PlotRenderer3.PopulateSplitButtonImages(B)
    End Sub

    ''' <summary>
    ''' One handler serves eleven menu items; the clicked item's Text is parsed as an integer and
    ''' written to the NumericUpDown that opened the menu, so Text "5" sets Value to 5.
    ''' </summary>
    Private Sub SetUpDownFromMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmsItem1.Click, TmsItem2.Click, TmsItem3.Click, TmsItem4.Click, TmsItem5.Click, TmsItem6.Click, TmsItem7.Click, TmsItem8.Click, TmsItem9.Click, TmsItem10.Click, TmsItem11.Click
        Dim smalls As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        Dim MyMenu As ContextMenuStrip = CType(smalls.Owner, ContextMenuStrip)

        Dim nudx As NumericUpDown = CType(MyMenu.SourceControl, NumericUpDown)

        ' CInt throws on non-numeric text, and NumericUpDown.Value throws
        ' ArgumentOutOfRangeException outside Minimum..Maximum; a Nothing SourceControl gives a
        ' NullReferenceException here.
        nudx.Value = CInt(smalls.Text)

    End Sub

    ''' <summary>
    ''' Same logic as SetUpDownFromMenuItem, for the second set of eleven menu items.
    ''' </summary>
    Private Sub SetUpDownFromMenuItemAlt(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TsmItem1.Click, TsmItem2.Click, TsmItem3.Click, TsmItem4.Click, TsmItem5.Click, TsmItem6.Click, TsmItem7.Click, TsmItem8.Click, TsmItem9.Click, TsmItem10.Click, TsmItem11.Click
        Dim smalls As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        Dim MyMenu As ContextMenuStrip = CType(smalls.Owner, ContextMenuStrip)

        Dim nudx As NumericUpDown = CType(MyMenu.SourceControl, NumericUpDown)

        nudx.Value = CInt(smalls.Text)
    End Sub

    ''' <summary>
    ''' Every line from 1 to NumLines is listed, so list position k always refers to Line(k+1),
    ''' which LoadLineSettings relies on.
    ''' </summary>
    Private Sub PopulateLineList(ByVal jj As Integer)

        CheckedListBox12.Items.Clear()

        Dim b As Boolean

        Dim i As Integer
        For i = 1 To _histogram.NumLines
            ' Any Active value other than 0 shows the item as checked.
            If _histogram.Line(i).Active = 0 Then
                b = False
            Else
                b = True
            End If

            ' Item text is the string-table entry followed by the line number.
            CheckedListBox12.Items.Add(Reporting.StringTable.ReadString(62018) & i.ToString, b)
        Next i

        ' _boolSetting5 is True only while SelectedIndex is assigned, so any handler raised by
        ' that assignment sees True.
        _boolSetting5 = True

        ' jj must lie from -1 to Items.Count - 1, otherwise ListBox throws
        ' ArgumentOutOfRangeException.
        CheckedListBox12.SelectedIndex = jj

        _boolSetting5 = False

    End Sub

    Private Sub PopulateLegendList2(ByVal Startj As Integer)

        CheckedListBoxControl40.Items.Clear()

        Dim b As Boolean

        Dim j As Integer = 0

        ' Preserve keeps earlier entries; slot 0 is never written, and slots 1..j are rewritten
        ' below.
        ReDim Preserve _vLabIndexes(_histogram.Legend.NumVLab)

        Dim i As Integer
        ' Inactive lines are skipped, so a list position need not equal the model index.
        For i = 1 To _histogram.NumLines
            If _histogram.Line(i).Active = 1 Then
                j = j + 1
                _vLabIndexes(j) = i
                If _histogram.Legend.ValueLabels2(i).Show = 0 Then
                    b = False
                Else
                    b = True
                End If
                Dim ff As Integer = CheckedListBoxControl40.Items.Add(Reporting.StringTable.ReadString(62018) & i.ToString, b)
            End If
        Next i

        ' Labels past the line range are named by RefLineLabel and are listed whether or not any
        ' line is active.
        For i = _histogram.NumLines + 1 To _histogram.Legend.NumVLab
            j = j + 1
            _vLabIndexes(j) = i
            If _histogram.Legend.ValueLabels2(i).Show = 0 Then
                b = False
            Else
                b = True
            End If
            Dim ff As Integer = CheckedListBoxControl40.Items.Add(_histogram.Legend.ValueLabels2(i).RefLineLabel, b)
        Next i

        ' The first item is selected only when something was added, because SelectedIndex 0 on an
        ' empty list throws.
        If j > 0 Then
            CheckedListBoxControl40.SelectedIndex = 0
        End If

    End Sub

    Private Sub PopulateCommentList(ByVal jj As Integer)

        CheckedListBox2.Items.Clear()

        Dim b As Boolean

        Dim i As Integer
        ' Comments are 1-based in the model, so list position k is Comments(k+1).
        For i = 1 To _histogram.Labs.NumComments
            If _histogram.Labs.Comments(i).Active = 0 Then
                b = False
            Else
                b = True
            End If
            Dim ff As Integer = CheckedListBox2.Items.Add(_histogram.Labs.Comments(i).Text, b)
        Next i

        ' The requested index is passed through CountCombinations with NumComments - 1 before it
        ' becomes the selection, and the result must be a valid list index.
        jj = Reporting.SpecialFunctions.CountCombinations(jj, _histogram.Labs.NumComments - 1)

        CheckedListBox2.SelectedIndex = jj


    End Sub

    Private Sub ReservedIndexHandler(ByVal jj As Integer)


    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Copies the selected line's check state into the model's Active flag and loads its
    ''' coordinates and line preview into the controls.
    ''' </summary>
    Private Sub LoadLineSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ii As Integer = CheckedListBox12.SelectedIndex

        ' GetItemChecked throws when nothing is selected (index -1), so an item must be selected
        ' before this runs.
        Dim b As Boolean = CheckedListBox12.GetItemChecked(ii)

        With _histogram.Line(ii + 1)

            ' Unchecking both sets Active to 0 and disables PanelNC5, so the line's other settings
            ' can't be edited until it is checked again.
            If b = False Then
                .Active = 0
                PanelNC5.Enabled = False
            Else
                .Active = 1
                PanelNC5.Enabled = True
            End If

            TextBoxNC4.Text = .X12
            TextBoxNC3.Text = .X22
            TextBoxNC2.Text = .Y12
            TextBoxNC1.Text = .Y22


            ' The line's style is previewed as an image on SplitButton13.
            Reporting.PlotRenderer3.DrawLinePreview(0, SplitButton13, .Line)

        End With

    End Sub

    Private Sub LoadCommentSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ii As Integer = CheckedListBox2.SelectedIndex

        ' Guards against no selection; unlike LoadLineSettings, the check state is only read into
        ' the panel here, never written back to Active.
        If ii > -1 Then
            With _histogram.Labs.Comments(ii + 1)
                If .Active = 0 Then
                    PanelNC7.Enabled = False
                Else
                    PanelNC7.Enabled = True
                End If

                TextBox07.Text = .Text
                ' Position, rotation and shifts are all indexed by the comment's LayType, so the
                ' controls show the values for the layout that comment currently uses.
                TextBoxNC5.Text = .LocationV(.LayType)
                TextBox03.Text = .LocationH(.LayType)
                SpinBox05.Value = CDec(.Rotation(.LayType))
                SpinBoxNC1.Value = CDec(.ShiftV(.LayType))
                SpinBoxNC2.Value = CDec(.ShiftH(.LayType))

                StartBackgroundRedraw()

            End With
        End If

    End Sub

    ''' <summary>
    ''' Fills ComboBox6 from one of five delimited string-table entries, chosen by the selected
    ''' legend text label, and copies that label's flags and sizes into the controls.
    ''' </summary>
    Private Sub LoadLegendGroupSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim s(4) As String
        Dim i As Integer

        s(0) = Reporting.StringTable.ReadString(206990)
        s(1) = Reporting.StringTable.ReadString(207021)
        s(2) = Reporting.StringTable.ReadString(205089)
        s(3) = Reporting.StringTable.ReadString(205124)
        s(4) = Reporting.StringTable.ReadString(207050)


        ' _tLabIndexes maps list position + 1 to a TextLabels index; a value of 0 loads nothing.
        i = _tLabIndexes(CheckedListBox1.SelectedIndex + 1)
        Dim b As Boolean = CheckedListBox1.GetItemChecked(CheckedListBox1.SelectedIndex)

        If i > 0 Then
            ' i picks s(i - 1), so i must be from 1 to 5; for example i = 2 fills ComboBox6 from
            ' s(1).
            Reporting.ChartHelpers.FillComboFromDelimited(ComboBox6, s(i - 1))

            With _histogram.Legend.TextLabels(i)
                ' The list's check state is written to Show and also enables or disables both
                ' panels.
                If b = False Then
                    .Show = 0
                    Panel83.Enabled = False
                    Panel6.Enabled = False
                Else
                    .Show = 1
                    Panel83.Enabled = True
                    Panel6.Enabled = True
                End If

                If .ShowByGroups = 0 Then
                    CheckBox2.Checked = False
                Else
                    CheckBox2.Checked = True
                End If

                If .CustomFont = 0 Then
                    CheckBox93.Checked = False
                Else
                    CheckBox93.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBox83.Checked = False
                Else
                    CheckBox83.Checked = True
                End If

                If .CustomTitle = 0 Then
                    CheckBox33.Checked = False
                Else
                    CheckBox33.Checked = True
                End If

                If .CustomWidth = 0 Then
                    CheckBox73.Checked = False
                Else
                    CheckBox73.Checked = True
                End If

                If .CustomLength = 0 Then
                    CheckBox63.Checked = False
                Else
                    CheckBox63.Checked = True
                End If



                ' ShowSymbols and LabelOrder are used as combo indexes directly, so they must be
                ' in range for those combos.
                ComboBox42.SelectedIndex = .ShowSymbols
                ComboBox53.SelectedIndex = .LabelOrder
                TextBox1.Text = .CombiningText

                If .NewColumn = 0 Then
                    CheckBox55.Checked = False
                Else
                    CheckBox55.Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    CheckBox42.Checked = False
                Else
                    CheckBox42.Checked = True
                End If

                TextBox2.Text = .Title.Text

                ' Text is set after the items are filled, so the stored text is shown even if it
                ' isn't one of the listed items.
                ComboBox6.Text = .TxT.Text
                SpinBox43.Value = CDec(.Width)
                SpinBox32.Value = CDec(.Length)
                SpinBox2.Value = CDec(.VerticalSpace)


                StartBackgroundRedraw()
            End With
        End If

    End Sub

    Private Sub LoadVertLabelSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer = CheckedListBoxControl40.SelectedIndex
        Dim b As Boolean = CheckedListBoxControl40.GetItemChecked(i)

        ' The list position goes through the map built by PopulateLegendList2, so inactive lines
        ' skipped there are skipped here as well.
        Dim jj As Integer = _vLabIndexes(i + 1)

        ' Only model indexes 1..NumVLab are loaded; anything else leaves the controls unchanged.
        If jj <= _histogram.Legend.NumVLab And jj > 0 Then
            With _histogram.Legend.ValueLabels2(jj)
                If .Show = 0 Then
                    PanelControl42.Enabled = False
                Else
                    PanelControl42.Enabled = True
                End If

                If .CustomFont = 0 Then
                    CheckBoxControl88.Checked = False
                Else
                    CheckBoxControl88.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBoxControl86.Checked = False
                Else
                    CheckBoxControl86.Checked = True
                End If

                If .CustomTitle = 0 Then
                    CheckBoxControl52.Checked = False
                Else
                    CheckBoxControl52.Checked = True
                End If

                If .CustomWidth = 0 Then
                    CheckBoxControl84.Checked = False
                Else
                    CheckBoxControl84.Checked = True
                End If

                If .CustomLength = 0 Then
                    CheckBoxControl82.Checked = False
                Else
                    CheckBoxControl82.Checked = True
                End If

                If .NewColumn = 0 Then
                    CheckBoxControl60.Checked = False
                Else
                    CheckBoxControl60.Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    CheckBoxControl58.Checked = False
                Else
                    CheckBoxControl58.Checked = True
                End If

                TextBoxControl62.Text = .TxT.Text

                TextBoxControl50.Text = .Title.Text
                SpinBoxControl70.Value = CDec(.Width)
                SpinBoxControl66.Value = CDec(.Length)
                SpinBoxControl56.Value = CDec(.VerticalSpace)

            End With
        End If


    End Sub

    ''' <summary>
    ''' e.Argument is used as an indexable object holding the histogram at 0 and the scatter input
    ''' at 1; this late-bound indexing needs Option Strict Off.
    ''' </summary>
    Private Sub RunBackgroundRender(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles HistogramWorker.DoWork

        Dim s As Object = e.Argument

        Dim Hin As Reporting.HistogramAxis.HistogramType = CType(s(0), Reporting.HistogramAxis.HistogramType)
        ' Render is given clones of both inputs, not the objects passed in, together with the
        ' worker itself.
        Dim H As Reporting.HistogramAxis.HistogramType = CType(Hin.Clone, Reporting.HistogramAxis.HistogramType)

        Dim Scatter As Reporting.LegendStructures.ScatterPlotInType = CType(e.Argument(1), Reporting.LegendStructures.ScatterPlotInType)
        Dim Scat As Reporting.LegendStructures.ScatterPlotInType = CType(Scatter.Clone, Reporting.LegendStructures.ScatterPlotInType)

        Reporting.HistogramAxis.Render(Scat, H, HistogramWorker)

    End Sub

    Private Sub OnRenderCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles HistogramWorker.RunWorkerCompleted

        ' A cancelled run loads no image and doesn't increase _intSetting22.
        If e.Cancelled Then

        Else
            If _initialized Then
                ' The metafile is loaded only when _initialized is set and the form is not
                ' minimised.
                If Me.WindowState <> FormWindowState.Minimized Then

                    ' The image is read from the metafile path in ScatterParms.MetaFileName into
                    ' ChartPictureBox.
                    Reporting.ChartHelpers.LoadImageFile(ScatterPlot.ScatterParms.MetaFileName, ChartPictureBox)

                End If
            End If

            ' Counts completed runs, whether or not an image was loaded.
            _intSetting22 += 1

        End If

        ' Busy state is cleared on both cancelled and completed runs, before the pending-refresh
        ' check.
        _busyState = 0

        ' A refresh requested while rendering starts another redraw here.
        If _pendingRefresh = 1 Then
            StartBackgroundRedraw()
        End If

        If _boolSetting2 Then

            ' When _boolSetting2 is set, the metafile is deleted after loading, but only if
            ' IsEmptyName returns non-zero for its name.
            If Reporting.PathHelper.IsEmptyName(ScatterPlot.ScatterParms.MetaFileName) <> 0 Then

                Reporting.PathHelper.DeleteFile(ScatterPlot.ScatterParms.MetaFileName)
            End If

        End If


    End Sub

End Class
End Namespace
