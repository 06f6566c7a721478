' Sets up the pie chart form when it loads. It first picks how the chart is initialised from the
' input's init type: it uses defaults or parses the input settings, and configures the matching
' buttons and texts. It then applies axis labels, a title buffer and localized text, lays out and
' skins the form, and starts a background render. _loadPhase stays at 1 until just before that
' render starts. _isLoaded limits the splitter setup to the first load, and the wait cursor stays
' up until the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
	Inherits System.Windows.Forms.Form



    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        _loadPhase = 1
        ChartInput.SpInParms.Formtype = _dialogMode
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        CheckBoxFifth.Checked = GlobalSettings.ShowLegend
        CloseButton.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PictureBoxFirst, 0)
        CurveFitting.AddVideoMenuItems(ToolbarPanel, ExportButton, HelpAboutItem)
        ' Init types other than these three leave _pieChart untouched, so the steps below then
        ' work on whatever state it already held.
        Select Case ChartInput.SpInParms.GraphicsInitType
            Case Enums._GraphicsInitType.None
                _pieChart.SetDefaults()
                PieChartDrawing.BuildPieData(_pieChart.DataLimits, ChartInput)
                GetButtonOrange01.Visible = True
                ButtonSecond.Text = StringTable.ReadString(44165)
            Case Enums._GraphicsInitType.PanelFrmNoData
                CurveFitting.UniqueNameCounter += 1
                With GetCheckCancelInteractive
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With

                ChartInput.SpInParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When the input equals this table string, default settings are serialized back
                ' into InString, so the Parse below always receives a concrete settings string.
                If ChartInput.InString = StringTable.ReadString(47331) Then
                    _pieChart.SetDefaults()
                    ChartInput.InString = _pieChart.Serialize()
                End If
                _pieChart.Parse(ChartInput.InString)
                PieChartDrawing.BuildPieData(_pieChart.DataLimits, ChartInput)
                GetButtonOrange01.Visible = True
                ButtonSecond.Text = StringTable.ReadString(44165)

            ' Unlike the other two cases, this one never calls BuildPieData. It also hides
            ' GetButtonOrange01 and leaves the cancel checkbox unchecked.
            Case Enums._GraphicsInitType.PanelFrmData
                With GetCheckCancelInteractive
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                ChartInput.SpInParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If ChartInput.InString = StringTable.ReadString(47331) Then
                    _pieChart.SetDefaults()
                    ChartInput.InString = _pieChart.Serialize()
                End If
                _pieChart.Parse(ChartInput.InString)
                GetButtonOrange01.Visible = False
                ButtonSecond.Text = StringTable.ReadString(47361)

        End Select

        ' This runs after the Select so the labels land on whichever axis the chosen case
        ' produced, whether parsed or default.
        AxisHelper.ApplyAxisLabels(_pieChart.Axis, ChartInput.SpInParms.Labels)

        ' This follows GetButtonOrange01, so it is visible for None and PanelFrmNoData and hidden
        ' for PanelFrmData.
        HeadingLine6.Visible = GetButtonOrange01.Visible


        ' If CurrentSheetOptions matches neither value, _pieTitleBuffer keeps its previous
        ' content.
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.Off
                _pieTitleBuffer = StringTable.ReadString(47414)
            Case GlobalSettings.GlobalSettingsRecord.[On]
                _pieTitleBuffer = StringTable.ReadString(185447)
        End Select

        ApplyLocalizedText()
        MoveButtonsToPanel()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ' ReDim gives indexes 0 through NumSyms, so a NumSyms of 4 yields five slots. It runs
        ' after parsing, so the count reflects the loaded chart.
        ReDim _splitButtonArray(_pieChart.NumSyms)

        ImageFactory.SkinForm(Me, True)
        PopulateControls()
        Me.BackColor = GlobalSettings.DefaultBorder.BackColor
        ImageFactory.RestoreFormSize(Me, 957, 790, 618, 790, SplitContainerFirst.SplitterDistance, CStr(ImageFactory.ScaleDpi(404)))

        ' The splitter defaults are applied only on the first load. Later loads keep the distances
        ' the user may have dragged.
        If Not _isLoaded Then

            ' _pieFieldL and the main splitter start from the same DPI-scaled 605 value.
            _defaultSplitterDistance = ImageFactory.ScaleDpi(605)
            _pieFieldL = _defaultSplitterDistance
            MainSplitContainer.SplitterDistance = _defaultSplitterDistance
            DetailSplitContainer.SplitterDistance = ImageFactory.ScaleDpi(117)
            MainSplitContainer.IsSplitterFixed = False
            DetailSplitContainer.IsSplitterFixed = True
            SplitContainerFirst.IsSplitterFixed = False
            SplitContainerFirst.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitContainerFirst.Panel2MinSize = 0
            ' On scaled displays the rectangle is rescaled and shifted one pixel down. The form is
            ' then offset by the combo box height plus 2.
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                RectangleShape1.Location = New System.Drawing.Point(ImageFactory.ScaleDpi(RectangleShape1.Left), ImageFactory.Get(RectangleShape1.Top) + 1)
                RectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleDpi(RectangleShape1.Width), ImageFactory.Get(RectangleShape1.Height))
                ImageFactory.OffsetTop(Me, ComboBox06.Height + 2)
            End If
        End If
        ' Both flags are updated before StartBackgroundRender, so the render starts with the load
        ' marked complete and _loadPhase back at 0.
        _isLoaded = True
        _loadPhase = 0
        StartBackgroundRender()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
