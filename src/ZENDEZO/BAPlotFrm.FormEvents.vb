' Event handlers for a Bland-Altman style plot form. On load, the form sets control visibility
' from the plot parameters and takes one of three setup paths chosen by GraphicsInitType. It fills
' the plot from a serialized settings string, picks subtitle and footnote text, then styles and
' sizes the window and starts a background render. _loadingFlag is 1 during the whole load and
' drops to 0 only just before rendering starts, and _initialized limits splitter setup to the
' first load. On closing, the handlers save the layout, cancel the worker or delete the temporary
' metafile depending on _settingD.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
    Friend WithEvents checkLowerCiLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDiffCiFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLowerCiFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkUpperLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkUpperCiLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLowerLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDiffLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDiffCiLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLimitsFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkLimitsFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkCombineGroups As RenlevoControls.CheckBoxNC
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Sets subtitle and footnote from the string table by plot subtype. Subtypes 2, 27 and 29
    ''' share one pair, and any subtype not listed gets the Case Else pair. It must run after
    ''' PlotSubType is set, which is why every load path calls it.
    ''' </summary>
    Private Sub SetDefaultSubtypeText()
        Select Case _plotInType.SpInParms.PlotSubType
            Case 3
                _subtitleText = StringTable.ReadString(46208)
                _footnoteText = StringTable.ReadString(46311)
            Case 5
                _subtitleText = StringTable.ReadString(46441)
                _footnoteText = StringTable.ReadString(46530)
            Case 2, 27, 29
                _subtitleText = StringTable.ReadString(46208)
                _footnoteText = StringTable.ReadString(46530)
            Case 4
                _subtitleText = StringTable.ReadString(46208)
                _footnoteText = StringTable.ReadString(46657)
            Case 6
                _subtitleText = StringTable.ReadString(46778)
                _footnoteText = StringTable.ReadString(46530)
            Case 12
                _subtitleText = StringTable.ReadString(46948)
                _footnoteText = StringTable.ReadString(46981)
            Case Else
                _subtitleText = StringTable.ReadString(47014)
                _footnoteText = StringTable.ReadString(47146)
        End Select
    End Sub

    Private Sub OnFormLoad(ByVal d As Object, ByVal e As EventArgs) Handles MyBase.Load
        _loadingFlag = 1
        _plotInType.SpInParms.Formtype = _formTypeIndex

        ' The wait cursor stays until the end of OnFormLoad, where it is reset to the default.
        Cursor.Current = Cursors.WaitCursor

        CheckBox82.Checked = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PictureBox78, 0)
        CurveFitting.AddVideoMenuItems(OptionsPanel, OrangeButton, MenuItem68)

        ' Button66 is visible only when the project license equals the Test value.
        Button66.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

        If _plotInType.SpInParms.ShowNoInt = 0 Then CheckBox06.Visible = False

        ' When ShowAlpha is 0, the alpha label and all four spin boxes are hidden together.
        If _plotInType.SpInParms.ShowAlpha = 0 Then
            Label02.Visible = False
            SpinBox03.Visible = False
            SpinBox04.Visible = False
            SpinBox01.Visible = False
            SpinBox05.Visible = False
        End If

        ' Init type 1 increments UniqueNameCounter before the metafile name is generated. It
        ' restores saved settings from InString and builds plot input from _plot.Ex.
        If _plotInType.SpInParms.GraphicsInitType = 1 Then
            CurveFitting.UniqueNameCounter += 1
            With CheckBox74
                .Visible = GlobalSettings.IsSelectionActive
                .Checked = GlobalSettings.IsPrinting
                .Text = GlobalSettings.LocalizedTextTwo
            End With
            _plotInType.SpInParms.MetaFileName = CurveFitting.GenerateUniqueName("BAPlot.emf")


            'If this is the first run of the form, then set the subtype = default subtype
            If _plotInType.InString = "" Then
                _plot.ApplyPlotType(_plotInType.SpInParms.PlotSubType, _plotInType.SpInParms.Agreement)
                _plotInType.InString = _plot.Serialize()
            End If

            ' In this path PlotSubType is assigned after the first-run seeding. The type 2 path
            ' assigns it before.
            _plot.PlotSubType = _plotInType.SpInParms.PlotSubType
            SetDefaultSubtypeText()

            _plot.LoadFromString(_plotInType.InString)
            PlotPresets.BuildPlotInput(_plot.Ex, _plotInType)

            ButtonSlot31.Visible = True
            GetButton86.Text = "Click to discontinue the Input columns"

        ElseIf _plotInType.SpInParms.GraphicsInitType = 2 Then
            With CheckBox74
                .Visible = True
                .Checked = False
                .Text = GlobalSettings.LocalizedTextOne
            End With

            _plotInType.SpInParms.MetaFileName = CurveFitting.GenerateUniqueName("BAPlotGP.emf")
            _plot.PlotSubType = _plotInType.SpInParms.PlotSubType

            'If this is the first run of the form, then set the subtype = default subtype
            If _plotInType.InString = "" Then
                _plot.ApplyPlotType(_plotInType.SpInParms.PlotSubType, _plotInType.SpInParms.Agreement)
                _plotInType.InString = _plot.Serialize()
            End If

            SetDefaultSubtypeText()

            _plot.LoadFromString(_plotInType.InString)

            ButtonSlot31.Visible = False
            GetButton86.Text = "Column Assignment Done"
        Else
            _plot.PlotSubType = _plotInType.SpInParms.PlotSubType
            _plot.ApplyPlotType(_plotInType.SpInParms.PlotSubType, _plotInType.SpInParms.Agreement)
            SetDefaultSubtypeText()
            PlotPresets.BuildPlotInput(_plot.Ex, _plotInType)

            ButtonSlot31.Visible = True
            GetButton86.Text = "Click to discontinue the Input columns"
        End If
        ' Axis labels are applied after every path, so they override whatever the loaded settings
        ' held.
        AxisHelper.ApplyAxisLabels(_plot.Axis, _plotInType.SpInParms.Labels)

        ' The heading line mirrors ButtonSlot31, so it is hidden only on the type 2 path.
        ThirdHeadingLine.Visible = ButtonSlot31.Visible

        _statusText = "BAPlot"

        LocalizeCaptions()
        MoveTabControlsToPanel()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormStyle(Me, True)

        ' These four button images are shrunk to 70 percent of their current size.
        btnLimitsFillFmt.Image = ImageFactory.ScaleImage(btnLimitsFillFmt.Image, 0.7, False)
        Button96.Image = ImageFactory.ScaleImage(Button96.Image, 0.7, False)
        Button94.Image = ImageFactory.ScaleImage(Button94.Image, 0.7, False)
        Button98.Image = ImageFactory.ScaleImage(Button98.Image, 0.7, False)
        InitializeControls()

        BackColor = GlobalSettings.DefaultBorder.BackColor
        ' The window size is set using the current splitter distance of GetSplitContainer72.
        ImageFactory.InitializeFormSize(Me, 957, 790, 618, 790, GetSplitContainer72.SplitterDistance, ImageFactory.ScaleFactor(404))

        ' Splitter defaults are applied only on the first load. Once _initialized is True, later
        ' loads keep the existing layout. _savedSplitterDistance starts equal to the default and
        ' is what FormSizeChanged works from.
        If Not _initialized Then
            _defaultSplitterDistance = ImageFactory.ScaleFactor(605)
            _savedSplitterDistance = _defaultSplitterDistance
            GetMainSplitContainer.SplitterDistance = _defaultSplitterDistance
            SideSplitContainer.SplitterDistance = ImageFactory.ScaleFactor(117)

            GetMainSplitContainer.IsSplitterFixed = False
            SideSplitContainer.IsSplitterFixed = True

            GetSplitContainer72.IsSplitterFixed = False
            GetSplitContainer72.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            GetSplitContainer72.Panel2MinSize = 0

            ' On scaled displays, the rectangle's left and width use ScaleFactor while its top and
            ' height use Get. Child controls are shifted down by the combo height plus 2.
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                RectangleShape76.Location = New Point(ImageFactory.ScaleFactor(RectangleShape76.Left), ImageFactory.Get(RectangleShape76.Top) + 1)
                RectangleShape76.Size = New Size(ImageFactory.ScaleFactor(RectangleShape76.Width), ImageFactory.Get(RectangleShape76.Height))
                ImageFactory.OffsetChildControls(Me, ComboBoxNC9.Height + 2)
            End If
        End If

        ' Both flags are reset before StartBackgroundRender, so rendering starts with loading
        ' marked as finished.
        _initialized = True
        _loadingFlag = 0

        StartBackgroundRender()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The form is hidden and pending messages are processed before the closing work runs.
    ''' </summary>
    Private Sub OnFormClosing(ByVal d As Object, ByVal e As EventArgs) Handles Me.FormClosing
        Me.Hide()
        Application.DoEvents()
        ' PlotHeight is saved before the second page closes and restored afterwards. Any change
        ' made to it during that close is undone before the value is written to settings.
        Dim tmpActiveReportLoaded As Integer = GlobalSettings.PlotHeight

        AppHost.Forms.GetSecondPage().Close()


        GlobalSettings.PlotHeight = tmpActiveReportLoaded


        ImageFactory.SaveFormSize(Me, GetSplitContainer72.SplitterDistance)

        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, "Transfer", "Transfer to Graph", GlobalSettings.PlotHeight, True)
        _plotEnabled = True
        ' With _settingD equal to 1, the background worker is asked to cancel. The temporary
        ' metafile is deleted only when _settingD is 0.
        If _settingD = 1 Then BackgroundWorker94.CancelAsync()

        If Not PathHelper.IsEmptyName(_plotInType.SpInParms.MetaFileName) = Nothing Then
            'Delete Temporary Metafiles
            If _settingD = 0 Then PathHelper.DeleteFile(_plotInType.SpInParms.MetaFileName)
        End If

    End Sub
    ''' <summary>
    ''' On every resize, the main splitter is re-evaluated against _savedSplitterDistance and the
    ''' fixed panel of GetSplitContainer72 is updated.
    ''' </summary>
    Private Sub FormSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, GetMainSplitContainer)
        ChartHelpers.UpdateSplitFixedPanel(GetSplitContainer72)
    End Sub
    ''' <summary>
    ''' After the form is first shown, focus goes to _orangeButton and help is shown for the current
    ''' GraphicsInitType.
    ''' </summary>
    Private Sub OnFormShown(ByVal d As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim tempvar As Boolean = _orangeButton.Focus()
        'Show Form Help
        AppHost.Forms.GetInformationForm().ShowInformation(_plotInType.SpInParms.GraphicsInitType, Me)
    End Sub
#End Region 'Form Events

#Region "Designer Maintained Methods"

#End Region 'Designer Maintained Methods

End Class
End Namespace
