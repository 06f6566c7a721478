' Prepares the rose plot form when it loads: it shows a wait cursor, syncs legend and
' licence-dependent controls, and then fills the plot model according to
' Input.SPL.GraphicsInitType. Mode 0 builds plot data from _rosePlot's own data. Modes 1 and 2
' parse Input.InString with GraphicsRead, and only mode 1 also calls BuildPlotData. After that
' come axis labels, status text, styling and form sizing; splitter layout is set only on the first
' pass, guarded by _handlersActive. _counterP stays 1 while this runs and drops to 0 just before
' StartPlotWorker.
Option Strict Off
Option Explicit On

imports TXTextControl.ReferenceField
imports System.Windows.Forms

Imports Reporting


Imports Microsoft.VisualBasic.PowerPacks


Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents btnRefCircleLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnMagLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
#End Region
	
    'Centers the form and displays the form according to the graphics used.
    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        _counterP = 1
        ' Formtype is set before any branch below reads or builds plot data.
        Input.SPL.Formtype = _drawOrderCount
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ShowValuesCheckBox.Checked = GlobalSettings.ShowLegend
        ' This button is shown only when the project licence equals the Test value.
        buttonNc1.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

        Dim showLegend As Boolean = GlobalSettings.ShowLegend
        Dim plotPicture As PictureBox = PlotPictureBox
        ' The picture box goes through a local and is assigned back afterwards, so any replacement
        ' the helper makes reaches the form's member.
        Call ChartHelpers.ApplyPictureDisplayMode(showLegend, plotPicture, 0)
        PlotPictureBox = plotPicture

        Dim chartPanel As Panel = ChartPanel3
        Dim plotButton As RenlevoControls.ButtonOrange = Me.PlotButton
        Dim aboutItem As ToolStripMenuItem = AboutMenuItem
        ' The same copy-back pattern is used here; note that the panel read from ChartPanel3 is
        ' written to ChartPanel2.
        Call CurveFitting.AddVideoMenuItems(chartPanel, plotButton, aboutItem)
        AboutMenuItem = aboutItem
        Me.PlotButton = plotButton
        ChartPanel2 = chartPanel

        ' A value other than 0, 1 or 2 matches no case, so no plot data is read or built and the
        ' buttons keep their designer state.
        Select Case Input.SPL.GraphicsInitType
            Case 0
                Call _rosePlot.GetGrobData()
                Call RosePlotRenderer.BuildPlotData(_rosePlot.Extents, Input)
                GetButtonOrange2().Visible = True
                GetOkButton().Text = StringTable.ReadString(44165)

            Case 1
                ' The name counter is advanced only in mode 1, before GenerateUniqueName below
                ' uses it.
                CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
                With checkCancelInteractive
                    .Visible = True
                    ' The checkbox mirrors the printing flag in mode 1 but always starts unchecked
                    ' in mode 2.
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With

                Input.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                'If the datafile has the default name still, then make a new one
                'for future string creations
                If Input.InString = StringTable.ReadString(47331) Then
                    Call _rosePlot.GetGrobData()
                    Input.InString = _rosePlot.GetDataString()
                End If

                ' GetGrobData has to run before GetDataString, so GraphicsRead parses freshly
                ' generated data rather than the default placeholder.
                Call _rosePlot.GraphicsRead(Input.InString)
                Call RosePlotRenderer.BuildPlotData(_rosePlot.Extents, Input)
                GetButtonOrange2().Visible = True
                GetOkButton().Text = StringTable.ReadString(44165)
            Case 2
                With checkCancelInteractive
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                Input.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                'If the datafile has the default name still, then make a new one
                'for future string creations
                If Input.InString = StringTable.ReadString(47331) Then
                    Call _rosePlot.GetGrobData()
                    Input.InString = _rosePlot.GetDataString()
                End If

                Call _rosePlot.GraphicsRead(Input.InString)
                ' Mode 2 hides this button and skips BuildPlotData, so only the parsed graphics
                ' are loaded.
                GetButtonOrange2().Visible = False
                GetOkButton().Text = StringTable.ReadString(47361)
        End Select

        Call AxisHelper.ApplyAxisLabels(_rosePlot.Axis, Input.SPL.Labels)
        ' TitleLine2 follows the button, so in modes 0 and 1 it is visible and in mode 2 it is
        ' hidden.
        TitleLine2.Visible = GetButtonOrange2().Visible

        ' Settings other than Off and On leave _statusText unchanged.
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.Off
                _statusText = StringTable.ReadString(47414)
            Case GlobalSettings.GlobalSettingsRecord.[On]
                _statusText = StringTable.ReadString(185447)
        End Select

        Call ApplyLabelTexts()
        Call InitializeButtons()

        'Setup the graphics form color - don't set background color of
        'the customization form
        Call StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        Call ImageFactory.SetFormColor(Me, True)

        Call InitializeControls()

        ' This assignment comes after InitializeControls, so the form ends up with the default
        ' border back colour whatever the earlier styling calls set.
        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

        'Set form dimensions
        Call ImageFactory.SizeForm(Me, 957, 790, 618, 790, _
              GetMainSplitContainer2().SplitterDistance, CStr(ImageFactory.IR(404)))
        'Set Control size
        If Not _handlersActive Then
            _defaultSplitterDistance = ImageFactory.IR(605)
            ' The saved distance starts equal to the default, so restoring it first gives the
            ' initial layout.
            _savedSplitterDistance = _defaultSplitterDistance
            MainSplitContainer.SplitterDistance = _defaultSplitterDistance
            SecondarySplitContainer.SplitterDistance = ImageFactory.IR(117)
            MainSplitContainer.IsSplitterFixed = False
            SecondarySplitContainer.IsSplitterFixed = True
            GetMainSplitContainer2().IsSplitterFixed = False
            GetMainSplitContainer2().Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            ' A zero minimum lets the second panel collapse completely, while Panel1 keeps a floor
            ' taken from settings.
            GetMainSplitContainer2().Panel2MinSize = 0

            'Set up graph box size
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' Left and width are scaled with IR, while top and height use Get plus a one-pixel
                ' downward shift of the top.
                OutlineShape.Location = New System.Drawing.Point(ImageFactory.IR(OutlineShape.Left), ImageFactory.[Get](OutlineShape.Top) + 1)
                OutlineShape.Size = New System.Drawing.Size(ImageFactory.IR(OutlineShape.Width), ImageFactory.[Get](OutlineShape.Height))
                Call ImageFactory.SetFormHeight(Me, GetComboBoxSlot048().Height + 2)
            End If

        End If
        _handlersActive = True

        ' The counter is cleared before the worker starts, so the worker sees the finished-loading
        ' state.
        _counterP = 0

        Call StartPlotWorker()

        ' The default cursor is restored only after StartPlotWorker returns.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

End Class
End Namespace
