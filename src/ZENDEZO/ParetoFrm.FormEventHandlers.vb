Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports RenlevoControls
Imports Reporting


Namespace ZENDEZO
    Partial Public NotInheritable Class ParetoFrm
        Inherits System.Windows.Forms.Form

        Friend WithEvents RadioOrientVert As RenlevoControls.RadioButtonNC
        Friend WithEvents TabButton11 As RenlevoControls.ButtonOrange
        Friend WithEvents MenuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC
        Private _focusButton As RenlevoControls.ButtonOrange


        ''' <summary>
        ''' Load runs in three stages: it configures the chart for the current GraphicsInitType,
        ''' then lays out the splitters only on the first load, then starts a background redraw.
        ''' _eventsWired is set only at the end, so the splitter, resize and gap handlers below do
        ''' nothing until one load has completed.
        ''' </summary>
        Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


            ' _isLoading stays 1 through all styling and layout calls and is reset to 0 only after
            ' the first-load splitter block.
            _isLoading = 1
            With BoxPlot.SPL : .Formtype = FormKind : End With

            Cursor.Current = Cursors.WaitCursor


            ButtonNc1.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

            OptionCheck.Checked = GlobalSettings.ShowLegend

            Call ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PreviewPicture, 0)

            Call CurveFitting.AddVideoMenuItems(ContentPanel2, OrangeButton, HelpMenuItem)


            ' Default and Analysis both call FillBoxPlotData and show ButtonOrange2.
            ' CheckingAnalysisOnly loads the settings but skips FillBoxPlotData and hides the
            ' button. Any other value skips all three branches and leaves _barChart as it was.
            Select Case BoxPlot.SPL.GraphicsInitType
                Case Enums._GraphicsInitType.Default
                    _barChart.ResetToDefaults(FormKind)
                    Call BarChartRenderer.FillBoxPlotData(_barChart.AxisLimits, BoxPlot, BarChartRenderer.PlotKind.First)
                    Me.ButtonOrange2.Visible = True
                    Me.HelpButton.Text = StringTable.ReadString(44165)

                Case Enums._GraphicsInitType.Analysis
                    ' The counter is incremented before GenerateUniqueName builds the meta file
                    ' name for this analysis.
                    CurveFitting.UniqueNameCounter += 1
                    With CheckCancelInteractive
                        .Visible = True
                        .Checked = GlobalSettings.IsPrinting
                        .Text = GlobalSettings.LocalizedTextTwo
                    End With

                    BoxPlot.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))

                    ' When InString equals this string-table text, the chart is reset and
                    ' serialized back into InString. LoadFromParts below then always parses a
                    ' serialized settings string, either the caller's or freshly made defaults.
                    If BoxPlot.InString = StringTable.ReadString(47331) Then
                        Call _barChart.ResetToDefaults(FormKind)

                        BoxPlot.InString = _barChart.Serialize()
                    End If

                    _barChart.LoadFromParts(FormKind, BoxPlot.InString)

                    Call BarChartRenderer.FillBoxPlotData(_barChart.AxisLimits, BoxPlot, BarChartRenderer.PlotKind.First)

                    Me.ButtonOrange2.Visible = True
                    Me.HelpButton.Text = StringTable.ReadString(44165)

                Case Enums._GraphicsInitType.CheckingAnalysisOnly
                    With CheckCancelInteractive
                        .Visible = True
                        .Checked = False
                        .Text = GlobalSettings.LocalizedTextOne
                    End With

                    BoxPlot.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))

                    If BoxPlot.InString = StringTable.ReadString(47331) Then
                        Call _barChart.ResetToDefaults(FormKind)

                        BoxPlot.InString = _barChart.Serialize()
                    End If
                    _barChart.LoadFromParts(FormKind, BoxPlot.InString)
                    ' Unlike Analysis, this branch never fills box plot data, and HelpButton gets
                    ' a different caption.
                    Me.ButtonOrange2.Visible = False
                    Me.HelpButton.Text = StringTable.ReadString(47361)

            End Select
            ' Axis labels are applied after whichever branch ran, so they override any labels set
            ' by ResetToDefaults or LoadFromParts.
            Call AxisHelper.ApplyAxisLabels(_barChart.Axis, BoxPlot.SPL.Labels)

            ' The footer line follows ButtonOrange2: shown for Default and Analysis, hidden for
            ' CheckingAnalysisOnly.
            Me.FooterLine.Visible = Me.ButtonOrange2.Visible

            Dim heading As String = ""

            If Not _eventsWired Then
                ' This first-load distance is only provisional; the block further down replaces it
                ' with ScaleX(610).
                _defaultSplitterDistance = ImageFactory.ScaleX(MainSplitter.SplitterDistance)
                _savedSplitterDistance = _defaultSplitterDistance
                MainSplitter.SplitterDistance = _defaultSplitterDistance
                MainSplitter.IsSplitterFixed = False

            End If


            _caption = StringTable.ReadString(149698)
            Call LoadLocalizedTexts()


            Call MoveTabControlsToPanel()


            Call StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

            Call ImageFactory.ApplyFormStyle(Me, True)

            Call LoadChartSettings()

            Me.BackColor = GlobalSettings.ColorPalette.FormBackColor

            Call ImageFactory.ApplyFormLayout(Me, 957, 790, 618, 790, Me.MainSplit.SplitterDistance, ImageFactory.ScaleX(404))


            ' This block runs only on the first load and overrides the distance set above.
            ' _defaultSplitterDistance becomes the upper limit that OnSplitterMoved enforces.
            If Not _eventsWired Then
                _defaultSplitterDistance = ImageFactory.ScaleX(610)
                _savedSplitterDistance = _defaultSplitterDistance
                MainSplitter.SplitterDistance = _defaultSplitterDistance
                DetailSplitter.SplitterDistance = ImageFactory.ScaleX(117)
                MainSplitter.IsSplitterFixed = False
                DetailSplitter.IsSplitterFixed = True

                MainSplit.IsSplitterFixed = False
                MainSplit.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
                MainSplit.Panel2MinSize = 0
                ' On scaled displays the shape's left and width go through ScaleX, while its top
                ' and height go through ImageFactory.Get, with the top moved down 1 pixel. The
                ' footer is sized to the combo box height plus 2.
                If GlobalSettings.DpiOptions.IsScaled Then
                    Dim s2 As New Point(ImageFactory.ScaleX(RectangleShape.Left), ImageFactory.Get(RectangleShape.Top) + 1)
                    RectangleShape.Location = s2
                    Dim s As New Size(ImageFactory.ScaleX(RectangleShape.Width), ImageFactory.Get(RectangleShape.Height))
                    RectangleShape.Size = s

                    Call ImageFactory.AdjustFooterHeight(Me, ComboBox04.Height + 2)
                End If
            End If
            ' Setting this after the first-load block means later loads skip it and keep the
            ' user's splitter positions.
            _eventsWired = True
            _isLoading = 0


            ' The redraw starts only after _isLoading is back to 0 and _eventsWired is true.
            Call StartBackgroundRedraw()
            Cursor.Current = Cursors.Default

            Exit Sub


        End Sub

        ''' <summary>
        ''' Shown fires after Load has finished, so focus and the information form see the fully
        ''' configured chart.
        ''' </summary>
        Private Sub ShowInformation(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

            Call _orangeButton.Focus()

            Call AppHost.Forms.InformationFrm.ShowInformation(CType(BoxPlot.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)

        End Sub


        Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing

            ' Hiding first and pumping messages lets the form disappear before the progress form
            ' is closed and settings are written.
            Me.Hide()

            Call Application.DoEvents()

            ' PlotHeight is captured before ProgressFrm closes and written back afterwards. Any
            ' change made while closing that form is therefore discarded before the value is
            ' persisted below.
            Dim X As Integer = GlobalSettings.PlotHeight

            With AppHost.Forms : .ProgressFrm.Close() : End With

            GlobalSettings.PlotHeight = X
            Call ImageFactory.SaveSplitterLayout(Me, CStr(MainSplit.SplitterDistance))

            Call ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

            _isFlagSet2 = True

            ' The background worker is cancelled only when _busyState is 1. The meta file is
            ' deleted only when IsEmptyName is true and _busyState is 0.
            If _busyState = 1 Then BackgroundWorker.CancelAsync()

            If PathHelper.IsEmptyName(BoxPlot.SPL.MetaFileName) Then
                If _busyState = 0 Then PathHelper.DeleteMetaFile(BoxPlot.SPL.MetaFileName)

            End If

            Exit Sub

        End Sub

        Private Sub RefreshPanels(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

            ' Resize reapplies _savedSplitterDistance, so a distance clamped in OnSplitterMoved
            ' survives resizing the window.
            Call ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)

            Call ChartHelpers.UpdateSplitFixedPanel(MainSplit)

            Exit Sub

        End Sub


        ''' <summary>
        ''' Dragging MainSplitter past _defaultSplitterDistance (ScaleX(610) from the load) snaps it back to that
        ''' value. The result is kept in _savedSplitterDistance so Resize can reapply it.
        ''' </summary>
        Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
            ' Load sets SplitterDistance itself, which raises this event; the guard stops clamping
            ' and saving against a limit that is not yet final.
            If Not _eventsWired Then Exit Sub


            ' Example: if ScaleX(610) gives 610 and the user drags to 700, the distance snaps back
            ' to 610 and 610 is saved. A drag to 400 is saved as 400.
            If MainSplitter.SplitterDistance > _defaultSplitterDistance Then

                MainSplitter.SplitterDistance = _defaultSplitterDistance

            End If

            _savedSplitterDistance = MainSplitter.SplitterDistance

            Call ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)


            Exit Sub

        End Sub

        Private Sub OnResizeLayout(sender As Object, e As EventArgs)
            ' Only redraws once the first load has finished, so layout changes made during load
            ' don't start extra redraws.
            If Not _eventsWired Then Exit Sub

            Call StartBackgroundRedraw()

        End Sub

        Private Sub OnGapChanged(sender As Object, e As EventArgs)
            If Not _eventsWired Then Exit Sub
            ' The sender is cast to NumericUpDown. Only the control named like SpinBoxNC1 updates
            ' GapGroup, but any sender still triggers the redraw below.
            With CType(sender, System.Windows.Forms.NumericUpDown)

                Select Case .Name
                    Case SpinBoxNC1.Name

                        ' Convert.ToInt32 on the Decimal value rounds to the nearest even integer,
                        ' so 2.5 becomes 2 and 3.5 becomes 4.
                        _barChart.GapGroup = Convert.ToInt32(SpinBoxNC1.Value)


                End Select

            End With

            Call StartBackgroundRedraw()

        End Sub

    End Class
End Namespace
