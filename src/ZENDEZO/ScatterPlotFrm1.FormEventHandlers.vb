' Event handlers for a scatter-plot form. On load it configures controls from GlobalSettings and
' PlotInput.ScatterParms, then builds the plot object in a way chosen by GraphicsInitType. It then
' restores the saved layout and starts a background redraw. On closing it saves layout and plot
' height, stops pending background work and may delete the metafile. Resize and splitter-move
' handlers share _intFieldW (the last main-splitter position) and _defaultSplitterDistance (its
' upper bound), and the move handler does nothing until _isInitialized is set at the end of
' loading.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form



    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' _intFieldY stays 1 for the whole load and is reset to 0 just before the redraw starts.
        _intFieldY = 1
        PlotInput.ScatterParms.Formtype = CType(_editorFlags, Enums._FormType)
        Cursor.Current = Cursors.WaitCursor


        CheckBoxNC6.Checked = GlobalSettings.ShowLegend
        Dim showLegend As Boolean = GlobalSettings.ShowLegend
        Dim pictureBox As PictureBox = PictureBoxNC1
        ' The control goes through a local and is assigned back, so if the helper takes it by
        ' reference any replacement reaches the field. The same pattern follows for the panel,
        ' button and menu item.
        ChartHelpers.ApplyPictureDisplayMode(showLegend, pictureBox, 0)
        PictureBoxNC1 = DirectCast(pictureBox, RenlevoControls.PictureBoxNC)
        Dim panel As Panel = SecondaryPanel
        Dim orangeButton As RenlevoControls.ButtonOrange = Me.OrangeButton
        Dim menuItem As ToolStripMenuItem = FileMenuItem
        CurveFitting.AddVideoMenuItems(panel, orangeButton, menuItem)
        FileMenuItem2 = menuItem
        OrangeButton = orangeButton
        SecondaryPanel = DirectCast(panel, RenlevoControls.PanelNC)

        ' The close button is shown only when the project license equals Licensing.myLicense.Test.
        CloseButton.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

        'Check if we have the Y-Intercept checkbox create on the Form
        If PlotInput.ScatterParms.ShowNoInt = 0 Then

            CheckBox062.Visible = False

        End If


        ' A ShowAlpha of 0 hides the label and all four spin boxes together.
        If PlotInput.ScatterParms.ShowAlpha = 0 Then
            Label02.Visible = False
            GetSpinBox03().Visible = False
            GetSpinBox04().Visible = False
            GetSpinBox01().Visible = False
            GetSpinBox05().Visible = False
        End If


        ' Cases 1 and 2 read plot settings from PlotInput.InString. Any other value builds the
        ' plot from PlotSubType defaults alone.
        Select Case PlotInput.ScatterParms.GraphicsInitType

            Case 1
                ' Only case 1 increments the counter before generating the unique metafile name.
                CurveFitting.UniqueNameCounter += 1
                With GetLogScaleCheckBox()
                    .Visible = GlobalSettings.IsSelectionActive
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With



                PlotInput.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))


                ' When InString equals this string-table entry, the plot is configured with
                ' defaults and serialized back. This way ParseDelimitedSpec below always receives
                ' a full spec.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Me._scatterPlot.Configure(PlotInput.ScatterParms.PlotSubType)
                    PlotInput.InString = Me._scatterPlot.ToSettingsString()
                End If


                Me._scatterPlot.PlotSubType = CType(PlotInput.ScatterParms.PlotSubType, Enums._PlotSubType)

                ApplyPlotSubTypeTexts()

                ' Parsing runs after the sub-type texts are applied, so parsed values are not
                ' overwritten by those texts.
                _scatterPlot.ParseDelimitedSpec(PlotInput.InString)

                PlotFormFactory.InitScatterPlotData(Me._scatterPlot.Ex, PlotInput)
                GetSecondHeadingLine().Visible = True
                GetButtonNC2().Text = StringTable.ReadString(44165)


            ' Unlike case 1, this case never calls InitScatterPlotData and hides the second
            ' heading line.
            Case 2


                With GetLogScaleCheckBox()
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With

                PlotInput.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                _scatterPlot.PlotSubType = CType(PlotInput.ScatterParms.PlotSubType, Enums._PlotSubType)

                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Me._scatterPlot.Configure(PlotInput.ScatterParms.PlotSubType)
                    PlotInput.InString = Me._scatterPlot.ToSettingsString()
                End If


                ApplyPlotSubTypeTexts()

                _scatterPlot.ParseDelimitedSpec(PlotInput.InString)

                GetSecondHeadingLine().Visible = False
                GetButtonNC2().Text = StringTable.ReadString(47361)

            ' No spec string is parsed here; the plot keeps what Configure sets for the sub-type.
            Case Else

                _scatterPlot.PlotSubType = CType(PlotInput.ScatterParms.PlotSubType, Enums._PlotSubType)
                Me._scatterPlot.Configure(PlotInput.ScatterParms.PlotSubType)
                ApplyPlotSubTypeTexts()
                PlotFormFactory.InitScatterPlotData(Me._scatterPlot.Ex, PlotInput)
                GetSecondHeadingLine().Visible = True
                GetButtonNC2().Text = StringTable.ReadString(44165)


        End Select


        ' Axis labels are applied after the Select in every case, so they override anything the
        ' parsed spec set.
        AxisHelper.ApplyAxisLabels(Me._scatterPlot.Axis, PlotInput.ScatterParms.Labels)

        ThirdHeadingLine.Visible = GetSecondHeadingLine().Visible

        Me._stringFieldB = StringTable.ReadString(47414)


        LoadTexts()

        InitializeControls2()


        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormStyle(Me, True)
        InitializeControls()
        Me.BackColor = GlobalSettings.DefaultBorder.BackColor

        Dim splitter As SplitContainer = GetSplitContainer1()
        ' The splitter distance goes through a string and back. CInt throws InvalidCastException
        ' if the restored text is not numeric.
        Dim st As String = CStr(splitter.SplitterDistance)
        ImageFactory.RestoreFormLayout(Me, 957, 790, 618, 790, st, CStr(ImageFactory.ScaleX(404)))
        splitter.SplitterDistance = CInt(st)


        ' Defaults are applied only on the first load. _defaultSplitterDistance later acts as the
        ' upper limit in OnSplitterMoved, and _intFieldW is seeded for OnSplitPanelsResized.
        If _isInitialized = False Then
            _defaultSplitterDistance = ImageFactory.ScaleX(605)
            _intFieldW = _defaultSplitterDistance
            GetMainSplitter().SplitterDistance = _defaultSplitterDistance
            SecondSplitter.SplitterDistance = ImageFactory.ScaleX(117)
            GetMainSplitter().IsSplitterFixed = False
            SecondSplitter.IsSplitterFixed = True
            GetSplitContainer1().IsSplitterFixed = False
            GetSplitContainer1().Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            GetSplitContainer1().Panel2MinSize = 0

            If GlobalSettings.CurrentUserInfo.IsScaled Then
                PlotAreaShape.Location = New Point(ImageFactory.ScaleX(PlotAreaShape.Left), ImageFactory.ScaleY(PlotAreaShape.Top) + 1)
                PlotAreaShape.Size = New Size(ImageFactory.ScaleX(PlotAreaShape.Width), ImageFactory.ScaleY(PlotAreaShape.Height))
                ImageFactory.AdjustCaptionOffset(Me, ComboBox09().Height + 2)
            End If

        End If


        ' The flag is set only after all splitter assignments, so SplitterMoved events raised
        ' during loading are ignored.
        _isInitialized = True

        _intFieldY = 0

        StartBackgroundRedraw()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub OnFormClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing


        ' The form is hidden and pending messages are processed, so the window disappears before
        ' the slower cleanup below.
        Hide()
        Application.DoEvents()


        ' PlotHeight is captured before the companion form closes and restored afterwards, so the
        ' persisted value is the one this form had.
        Dim ContextualHelp1 As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.GetCompanionForm().Close()
        GlobalSettings.PlotHeight = ContextualHelp1
        ImageFactory.SaveFormLayout(Me, CStr(GetSplitContainer1().SplitterDistance))
        ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)


        _boolFieldB = True

        ' CancelAsync only requests cancellation; the worker must check for it. It throws
        ' InvalidOperationException if the worker does not support cancellation.
        If _intFieldZ = 1 Then
            BackgroundWorker1.CancelAsync()
        End If


        ' The metafile is deleted only when IsEmptyName returns nonzero and _intFieldZ is 0.
        If PathHelper.IsEmptyName(PlotInput.ScatterParms.MetaFileName) <> 0 Then
            If _intFieldZ = 0 Then
                PathHelper.DeleteMetaFile(PlotInput.ScatterParms.MetaFileName)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Collapse is reapplied from the stored _intFieldW rather than the current distance, so a
    ''' resize keeps the last user-chosen position.
    ''' </summary>
    Private Sub OnSplitPanelsResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


        Dim SplitPos As Integer = _intFieldW

        Dim splitter As SplitContainer = GetMainSplitter()
        ChartHelpers.SetSplitPanelCollapse(SplitPos, splitter)
        MainSplitter = splitter


        splitter = GetSplitContainer1()
        ChartHelpers.UpdateSplitFixedPanel(splitter)
        SplitContainer1 = splitter

    End Sub

    'Show information about the form
    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The focus result is unused. The information form is shown each time the Shown event
        ' fires, keyed by GraphicsInitType.
        Dim rc As Boolean = _tabButtonHidden.Focus()
        AppHost.Forms.GetInformationForm().ShowInformation(CType(PlotInput.ScatterParms.GraphicsInitType, Enums._GraphicsInitType), Me)

    End Sub


    ''' <summary>
    ''' Example: if _defaultSplitterDistance is 605, a drag to 700 is reset to 605 and _intFieldW
    ''' becomes 605, while a drag to 400 is kept and stored.
    ''' </summary>
    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles MainSplitter.SplitterMoved

        If _isInitialized = True Then
            If GetMainSplitter().SplitterDistance > _defaultSplitterDistance Then
                GetMainSplitter().SplitterDistance = _defaultSplitterDistance
            End If
            _intFieldW = GetMainSplitter().SplitterDistance
            Dim SplitPos As Integer = _intFieldW

            Dim splitter As SplitContainer = GetMainSplitter()
            ChartHelpers.SetSplitPanelCollapse(SplitPos, splitter)
            MainSplitter = splitter
        End If

    End Sub


End Class

End Namespace
