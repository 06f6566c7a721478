' Event handlers on the plot form toggle its panel layout, detach or restore the plot view, switch
' the legend display, reload text entries and map a checkbox onto a global flag. A left click on
' the run button collapses the panels when GlobalSettings.PlotWidth is 0, and the Space or Enter
' key routes to that same click path. The detach button either sets PlotHeight to 1 or shows the
' meta display form, then stores PlotHeight and reruns the plot worker. Legend changes take effect
' only after _isReady is set.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits Form

#Region " Declarations "


#End Region


    '------------------------------------------------------------------------------------
    '-------------------------- Event Procedures ----------------------------------------
    '------------------------------------------------------------------------------------
#Region " Event Procedures "
    Private Sub OnPanelMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RunButton.MouseClick

        ' Only the left button acts, so the keyboard handler builds left-button arguments to pass
        ' this check.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' For example, PlotWidth 0 gives collapse True, and any other width gives False.
        Dim collapse As Boolean = (GlobalSettings.PlotWidth = 0)
        Dim runButton As Button = GetRunButton()
        Dim curvedPanel As Panel = Me.CurvedPanel
        Dim optionsPanel As Panel = Me.OptionsPanel
        Dim contentSplit As SplitContainer = Me.ContentSplit
        ChartHelpers.TogglePanelCollapse(collapse, runButton, curvedPanel, optionsPanel, contentSplit)
        ' The locals go back into the form's members with casts to the NC control types, and a
        ' replaced control of another type would make the cast throw.
        ContentSplit = contentSplit
        OptionsPanel = CType(optionsPanel, PanelNC)
        CurvedPanel = CType(curvedPanel, PanelCurvedNC)
        RunButton = CType(runButton, ButtonNC)

    End Sub
    Private Sub OnPanelKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RunButton.KeyDown

        ' KeyData includes modifiers, so Shift+Space or Ctrl+Enter does not match; the fake click
        ' is one left click at (0,0).
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then OnPanelMouseClick(sender, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

    End Sub
    Private Sub OnViewToggleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

        ' A zero height becomes 1 and no form is shown; otherwise the meta display form is shown
        ' and stored back in the factory.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim forms As AppHost.FormFactory = AppHost.Forms
            Dim metaForm As Form = forms.GetMetaDisplayForm()
            ChartHelpers.ShowAndRestoreForm(metaForm)
            forms.SetMetaDisplayForm(CType(metaForm, MetaDisplayFrm))
        End If

        ' The setting is saved after either branch, so it holds the height that branch left,
        ' before the plot is redrawn.
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        RunPlotWorker()

    End Sub
    Private Sub OnPictureCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowLegendCheck.CheckedChanged

        ' Checks raised before _isReady is set leave the picture unchanged.
        If _isReady Then
            Dim showLegend As Boolean = ShowLegendCheck.Checked
            Dim chartPicture As PictureBox = Me.ChartPicture
            ChartHelpers.ApplyPictureDisplayMode(showLegend, chartPicture, 0)
            ChartPicture = CType(chartPicture, PictureBoxNC)
        End If

    End Sub
    Private Sub OnRefreshRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button35.Click

        ResourceParser.LoadTextEntries()

    End Sub
    Private Sub OnGraphicsInitTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox26.CheckedChanged

        ' Types 0 and 1 drive IsPrinting and type 2 drives IsSaved; any other type leaves both
        ' unchanged.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = CheckBox26.Checked
            Case 2
                GlobalSettings.IsSaved = CheckBox26.Checked
        End Select

    End Sub
    ''' <summary>
    ''' Mirrors the check state into target.Enabled and returns it in flag as 1 or 0, so an
    ''' unchecked box disables target and sets 0.
    ''' </summary>
    Private Sub SetControlEnabledFromCheck(ByRef source As CheckBox, ByRef target As Control, ByRef flag As Integer)

        If source.Checked Then
            target.Enabled = True
            flag = 1
        Else
            target.Enabled = False
            flag = 0
        End If

    End Sub
#End Region

#Region " Butt Kiss Handler "

    ''' <summary>
    ''' Raises ExportButton's Click as though the user had pressed it.
    ''' </summary>
    Private Sub PerformButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ExportButton.PerformClick()

    End Sub
#End Region
End Class

End Namespace
