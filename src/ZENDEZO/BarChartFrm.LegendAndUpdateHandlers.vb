' Copies the state of the bar chart form's legend, orientation, stacking, axis-limit and option
' controls into the Chart settings object, then calls StartRedraw. The radio handlers act only on
' the button that is now checked. Every event handler returns at once until _isLoaded is set. Two
' menu handlers replace the Chart settings as a whole, either by reinitializing them for FormType
' or by loading them from a text file. They then rebind the controls while _isLoading is 1 and
' redraw, so BindControls always runs after the new values are in place and before StartRedraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

#Region "Radio Click Event Subs Setcap GroupBar "

    ''' <summary>
    ''' Maps each legend radio button to a pair of values: Inside 0 for one group of buttons and
    ''' Inside 1 for the other, plus a Position code. The buttons are matched by control Name, so
    ''' each button needs a distinct name. The codes are not contiguous: the Inside 0 group uses 0
    ''' to 11 and 13 to 16, while the Inside 1 group uses 0 to 5, 7, 12 and 10. For example,
    ''' checking GetRadioButton18 gives Inside 1 and Position 12.
    ''' </summary>
    Private Sub OnLegendPositionChecked(ByVal d As Object, ByVal e As System.EventArgs)
        If _isLoaded = False Then Exit Sub

        ' Only a sender that is now checked is acted on, so a button losing its check falls
        ' through without changing the legend or redrawing.
        If CType(d, RadioButton).Checked Then
            Select Case CType(d, RadioButton).Name

                Case GetRadioButton13().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 0

                Case GetRadioButton12().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 1

                Case GetRadioButton11().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 2

                Case GetRadioButton10().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 3

                Case GetRadioButton9().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 4

                Case GetRadioButton8().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 5

                Case GetRadioButton4().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 6

                Case GetRadioButton3().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 7

                Case GetRadioButton2().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 8

                Case GetRadioButton7().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 9

                Case GetRadioButton6().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 10

                Case GetRadioButton5().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 11

                Case GetRadioButton41().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 13

                Case GetRadioButton40().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 14

                Case GetRadioButton39().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 15

                Case GetRadioButton38().Name
                    Chart.Legend.Inside = 0
                    Chart.Legend.Position = 16

                Case GetRadioButton1().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 0

                Case GetRadioButton21().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 1

                Case GetRadioButton20().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 2

                Case GetRadioButton16().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 3

                Case GetRadioButton15().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 4

                Case GetRadioButton14().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 5

                Case GetRadioButton19().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 7

                Case GetRadioButton18().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 12

                Case GetRadioButton17().Name
                    Chart.Legend.Inside = 1
                    Chart.Legend.Position = 10

            End Select

            ' The redraw runs for any checked sender, including one that matches no Case and so
            ' leaves the Legend unchanged.
            StartRedraw()

        End If

    End Sub

    ''' <summary>
    ''' One handler serves several unrelated radio groups. Each case sets one Chart setting and may
    ''' enable or disable a dependent control, and the shared redraw follows.
    ''' </summary>
    Private Sub Radio_PercDone_CheckedChanged(ByVal d As Object, ByVal e As System.EventArgs)
        If _isLoaded = False Then Exit Sub

        If CType(d, RadioButton).Checked Then
            Select Case CType(d, RadioButton).Name

                Case FirstRadioButton.Name
                    ' FirstRadioButton sets Orientation to 1 and SecondRadioButton sets it to 0.
                    ' ApplyOrientationLayout runs right after each change, so the layout matches
                    ' the new value before the redraw.
                    Chart.PlotData.Orientation = 1
                    Chart.ApplyOrientationLayout()

                Case SecondRadioButton.Name
                    Chart.PlotData.Orientation = 0
                    Chart.ApplyOrientationLayout()

                Case RadioButtonNC2.Name
                    ' GetComboBoxNC1 is enabled exactly when CustomExtendLine is Yes.
                    Chart.CustomExtendLine = Enums._YesNo.No
                    GetComboBoxNC1().Enabled = False

                Case RadioButtonNC1.Name
                    Chart.CustomExtendLine = Enums._YesNo.Yes
                    GetComboBoxNC1().Enabled = True

                Case RadioButtonNC4.Name
                    Chart.BarS.BarOrDot = Enums._BarOrDot.Bar
                    ' After switching between bar and dot, the view is updated first and the
                    ' captions are reapplied second, both before the shared redraw.
                    UpdateBarOrDotView()
                    ApplyLocalizedCaptions()

                Case RadioButtonNC3.Name
                    Chart.BarS.BarOrDot = Enums._BarOrDot.Dot
                    UpdateBarOrDotView()
                    ApplyLocalizedCaptions()

                Case RadioButton106.Name
                    ' Custom 0 disables Panel092 and Custom 1 enables it. Both cases reset
                    ' _columnIndexA to 1.
                    Chart.AxisLimits.Custom = 0
                    _columnIndexA = 1
                    Panel092.Enabled = False

                Case RadioButton104.Name
                    Chart.AxisLimits.Custom = 1
                    _columnIndexA = 1
                    Panel092.Enabled = True

                Case LineRadio.Name
                    ' Stack 0 and Stack 1 keep GetChartPanel2 enabled, while Stack 2 disables it.
                    Chart.BarS.Stack = 0
                    GetChartPanel2().Enabled = True

                Case PieRadio.Name
                    Chart.BarS.Stack = 1
                    GetChartPanel2().Enabled = True

                Case BarRadio.Name
                    Chart.BarS.Stack = 2
                    GetChartPanel2().Enabled = False

            End Select

            StartRedraw()

        End If

    End Sub

#End Region

#Region "Combo Click Subs Setca GroupBar "

    ''' <summary>
    ''' Each combo box writes its SelectedIndex straight into a Chart setting, so the order of items
    ''' in each list must match the numeric codes that setting uses. An index of -1 (no selection)
    ''' is passed through unchanged. Unlike the radio handlers, this handler redraws on every call,
    ''' even for a sender that matches no Case.
    ''' </summary>
    Private Sub OnLegendSettingChanged(ByVal d As Object, ByVal e As System.EventArgs)

        If _isLoaded = False Then Exit Sub

        Select Case CType(d, ComboBox).Name

            Case ComboBox15.Name
                Chart.Legend.VLabColorSource = ComboBox15.SelectedIndex

            Case ComboBox34.Name
                Chart.Legend.VLabWidthSource = ComboBox34.SelectedIndex
                ' Panel28 is enabled only when the width source is nonzero. For example, index 0
                ' disables it and index 2 enables it.
                If Chart.Legend.VLabWidthSource = 0 Then
                    Panel28.Enabled = False
                Else
                    Panel28.Enabled = True
                End If

            Case GetComboBox21().Name
                Chart.Legend.SLabColorSource = GetComboBox21().SelectedIndex

            Case PrinterComboBox.Name
                Chart.Legend.ActiveOnlyIfMultiGroups = PrinterComboBox.SelectedIndex

            Case ComboBox064.Name
                Chart.Legend.EntryDirection = ComboBox064.SelectedIndex

            Case ComboBox058.Name
                Chart.Legend.NumColumns = ComboBox058.SelectedIndex

            Case GetComboBox07().Name
                Chart.Legend.GLabColorSource = GetComboBox07().SelectedIndex

            Case ComboBox024.Name
                Chart.Legend.GLabUseActualSymSize = ComboBox024.SelectedIndex

            Case GetComboBox028().Name
                Chart.Legend.GLabSymDisplayType = GetComboBox028().SelectedIndex

            Case ComboBox044.Name
                Chart.Legend.SLabUseActualSymSize = ComboBox044.SelectedIndex

            Case ComboBox040.Name
                Chart.Legend.SLabDisplayAsSquares = ComboBox040.SelectedIndex

            Case ComboBox0202.Name
                Chart.Legend.VertSpacingType = ComboBox0202.SelectedIndex

            Case ComboBoxNC2.Name
                Chart.DataLabelPosition = ComboBoxNC2.SelectedIndex

            Case ComboBoxNc82.Name
                ' One combo sets the log base on both axes. Axis(1) is copied from Axis(0), so the
                ' two always hold the same value.
                Chart.Axis(0).LogBaseId = ComboBoxNc82.SelectedIndex
                Chart.Axis(1).LogBaseId = Chart.Axis(0).LogBaseId

            Case ComboBoxNc84.Name
                ' The log format is kept equal on both axes in the same way as the log base.
                Chart.Axis(0).LogFormat = ComboBoxNc84.SelectedIndex
                Chart.Axis(1).LogFormat = Chart.Axis(0).LogFormat

            Case GetComboBoxNc76().Name
                ' This combo's value is not copied here; ApplyAxisScale(1) handles it instead, and
                ' the redraw follows.
                ApplyAxisScale(1)

        End Select

        StartRedraw()

    End Sub


#End Region

#Region "Button Click Subs Setcap GroupBar "

    ''' <summary>
    ''' Resets the Chart for FormType, copies the box plot's labels into the axis settings, rebinds
    ''' every control to the reset values, and then redraws.
    ''' </summary>
    Private Sub UpdateButton_Click(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click

        ' DoEvents lets pending UI messages be processed before the wait cursor is shown and the
        ' work begins.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Chart.InitializeForm(FormType)

        ' Update Axis Spec Structure
        AxisHelper.ApplyAxisLabels(Chart.Axis, BoxPlot.SPL.Labels)

        ' _isLoading is 1 only while BindControls runs and is set back to 0 afterwards.
        _isLoading = 1
        BindControls()
        _isLoading = 0
        ' The normal cursor is restored before the redraw starts.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        StartRedraw()

    End Sub

    ''' <summary>
    ''' Loads chart settings from a text file the user picks. The dialog's Filter and Title are
    ''' built from StringTable entries and NumFactors. Plot kinds not listed in the Select leave the
    ''' dialog's default Filter and Title.
    ''' </summary>
    Private Sub LoadLineTypes_click(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click

        Dim ofd As New OpenFileDialog
        Dim AStreamReader As System.IO.StreamReader
        Dim LineTypes As String

        With ofd
            Select Case Chart.PlotType
                Case BarChartRenderer.PlotKind.First, BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                    ' Text pieces are chosen by whether NumFactors equals 2, and NumFactors is
                    ' appended after _textC twice. The result must form valid description and
                    ' pattern pairs, or OpenFileDialog throws ArgumentException when Filter is
                    ' assigned.
                    .Filter = StringTable.ReadString(88587) & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & _
                                                        StringTable.ReadString(78285) & _textC & Chart.NumFactors & _
                                                        StringTable.ReadString(78322) & _textC & Chart.NumFactors
                    .Title = StringTable.ReadString(88616) & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)

                Case BarChartRenderer.PlotKind.Second
                    .Filter = _textA & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & _
                                                StringTable.ReadString(78285) & _textC & Chart.NumFactors & _
                                                StringTable.ReadString(78322) & _textC & Chart.NumFactors
                    .Title = StringTable.ReadString(78403) & _textA & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
            End Select
            ' The dialog opens in the folder stored in GlobalSettings.CategoryNameFormat. After
            ' OK, that setting is replaced with the chosen file's folder, so the next load starts
            ' there.
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog() = DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.StripOffFile(.FileName)
                ' The whole file is read into one string and the reader is closed before parsing.
                ' The text passes through FormatTextConverter.ConvertText before LoadFromParts
                ' applies it for FormType.
                AStreamReader = New System.IO.StreamReader(.FileName)
                LineTypes = AStreamReader.ReadToEnd
                AStreamReader.Close()

                Chart.LoadFromParts(FormType, FormatTextConverter.ConvertText(LineTypes))
                ' Try/Finally returns _isLoading to 0 even if BindControls throws. The redraw runs
                ' only after binding succeeds.
                _isLoading = 1
                Try
                    BindControls()
                Finally
                    _isLoading = 0
                End Try
                StartRedraw()

            End If
        End With
    End Sub

#End Region

End Class
End Namespace
