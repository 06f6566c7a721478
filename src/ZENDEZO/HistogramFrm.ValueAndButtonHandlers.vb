' Spin-box edits on a histogram settings form are written into the matching property of the
' _histogram model, and a background redraw follows. The menu and button handlers reset, load,
' save, accept or cancel those settings. Reset and load both replace the model's state, re-run
' InitializeComponent with _isLoading at 1, then redraw. Save and load share one text round trip:
' save writes ToHistogramText passed through FormatTextConverter.EnCode, and load passes the file
' through DeCode into LoadFromText. OK hands the same text to ScatterPlot.InString and clears
' _boolSetting1, while Cancel sets it and leaves InString alone.
Imports System.IO
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every spin box by comparing the sender's Name with each box's Name, so
    ''' each box needs a distinct Name. The sender must be a SpinBoxNC or the CType cast throws.
    ''' </summary>
    Private Sub NumericValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Edits are applied only while _initialized is True; otherwise value changes are ignored
        ' and no redraw starts.
        If _initialized = True Then
            ' Only the first Case whose Name matches runs. A sender that matches no Case changes
            ' nothing but still starts a redraw.
            Select Case CType(sender, SpinBoxNC).Name
                Case GetSpinBox05().Name
                    ' The list position is shifted by one, so selected index 0 edits Comments(1).
                    ' With nothing selected, SelectedIndex is -1 and Comments(0) is used. Rotation
                    ' and the shifts are indexed by the comment's LayType, so each layout type
                    ' keeps its own value.
                    With _histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1)
                        .Rotation(.LayType) = GetSpinBox05().Value
                    End With
                Case GetSpinBoxNC1().Name
                    With _histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1)
                        .ShiftV(.LayType) = GetSpinBoxNC1().Value
                    End With
                Case GetSpinBoxNC2().Name
                    With _histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1)
                        .ShiftH(.LayType) = GetSpinBoxNC2().Value
                    End With
                Case GetSpinBox51().Name
                    _histogram.PlotDataSet.DataWidth = GetSpinBox51().Value
                Case GetSpinBox50().Name
                    _histogram.PlotDataSet.DataHeight = GetSpinBox50().Value
                Case GetSpinBox132().Name
                    ' The four inside margins are indexed 0 to 3 and fed by SpinBox132, 09, 10 and
                    ' 08 in that order.
                    _histogram.Legend.MarginInside(0) = GetSpinBox132().Value
                Case GetSpinBox09().Name
                    _histogram.Legend.MarginInside(1) = GetSpinBox09().Value
                Case GetSpinBox10().Name
                    _histogram.Legend.MarginInside(2) = GetSpinBox10().Value
                Case GetSpinBox08().Name
                    _histogram.Legend.MarginInside(3) = GetSpinBox08().Value
                Case GetSpinBox16().Name
                    _histogram.Legend.MarginInsideBetweenColumns = GetSpinBox16().Value
                Case GetSpinBox11().Name
                    _histogram.Legend.MarginBetweenRowSections = GetSpinBox11().Value
                Case GetSpinBox122().Name
                    _histogram.Legend.MarginInsideBetweenSymText = GetSpinBox122().Value
                Case GetSpinBox4().Name
                    ' The outer legend margins map SpinBox4, 3, 23 and 52 onto indices 0 to 3.
                    _histogram.Legend.Margin(0) = GetSpinBox4().Value
                Case GetSpinBox3().Name
                    _histogram.Legend.Margin(1) = GetSpinBox3().Value
                Case GetSpinBox23().Name
                    _histogram.Legend.Margin(2) = GetSpinBox23().Value
                Case GetSpinBox52().Name
                    _histogram.Legend.Margin(3) = GetSpinBox52().Value
                Case GetSpinBox6().Name
                    _histogram.Legend.SpacingAfter = GetSpinBox6().Value
                Case GetSpinBox01().Name
                    _histogram.Legend.SpacingBefore = GetSpinBox01().Value
                Case GetSpinBox1().Name
                    _histogram.Legend.ShiftV = GetSpinBox1().Value
                Case GetSpinBoxNc52().Name
                    _histogram.Legend.ShiftH = GetSpinBoxNc52().Value
                Case GetSpinBox2().Name
                    ' _tLabIndexes turns the list position into a TextLabels index. For example,
                    ' selected index 2 reads _tLabIndexes(3), and that result picks the label to
                    ' change.
                    _histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetSpinBox2().Value
                Case GetSpinBoxControl56().Name
                    ' The value-label boxes follow the same scheme through _vLabIndexes and
                    ' ValueLabels2.
                    _histogram.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).VerticalSpace = GetSpinBoxControl56().Value
                Case GetSpinBoxControl08().Name
                    ' Entry 0 is set directly by its own boxes, independent of any list selection.
                    _histogram.Legend.TextLabels(0).Width = GetSpinBoxControl08().Value
                Case GetSpinBox43().Name
                    _histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).Width = GetSpinBox43().Value
                Case GetSpinBoxControl12().Name
                    _histogram.Legend.TextLabels(0).Length = GetSpinBoxControl12().Value
                Case GetSpinBox32().Name
                    _histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).Length = GetSpinBox32().Value
                Case GetSpinBoxControl96().Name
                    _histogram.Legend.ValueLabels2(0).Width = GetSpinBoxControl96().Value
                Case GetSpinBoxControl70().Name
                    _histogram.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).Width = GetSpinBoxControl70().Value
                Case GetSpinBoxControl100().Name
                    _histogram.Legend.ValueLabels2(0).Length = GetSpinBoxControl100().Value
                Case GetSpinBoxControl66().Name
                    _histogram.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).Length = GetSpinBoxControl66().Value
                Case GetSpinBox06().Name
                    ' The plot margins are not fed in index order: SpinBox06, 052, 04 and 03 set
                    ' Margin indices 2, 3, 0 and 1.
                    _histogram.PlotDataSet.Margin(2) = GetSpinBox06().Value
                Case GetSpinBox052().Name
                    _histogram.PlotDataSet.Margin(3) = GetSpinBox052().Value
                Case GetSpinBox04().Name
                    _histogram.PlotDataSet.Margin(0) = GetSpinBox04().Value
                Case GetSpinBox03().Name
                    _histogram.PlotDataSet.Margin(1) = GetSpinBox03().Value
                Case GetSpinBox22().Name
                    ' Only the first fill group's transparency is set here; the same holds for
                    ' FreqPoly and Normal below.
                    _histogram.DTraceLine.FillG.Group(0).Transparency = GetSpinBox22().Value
                Case GetSpinBoxOne().Name
                    _histogram.DTraceNumCalcs = GetSpinBoxOne().Value
                Case GetSpinBoxTwo().Name
                    _histogram.DTracePcntData = GetSpinBoxTwo().Value
                Case GetSpinBoxThree().Name
                    _histogram.HistoParameters.MaxUniques = GetSpinBoxThree().Value
                Case GetSpinBoxFour().Name
                    _histogram.HistoParameters.BinCountIn = GetSpinBoxFour().Value
                Case GetSpinBox42().Name
                    _histogram.FreqPoly.FillG.Group(0).Transparency = GetSpinBox42().Value
                Case GetSpinBox33().Name
                    _histogram.Normal.FillG.Group(0).Transparency = GetSpinBox33().Value
                Case GetSpinBox5().Name
                    _histogram.NormalNumCalcs = GetSpinBox5().Value
                Case GetSpinBox36().Name
                    _histogram.PlotDataSet.InteriorTransparency = GetSpinBox36().Value
                Case GetSpinBox41().Name
                    _histogram.PlotDataSet.BackgroundTransparency = GetSpinBox41().Value
                Case GetSpinBoxNc32().Name
                    _histogram.Legend.Transparency = GetSpinBoxNc32().Value
                Case GetSpinBox46().Name
                    ' The flag is set before the group count changes and is not cleared here, so
                    ' it stays 1 after the first such edit.
                    _exGroupsChanged = 1
                    _histogram.ExtentLimits.NumGroups = GetSpinBox46().Value
                Case GetSpinBox45().Name
                    _exGroupsChanged = 1
                    _histogram.ExtentLimits.NumPointsPerGroup = GetSpinBox45().Value
            End Select
            ' The redraw starts once per accepted value change, whichever property was set.
            StartBackgroundRedraw()
        End If
    End Sub
    ''' <summary>
    ''' This handler returns the model to defaults for the current PlotMode and ScatterParms
    ''' subtype, then rebuilds the controls from it.
    ''' </summary>
    Private Sub RedrawChart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileNew.Click
        ' Pending window messages are processed first so the form can repaint before the wait
        ' cursor and the reset work.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Defaults are applied before the axis labels, so the labels from ScatterParms replace
        ' whatever label values the defaults set.
        _histogram.ApplyDefaults(PlotMode, ScatterPlot.ScatterParms.PlotSubType)
        Reporting.AxisHelper.ApplyAxisLabels(_histogram.Axis, ScatterPlot.ScatterParms.Labels)

        ' _isLoading is 1 only while InitializeComponent runs; if that call throws, it stays at
        ' 1.
        _isLoading = 1
        InitializeComponent()
        _isLoading = 0

        ' The cursor is restored before the redraw starts, so it does not stay as a wait cursor
        ' while the redraw runs.
        Cursor.Current = Cursors.Default
        StartBackgroundRedraw()
    End Sub

    Private Sub OpenFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileLoad.Click
        Dim objOpenFileDialog As New OpenFileDialog

        With objOpenFileDialog
            .Filter = Reporting.StringTable.ReadString(206558)
            .Title = Reporting.StringTable.ReadString(206641)
            .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The chosen file's directory is stored so the next open or save dialog starts
                ' there.
                Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.TestIfValidDirectory(.FileName)

                ' The whole file is read as one string and decoded before LoadFromText sees it,
                ' matching the encoding applied on save.
                Dim MyReader As StreamReader = New StreamReader(.FileName)
                Dim MyString As String

                MyString = MyReader.ReadToEnd()
                MyReader.Close()

                _histogram.LoadFromText(Reporting.FormatTextConverter.DeCode(MyString))

                ' The Finally block resets _isLoading to 0 even if rebuilding the controls throws.
                _isLoading = 1
                Try
                    InitializeComponent()
                Finally
                    _isLoading = 0
                End Try
                StartBackgroundRedraw()
            End If
        End With
    End Sub

    Private Sub SaveFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileSave.Click
        Dim objSaveFileDialog As New SaveFileDialog
        With objSaveFileDialog
            .Filter = Reporting.StringTable.ReadString(206698)
            .Title = Reporting.StringTable.ReadString(206779)
            ' The suggested file name is a fixed string followed by a counter. For example, a
            ' counter of 3 suggests a name ending in 3.
            .FileName = Reporting.StringTable.ReadString(206836) + CStr(Reporting.GlobalSettings.MinimumTrialCount)
            .InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.TestIfValidDirectory(.FileName)

                ' The counter grows only after the dialog is confirmed, so the next save suggests
                ' the following number, such as 4 after 3.
                Reporting.GlobalSettings.MinimumTrialCount += 1

                ' Passing False overwrites any existing file rather than appending to it.
                Dim MyWriter As StreamWriter = New StreamWriter(.FileName, False)

                MyWriter.Write(Reporting.FormatTextConverter.EnCode(_histogram.ToHistogramText()))

                MyWriter.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clearing _boolSetting1 marks the dialog as accepted. The model's text is stored in
    ''' ScatterPlot.InString before closing, so it is in place once the form has closed.
    ''' </summary>
    Private Sub OkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, MenuFileOK.Click
        _boolSetting1 = False
        ScatterPlot.InString = _histogram.ToHistogramText()
        Close()
    End Sub

    Private Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click, MenuFileCancel.Click
        ' Setting _boolSetting1 marks the dialog as cancelled, and ScatterPlot.InString keeps its
        ' previous text, so edits made on the form are not passed on.
        _boolSetting1 = True
        Close()
    End Sub

    Private Sub HelpTopicClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpPlot.Click
        ' The help topic key comes from the string table, and the second argument is 0 for both
        ' help items.
        Reporting.HelpLauncher.OpenHelpTopic(Reporting.StringTable.ReadString(206861), 0)
    End Sub

    Private Sub HelpButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpCommonComponents.Click
        Reporting.HelpLauncher.OpenHelpTopic(Reporting.StringTable.ReadString(55222), 0)
    End Sub

    Private Sub SplitButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender must be a SplitButton or the cast throws. The button itself is handed to
        ' PlotRenderer3 to configure.
        Dim imagureloadTool As SplitButton = CType(sender, SplitButton)
        Reporting.PlotRenderer3.ConfigureSplitButton(imagureloadTool)
    End Sub

End Class
End Namespace
