' Lifecycle handlers for the mosaic plot form: load, closing, resize and first show. Load picks a
' setup path from InStructure.SPL.GraphicsInitType, restores the saved layout, sets the splitters
' on first load, then sets _eventsEnabled and asks for a plot. Closing hides the form, keeps
' PlotHeight across the closing of the configuration form, and saves the layout and that height.
' It then stops the background worker or deletes the metafile, depending on _tickCount. Resize
' re-applies the splitter state from _savedSplitterDistance, which load sets.
Imports System.Data.SqlClient
Imports RenlevoControls
Imports Microsoft.VisualBasic.PowerPacks
Imports TXTextControl

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkShowExtendLine As CheckBoxNC
    Friend WithEvents panelBarStyle As PanelNC
    Friend WithEvents radioStack As RadioButtonNC
    Friend WithEvents radioSideBySide As RadioButtonNC
    Friend WithEvents radioOverlay As RadioButtonNC
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As CheckBoxNC
    Friend WithEvents spinGap4 As SpinBoxNC
    Friend WithEvents spinGap3 As SpinBoxNC
    Friend WithEvents spinNumGrp4s As SpinBoxNC
    Friend WithEvents spinNumGrp3s As SpinBoxNC

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' _frameCount is 1 for the whole setup and is cleared just before RequestPlot, so it marks
        ' the span in which the form is being built.
        _frameCount = 1

        InStructure.SPL.Formtype = FormKind

        ' The test button shows only when the project license equals the Test value.
        buttonNc1.Visible = Reporting.GlobalSettings.CurrentProjectInfo.License = Reporting.Licensing.myLicense.Test
        GetTabControl.TabPages.Remove(tabPage15)
        GetTabControl.TabPages.Remove(TabPage26)

        Reporting.RangeSolver.ShowWaitCursor()
        SecondCheckBox.Checked = Reporting.GlobalSettings.ShowLegend

        Reporting.ChartHelpers.ApplyPictureDisplayMode(Reporting.GlobalSettings.ShowLegend, GetPictureBox, 0)

        Reporting.CurveFitting.AddVideoMenuItems(ChartPanel3, OrangeButton, HelpMenuItem)

        ApplyFormTypeLayout()

        ' Types 0, 1 and 2 each have a branch. Any other value skips them all and leaves the plot
        ' as it was before load.
        Select Case InStructure.SPL.GraphicsInitType
        Case 0
            MosaicPlot.ApplyDefaults(FormKind)
            Reporting.MosaicPlotting.SetupMosaicLayout(MosaicPlot.Ex, InStructure, MosaicPlot.PlotType)
            GetFirstButton.Text = Reporting.StringTable.ReadString(44165)
        Case 1
            Reporting.CurveFitting.UniqueNameCounter += 1
            checkCancelInteractive.Visible = True
            checkCancelInteractive.Checked = Reporting.GlobalSettings.IsPrinting
            checkCancelInteractive.Text = Reporting.GlobalSettings.LocalizedTextTwo
            InStructure.SPL.MetaFileName = Reporting.CurveFitting.GenerateUniqueName(Reporting.StringTable.ReadString(47322))
            ' When InString equals this string-table entry, defaults are applied and serialized
            ' back. The Deserialize call that follows then always gets a serialized plot.
            If InStructure.InString = Reporting.StringTable.ReadString(47331) Then
                MosaicPlot.ApplyDefaults(FormKind)
                InStructure.InString = MosaicPlot.Serialize()
            End If

            MosaicPlot.Deserialize(FormKind, InStructure.InString)
            Reporting.MosaicPlotting.SetupMosaicLayout(MosaicPlot.Ex, InStructure, MosaicPlot.PlotType)
            GetFirstButton.Text = Reporting.StringTable.ReadString(44165)
        ' Unlike type 1, type 2 skips SetupMosaicLayout, starts the checkbox unchecked and hides
        ' ButtonOrange2 and LeftLine.
        Case 2
            checkCancelInteractive.Visible = True
            checkCancelInteractive.Checked = False
            checkCancelInteractive.Text = Reporting.GlobalSettings.LocalizedTextOne
            InStructure.SPL.MetaFileName = Reporting.CurveFitting.GenerateUniqueName(Reporting.StringTable.ReadString(47352))
            If InStructure.InString = Reporting.StringTable.ReadString(47331) Then
                MosaicPlot.ApplyDefaults(FormKind)
                InStructure.InString = MosaicPlot.Serialize()
            End If
            MosaicPlot.Deserialize(FormKind, InStructure.InString)
            ButtonOrange2.Visible = False
            LeftLine.Visible = False
            GetFirstButton.Text = Reporting.StringTable.ReadString(47361)
        End Select

        ' Runs after the branch, so it sees whichever plot state that branch produced.
        Reporting.AxisHelper.ApplyAxisLabels(MosaicPlot.Axis, InStructure.SPL.Labels)

        InitializeTexts()
        ArrangeControls()

        Reporting.StyleMapper.AttachHoverHandlers(Me, Reporting.StyleMapper.ControlPosition.Primary)

        Reporting.ImageFactory.ApplyFormStyle(Me, True)

        InitializeControls()

        Me.BackColor = Reporting.GlobalSettings.DefaultBorder.FormBackColor

        Reporting.ImageFactory.RestoreFormLayout(Me, 957, 790, 618, 790, GetSplitContainer.SplitterDistance, CStr(Reporting.ImageFactory.ScaleX(404)))


        ' _eventsEnabled is set to True just below, so this splitter and shape setup runs only on
        ' the first load of this instance, unless other code clears the flag.
        If _eventsEnabled = False Then

            _initialSplitterDistance = Reporting.ImageFactory.ScaleX(610)

            ' The Resize handler reuses this copy to restore MainSplitter.
            _savedSplitterDistance = _initialSplitterDistance

            MainSplitter.SplitterDistance = _initialSplitterDistance

            SecondarySplitter.SplitterDistance = Reporting.ImageFactory.ScaleX(117)

            MainSplitter.IsSplitterFixed = False
            SecondarySplitter.IsSplitterFixed = True
            GetSplitContainer.IsSplitterFixed = False


            GetSplitContainer.Panel1MinSize = Reporting.GlobalSettings.DefaultUpdateCheckDays
            GetSplitContainer.Panel2MinSize = 0


            ' On scaled displays the rectangle is moved and resized: ScaleX handles the horizontal
            ' values and Get the vertical ones, and the top gets one extra pixel. temp refers to
            ' the same shape object, so these assignments change the shape itself.
            If Reporting.GlobalSettings.CurrentUserInfo.IsScaled = True Then

                Dim temp As RectangleShape = GetRectangleShape1

                temp.Location = New Point(Reporting.ImageFactory.ScaleX(GetRectangleShape1.Left), Reporting.ImageFactory.[Get](GetRectangleShape1.Top) + 1)

                temp = GetRectangleShape1

                temp.Size = New Size(Reporting.ImageFactory.ScaleX(GetRectangleShape1.Width), Reporting.ImageFactory.[Get](GetRectangleShape1.Height))
                Reporting.ImageFactory.SetTopRowHeight(Me, GetComboBox09.Height + 2)

            End If
        End If

        _eventsEnabled = True


        _frameCount = 0

        ' The plot is requested only after events are enabled and _frameCount is back to 0.
        RequestPlot()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub OnCloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing

        ' The window is hidden and pending messages are handled before the slower teardown and
        ' setting saves.
        Me.Hide()

        Application.DoEvents()

        ' PlotHeight is captured before CustomizeConfigFrm closes and written back afterwards.
        ' Closing that form therefore cannot change the value that is saved just below.
        Dim temp As Integer = Reporting.GlobalSettings.PlotHeight

        Reporting.AppHost.Forms.CustomizeConfigFrm.Close()

        Reporting.GlobalSettings.PlotHeight = temp

        Reporting.ImageFactory.SaveFormLayout(Me, CStr(GetSplitContainer.SplitterDistance))
        Reporting.ImageFactory.SaveSetting(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450), CStr(Reporting.GlobalSettings.PlotHeight), True)

        _isDirty = True

        ' The worker is cancelled only when _tickCount is 1. The metafile below is deleted only
        ' when _tickCount is 0, so these two actions never both run on one close.
        If _tickCount = 1 Then
            GetWorker.CancelAsync()
        End If

        If Reporting.PathHelper.IsEmptyName(InStructure.SPL.MetaFileName) <> 0 AndAlso _tickCount = 0 Then
            Reporting.PathHelper.DeleteFile(InStructure.SPL.MetaFileName)
        End If
    End Sub
    Private Sub OnSplitterMoved(sender As Object, e As System.EventArgs) Handles Me.Resize

        ' Every resize re-applies the collapse state from the distance saved at first load.
        Reporting.ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
        Reporting.ChartHelpers.UpdateSplitFixedPanel(GetSplitContainer)

    End Sub
    Private Sub OnHelpButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' On first show, the selected tab button gets focus before the information window opens
        ' for the current init type.
        _selectedTabButton.Focus()
        Reporting.AppHost.Forms.InformationFrm.ShowInformation(InStructure.SPL.GraphicsInitType, Me)
    End Sub

End Class
End Namespace
