' Sets up the double dendrogram form when it loads and restarts background work when its layout or
' numeric inputs change. The load handler resets the shared _dendroStructure, then fills it in one
' of three ways picked by DendroInput.SPL.GraphicsInitType. It then applies settings, localized
' text and layout, and fixes splitter sizes and scaled shapes on the first load only. The
' _isInitialized flag is set near the end of loading. The resize and numeric handlers check that
' flag, so events raised while controls are being set up do not start background work.
Imports Microsoft.VisualBasic.PowerPacks
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits Form

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ReDim without Preserve gives SegLabel 17 fresh elements, indices 0 to 16, and drops any
        ' labels it held before.
        ReDim _dendroStructure.LegendBP.SegLabel(16)

        ' _lineIndex stays at 1 while the form loads and goes back to 0 once loading is done.
        _lineIndex = 1
        NoOp2()

        DendroInput.SPL.Formtype = _formType

        'Display that wait a minute cursor
        Cursor.Current = Cursors.WaitCursor

        OptionCheckBox.Checked = GlobalSettings.ShowLegend
        ButtonNc14.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
        Dim ShowChecked As Boolean = GlobalSettings.ShowLegend
        ' Each control is copied to a local, passed to the helper, then assigned back, so the
        ' field holds whatever the local holds after the call; DirectCast throws if that is no
        ' longer a PictureBoxNC or PanelNC.
        Dim previewPicture As PictureBox = PreviewPictureBox
        ChartHelpers.ApplyPictureDisplayMode(ShowChecked, previewPicture, 0)
        PreviewPictureBox = DirectCast(previewPicture, PictureBoxNC)
        Dim detailPanel As Panel = Me.DetailPanel
        Dim orangeButton As ButtonOrange = Me.OrangeButton
        Dim exitMenuItem As ToolStripMenuItem = Me.ExitMenuItem
        CurveFitting.AddVideoMenuItems(detailPanel, orangeButton, exitMenuItem)
        Me.ExitMenuItem = exitMenuItem
        Me.OrangeButton = orangeButton
        Me.DetailPanel = DirectCast(detailPanel, PanelNC)

        Text = StringTable.ReadString(149619)
        _dendroStructure.PlotSubType = DendroInput.SPL.PlotSubType

        ' Case 0 builds from defaults, and cases 1 and 2 load saved fields; only 0 and 1 call
        ' BuildPlotData and show ButtonOrange2. Any other value skips every branch.
        Select Case DendroInput.SPL.GraphicsInitType
            Case 0
                _dendroStructure.SetDefaults()

                BuildPlotData()
                ButtonOrange2.Visible = True
                GetActionButton().Text = StringTable.ReadString(44165)
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With CheckBoxNc16
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                DendroInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))

                ' When InString equals this table string, defaults are serialized into InString,
                ' so LoadFields on the next line reads the defaults back.
                If DendroInput.InString = StringTable.ReadString(47331) Then
                    _dendroStructure.SetDefaults()
                    DendroInput.InString = _dendroStructure.Serialize()
                End If
                _dendroStructure.LoadFields(DendroInput.InString)
                BuildPlotData()
                ButtonOrange2.Visible = True
                GetActionButton().Text = StringTable.ReadString(44165)

            Case 2
                With CheckBoxNc16
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With

                DendroInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If DendroInput.InString = StringTable.ReadString(47331) Then
                    _dendroStructure.SetDefaults()
                    DendroInput.InString = _dendroStructure.Serialize()
                End If
                _dendroStructure.LoadFields(DendroInput.InString)
                ButtonOrange2.Visible = False
                GetActionButton().Text = StringTable.ReadString(47361)
        End Select

        ' These scale types are copied only after the Select, so a value read by LoadFields is
        ' replaced by the form's current ones.
        _dendroStructure.VarScaleType = VarScaleType
        _dendroStructure.RowScaleType = RowScaleType
        AxisHelper.ApplyAxisLabels(_dendroStructure.Axis, DendroInput.SPL.Labels)

        ' Follows the visibility the Select branch chose, so the heading line hides together with
        ' ButtonOrange2 in case 2.
        HeadingLine09.Visible = ButtonOrange2.Visible

        Dim tstrj As String = ""
        LoadLocalizedText()
        ' On the first load, the designer's splitter distance passes through SafeInteger and is
        ' stored both as _splitterDistance and _legendIndex.
        If Not _isInitialized Then
            _splitterDistance = ImageFactory.SafeInteger(MainSplitter.SplitterDistance)
            _legendIndex = _splitterDistance
            MainSplitter.SplitterDistance = _splitterDistance
            MainSplitter.IsSplitterFixed = False
        End If

        _exportPath = StringTable.ReadString(149698)
        InitializeLabelTexts()
        ArrangeControls()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

        ReadPreviewFlag()
        ImageFactory.AddToolTipsToControl(Me, True)
        LoadControlStates()
        BackColor = GlobalSettings.DefaultBorder.BackColor
        ImageFactory.ResizeForm(Me, 1000, 790, 661, 790, GetContentSplitter().SplitterDistance, ImageFactory.SafeInteger(404))
        ' Runs after ResizeForm and replaces the earlier first-load values with fixed sizes of 653
        ' and 160, passed through SafeInteger.
        If Not _isInitialized Then
            _splitterDistance = ImageFactory.SafeInteger(653)
            _legendIndex = _splitterDistance
            MainSplitter.SplitterDistance = _splitterDistance
            InnerSplitter.SplitterDistance = ImageFactory.SafeInteger(160)
            MainSplitter.IsSplitterFixed = False
            InnerSplitter.IsSplitterFixed = True
            GetContentSplitter().IsSplitterFixed = False
            GetContentSplitter().Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            GetContentSplitter().Panel2MinSize = 0


            ' Only scaled users get the shifted rectangle, the taller form and the re-added shape
            ' containers.
            If (GlobalSettings.CurrentUserInfo.IsScaled) Then
                RectangleShape17.Location = New System.Drawing.Point(ImageFactory.SafeInteger(RectangleShape17.Left), ImageFactory.Get(RectangleShape17.Top) + 1)
                RectangleShape17.Size = New System.Drawing.Size(ImageFactory.SafeInteger(RectangleShape17.Width), ImageFactory.Get(RectangleShape17.Height))

                ImageFactory.AdjustFormHeight(Me, GetComboBox25().Height + 2)

                Dim shapeHolder As ShapeContainer = Shape08
                ImageFactory.AddShape(shapeHolder)
                Shape08 = shapeHolder
                shapeHolder = Shape07
                ImageFactory.AddShape(shapeHolder)
                Shape07 = shapeHolder
                shapeHolder = Shape06
                ImageFactory.AddShape(shapeHolder)
                Shape06 = shapeHolder
                shapeHolder = Shape05
                ImageFactory.AddShape(shapeHolder)
                Shape05 = shapeHolder
            End If

        End If

        _isInitialized = True 'Flag form initialization complete 
        _lineIndex = 0

        ' Runs after the flag is set, so the first background pass sees a fully loaded form.
        StartBackgroundWork()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The body is empty, so a call has no effect.
    ''' </summary>
    Private Sub NoOp()
    End Sub

    Private Sub OnResizeRefresh(ByVal sender As Object, ByVal e As EventArgs)
        ' Resize events raised before loading finishes are ignored.
        If _isInitialized Then
            StartBackgroundWork()
        End If
    End Sub

    Private Sub OnNumericValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If _isInitialized Then
            ' CType needs the sender to be a NumericUpDown; any other sender type throws here
            ' before work starts.
            Dim controlName As String = CType(sender, NumericUpDown).Name
            StartBackgroundWork()
        End If
    End Sub

End Class
End Namespace
