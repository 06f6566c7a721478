' Sets up the histogram form when it loads and tears it down when it closes, and keeps its split
' layout in step while it is open. On load, controls are shown or hidden by PlotMode and
' GraphicsInitType, and the shared _histogram is filled from ScatterPlot.InString or from
' defaults. The saved geometry is then restored and the background redraw is started. On close,
' the form is hidden, the design form is closed, layout and PlotHeight are saved, and the worker
' or meta file is dealt with according to _busyState. _initialized gates the one-time splitter
' setup and the splitter clamp, and _savedSplitterDistance is shared by the resize and splitter
' handlers.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports TXTextControl
Imports System.Threading.Thread
Imports RenlevoControls
Imports RenlevoControls.ComboListBoxGeneral
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_TopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FormClosing
        ' Hiding the form and pumping pending messages makes it disappear on screen before the
        ' slower closing work below runs.
        Me.Hide()
        Application.DoEvents()

        ' PlotHeight is captured before the design form closes and restored right after, so a
        ' change made while that form closes does not persist; the restored value is what gets
        ' written to settings below.
        Dim ICx As Integer = GlobalSettings.PlotHeight
        My.Forms.HistogramDesignFrm.Close()
        GlobalSettings.PlotHeight = ICx

        'Remember splitter location and NumVars
        ImageFactory.SaveFormGeometry(Me, CStr(SplitContainer53.SplitterDistance))
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), _
            CStr(GlobalSettings.PlotHeight), True)

        _boolSetting2 = True

        ' Cancellation is requested only when _busyState is 1; with any other value the worker
        ' is not touched.
        If _busyState = 1 Then
            HistogramWorker.CancelAsync()
        End If

        'Check to see if meta file exists
        If PathHelper.IsEmptyName(ScatterPlot.ScatterParms.MetaFileName) <> 0 Then
            ' The meta file is deleted only when IsEmptyName returns nonzero and _busyState is 0;
            ' with _busyState 1 the worker was only asked to cancel, so the file is left in place.
            If _busyState = 0 Then
                PathHelper.DeleteDataFile(ScatterPlot.ScatterParms.MetaFileName)
            End If
        End If
    End Sub


    Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' _isLoading stays 1 for the whole setup and is set back to 0 only after every control has
        ' been configured.
        _isLoading = 1

        'Turn off Test License
        ButtonNC1.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

        ScatterPlot.ScatterParms.Formtype = _formTypeCode

        'Remove Data Tab
        TabControlNc26.TabPages(2).Dispose()

        ' PlotMode 1 hides several controls and moves Panel35 up to 103 to close the gap they
        ' leave; PlotMode 100 shows OrangeButton13; any other value keeps the designer settings.
        Select Case PlotMode
            Case 1
                OrangeButton13.Visible = False
                CheckBox12.Text = StringTable.ReadString(206159)
                HeadingUnderline24.LabelText = StringTable.ReadString(206220)
                Panel1.Visible = False
                CheckBox44.Visible = False
                Panel41.Visible = False
                Panel35.Top = 103
                Button302.Visible = False
                Button29.Visible = False
                Label54.Visible = False
                ComboBox33.Visible = False
                Panel6.Visible = False
                TabPage25.Text = StringTable.ReadString(39448)

            Case 100
                OrangeButton13.Visible = True
        End Select

        ShowLabelsCheckBox.Checked = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, ChartPictureBox, 0)
        CurveFitting.AddVideoMenuItems(PanelFive, ButtonOrange, MenuItemSeven)

        ' Types 1 and 2 load the histogram from ScatterPlot.InString, and type 0 always uses
        ' defaults. Types 1 and 0 also fill the scatter data and show OrangeButton3, while type 2
        ' hides it. Any other value skips this setup entirely.
        Select Case ScatterPlot.ScatterParms.GraphicsInitType
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With Check_CancelInteractive
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                ScatterPlot.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When InString equals this marker string, defaults are built and written back
                ' into InString first, so the LoadFromText call below parses the default text
                ' instead of the marker.
                If ScatterPlot.InString = StringTable.ReadString(47331) Then
                    _histogram.ApplyDefaults(PlotMode, ScatterPlot.ScatterParms.PlotSubType)
                    ScatterPlot.InString = _histogram.ToHistogramText()
                End If
                _histogram.LoadFromText(ScatterPlot.InString)
                HistogramAxis.FillScatterData(_histogram.ExtentLimits, ScatterPlot)
                OrangeButton3.Visible = True
                PrimaryButton.Text = StringTable.ReadString(44165)

            Case 2
                With Check_CancelInteractive
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                ScatterPlot.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If ScatterPlot.InString = StringTable.ReadString(47331) Then
                    _histogram.ApplyDefaults(PlotMode, ScatterPlot.ScatterParms.PlotSubType)
                    ScatterPlot.InString = _histogram.ToHistogramText()
                End If
                OrangeButton3.Visible = False
                _histogram.LoadFromText(ScatterPlot.InString)
                PrimaryButton.Text = StringTable.ReadString(47361)

            Case 0
                _histogram.ApplyDefaults(PlotMode, ScatterPlot.ScatterParms.PlotSubType)
                HistogramAxis.FillScatterData(_histogram.ExtentLimits, ScatterPlot)
                OrangeButton3.Visible = True
                PrimaryButton.Text = StringTable.ReadString(44165)
        End Select

        AxisHelper.ApplyAxisLabels(_histogram.Axis, ScatterPlot.ScatterParms.Labels)
        ' This line depends on OrangeButton3's visibility having already been set in the Select
        ' above, so it must stay after it.
        HeadingLine8.Visible = OrangeButton3.Visible
        HistogramAxis.AssignNonEmptyText(_histogram.PlotSubType, ScatterPlot.ScatterParms.XGridValues, _histogram.GridLine1(0).Txt)

        LocalizeControls()
        InitializeControls()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormScaling(Me, True)
        InitializeComponent()

        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

        ImageFactory.LoadFormGeometry(Me, 957, 770, 618, 770, SplitContainer53.SplitterDistance, ImageFactory.ScaleX(404))

        ' This block runs only on the first load; _initialized is set to True afterwards, and the
        ' splitter clamp in HandleSplitterMoved applies only from then on.
        If Not _initialized Then
            ' This scaled value is both the widest the main splitter may go and the starting saved
            ' distance, so 605 at normal scaling becomes the limit applied in HandleSplitterMoved.
            _defaultSplitterDistance = ImageFactory.ScaleX(605)

            'These are used to resize the panels
            _savedSplitterDistance = _defaultSplitterDistance

            MainSplitContainer.SplitterDistance = _defaultSplitterDistance
            DetailSplitContainer.SplitterDistance = ImageFactory.ScaleX(117)

            'In case the saved parameters are in error
            MainSplitContainer.IsSplitterFixed = False
            DetailSplitContainer.IsSplitterFixed = True

            SplitContainer53.IsSplitterFixed = False
            SplitContainer53.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitContainer53.Panel2MinSize = 0

            'Is the user using a wide font?
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                'The user is using a wide font, widen the rectangle shape
                RectangleShape.Location = New Point(ImageFactory.ScaleX(RectangleShape.Left), ImageFactory.ScaleY(RectangleShape.Top) + 1)
                ' After the rectangle is scaled, SpinBoxThree is placed 2 pixels to the right of
                ' ButtonFormatGraphic so the two do not overlap.
                RectangleShape.Size = New Size(ImageFactory.ScaleX(RectangleShape.Width), ImageFactory.ScaleY(RectangleShape.Height))
                SpinBoxThree.Left = ButtonFormatGraphic.Right + 2

                'Readjust hidden labels
                ImageFactory.AdjustHiddenLabels(Me, NcComboBox5.Height + 2)
            End If
        End If


        ' Setting this after the block means later loads skip the one-time splitter setup, and the
        ' drag clamp only starts working from here on.
        _initialized = True

        _isLoading = 0

        ' The redraw starts only after _isLoading is back to 0 and the layout is final.
        StartBackgroundRedraw()

        'Clean up after errors
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub HandleLayoutRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Each resize reapplies the last saved main splitter distance and updates
        ' SplitContainer53's fixed panel.
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitContainer)
        ChartHelpers.UpdateSplitFixedPanel(SplitContainer53)
    End Sub

    Private Sub HandleHelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        ' Focus goes to _orangeButton before the information form opens with GraphicsInitType and
        ' this form as its owner.
        Dim i As Boolean = _orangeButton.Focus()
        My.Forms.InformationFrm.ShowInformation(ScatterPlot.ScatterParms.GraphicsInitType, Me)
    End Sub

    Private Sub HandleSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved

        'Don't let people cut off Category names on the left
        If _initialized Then
            ' The splitter can never go past _defaultSplitterDistance; a larger drag is pulled back to that
            ' value before it is stored.
            If MainSplitContainer.SplitterDistance > _defaultSplitterDistance Then
                MainSplitContainer.SplitterDistance = _defaultSplitterDistance
            End If

            ' With a default of 605, a drag to 700 is pulled back and saves 605, while a drag to
            ' 400 saves 400. The resize handler reuses this saved value.
            _savedSplitterDistance = MainSplitContainer.SplitterDistance
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitContainer)
        End If
    End Sub
End Class
End Namespace
