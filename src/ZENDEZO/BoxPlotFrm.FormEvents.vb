' Event handlers that set up the box plot form on load, save its layout and clean up its metafile
' on closing, keep the content splitter within its first width, and copy spin-box edits into
' _boxPlot. Load picks a setup path from InputData.SPL.GraphicsInitType and either writes
' _boxPlot's plot string into InputData.InString or loads _boxPlot from it, then builds controls
' and sets the layout. _isReady is set True only at the end of load, so the splitter and value
' handlers ignore events raised during setup. Most changes end in RunBackgroundUpdate, whose
' RenderWorker state (_backgroundState) decides what closing does.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _errBarPhase stays 1 for the whole setup and goes back to 0 just before the first background
    ''' update.
    ''' </summary>
    Private Sub HandleFormLoad(sender As System.Object, _
                               e As System.EventArgs) Handles MyBase.Load
        'This gets the default options and shows the form.
        _boxPlot.LegendBP.SegLabel = New String(16) {}                'Put this in because of possible negative subscript error.
        _errBarPhase = 1

        ' ButtonControl3 is visible only when the project license equals Licensing.myLicense.Test.
        ButtonControl3.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

        CurrentDataInputType = InputData.SPL.ProcDataInputType

        ' Only PercentileFrm1 and PercentileFrm2 keep the fourth tab; every other form type hides
        ' it.
        If CurrentFormType <> Enums._FormType.PercentileFrm1 And
           CurrentFormType <> Enums._FormType.PercentileFrm2 Then
            HideFourthTab()
        End If

        'Set the form type
        InputData.SPL.Formtype = CurrentFormType
        ' The wait cursor lasts until Cursor.Current is reset to the default at the end of this
        ' handler.
        RangeSolver.ShowWaitCursor()

        ShowGridCheckBox.Checked = GlobalSettings.ShowLegend
        ' The same legend flag sets both the check box and the preview picture's display mode.
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PreviewPictureBox, 0)

        CurveFitting.AddVideoMenuItems(ToolbarPanel, OrangeButton, AboutMenuItem)

        ApplyPlotSettings()

        'Show the form in different ways
        Select Case InputData.SPL.GraphicsInitType
            ' Defaults configures _boxPlot and builds legend data without reading or writing
            ' InputData.InString.
            Case Enums._GraphicsInitType.Defaults
                _boxPlot.Configure(CurrentFormType, CurrentDataInputType)
                LegendDrawing.BuildBoxPlotData(_boxPlot.Ex, InputData, CurrentDataInputType)
                RunButton.Text = StringTable.ReadString(44165)
            ' The counter is incremented before GenerateUniqueName builds the metafile name.
            Case Enums._GraphicsInitType.ChangesNoNewPlot
                CurveFitting.UniqueNameCounter += 1
                Dim CheckBox1 As RenlevoControls.CheckBoxNC = CheckBoxControl2
                CheckBox1.Visible = True
                CheckBox1.Checked = GlobalSettings.IsPrinting
                CheckBox1.Text = GlobalSettings.LocalizedTextTwo
                ' This clears only the local alias; CheckBoxControl2 keeps the settings just made.
                CheckBox1 = Nothing

                InputData.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))

                _boxPlot.Configure(CurrentFormType, CurrentDataInputType)
                ' If InString equals string-table entry 47331, the freshly configured plot is
                ' stored into InString; any other value is parsed back into _boxPlot.
                If InputData.InString = StringTable.ReadString(47331) Then
                    InputData.InString = _boxPlot.ToPlotString()
                Else
                    'Use the plot stored in the specification file.
                    _boxPlot.LoadPlotFromString(CurrentFormType, CurrentDataInputType, InputData.InString)
                End If
                LegendDrawing.BuildBoxPlotData(_boxPlot.Ex, InputData, CurrentDataInputType)
                RunButton.Text = StringTable.ReadString(44165)
            ' NewPlot passes InputData.SPL.ProcDataInputType to Configure, skips BuildBoxPlotData,
            ' hides ButtonOrange2 and HeadingLine15, and gives RunButton different text.
            Case Enums._GraphicsInitType.NewPlot
                Dim CheckBox2 As RenlevoControls.CheckBoxNC = CheckBoxControl2
                CheckBox2.Visible = True
                CheckBox2.Checked = False
                CheckBox2.Text = GlobalSettings.LocalizedTextOne
                CheckBox2 = Nothing
                InputData.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))

                _boxPlot.Configure(CurrentFormType, InputData.SPL.ProcDataInputType)
                If InputData.InString = StringTable.ReadString(47331) Then
                    InputData.InString = _boxPlot.ToPlotString()
                Else
                    'Use the plot stored in the specification file.
                    _boxPlot.LoadPlotFromString(CurrentFormType, CurrentDataInputType, InputData.InString)
                End If
                ButtonOrange2.Visible = False
                HeadingLine15.Visible = False
                RunButton.Text = StringTable.ReadString(47361)
        End Select

        ' Axis labels from SPL are applied after every branch, so they follow any plot string
        ' loaded above.
        AxisHelper.ApplyAxisLabels(_boxPlot.Axis, InputData.SPL.Labels)

        ApplyCaptions()
        InitializeButtons()
        CreateSegmentControls()
        UpdatePlotVisibility()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.InitializeForm(Me, True)
        LoadSettingsIntoControls()
        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

        ImageFactory.RestoreFormSize(Me, _
            1002, _
            810, _
            663, _
            810, _
            ContentSplit.SplitterDistance, _
            CStr(ImageFactory.ScaleX(404)))

        ' _isReady becomes True only at the end of load, so this block runs on the first load
        ' only. _initialSplitterDistance also becomes the upper limit that OnSplitterMoved
        ' enforces.
        If Not _isReady Then   'The procedure might be being shown again.  So this code should not be called repeatedly.
            _initialSplitterDistance = ImageFactory.ScaleX(650)
            _savedSplitterDistance = _initialSplitterDistance
            ContentSplitter.SplitterDistance = _initialSplitterDistance
            SideSplitter.SplitterDistance = ImageFactory.ScaleX(127)
            ContentSplitter.IsSplitterFixed = (False)
            SideSplitter.IsSplitterFixed = (True)
            ContentSplit.IsSplitterFixed = (False)
            ContentSplit.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            ContentSplit.Panel2MinSize = 0

            Panel133.Height = Panel06.Height

            'When this form is not being called repeatedly, this code is called.
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' The scaled location is moved down one extra pixel.
                RectangleShape.Location = New System.Drawing.Point(ImageFactory.ScaleX(RectangleShape.Left), ImageFactory.ScaleY(RectangleShape.Top) + 1)

                RectangleShape.Size = New System.Drawing.Size(ImageFactory.ScaleX(RectangleShape.Width), ImageFactory.ScaleY(RectangleShape.Height))
                ' After scaling, SpinBox9 is placed 2 pixels right of Label163.
                SpinBox9.Left = Label163.Right + 2
                ImageFactory.SetMenuHeight(Me, ComboBox07.Height + 2)
            End If
        End If

        ' From here the handlers gated by _isReady respond to events.
        _isReady = True
        _errBarPhase = 0

        RunBackgroundUpdate()

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Runs on FormClosing. GlobalSettings.PlotHeight is saved before ProcedureForm is closed and
    ''' restored after it, so the value written to settings below is the one from before that close.
    ''' </summary>
    Private Sub OnExitClick(sender As System.Object, _
                            e As System.EventArgs) _
                       Handles Me.FormClosing

        'This routine stores the location, size, and state of the form for the next showing.
        Me.Hide()
        ' Lets the hide take effect on screen before the remaining closing work.
        Application.DoEvents()
        Dim tempPlotHeight As Integer = GlobalSettings.PlotHeight

        AppHost.Forms.ProcedureForm.Close()

        GlobalSettings.PlotHeight = tempPlotHeight

        ImageFactory.SaveFormSize(Me, CStr(ContentSplit.SplitterDistance))
        ' Stores the restored PlotHeight as a setting.
        ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        _deleteMetaFile = True

        ' State 1 only requests cancellation of the running render; the delete below runs only
        ' when the state is 0, so a metafile is left in place while the worker is still running.
        If _backgroundState = 1 Then RenderWorker.CancelAsync()

        ' The file is deleted only when IsInString returns nonzero for the metafile name and
        ' _backgroundState is 0.
        If PathHelper.IsInString(InputData.SPL.MetaFileName) <> 0 Then
            If _backgroundState = 0 Then
                PathHelper.DeleteFile(InputData.SPL.MetaFileName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' On every resize, the collapse state is reapplied from the last saved distance rather than
    ''' the current one.
    ''' </summary>
    Private Sub OnSplitterLayoutChanged(sender As Object, e As System.EventArgs) Handles Me.Resize
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, ContentSplitter)
        ChartHelpers.UpdateSplitFixedPanel(ContentSplit)
    End Sub

    ''' <summary>
    ''' Worked example: with _initialSplitterDistance at 650, a drag to 700 is set back to 650 and
    ''' 650 is saved. Before _isReady, moves made during load are ignored and the saved distance
    ''' stays as it is.
    ''' </summary>
    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles ContentSplitter.SplitterMoved


        If _isReady Then
            If ContentSplitter.SplitterDistance > _initialSplitterDistance Then ContentSplitter.SplitterDistance = _initialSplitterDistance


            _savedSplitterDistance = ContentSplitter.SplitterDistance

            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, ContentSplitter)
        End If
    End Sub

    ''' <summary>
    ''' Runs when the form is first shown: it focuses _activeOrangeButton, then passes the init type
    ''' and this form to InformationFrm.ShowInformation.
    ''' </summary>
    Private Sub OnGraphicsInfoClick(sender As Object, e As System.EventArgs) Handles Me.Shown
        _activeOrangeButton.Focus()

        AppHost.Forms.InformationFrm.ShowInformation(InputData.SPL.GraphicsInitType, Me)

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for events wired to it elsewhere, and redraws only
    ''' after load.
    ''' </summary>
    Private Sub OnSplitterResizeRedraw(sender As Object, e As System.EventArgs)
        If _isReady Then
            RunBackgroundUpdate()
        End If
    End Sub

    ''' <summary>
    ''' The sender is matched by control name; a sender that is not a NumericUpDown makes DirectCast
    ''' throw InvalidCastException. SpinBox04/SpinBoxNC1 set Side(0) and SpinBox03/SpinBoxNC2 set
    ''' Side(1). CInt rounds half to even, so 2.5 becomes 2, while the fence values go through CDbl
    ''' and keep fractions. A name with no match changes nothing, but RunBackgroundUpdate still
    ''' runs.
    ''' </summary>
    Private Sub OnParameterValueChanged(sender As Object, e As System.EventArgs)
        If _isReady Then
            Dim controlName As String = DirectCast(sender, NumericUpDown).Name
            If controlName = SpinBox04.Name Then
                With _boxPlot.Box.Side(0)
                    .CrossbarTick = CInt(SpinBox04.Value)
                End With
            ElseIf controlName = SpinBox03.Name Then
                With _boxPlot.Box.Side(1)
                    .CrossbarTick = CInt(SpinBox03.Value)
                End With
            ElseIf controlName = SpinBoxNC1.Name Then
                With _boxPlot.Box.Side(0)
                    .CrossbarPct = CInt(SpinBoxNC1.Value)
                End With
            ElseIf controlName = SpinBoxNC2.Name Then
                With _boxPlot.Box.Side(1)
                    .CrossbarPct = CInt(SpinBoxNC2.Value)
                End With
            ElseIf controlName = SpinBoxNC3.Name Then
                _boxPlot.GapGroup = CInt(SpinBoxNC3.Value)
            ElseIf controlName = SpinBoxNC4.Name Then
                _boxPlot.GapSubgroup = CInt(SpinBoxNC4.Value)
            ElseIf controlName = SpinBoxControl18.Name Then
                _boxPlot.GapAddedPlots = CInt(SpinBoxControl18.Value)
            ElseIf controlName = WhiskerSpinBox.Name Then
                _boxPlot.Box.MultInnerFence = CDbl(WhiskerSpinBox.Value)
            ElseIf controlName = WidthSpinBox.Name Then
                _boxPlot.Box.MultOuterFence = CDbl(WidthSpinBox.Value)
            ElseIf controlName = SpinBox02.Name Then
                _boxPlot.Box.PcntInnerFence = CDbl(SpinBox02.Value)
            ElseIf controlName = SpinBox01.Name Then
                _boxPlot.Box.PcntOuterFence = CDbl(SpinBox01.Value)
            ElseIf controlName = SpinBoxSlot2.Name Then
                _boxPlot.Density.NumCalcPoints = CInt(SpinBoxSlot2.Value)
            ElseIf controlName = SpinBoxSlot3.Name Then
                _boxPlot.Density.IntWidthPctRange = CInt(SpinBoxSlot3.Value)
            End If
            RunBackgroundUpdate()
        End If
    End Sub

End Class
End Namespace
